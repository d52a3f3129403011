''' <summary>
''' Launches the program with a file argument and expects a window titled greeting to appear.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub StartsWithTheFileGivenOnTheCommandLine()
        Using p As Process = Launch(TempFile("greeting.txt", "Hello"))
            Try
                Assert.NotNull(WindowOf("greeting"))
            Finally
                p.Kill()
            End Try
        End Using
    End Sub
End Class
