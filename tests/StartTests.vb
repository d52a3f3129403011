Public Class StartTests

    <Fact>
    Public Sub StartsWithTheFileGivenOnTheCommandLine()
        Dim file As String = TempFile("greeting.txt", "Hello")
        Using p As Process = Process.Start(New ProcessStartInfo("mono", """" & Exe & """ """ & file & """") With {.UseShellExecute = False})
            Try
                Dim shown As Boolean = False
                For i As Integer = 1 To 60
                    shown = Run("xwininfo", "-root -tree").Contains("""greeting"": (")
                    If shown Then Exit For
                    Threading.Thread.Sleep(500)
                Next
                Assert.True(shown, "no window titled greeting")
            Finally
                p.Kill()
            End Try
        End Using
    End Sub
End Class
