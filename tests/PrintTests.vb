''' <summary>
''' Printing goes to the CUPS PDF printer that .ci/run sets up as the default; it writes each job
''' as a PDF file in ~/PDF.
''' </summary>
Public Class PrintTests

    ''' <summary>
    ''' 150 lines, so the text needs more than one page.
    ''' </summary>
    Private Shared Function Document() As garrora.Form1
        Dim f As garrora.Form1 = StartEditor()
        f.EditorBox.Text = String.Join(vbLf, Enumerable.Range(1, 150).Select(Function(i) "line " & i))
        Return f
    End Function

    Private Shared ReadOnly Folder As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "PDF")

    Private Shared Function Pdfs() As String()
        ' Returns an empty array while the folder doesn't exist yet, so Except works before the
        ' first job.
        Return If(Directory.Exists(Folder), Directory.GetFiles(Folder), {})
    End Function

    ''' <summary>The PDFs printed since those given, once there are this many, or after 30 s.</summary>
    Private Shared Function PrintedSince(ByVal before As String(), ByVal count As Integer) As String()
        ' Polls every half second, 60 times, so for up to 30 s, stopping once count new files
        ' exist. If fewer appear it returns those, and the callers' length checks report the
        ' shortfall.
        Dim printed As String() = {}
        For i As Integer = 1 To 60
            printed = Pdfs().Except(before).ToArray()
            If printed.Length >= count Then Exit For
            Threading.Thread.Sleep(500)
        Next
        ' Gives a newly seen file a further second before it is read.
        Threading.Thread.Sleep(1000)
        Return printed
    End Function

    Private Shared Function PageCount(ByVal pdf As String) As Integer
        ' Takes the "Pages:" line of pdfinfo's output and skips its six characters to parse the
        ' count.
        Return Integer.Parse(Run("pdfinfo", """" & pdf & """").Split(ControlChars.Lf).First(Function(l) l.StartsWith("Pages:")).Substring(6).Trim())
    End Function

    Private Shared Function LinesOf(ByVal pdf As String) As String()
        ' pdftotext writes to standard output ("-"). Splitting on form feeds as well separates the
        ' pages, and only lines starting with "line" are kept, so anything else on a page is
        ' ignored.
        Return Run("pdftotext", """" & pdf & """ -").Split(ControlChars.Lf, ControlChars.FormFeed).Where(Function(l) l.StartsWith("line")).ToArray()
    End Function

    <Fact>
    Public Sub PrintWritesTheTextOnSeveralPagesTheSameEachTime()
        Dim before As String() = Pdfs()
        Dim f As garrora.Form1 = Document()
        ' Printing through the menu and through the toolbar each shows a print dialog, answered
        ' OK. Both PDFs must have the same page count and all 150 lines in order.
        Answer(Click("OK"))
        f.MnPrint.PerformClick()
        Answer(Click("OK"))
        f.TPrint.PerformClick()
        Dim printed As String() = PrintedSince(before, 2)
        Assert.Equal(2, printed.Length)
        Assert.True(PageCount(printed(0)) > 1, PageCount(printed(0)) & " pages")
        Assert.Equal(PageCount(printed(0)), PageCount(printed(1)))
        For Each pdf As String In printed
            Assert.Equal(Enumerable.Range(1, 150).Select(Function(i) "line " & i), LinesOf(pdf))
        Next
    End Sub

    <Fact>
    Public Sub PrintOfSomePagesGivesOnlyThosePages()
        Dim before As String() = Pdfs()
        Dim f As garrora.Form1 = Document()
        Answer(Sub(box)
                   Dim range As GroupBox = Controls(box).OfType(Of GroupBox)().First(Function(g) g.Text = "Print range")
                   range.Controls.OfType(Of RadioButton)().First(Function(r) r.Text = "Pa&ges").Checked = True
                   ' The two page boxes are told apart by position, the leftmost being the first
                   ' page; setting both to 2 prints only page 2.
                   Dim pages As TextBox() = range.Controls.OfType(Of TextBox)().OrderBy(Function(t) t.Left).ToArray()
                   pages(0).Text = "2"
                   pages(1).Text = "2"
                   Click("OK")(box)
               End Sub)
        f.MnPrint.PerformClick()
        Dim printed As String() = PrintedSince(before, 1)
        Assert.Single(printed)
        Assert.Equal(1, PageCount(printed(0)))
        Assert.Equal(Enumerable.Range(73, 72).Select(Function(i) "line " & i), LinesOf(printed(0)))
    End Sub

    <Fact>
    Public Sub PreviewDrawsTheDocumentsPages()
        Dim f As garrora.Form1 = Document()
        Dim pages As Integer = 0
        ' Preview renders pages through PrintDocument1's PrintPage event, so counting its calls
        ' counts the pages drawn.
        AddHandler f.PrintDocument1.PrintPage, Sub() pages += 1
        Dim shown As List(Of String) = Answer(Sub(box) box.Close())
        f.PrevewToolStripMenuItem.PerformClick()
        Assert.Single(shown)
        Assert.True(pages > 1, pages & " pages")
    End Sub

    ''' <summary>Shows Print Preview and tells whether it drew a white page on its grey.</summary>
    Private Shared Function PreviewShowsAPage(ByVal f As garrora.Form1) As Boolean
        Dim shown As Boolean = False
        Answer(Sub(box)
                   ' A column down the middle of the preview is sampled; any pure white pixel
                   ' counts as a page drawn on the grey background.
                   Dim preview As PrintPreviewControl = Controls(box).OfType(Of PrintPreviewControl)().Single()
                   Using shot As New Bitmap(preview.Width, preview.Height)
                       preview.DrawToBitmap(shot, New Rectangle(Point.Empty, shot.Size))
                       shown = Enumerable.Range(0, shot.Height).Any(Function(y) shot.GetPixel(shot.Width \ 2, y).ToArgb() = Color.White.ToArgb())
                   End Using
                   box.Close()
               End Sub)
        f.PrintPreviewButton.PerformClick()
        Return shown
    End Function

    <Fact>
    Public Sub PrintAndPreviewWorkInEitherOrder()
        Dim before As String() = Pdfs()
        Dim f As garrora.Form1 = Document()
        Assert.True(PreviewShowsAPage(f), "the first preview shows no page")
        Answer(Click("OK"))
        f.MnPrint.PerformClick()
        Assert.Single(PrintedSince(before, 1))
        Assert.True(PreviewShowsAPage(f), "the preview after a print shows no page")
        ' After five seconds there must still be a single new PDF, so the preview after printing
        ' sent no job.
        Threading.Thread.Sleep(5000)
        Assert.Single(Pdfs().Except(before))
    End Sub

    <Fact>
    Public Sub PageSetupKeepsAChangedMargin()
        Dim f As garrora.Form1 = Document()
        Answer(Sub(box)
                   ' Typing 40 in the dialog's left margin box must reach PrintDocument1's default
                   ' settings, where it is read back as 157.
                   Controls(box).First(Function(c) c.Name = "textbox_left").Text = "40"
                   Click("OK")(box)
               End Sub)
        f.TPageSetup.PerformClick()
        Assert.Equal(157, f.PrintDocument1.DefaultPageSettings.Margins.Left)
    End Sub
End Class
