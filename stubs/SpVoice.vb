''' <summary>
''' Stand-in for the Windows SAPI voice (COM class SAPI.SpVoice), which can't be had here. Mono's
''' CreateObject("sapi.spvoice") makes this class through its ProgId. Speak hands the text to
''' Debian's espeak-ng, which speaks it into speech.wav in the temporary folder (there is no sound
''' device), and returns once espeak-ng has finished, as SAPI's Speak does.
''' </summary>
<System.Runtime.InteropServices.ProgId("SAPI.SpVoice")> _
Public Class SpVoice

    Public Sub Speak(ByVal text As String)
        Dim wav As String = IO.Path.Combine(IO.Path.GetTempPath(), "speech.wav")
        Dim info As New ProcessStartInfo("espeak-ng", "--stdin -w """ & wav & """") With {.UseShellExecute = False, .RedirectStandardInput = True}
        Using espeak As Process = Process.Start(info)
            Dim bytes() As Byte = System.Text.Encoding.UTF8.GetBytes(text)
            espeak.StandardInput.BaseStream.Write(bytes, 0, bytes.Length)
            espeak.StandardInput.Close()
            espeak.WaitForExit()
        End Using
    End Sub
End Class
