''' <summary>
''' Saves and reopens documents through Form1's Save As, Save, Open, New, Exit and closing paths,
''' and checks what lands on disk. The file type is picked by the dialog's filter index, as the
''' InlineData pairs show: 1 for .vs, 2 for .vis, 3 for .txt and 4 for .rtf. A .vis file holds each
''' character as its decimal code followed by Marker, which Encoded reproduces for comparison. Typed
''' and SavedThenChanged give forms whose box is marked Modified, so the save prompts appear. Every
''' dialog is answered by a response queued with Answer before the click.
''' </summary>
Public Class FileTests

    Private Const Marker As String = ":Encoded by valnovia telrozo:"

    Private Shared Function Encoded(ByVal text As String) As String
        ' For "ab" this gives "97" & Marker & "98" & Marker; an empty text gives an empty string.
        Return String.Concat(text.Select(Function(c) AscW(c) & Marker))
    End Function

    Private Shared Function Typed(ByVal text As String) As garrora.Form1
        Dim f As garrora.Form1 = StartEditor()
        f.EditorBox.Text = text
        ' Marking the box modified means the commands below meet a document with unsaved edits and
        ' ask to save it.
        f.EditorBox.Modified = True
        Return f
    End Function

    ''' <summary>A document saved through Save As as the file's type, then changed to the text.</summary>
    Private Shared Function SavedThenChanged(ByVal file As String, ByVal filterIndex As Integer, ByVal text As String) As garrora.Form1
        Dim f As garrora.Form1 = Typed("first")
        ' After Save As the form keeps the path and type, so the later saves in these tests go
        ' there without a file dialog.
        Answer(ChooseFile(file, filterIndex))
        f.MnSaveAs.PerformClick()
        f.EditorBox.Text = text
        f.EditorBox.Modified = True
        Return f
    End Function

    ''' <summary>
    ''' Mono writes plain text as ASCII (so .txt keeps no accent) and reads rich text back with a
    ''' final line break.
    ''' </summary>
    <Theory>
    <InlineData("note.txt", 3, "Cafe bold")>
    <InlineData("note.rtf", 4, "Café bold")>
    <InlineData("note.vs", 1, "Café bold")>
    <InlineData("note.vis", 2, "Café bold")>
    Public Sub SavedFileOpensBackThroughOpenAndTheCommandLine(ByVal name As String, ByVal filterIndex As Integer, ByVal Sample As String)
        Dim file As String = TempFile(name)
        Dim f As garrora.Form1 = Typed(Sample)
        ' Selects "bold" (start 5, length 4) in either sample.
        f.EditorBox.Select(5, 4)
        f.BoldButton.PerformClick()
        Answer(ChooseFile(file, filterIndex))
        f.MnSaveAs.PerformClick()
        Assert.Equal(Sample, f.EditorBox.Text)
        If name.EndsWith(".vis") Then Assert.Equal(Encoded(Sample), IO.File.ReadAllText(file))
        ' Only .rtf and .vs keep formatting, so bold must survive reopening for them and be lost
        ' for .txt and .vis.
        Dim rich As Boolean = name.EndsWith(".rtf") OrElse name.EndsWith(".vs")

        f = StartEditor()
        Answer(ChooseFile(file, filterIndex))
        f.MnOpen.PerformClick()
        Assert.Equal(Sample, f.EditorBox.Text.TrimEnd(ControlChars.Lf))
        f.EditorBox.Select(5, 4)
        Assert.Equal(rich, f.EditorBox.SelectionFont.Bold)

        ' Passing the path to StartEditor opens it as a command-line argument. The title is the
        ' file name without its extension, and the status bar names the extension, for example
        ' ".rtf File".
        f = StartEditor(file)
        Assert.Equal(Sample, f.EditorBox.Text.TrimEnd(ControlChars.Lf))
        Assert.Equal("note", f.Text)
        Assert.Equal(IO.Path.GetExtension(name) & " File", f.ToolStripStatusLabel2.Text)
        f.EditorBox.Select(5, 4)
        Assert.Equal(rich, f.EditorBox.SelectionFont.Bold)
    End Sub

    <Fact>
    Public Sub SaveWritesAKnownPathInItsOwnFormatWithoutAsking()
        Dim file As String = TempFile("letter.rtf")
        Dim f As garrora.Form1 = Typed("first")
        Answer(ChooseFile(file, 4))
        ' TSave on a document with no path asks for one. The later MnSave has no queued answer and
        ' must write straight to that path in RTF.
        f.TSave.PerformClick()
        f.EditorBox.Text = "second"
        f.EditorBox.Modified = True
        f.MnSave.PerformClick()
        Dim saved As String = IO.File.ReadAllText(file)
        Assert.StartsWith("{\rtf", saved)
        Assert.Contains("second", saved)
    End Sub

    <Fact>
    Public Sub NewAsksToSaveThenClearsTheDocument()
        Dim f As garrora.Form1 = Typed("draft")
        ' Answering No to the save prompt clears the box and resets the title, with just one
        ' dialog shown.
        Dim asked As List(Of String) = Answer(Click("No"))
        f.TNew.PerformClick()
        Assert.Single(asked)
        Assert.Equal("", f.EditorBox.Text)
        Assert.Equal("New garroRa Document", f.Text)
    End Sub

    <Fact>
    Public Sub NewKeepsTheDocumentWhenItsSaveDialogIsCancelled()
        Dim f As garrora.Form1 = Typed("draft")
        ' Yes leads to the save dialog, and cancelling that dialog cancels New too, so the draft
        ' stays.
        Dim asked As List(Of String) = Answer(Click("Yes"), Click("Cancel"))
        f.MnNew.PerformClick()
        Assert.Equal(2, asked.Count)
        Assert.Equal("draft", f.EditorBox.Text)
    End Sub

    <Fact>
    Public Sub AnUpperCaseVisIsSavedEncodedOnClosingAndOnNew()
        For Each closing As Boolean In {True, False}
            ' The upper-case extension must still be handled as .vis, both on closing and on New.
            Dim file As String = TempFile("UP.VIS")
            Dim f As garrora.Form1 = SavedThenChanged(file, 2, "new")
            Answer(Click("Yes"))
            If closing Then f.Close() Else f.MnNew.PerformClick()
            Assert.Equal(Encoded("new"), IO.File.ReadAllText(file))
        Next
    End Sub

    <Fact>
    Public Sub ExitSavesAModifiedDocumentToItsPathOnceAndClosesToTheTray()
        For Each vis As Boolean In {True, False}
            Dim file As String = TempFile(If(vis, "exit.vis", "exit.rtf"))
            Dim f As garrora.Form1 = SavedThenChanged(file, If(vis, 2, 4), "new")
            ' Only the save prompt is expected, since the path is known. For .rtf the text is
            ' checked with Contains because RTF wraps it in markup.
            Dim asked As List(Of String) = Answer(Click("Yes"))
            f.MnExit.PerformClick()
            Application.DoEvents()
            Assert.Single(asked)
            Assert.Contains(If(vis, Encoded("new"), "new"), IO.File.ReadAllText(file))
            Assert.False(f.Visible)
        Next
    End Sub

    <Fact>
    Public Sub ExitWithoutSavingClosesToTheTrayAndTheProgramGoesOn()
        Dim f As garrora.Form1 = Typed("draft")
        Answer(Click("No"))
        f.MnExit.PerformClick()
        Application.DoEvents()
        ' Exit hides the form and leaves it undisposed with the tray icon showing.
        Assert.False(f.Visible)
        Assert.False(f.IsDisposed)
        Assert.True(f.NotifyIcon1.Visible)
    End Sub

    <Fact>
    Public Sub ClosingSavesAVsDocumentAsRichText()
        Dim file As String = TempFile("story.vs")
        Dim f As garrora.Form1 = SavedThenChanged(file, 1, "changed")
        Answer(Click("Yes"))
        f.Close()
        Application.DoEvents()
        Dim saved As String = IO.File.ReadAllText(file)
        ' The .vs document is written as RTF, as the header shows.
        Assert.StartsWith("{\rtf", saved)
        Assert.Contains("changed", saved)
        Assert.False(f.Visible)
    End Sub

    <Fact>
    Public Sub OpenSavesAModifiedVisDocumentWithOnlyItsText()
        Dim file As String = TempFile("twice.vis")
        Dim f As garrora.Form1 = SavedThenChanged(file, 2, "second")
        ' Only a Cancel answer is queued, yet the file must end up holding the encoded new text,
        ' so the save must happen without a Yes.
        Answer(Click("Cancel"))
        f.MnOpen.PerformClick()
        Assert.Equal(Encoded("second"), IO.File.ReadAllText(file))
    End Sub

    <Fact>
    Public Sub AVisFileThatIsNotNumbersEndsInAMessageAndLeavesTheEditor()
        ' The second piece is "x", not a number. Opening therefore ends with a message after the
        ' file chooser, two dialogs in all, and the box keeps "kept".
        Dim file As String = TempFile("broken.vis", "72" & Marker & "x" & Marker)
        Dim f As garrora.Form1 = Typed("kept")
        f.EditorBox.Modified = False
        Dim boxes As List(Of String) = Answer(ChooseFile(file, 2), Click("OK"))
        f.MnOpen.PerformClick()
        Assert.Equal(2, boxes.Count)
        Assert.Equal("kept", f.EditorBox.Text)
        ' A well-formed file then opens normally, showing that the failed open left the form
        ' usable.
        Answer(ChooseFile(TempFile("good.vis", Encoded("Hi")), 2))
        f.MnOpen.PerformClick()
        Assert.Equal("Hi", f.EditorBox.Text)
    End Sub
End Class
