''' <summary>
''' Drives Form1's editing, find, replace, format and status-bar commands by clicking its menu items
''' and buttons in code, then checks EditorBox's text and selection. Each test gets its own form
''' from Editor. Any dialog a click raises is answered by responses queued with Answer before that
''' click, and the list Answer returns is compared with what the test expects. Selected turns the
''' selection into a {start, length} pair so it can be compared with array literals. Tests that open
''' FindReplaceForm close it at the end, because the lookups through Application.OpenForms use
''' Single.
''' </summary>
Public Class EditTests

    ''' <summary>
    ''' Ignoring case, "cat" matches at 0 (Cat), 4 (cat) and 8 (CAT). With match case on, "cat" is
    ''' only at 4 and "CAT" only at 8, and "dog" at 12 follows every match.
    ''' </summary>
    Private Const Sample As String = "Cat cat CAT dog"

    Private Shared Function Editor(ByVal text As String) As garrora.Form1
        Dim f As garrora.Form1 = StartEditor()
        f.EditorBox.Text = text
        Return f
    End Function

    ''' <summary>
    ''' An array rather than a tuple, so Assert.Equal compares it element by element with literals
    ''' such as {0, 3}.
    ''' </summary>
    Private Shared Function Selected(ByVal f As garrora.Form1) As Integer()
        Return {f.EditorBox.SelectionStart, f.EditorBox.SelectionLength}
    End Function

    ''' <summary>
    ''' Mono pastes the clipboard's rich text with a final line break, and undoes an edit typed or
    ''' set through SelectedText, not a paste.
    ''' </summary>
    <Fact>
    Public Sub EditCutsCopiesPastesUndoesDeletesAndInsertsTheDate()
        Dim f As garrora.Form1 = Editor("one two")
        ' Selects "two" (start 4, length 3), so cutting leaves "one " and pasting at the caret
        ' puts it back.
        f.EditorBox.Select(4, 3)
        f.cut.PerformClick()
        Assert.Equal("one ", f.EditorBox.Text)
        f.MnPaste.PerformClick()
        Assert.Equal("one two", f.EditorBox.Text.TrimEnd(ControlChars.Lf))
        ' Copying "one" and pasting at 0 gives "oneone two"; StartsWith allows for anything the
        ' paste leaves at the end.
        f.EditorBox.Select(0, 3)
        f.CopyToolStripMenuItem.PerformClick()
        f.EditorBox.Select(0, 0)
        f.paste.PerformClick()
        Assert.StartsWith("oneone two", f.EditorBox.Text)

        f = Editor("abc")
        f.EditorBox.Select(3, 0)
        f.EditorBox.SelectedText = "XYZ"
        ' Undo and redo are each reached through two different commands (main menu, context menu,
        ' toolbar). Each command must act on the same single edit, so the text goes abc, abcXYZ,
        ' abc, abcXYZ and back to abc.
        f.undo.PerformClick()
        Assert.Equal("abc", f.EditorBox.Text)
        f.MnRedo.PerformClick()
        Assert.Equal("abcXYZ", f.EditorBox.Text)
        f.UndoToolStripMenuItem.PerformClick()
        Assert.Equal("abc", f.EditorBox.Text)
        f.redo.PerformClick()
        ' The menu is shown before Enabled is read, so the check sees the state the item has when
        ' opened. It is enabled while the XYZ edit can still be undone and disabled after MnUndo
        ' takes it back.
        f.ContextMenuStrip2.Show(f.EditorBox, Point.Empty)
        Assert.True(f.UndoToolStripMenuItem.Enabled)
        f.ContextMenuStrip2.Close()
        f.MnUndo.PerformClick()
        Assert.Equal("abc", f.EditorBox.Text)
        f.ContextMenuStrip2.Show(f.EditorBox, Point.Empty)
        Assert.False(f.UndoToolStripMenuItem.Enabled)
        f.ContextMenuStrip2.Close()

        ' On "abc", Select All gives length 3 both from the context menu and, after a deselect,
        ' from the main menu; Deselect All leaves length 0.
        f.SelectAllToolStripMenuItem.PerformClick()
        Assert.Equal(3, f.EditorBox.SelectionLength)
        f.MnDeselectAll.PerformClick()
        f.MnSelectAll.PerformClick()
        Assert.Equal(3, f.EditorBox.SelectionLength)
        f.MnDeselectAll.PerformClick()
        Assert.Equal(0, f.EditorBox.SelectionLength)
        f.EditorBox.Select(1, 0)
        ' With the caret at 1, the date goes between "a" and "bc", so it is the TextLength − 3
        ' characters from index 1. With a 19-character date the text is 22 long and Substring(1,
        ' 19) takes it. The date must parse and lie within a minute of now, and its text is passed
        ' as the failure message.
        f.DateTimeButton.PerformClick()
        Dim inserted As String = f.EditorBox.Text.Substring(1, f.EditorBox.TextLength - 3)
        Assert.True(Date.Now - Date.Parse(inserted) < TimeSpan.FromMinutes(1), inserted)
        ' Selecting that same span and deleting it must give "abc" back, which shows the insert
        ' added nothing else.
        f.EditorBox.Select(1, f.EditorBox.TextLength - 3)
        f.MnDelete.PerformClick()
        Assert.Equal("abc", f.EditorBox.Text)
    End Sub

    <Fact>
    Public Sub FindSelectsTheFirstMatchIgnoringCaseOrSaysItIsNotFound()
        Dim f As garrora.Form1 = Editor(Sample)
        ' The caret sits in "dog" at 12, yet "cAT" still selects {0, 3}: Find searches from the
        ' start of the text and ignores case by default.
        f.EditorBox.Select(12, 0)
        Answer(Type("cAT", "OK"))
        f.FindButton.PerformClick()
        Assert.Equal({0, 3}, Selected(f))
        ' An unfound term raises a second dialog after the prompt, so two answers are queued and
        ' two entries are expected.
        Dim boxes As List(Of String) = Answer(Type("bird", "OK"), Click("OK"))
        f.MnFind.PerformClick()
        Assert.Equal({"garrora", "No Matches"}, boxes)

        f.MnReplace.PerformClick()
        ' Match case set on the replace form also governs Form1's Find, so "CAT" now selects only
        ' the upper-case match at 8.
        Application.OpenForms.OfType(Of garrora.FindReplaceForm)().Single().chkMatchCase.Checked = True
        Answer(Type("CAT", "OK"))
        f.FindButton.PerformClick()
        Assert.Equal({8, 3}, Selected(f))
        Application.OpenForms.OfType(Of garrora.FindReplaceForm)().Single().Close()
    End Sub

    <Fact>
    Public Sub FindNextAsksOnceThenSelectsEachNextMatchUntilTheLastFollowingMatchCase()
        Dim f As garrora.Form1 = Editor(Sample)
        ' Only the first Find Next asks for a term. Later clicks reuse it, each starting after the
        ' current selection: 0, then 4, then 8.
        Dim boxes As List(Of String) = Answer(Type("cat", "OK"))
        f.MnFindNext.PerformClick()
        Assert.Single(boxes)
        Assert.Equal({0, 3}, Selected(f))
        f.MnFindNext.PerformClick()
        Assert.Equal({4, 3}, Selected(f))
        f.MnFindNext.PerformClick()
        Assert.Equal({8, 3}, Selected(f))
        ' Past the last match, only the message appears with no new prompt, and the selection
        ' stays on {8, 3}.
        boxes = Answer(Click("OK"))
        f.MnFindNext.PerformClick()
        Assert.Equal({"No More Matches"}, boxes)
        Assert.Equal({8, 3}, Selected(f))

        f.MnReplace.PerformClick()
        Application.OpenForms.OfType(Of garrora.FindReplaceForm)().Single().chkMatchCase.Checked = True
        ' With match case on and "cat" selected at 4, the only later candidate is "CAT" at 8,
        ' which no longer matches, so Find Next reports no more.
        f.EditorBox.Select(4, 3)
        boxes = Answer(Click("OK"))
        f.MnFindNext.PerformClick()
        Assert.Equal({"No More Matches"}, boxes)
        Application.OpenForms.OfType(Of garrora.FindReplaceForm)().Single().Close()
    End Sub

    <Fact>
    Public Sub TheReplaceFormFindsWithOrWithoutMatchCaseAndReplaces()
        Dim f As garrora.Form1 = Editor(Sample)
        f.MnReplace.PerformClick()
        ' Clicking Replace a second time must still leave one FindReplaceForm open, which Single
        ' checks.
        f.MnReplace.PerformClick()
        Dim rp As garrora.FindReplaceForm = Application.OpenForms.OfType(Of garrora.FindReplaceForm)().Single()
        rp.txtSearchTerm.Text = "cat"
        ' Button1 finds "cat" ignoring case at 0; with match case on, it moves to 4.
        rp.Button1.PerformClick()
        Assert.Equal({0, 3}, Selected(f))
        rp.chkMatchCase.Checked = True
        rp.Button1.PerformClick()
        Assert.Equal({4, 3}, Selected(f))
        Dim boxes As List(Of String) = Answer(Click("OK"))
        ' With {4, 3} selected and match case on, Button2 finds no "cat" after the selection and
        ' shows "No Matches". Without match case, it reaches "CAT" at 8.
        rp.Button2.PerformClick()
        Assert.Equal({"No Matches"}, boxes)
        rp.chkMatchCase.Checked = False
        rp.Button2.PerformClick()
        Assert.Equal({8, 3}, Selected(f))

        rp.txtReplacementText.Text = "owl"
        ' Button3 replaces the selected "cat" at 4 with "owl", then selects the next
        ' case-insensitive match, "CAT" at 8.
        f.EditorBox.Select(4, 3)
        rp.Button3.PerformClick()
        Assert.Equal("Cat owl CAT dog", f.EditorBox.Text)
        Assert.Equal({8, 3}, Selected(f))
        rp.Close()
    End Sub

    <Fact>
    Public Sub ReplaceAllChangesTheTextAloneFollowingMatchCaseAndSaveWritesIt()
        Dim file As String = TempFile("farm.rtf")
        ' Bold is set on "cat" (2, 3) and the document is saved as rich text first, so the later
        ' MnSave has a path and format and opens no dialog.
        Dim f As garrora.Form1 = Editor("a cat" & vbLf & "A bat" & vbLf & "a rat")
        f.EditorBox.Select(2, 3)
        f.BoldButton.PerformClick()
        Answer(ChooseFile(file, 4))
        f.MnSaveAs.PerformClick()
        f.MnReplace.PerformClick()
        Dim rp As garrora.FindReplaceForm = Application.OpenForms.OfType(Of garrora.FindReplaceForm)().Single()
        ' With match case, only the lower-case "a" is replaced, giving "e cet", "A bet", "e ret".
        ' The expected text shows that the spaces around " e " are not inserted.
        rp.chkMatchCase.Checked = True
        rp.txtSearchTerm.Text = "a"
        rp.txtReplacementText.Text = " e "
        rp.Button4.PerformClick()
        Assert.Equal("e cet" & vbLf & "A bet" & vbLf & "e ret", f.EditorBox.Text)
        ' Without match case, "R" matches the lower-case r of "ret", giving "het".
        rp.chkMatchCase.Checked = False
        rp.txtSearchTerm.Text = "R"
        rp.txtReplacementText.Text = "h"
        rp.Button4.PerformClick()
        rp.Close()
        Assert.Equal("e cet" & vbLf & "A bet" & vbLf & "e het", f.EditorBox.Text)
        ' After both Replace All runs, "cet" at 2 is still bold, so Replace All changes the
        ' characters but keeps their formatting.
        f.EditorBox.Select(2, 3)
        Assert.True(f.EditorBox.SelectionFont.Bold)
        f.MnSave.PerformClick()
        ' The saved file, loaded into a fresh RichTextBox, must hold the edited text, apart from a
        ' final line break the reload adds.
        Dim saved As New RichTextBox
        saved.LoadFile(file)
        Assert.Equal(f.EditorBox.Text, saved.Text.TrimEnd(ControlChars.Lf))
    End Sub

    <Fact>
    Public Sub FormatSetsFontStylesColoursAlignmentAndWrap()
        Dim f As garrora.Form1 = Editor(Sample)
        f.EditorBox.Select(0, 3)
        ' All four style buttons stack on the selected "Cat". Clicking Bold again removes only
        ' bold, so each button toggles its own style.
        For Each button As ToolStripButton In {f.BoldButton, f.ItalicButton, f.UnderlineButton, f.StrikeoutButton}
            button.PerformClick()
        Next
        Assert.Equal(FontStyle.Bold Or FontStyle.Italic Or FontStyle.Underline Or FontStyle.Strikeout, f.EditorBox.SelectionFont.Style)
        f.BoldButton.PerformClick()
        Assert.Equal(FontStyle.Italic Or FontStyle.Underline Or FontStyle.Strikeout, f.EditorBox.SelectionFont.Style)

        f.AlignCenterButton.PerformClick()
        Assert.Equal(HorizontalAlignment.Center, f.EditorBox.SelectionAlignment)
        f.AlignRightButton.PerformClick()
        Assert.Equal(HorizontalAlignment.Right, f.EditorBox.SelectionAlignment)
        f.AlignLeftButton.PerformClick()
        Assert.Equal(HorizontalAlignment.Left, f.EditorBox.SelectionAlignment)

        ' Each colour is preset on ColorDialog1 and the dialog is closed with OK, so the command
        ' applies that colour. Text colour goes to the selection and back colour to the whole box.
        ' Colours are compared by ToArgb because Color equality also compares names.
        f.ColorDialog1.Color = Color.Red
        Answer(Click("OK"))
        f.TTextColor.PerformClick()
        Assert.Equal(Color.Red.ToArgb(), f.EditorBox.SelectionColor.ToArgb())
        f.ColorDialog1.Color = Color.Yellow
        Answer(Click("OK"))
        f.TBackcolor.PerformClick()
        Assert.Equal(Color.Yellow.ToArgb(), f.EditorBox.BackColor.ToArgb())
        f.FontDialog1.Font = New Font(FontFamily.GenericSerif, 20)
        Answer(Click("OK"))
        f.MnFont.PerformClick()
        Assert.Equal(20, f.EditorBox.SelectionFont.Size)

        ' Word wrap toggles the box's WordWrap and the menu item's check mark together.
        f.MnWordWrap.PerformClick()
        Assert.True(f.EditorBox.WordWrap And f.MnWordWrap.Checked)
        f.MnWordWrap.PerformClick()
        Assert.False(f.EditorBox.WordWrap Or f.MnWordWrap.Checked)
    End Sub

    <Fact>
    Public Sub TheStatusBarCountsShowsTheClockAndHides()
        Dim f As garrora.Form1 = Editor("ab" & vbLf & "c")
        ' "ab", a line feed and "c" count as 4 characters on 2 lines; note the different spacing
        ' in the two labels.
        Assert.Equal("Characters :4", f.Tcount.Text)
        Assert.Equal("Lines : 2", f.TCountLines.Text)
        ' Events are pumped for two seconds so the form can update its clock label before the
        ' label is read.
        Dim until As Date = Date.Now.AddSeconds(2)
        Do While Date.Now < until
            Application.DoEvents()
        Loop
        Assert.StartsWith("Today: ", f.ToolStripStatusLabel3.Text)
        f.MnStatusBar.PerformClick()
        Assert.False(f.StatusStrip1.Visible)
        f.MnStatusBar.PerformClick()
        Assert.True(f.StatusStrip1.Visible)
    End Sub
End Class
