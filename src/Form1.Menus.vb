' Menu and editor handlers for one rich text box: saving in several formats, starting a new
' document, printing, exiting, editing, searching, formatting and live counts. Save, Save As, New
' and Exit follow one pattern: a known CurrentFilePath picks the format from its extension, and an
' unknown one goes through the save dialog, whose FilterIndex picks it. Index 2 and the ".vis"
' extension write each character as its decimal code followed by a fixed separator string. For
' those, the plain text is parked in text1 while EditorBox briefly holds the coded form. After
' each save, CurrentFilePath, EditorBox.Modified and the window title are set to match, and the
' cmd flag makes Exit stop the process with End instead of closing the form.
Imports System.IO
Imports System.Drawing.Printing
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes the editor text to the path in fname, then reads the whole file back into the editor.
    ''' Only Text is written and restored, so any rich formatting in the box is replaced by the
    ''' plain text.
    ''' </summary>
    Private Sub SaveAndReload()
        ' A StreamWriter opened with only a path overwrites the file and writes UTF-8, and the
        ' StreamReader below detects that encoding when reading it back.
        Dim sw As New System.IO.StreamWriter(fname)
        sw.Write(EditorBox.Text)
        ' Close flushes the writer, so the reader opened next sees the full text rather than a
        ' file missing its buffered tail.
        sw.Close()
        Dim Stextreader As System.IO.StreamReader = New System.IO.StreamReader(fname)
        EditorBox.Text = Stextreader.ReadToEnd()
        Stextreader.Close()
    End Sub
#Region " Encoded Text "
    ''' <summary>
    ''' Returns the same coding the save paths use: each character's UTF-16 code in decimal,
    ''' followed by the fixed separator. For "Hi" the result is "72", separator, "105", separator,
    ''' and an empty input gives "". Unlike the inline loops, it changes neither EncodedText nor
    ''' CharCount.
    ''' </summary>
    Public Function encoded(ByVal valnovia As String) As String
        Dim s As String = ""
        Dim B As Char

        For Each B In valnovia
            s += Convert.ToInt32(B) & ":Encoded by valnovia telrozo:"
        Next
        Return s
    End Function
#End Region
#Region " Save Option "
    ''' <summary>
    ''' Saves only when the box is non-empty and Modified. An unchanged or empty document leaves the
    ''' handler without writing anything.
    ''' </summary>
    Private Sub MnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnSave.Click
        Dim extension As String
        Try

            _saveDialog.Title = "garroRa: Save file"
            ' In VB string comparison Nothing equals "", so this branch catches an empty editor
            ' and does nothing.
            If EditorBox.Text = Nothing Then
            ElseIf EditorBox.Modified = True Then
                ' Any non-empty path compares greater than "", so a document that already has a
                ' file is saved in place without the dialog. Nothing or "" falls through to the
                ' dialog.
                If CurrentFilePath > "" Then

                    extension = System.IO.Path.GetExtension(CurrentFilePath)
                    ' Lowercasing lets ".VIS" or ".Rtf" match the cases below. A path with no
                    ' extension yields "" and lands in Case Else as plain text.
                    extension = extension.ToLower

                    Select Case extension
                        Case ".vis"

                            ' SaveFile writes only what the box holds, so the box is swapped to
                            ' the coded form for the write. text1 keeps the plain text meanwhile,
                            ' and it is copied back afterwards.
                            text1.Text = EditorBox.Text
                            Me.Text = "Saving your file..."
                            Dim b As Char
                            EncodedText = ""
                            For Each b In text1.Text

                                ' CharCount grows by one per saved character and none of these
                                ' handlers reset it, so it accumulates across saves.
                                CharCount += 1
                                EncodedText = EncodedText & Convert.ToInt32(b) & ":Encoded by valnovia telrozo:"
                            Next
                            EditorBox.Text = EncodedText
                            ' Written as PlainText so the digits and separators reach the disk as
                            ' they are, with no RTF wrapping around them.
                            EditorBox.SaveFile(CurrentFilePath, RichTextBoxStreamType.PlainText)
                            EditorBox.Modified = False
                            ' Restoring from text1 brings back the plain characters, but not
                            ' formatting the box carried before its text was replaced.
                            EditorBox.Text = text1.Text
                            Me.Text = System.IO.Path.GetFileNameWithoutExtension(CurrentFilePath)
                        Case ".rtf"

                            EditorBox.SaveFile(CurrentFilePath, RichTextBoxStreamType.RichText)
                        ' ".vs" is written as RTF, exactly like ".rtf".
                        Case ".vs"

                            EditorBox.SaveFile(CurrentFilePath, RichTextBoxStreamType.RichText)

                        Case Else
                            EditorBox.SaveFile(CurrentFilePath, RichTextBoxStreamType.PlainText)
                    End Select
                    ' Cleared once more after every case, including the RTF and plain ones that do
                    ' not clear it themselves.
                    EditorBox.Modified = False
                ElseIf _saveDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    ' The filter index picks the format: 2 is the coded form, 1 and 4 are RTF, and
                    ' 3 or any other index is plain text. FilterIndex is 1-based, following the
                    ' order of the entries in the dialog's Filter.
                    If _saveDialog.FilterIndex = 2 Then
                        text1.Text = EditorBox.Text
                        ' DoEvents lets pending messages, such as repaints left by the closing
                        ' dialog, run before the loop holds the UI thread.
                        Application.DoEvents()
                        Me.Text = "saving your file..."
                        Dim b As Char
                        EncodedText = ""
                        For Each b In text1.Text

                            CharCount += 1
                            EncodedText = EncodedText & Convert.ToInt32(b) & ":Encoded by valnovia telrozo:"
                        Next
                        EditorBox.Text = EncodedText
                        EditorBox.SaveFile(_saveDialog.FileName, RichTextBoxStreamType.PlainText)
                        EditorBox.Modified = False
                        ' The chosen name becomes CurrentFilePath, so the next Save writes here
                        ' without asking. That save then chooses its format by this file's
                        ' extension, not by the filter index.
                        CurrentFilePath = _saveDialog.FileName
                        EditorBox.Text = text1.Text
                        Me.Text = _saveDialog.FileName
                    ElseIf _saveDialog.FilterIndex = 3 Then
                        EditorBox.SaveFile(_saveDialog.FileName, RichTextBoxStreamType.PlainText)
                        EditorBox.Modified = False
                        CurrentFilePath = _saveDialog.FileName
                        Me.Text = _saveDialog.FileName
                    ElseIf _saveDialog.FilterIndex = 1 Then
                        EditorBox.SaveFile(_saveDialog.FileName, RichTextBoxStreamType.RichText)
                        EditorBox.Modified = False
                        CurrentFilePath = _saveDialog.FileName
                        Me.Text = _saveDialog.FileName
                    ElseIf _saveDialog.FilterIndex = 4 Then
                        EditorBox.SaveFile(_saveDialog.FileName, RichTextBoxStreamType.RichText)
                        EditorBox.Modified = False
                        CurrentFilePath = _saveDialog.FileName
                        Me.Text = _saveDialog.FileName
                    Else
                        EditorBox.SaveFile(_saveDialog.FileName, RichTextBoxStreamType.PlainText)
                        EditorBox.Modified = False
                        CurrentFilePath = _saveDialog.FileName
                        Me.Text = _saveDialog.FileName
                    End If
                    ToolStripStatusLabel2.Text = System.IO.Path.GetExtension(CurrentFilePath) & " File"
                    EditorBox.Modified = False
                End If
            End If
        Catch ex As Exception
            ' Any exception, such as an unwritable or locked file, is shown in a message box and
            ' the handler ends.
            MsgBox(ex.Message)
        End Try
    End Sub
#End Region
#Region "Saveas "
    ''' <summary>
    ''' Save As always asks for a name, whatever Modified or the current path say; only an empty box
    ''' is skipped. The filter mapping matches Save, with index 3 reaching the plain-text Else
    ''' branch.
    ''' </summary>
    Private Sub MnSaveAs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnSaveAs.Click
        Try
            _saveDialog.Title = "garroRa: Save  file"
            If EditorBox.Text = Nothing Then
            Else
                If _saveDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    If _saveDialog.FilterIndex = 2 Then
                        text1.Text = EditorBox.Text
                        Application.DoEvents()
                        Me.Text = "saving your file..."
                        Dim b As Char
                        EncodedText = ""
                        For Each b In text1.Text
                            EncodedText = EncodedText & Convert.ToInt32(b) & ":Encoded by valnovia telrozo:"
                        Next
                        EditorBox.Text = EncodedText

                        EditorBox.SaveFile(_saveDialog.FileName, RichTextBoxStreamType.PlainText)
                        EditorBox.Modified = False
                        CurrentFilePath = _saveDialog.FileName
                        EditorBox.Text = text1.Text
                        Me.Text = _saveDialog.FileName
                    ElseIf _saveDialog.FilterIndex = 4 Then

                        EditorBox.SaveFile(_saveDialog.FileName, RichTextBoxStreamType.RichText)
                        EditorBox.Modified = False
                        CurrentFilePath = _saveDialog.FileName
                        Me.Text = _saveDialog.FileName

                    ElseIf _saveDialog.FilterIndex = 1 Then

                        EditorBox.SaveFile(_saveDialog.FileName, RichTextBoxStreamType.RichText)
                        EditorBox.Modified = False
                        CurrentFilePath = _saveDialog.FileName
                        Me.Text = _saveDialog.FileName

                    Else

                        EditorBox.SaveFile(_saveDialog.FileName, RichTextBoxStreamType.PlainText)
                        EditorBox.Modified = False
                        CurrentFilePath = _saveDialog.FileName
                        Me.Text = _saveDialog.FileName
                    End If
                    ToolStripStatusLabel2.Text = System.IO.Path.GetExtension(CurrentFilePath) & " File"
                    ' Refresh repaints the form at once, so the new title and status text show
                    ' before the handler returns.
                    Me.Refresh()
                    EditorBox.Modified = False
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
#End Region
#Region " New Option "
    ''' <summary>
    ''' Writes the editor text to fname, overwriting that file; unlike SaveAndReload it does not
    ''' read the file back.
    ''' </summary>
    Private Sub new_f()
        Dim sw As New System.IO.StreamWriter(fname)
        sw.Write(EditorBox.Text)
        sw.Close()
    End Sub
    ''' <summary>
    ''' New offers to save a modified, non-empty document, then clears the editor, the path and the
    ''' title. Yes with a known path saves in place by extension, and Yes without one goes through
    ''' the dialog.
    ''' </summary>
    Private Sub MnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnNew.Click
        Try

            Dim answer As Integer
            Dim extension As String
            If EditorBox.Text = Nothing Then
            ElseIf EditorBox.Modified = True Then
                ' MsgBox returns a MsgBoxResult, stored here as its integer value, which equals
                ' vbYes when Yes is pressed.
                answer = MsgBox("Do you want to Save changes?", MsgBoxStyle.YesNo)

                If answer = vbYes Then
                    If CurrentFilePath > "" Then

                        extension = System.IO.Path.GetExtension(CurrentFilePath)
                        extension = extension.ToLower

                        ' Each case writes to the existing path without touching the title,
                        ' because the code after this block resets it to the new-document title
                        ' anyway.
                        Select Case extension
                            Case ".vis"
                                text1.Text = EditorBox.Text
                                Me.Text = "Saving your file..."
                                Dim b As Char
                                EncodedText = ""
                                For Each b In text1.Text

                                    CharCount += 1
                                    EncodedText = EncodedText & Convert.ToInt32(b) & ":Encoded by valnovia telrozo:"
                                Next
                                EditorBox.Text = EncodedText
                                EditorBox.SaveFile(CurrentFilePath, RichTextBoxStreamType.PlainText)
                                EditorBox.Modified = False
                                EditorBox.Text = text1.Text
                            Case ".rtf"

                                EditorBox.SaveFile(CurrentFilePath, RichTextBoxStreamType.RichText)
                            Case ".vs"

                                EditorBox.SaveFile(CurrentFilePath, RichTextBoxStreamType.RichText)

                            Case Else
                                EditorBox.SaveFile(CurrentFilePath, RichTextBoxStreamType.PlainText)

                        End Select

                    Else
                        _saveDialog.Title = "garroRa: Save  file"
                        If _saveDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
                            ' Same filter mapping as Save: 2 is coded, 1 and 4 are RTF, and any
                            ' other index is plain text.
                            If _saveDialog.FilterIndex = 2 Then
                                text1.Text = EditorBox.Text
                                Application.DoEvents()
                                Me.Text = "saving your file..."
                                Dim b As Char
                                EncodedText = ""
                                For Each b In text1.Text

                                    CharCount += 1
                                    EncodedText = EncodedText & Convert.ToInt32(b) & ":Encoded by valnovia telrozo:"
                                Next
                                EditorBox.Text = EncodedText

                                EditorBox.SaveFile(_saveDialog.FileName, RichTextBoxStreamType.PlainText)
                                EditorBox.Modified = False
                                ' The saved name is not kept; the path is emptied because the
                                ' editor is about to hold a fresh, unsaved document.
                                CurrentFilePath = ""
                                EditorBox.Clear()

                                Me.Text = "New garroRa Document"


                            ElseIf _saveDialog.FilterIndex = 4 Then
                                EditorBox.SaveFile(_saveDialog.FileName, RichTextBoxStreamType.RichText)

                                EditorBox.Modified = False
                                CurrentFilePath = ""
                                EditorBox.Clear()
                                Me.Text = "New garroRa Document"


                            ElseIf _saveDialog.FilterIndex = 1 Then
                                EditorBox.SaveFile(_saveDialog.FileName, RichTextBoxStreamType.RichText)
                                EditorBox.Modified = False
                                CurrentFilePath = ""
                                EditorBox.Clear()
                                Me.Text = "New garroRa Document"

                            Else
                                EditorBox.SaveFile(_saveDialog.FileName, RichTextBoxStreamType.PlainText)
                                EditorBox.Modified = False
                                CurrentFilePath = ""
                                EditorBox.Clear()
                                Me.Text = "New garroRa Document"
                            End If
                        Else
                            ' A cancelled save dialog keeps the document as it was.
                            Return
                        End If
                    End If
                    CurrentFilePath = ""
                    EditorBox.Clear()
                    Me.Text = "New garroRa Document"
                Else
                    CurrentFilePath = ""
                    EditorBox.Clear()
                    Me.Text = "New garroRa Document"
                End If
                CurrentFilePath = ""
                EditorBox.Clear()
                Me.Text = "New garroRa Document"
            End If
            ' Runs on every path but a cancelled save, including an empty box and a No answer, so
            ' New ends with an empty, untitled document.
            CurrentFilePath = ""
            EditorBox.Clear()
            Me.Text = "New garroRa Document"
            ToolStripStatusLabel2.Text = "New garroRa Document"
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
#End Region
#Region " Print Option "
    Private Sub MnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnPrint.Click
        Try
            ' The dialog edits the document's own printer settings, and after OK they are copied
            ' back so the chosen printer, copies and page range reach Print.
            PrintDialog1.Document = PrintDocument1
            PrintDialog1.PrinterSettings = PrintDocument1.PrinterSettings
            ' Enables the page-range choice in the dialog, so the user can ask for a from–to range
            ' instead of all pages.
            PrintDialog1.AllowSomePages = True
            ' Cancelling the print dialog prints nothing and leaves the document's settings as
            ' they were.
            If PrintDialog1.ShowDialog = DialogResult.OK Then
                PrintDocument1.PrinterSettings = PrintDialog1.PrinterSettings
                ' A plain controller: Print Preview may have left its own on the document, and
                ' Mono's print dialog one with a status window, which a later preview would print
                ' through.
                PrintDocument1.PrintController = New StandardPrintController
                PrintDocument1.Print()
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
#End Region
#Region " Exit  Option "
    ''' <summary>
    ''' Exit asks first: whether to save when modified, or whether to exit when not. With cmd True
    ''' each accepted path stops the process with End, and otherwise it calls Me.Close. NotifyIcon1
    ''' gets its icon here, before any branch, so it has one on every later path.
    ''' </summary>
    Private Sub MnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnExit.Click

        Try

            Dim answer As Integer
            Dim extension As String
            NotifyIcon1.Icon = My.Resources.favi
            If EditorBox.Modified = True Then

                ' MessageBox.Show returns a DialogResult stored as an integer, whose Yes and No
                ' values equal vbYes and vbNo.
                answer = MessageBox.Show("Do you want to Save changes?", "", MessageBoxButtons.YesNo)
                If answer = vbYes Then
                    If CurrentFilePath > "" Then

                        extension = System.IO.Path.GetExtension(CurrentFilePath)
                        extension = extension.ToLower


                        ' Same extension mapping as Save: ".vis" is coded, ".rtf" and ".vs" are
                        ' RTF, and anything else is plain text.
                        Select Case extension
                            Case ".vis"
                                text1.Text = EditorBox.Text
                                Me.Text = "Saving your file..."
                                Dim b As Char
                                EncodedText = ""
                                For Each b In text1.Text

                                    CharCount += 1
                                    EncodedText = EncodedText & Convert.ToInt32(b) & ":Encoded by valnovia telrozo:"
                                Next
                                EditorBox.Text = EncodedText
                                EditorBox.SaveFile(CurrentFilePath, RichTextBoxStreamType.PlainText)
                                EditorBox.Modified = False
                                EditorBox.Text = text1.Text

                            Case ".rtf"

                                EditorBox.SaveFile(CurrentFilePath, RichTextBoxStreamType.RichText)
                            Case ".vs"

                                EditorBox.SaveFile(CurrentFilePath, RichTextBoxStreamType.RichText)


                            Case Else
                                EditorBox.SaveFile(CurrentFilePath, RichTextBoxStreamType.PlainText)
                        End Select
                        EditorBox.Modified = False
                        ' End stops the process at once and skips the form's closing events, so
                        ' the tray icon is hidden here rather than by closing code.
                        If cmd = True Then
                            NotifyIcon1.Visible = False
                            End
                        End If
                        ' Reached only when cmd is False, since End above never returns.
                        Me.Close()
                    Else
                        NotifyIcon1.Icon = My.Resources.favi
                        _saveDialog.Title = "garroRa: Save  file"
                        ' Cancelling the dialog skips every branch below, so the form stays open
                        ' with its unsaved text.
                        If _saveDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
                            If _saveDialog.FilterIndex = 2 Then
                                Dim b As Char
                                text1.Text = EditorBox.Text
                                Application.DoEvents()
                                Me.Text = "Saving your file..."
                                EncodedText = ""
                                For Each b In text1.Text

                                    CharCount += 1
                                    EncodedText = EncodedText & Convert.ToInt32(b) & ":Encoded by valnovia telrozo:"
                                Next
                                EditorBox.Text = EncodedText
                                EditorBox.SaveFile(_saveDialog.FileName, RichTextBoxStreamType.PlainText)
                                EditorBox.Modified = False
                                ' The plain text goes back into the box before the path and title
                                ' are set, so a form that stays open shows readable text.
                                EditorBox.Text = text1.Text

                                CurrentFilePath = _saveDialog.FileName
                                Me.Text = _saveDialog.FileName
                                If cmd = True Then
                                    End
                                End If
                            ElseIf _saveDialog.FilterIndex = 4 Then
                                EditorBox.SaveFile(_saveDialog.FileName, RichTextBoxStreamType.RichText)
                                EditorBox.Modified = False
                                CurrentFilePath = _saveDialog.FileName
                                Me.Text = _saveDialog.FileName
                                If cmd = True Then
                                    End
                                End If

                            ElseIf _saveDialog.FilterIndex = 1 Then

                                EditorBox.SaveFile(_saveDialog.FileName, RichTextBoxStreamType.RichText)
                                EditorBox.Modified = False
                                CurrentFilePath = _saveDialog.FileName
                                Me.Text = _saveDialog.FileName
                                If cmd = True Then
                                    End


                                End If

                            Else


                                EditorBox.SaveFile(_saveDialog.FileName, RichTextBoxStreamType.PlainText)
                                EditorBox.Modified = False
                                CurrentFilePath = _saveDialog.FileName
                                Me.Text = _saveDialog.FileName

                            End If
                            ' Runs after every dialog branch, so with cmd True the process ends
                            ' even when the chosen branch did not call End; otherwise the saved
                            ' document closes to the tray.
                            If cmd = True Then
                                End


                            End If
                            Me.Close()

                        End If

                    End If
                ElseIf answer = vbNo Then
                    ' With cmd False, answering No clears the text and both dialogs' file names,
                    ' then closes the form to the tray.
                    If cmd = True Then
                        arg = ""
                        End
                    End If
                    EditorBox.Clear()
                    _openDialog.FileName = ""
                    _saveDialog.FileName = ""

                    NotifyIcon1.Icon = My.Resources.favi
                    EditorBox.Modified = False
                    Me.Close()

                End If

            ElseIf EditorBox.Modified = False Then

                ' An unmodified document still asks before exiting, and answering No leaves the
                ' form open.
                answer = MessageBox.Show("Do you want to exit?", "", MessageBoxButtons.YesNo)
                NotifyIcon1.Icon = My.Resources.favi
                If answer = vbYes Then
                    If cmd = True Then
                        End

                    End If
                    Me.Close()

                End If
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub
#End Region
#Region "Cut Option "
    Private Sub MnCut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnCut.Click
        ' Cut moves the selection to the system clipboard; Copy and Paste below use the same
        ' clipboard, and Undo and Redo use the box's own history.
        EditorBox.Cut()

    End Sub

#End Region
#Region "Copy Option "
    Private Sub MnCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnCopy.Click
        EditorBox.Copy()
    End Sub

#End Region
#Region "Past option"
    Private Sub MnPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnPaste.Click
        EditorBox.Paste()
    End Sub

#End Region
#Region "Undo Option "
    Private Sub MnUndo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnUndo.Click
        EditorBox.Undo()
    End Sub
#End Region
    Private Sub MnRedo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnRedo.Click
        EditorBox.Redo()
    End Sub
#Region "Delete Option "
    Private Sub MnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnDelete.Click
        ' Deletes the selection, as Cut does, without the clipboard.
        EditorBox.SelectedText = ""
    End Sub
#End Region
#Region "find option"
    ''' <summary>
    ''' Searches the editor for the first occurrence of a string typed into an input box and selects
    ''' it. A cancelled or empty input box returns "", which fails the &gt; "" test, so nothing
    ''' happens.
    ''' </summary>
    Private Sub MnFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnFind.Click
        Try
            Dim f As FindReplaceForm = FindReplaceForm
            ' txt is a form-level field, so the last search string stays in the form after this
            ' handler ends.
            txt = InputBox("Enter a string to find ", "")
            Dim cm As CompareMethod
            If txt > "" Then
                ' f is the one Find & Replace form that the user sees, so its Match Case box
                ' decides.
                If (f.chkMatchCase.Checked) Then
                    cm = CompareMethod.Binary
                ElseIf (Not f.chkMatchCase.Checked) Then
                    cm = CompareMethod.Text
                Else
                    cm = CompareMethod.Text
                End If

                ' InStr is 1-based and returns 0 when there is no match. Starting from position 1
                ' here means only the first occurrence is ever selected.
                Dim startPos As Integer = InStr(1, EditorBox.Text, txt, cm)
                If startPos = 0 Then
                    MessageBox.Show("inputed string: '" & txt & "'is not found", "No Matches", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                Else

                    ' Select takes a 0-based start, so one is subtracted: finding "bc" in "abc"
                    ' gives InStr 2 and selects 2 characters from index 1.
                    EditorBox.Select(startPos - 1, txt.Length)
                    ' ScrollToCaret brings the selected match into view in a long document.
                    EditorBox.ScrollToCaret()
                    Me.Focus()

                End If

            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub
#End Region
#Region "replace"
    Private Sub MnReplace_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnReplace.Click
        Try
            ' Shows the default instance of FindReplaceForm, the same instance whose Match Case
            ' box Find reads. Show is modeless, so the editor stays usable while the form is open.
            FindReplaceForm.Show()

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
#End Region
#Region "Select All Option"
    Private Sub MnSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnSelectAll.Click
        EditorBox.SelectAll()
    End Sub

#End Region
#Region "De-Select All option "
    Private Sub MnDeselectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnDeselectAll.Click
        EditorBox.DeselectAll()
    End Sub

#End Region
#Region "Time date"
    Private Sub MnTimeDate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnTimeDate.Click
        ' Date.Now is turned into text by VB's date-to-string conversion for the current culture.
        ' It replaces the selection, or is inserted at the caret when nothing is selected.
        EditorBox.SelectedText = Date.Now
    End Sub


#End Region
#Region "Font  option"
    Private Sub MnFont_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnFont.Click
        Try
            If FontDialog1.ShowDialog() = DialogResult.OK Then
                ' SelectionFont applies to the selected text, or to what is typed next at the
                ' caret when nothing is selected.
                EditorBox.SelectionFont = FontDialog1.Font
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

#End Region
#Region "Color option "
    Private Sub MnColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnColor.Click
        Try
            If ColorDialog1.ShowDialog = DialogResult.OK Then
                ' Like the font option, the color applies to the selection or to text typed next
                ' at the caret.
                EditorBox.SelectionColor = ColorDialog1.Color
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub


#End Region
#Region "sayting"
    ''' <summary>
    ''' Speaks the selected text through a late-bound COM voice object created by its ProgID. If the
    ''' speech component is missing or fails, the exception is shown in a message box. With no
    ''' flags, speak runs synchronously, so the UI waits until speaking ends.
    ''' </summary>
    Private Sub MnSpeaking_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        ' Declared without a type, so oSound is an Object and speak is resolved at run time.
        Dim oSound
        Try
            oSound = CreateObject("sapi.spvoice")
            oSound.speak(EditorBox.SelectedText)

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

#End Region
#Region " RichTextBox based countin"
    ''' <summary>
    ''' Refreshes the two status counters on every text change, including the programmatic ones made
    ''' while saving. During a coded save they therefore briefly count the coded text before the
    ''' plain text is restored.
    ''' </summary>
    Private Sub EditorBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditorBox.TextChanged
        Try
            EditorBox.AutoSize = True
            ' Text.Count is the number of UTF-16 characters, line breaks included, and Lines.Count
            ' is the length of the Lines array.
            Tcount.Text = "Characters :" & EditorBox.Text.Count
            TCountLines.Text = "Lines : " & EditorBox.Lines.Count
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
#End Region
#Region "backcolor option "
    Private Sub TBackcolor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TBackcolor.Click
        Try
            If ColorDialog1.ShowDialog = DialogResult.OK Then
                ' BackColor changes the whole box, not the selection. ColorDialog1 is shared with
                ' the text color option, so the dialog opens on the last color picked in either
                ' one.
                EditorBox.BackColor = ColorDialog1.Color
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

#End Region
#Region "status toolbar"
    Private Sub MnStatusBar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnStatusBar.Click
        Try
            ' Visibility follows the menu item's Checked state as it stands when the click event
            ' runs.
            If MnStatusBar.Checked = True Then
                StatusStrip1.Visible = True
            Else
                StatusStrip1.Visible = False
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
#End Region
#Region "Help->about"
    Private Sub MnAboutNotepad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnAboutNotepad.Click
        My.Forms.about.Show()
    End Sub
#End Region
#Region "word wrap "
    Private Sub MnWordWrap_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnWordWrap.Click
        Try
            ' wrap, the menu check mark and EditorBox.WordWrap are flipped together so they stay
            ' in step. wrap must start out matching the box's initial WordWrap, or the first click
            ' sets the value the box already has.
            If (wrap = True) Then
                Me.MnWordWrap.Checked = False
                EditorBox.WordWrap = False
                wrap = False

            Else
                Me.MnWordWrap.Checked = True
                EditorBox.WordWrap = True
                wrap = True

            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

#End Region

End Class
