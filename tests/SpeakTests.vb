''' <summary>
''' Checks that speaking the editor's selection writes a WAV file in the temp folder whose audio is
''' not silent and whose size grows with the selected text.
''' </summary>
Public Class SpeakTests

    Private Shared Function SpeechOf(ByVal f As garrora.Form1, ByVal start As Integer, ByVal length As Integer) As Byte()
        Dim wav As String = Path.Combine(Path.GetTempPath(), "speech.wav")
        ' Deleting first means a file left by an earlier call cannot pass, and ReadAllBytes fails
        ' if speaking writes none.
        IO.File.Delete(wav)
        f.EditorBox.Select(start, length)
        f.TSpeaking.PerformClick()
        Return IO.File.ReadAllBytes(wav)
    End Function

    <Fact>
    Public Sub SpeakLeavesTheSelectionSpokenInAWavFile()
        Dim f As garrora.Form1 = StartEditor()
        f.EditorBox.Text = "Hello there, this is a longer sentence to be spoken aloud."
        Dim word As Byte() = SpeechOf(f, 0, 5)
        Assert.Equal("RIFF", System.Text.Encoding.ASCII.GetString(word, 0, 4))
        Assert.Contains(word.Skip(44), Function(b) b <> 0)
        Dim sentence As Byte() = SpeechOf(f, 0, f.EditorBox.TextLength)
        Assert.True(sentence.Length > 2 * word.Length, sentence.Length & " against " & word.Length)
    End Sub
End Class
