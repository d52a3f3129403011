''' <summary>
''' Printing goes to the CUPS PDF printer that .ci/run sets up as the default; it writes each job
''' as a PDF file in ~/PDF.
''' </summary>
Public Class PrintTests

    Private Shared Function Document() As garrora.Form1
        Dim f As garrora.Form1 = StartEditor()
        f.EditorBox.Text = String.Join(vbLf, Enumerable.Range(1, 150).Select(Function(i) "line " & i))
        Return f
    End Function

    <Fact>
    Public Sub PrintWritesTheTextOnSeveralPagesTheSameEachTime()
        Dim folder As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "PDF")
        Dim before As String() = If(Directory.Exists(folder), Directory.GetFiles(folder), {})
        Dim f As garrora.Form1 = Document()
        Answer(Click("OK"))
        f.MnPrint.PerformClick()
        Answer(Click("OK"))
        f.TPrint.PerformClick()
        Dim printed As String() = {}
        For i As Integer = 1 To 60
            printed = If(Directory.Exists(folder), Directory.GetFiles(folder).Except(before).ToArray(), {})
            If printed.Length = 2 Then Exit For
            Threading.Thread.Sleep(500)
        Next
        Assert.Equal(2, printed.Length)
        Threading.Thread.Sleep(1000)
        Dim pages = printed.Select(Function(pdf) Run("pdfinfo", """" & pdf & """").Split(ControlChars.Lf).First(Function(l) l.StartsWith("Pages:"))).ToArray()
        Assert.True(Integer.Parse(pages(0).Substring(6).Trim()) > 1, pages(0))
        Assert.Equal(pages(0), pages(1))
        For Each pdf As String In printed
            Dim text As String() = Run("pdftotext", """" & pdf & """ -").Split(ControlChars.Lf, ControlChars.FormFeed).Where(Function(l) l.StartsWith("line")).ToArray()
            Assert.Equal(Enumerable.Range(1, 150).Select(Function(i) "line " & i), text)
        Next
    End Sub

    <Fact>
    Public Sub PreviewDrawsTheDocumentsPages()
        Dim f As garrora.Form1 = Document()
        Dim pages As Integer = 0
        AddHandler f.PrintDocument1.PrintPage, Sub() pages += 1
        Dim shown As List(Of String) = Answer(Sub(box) box.Close())
        f.PrevewToolStripMenuItem.PerformClick()
        Assert.Single(shown)
        Assert.True(pages > 1, pages & " pages")
    End Sub

    <Fact>
    Public Sub PageSetupKeepsAChangedMargin()
        Dim f As garrora.Form1 = Document()
        Answer(Sub(box)
                   Controls(box).First(Function(c) c.Name = "textbox_left").Text = "40"
                   Click("OK")(box)
               End Sub)
        f.TCopy.PerformClick()
        Assert.Equal(157, f.PrintDocument1.DefaultPageSettings.Margins.Left)
    End Sub
End Class
