' Connects the editor window's toolbar buttons, context menu and tray icon to the shared menu
' handlers, and controls when the window closes and when it only hides in the tray. Form1_Load
' runs first: it joins the command-line arguments into arg, sets cmd when a file was given, and
' loads that file into EditorBox. Form1_Shown then reads arg and cmd to decide whether the window
' starts hidden. Form1_FormClosing asks about unsaved changes, saves by extension or by
' save-dialog filter, and hides the form unless allowClose has been set by SessionEnding. Saving
' in the character-code format writes each character's numeric code followed by a fixed marker
' string, and Form1_Load reverses this when it loads a ".vis" file.
Option Strict On
Imports System.Drawing.Printing
Imports System.Threading
Imports System.IO

Imports System.Media
Imports System.Text
Imports Microsoft.Win32
Imports System.Windows.Forms
Partial Public Class Form1
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Find Next keeps the search term in the field txt between calls. When txt is empty it asks
    ''' for a term and searches from the start of the text. Otherwise it searches onward from the
    ''' current selection. InStr returns a 1-based position, or 0 when there is no match, so every
    ''' result is reduced by one before it is passed to Select.
    ''' </summary>
    Private Sub MnFindNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnFindNext.Click
        Try
            ' Only the match-case checkbox of the find form is read here. The search itself runs
            ' against EditorBox.
            Dim fn As FindReplaceForm = FindReplaceForm
            If txt = ""
                ' If the prompt is cancelled, txt stays empty and InStr with an empty search
                ' string returns its start of 1. The caret then goes to the beginning with nothing
                ' selected, and the next call prompts again.
                txt = InputBox("Enter a string to find ")
                Dim comparison As CompareMethod
                ' Binary compares character codes, so case matters. Text compares without regard
                ' to case.
                If (fn.chkMatchCase.Checked = True) Then
                    comparison = CompareMethod.Binary
                ElseIf (fn.chkMatchCase.Checked = False) Then
                    comparison = CompareMethod.Text
                Else
                    comparison = CompareMethod.Text
                End If
                Dim pos As Integer = InStr(1, EditorBox.Text, txt, comparison)
                If pos = 0
                    MessageBox.Show("inputed string: '" & txt & "'is not found", "No Matches", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return
                End If
                EditorBox.Select(pos - 1, txt.Length)
                EditorBox.ScrollToCaret()
                Focus()
                Return
            End If
            ' SelectionStart is 0-based and InStr's start is 1-based, so adding 2 begins the
            ' search one character past the start of the current match. For example, a match at
            ' index 4 gives i = 6, which is index 5, so a match that overlaps the previous one is
            ' still found.
            Dim i As Integer = EditorBox.SelectionStart + 2
            Dim comparison1 As CompareMethod
            If (fn.chkMatchCase.Checked = True) Then
                comparison1 = CompareMethod.Binary
            ElseIf (fn.chkMatchCase.Checked = False) Then
                comparison1 = CompareMethod.Text
            Else
                comparison1 = CompareMethod.Text
            End If
            i = InStr(i, EditorBox.Text, txt, comparison1)
            If i = 0
                MessageBox.Show("Inputed String: '" & txt & "'not found", "No More Matches", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return
            End If
            ' For example, InStr returning 7 selects from index 6 for the length of txt, and
            ' ScrollToCaret brings that selection into view.
            EditorBox.Select(i - 1, txt.Length)
            EditorBox.ScrollToCaret()
            Focus()

        catch exp as Exception
            ' The same pattern runs through this class: any exception is shown in a message box
            ' and the handler returns, leaving the editor as it was at the point of failure.
            MsgBox(exp.message)
        end try
    End Sub

    ''' <summary>
    ''' Forwards to MnNew_Click with the same sender and arguments. Unlike TNew_Click below, it has
    ''' no Handles clause.
    ''' </summary>
    Private Sub TNew_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs)
        MnNew_Click(sender, e)
    End Sub

    Private Sub TOpen_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs)

        MnOpen_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Each toolbar handler in this group forwards to the matching menu handler, so a button and
    ''' its menu item share one implementation.
    ''' </summary>
    Private Sub TSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSave.Click
        MnSave_Click(sender, e)
    End Sub
    Private Sub TPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TPrint.Click
        MnPrint_Click(sender, e)
    End Sub


    Private Sub TNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TNew.Click
        MnNew_Click(sender, e)
    End Sub

    Private Sub TPageSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TPageSetup.Click
        PageSetupToolStripMenuItem_Click(sender, e)
    End Sub
    Private Sub TTextColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TTextColor.Click
        MnColor_Click(sender, e)
    End Sub
    Private Sub TSpeaking_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSpeaking.Click
        MnSpeaking_Click(sender, e)
    End Sub
    Private Sub LineNumbers_For_RichTextBox2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LineNumbers_For_RichTextBox2.Click

    End Sub

    Private Sub LeftPanelToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LeftPanelToolStripMenuItem.Click
        about.Show()
    End Sub

    Private Sub MenuStrip1_ItemClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles MenuStrip1.ItemClicked

    End Sub
    ''' <summary>
    ''' On close, the user is asked about unsaved changes. The text is saved to the known path, or
    ''' to a path chosen in the save dialog, or the editor is reset. When cmd is set, End stops the
    ''' process right after this step. Otherwise the form is hidden unless allowClose is true.
    ''' </summary>
    Private Sub Form1_FormClosing(ByVal sender As System.Object, _
   ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        Try
            If allowClose Then
                NotifyIcon1.Visible = False
                e.Cancel = False
            End If
            Timer3.Enabled = True
            NotifyIcon1.Icon = My.Resources.favi
            ' The extension is lowercased, so ".VIS" and ".vis" get the same format and anything
            ' but ".vis", ".rtf" and ".vs" is saved as plain text.
            Dim ext As String = System.IO.Path.GetExtension(CurrentFilePath).ToLower()
            ' EditorBox sets Modified on each edit, and the save and load code in this class
            ' clears it.
            If EditorBox.Modified
                Dim i As Integer

                i = MessageBox.Show("Do you want to Save changes?", "", MessageBoxButtons.YesNo)
                If i = DialogResult.Yes
                    ' The comparison is true for any non-empty path. Nothing compares equal to "",
                    ' so it goes to the save dialog.
                    If CurrentFilePath > ""
                        Select case ext
                            Case ".vis"
                                ' SaveFile writes whatever the control holds. The plain text is
                                ' therefore kept in text1, the encoded form is swapped in and
                                ' saved, and then the plain text is put back. For example, "Hi" is
                                ' saved as "72", marker, "105", marker.
                                text1.Text = EditorBox.Text
                                Me.Text = "Saving your file..."
                                Me.EncodedText = String.Empty
                                For Each ch As Char In text1.Text
                                    CharCount += 1
                                    Me.EncodedText += System.Convert.ToInt32(ch) & ":Encoded by valnovia telrozo:"
                                Next
                                EditorBox.Text = EncodedText
                                EditorBox.SaveFile(CurrentFilePath, RichTextBoxStreamType.PlainText)
                                EditorBox.Modified = False
                                EditorBox.Text = text1.Text
                                Me.Text = System.IO.Path.GetFileNameWithoutExtension(CurrentFilePath)
                            ' ".vs" files are stored in rich text format, the same as ".rtf".
                            Case ".rtf", ".vs"
                                EditorBox.SaveFile(CurrentFilePath, RichTextBoxStreamType.RichText)
                            Case else
                                EditorBox.SaveFile(CurrentFilePath, RichTextBoxStreamType.PlainText)
                        End Select
                        ' When the editor was started with a file, End stops the process here,
                        ' without returning to the rest of this handler.
                        If cmd Then
                            NotifyIcon1.Visible = False
                            End
                        End If
                    else
                        NotifyIcon1.Icon = My.Resources.favi
                        _saveDialog.Title = "garroRa: Save  file"
                        If _saveDialog.ShowDialog = DialogResult.OK
                            ' FilterIndex is 1-based. Index 2 saves in the character-code format,
                            ' index 3 saves plain text, and any other index, including 1, saves
                            ' rich text.
                            If _saveDialog.FilterIndex = 2
                                text1.Text = EditorBox.Text
                                ' DoEvents lets queued window messages run, such as repainting
                                ' after the dialog closes, before the character-by-character
                                ' encoding starts.
                                Application.DoEvents()
                                Me.Text = "Saving your file..."
                                Me.EncodedText = String.Empty
                                For Each ch As Char In text1.Text
                                    CharCount += 1
                                    Me.EncodedText += System.Convert.ToInt32(ch) & ":Encoded by valnovia telrozo:"
                                Next
                                EditorBox.Text = EncodedText
                                EditorBox.SaveFile(_saveDialog.FileName, RichTextBoxStreamType.PlainText)
                                EditorBox.Modified = False
                                EditorBox.Text = text1.Text
                                ' The chosen path is kept in CurrentFilePath, so the next save
                                ' writes to it without opening the dialog. The title shows the
                                ' full path here, but only the file name in the known-path branch.
                                CurrentFilePath = _saveDialog.FileName
                                Me.Text = _saveDialog.FileName

                                If cmd Then
                                    NotifyIcon1.Visible = False
                                    End
                                End If
                            ElseIf _saveDialog.FilterIndex = 3
                                EditorBox.SaveFile(_saveDialog.FileName, RichTextBoxStreamType.PlainText)
                                EditorBox.Modified = False
                                CurrentFilePath = _saveDialog.FileName
                                Me.Text = _saveDialog.FileName
                                If cmd Then
                                    NotifyIcon1.Visible = False
                                    End
                                End If
                            Else
                                EditorBox.SaveFile(_saveDialog.FileName, RichTextBoxStreamType.RichText)
                                EditorBox.Modified = False
                                CurrentFilePath = _saveDialog.FileName
                                Me.Text = _saveDialog.FileName
                                If cmd Then
                                    NotifyIcon1.Visible = False
                                    End
                                End If
                            End If
                        End If
                    End If
                ElseIf i = DialogResult.No Then
                    ' Discarding changes in a window opened with a file ends the program.
                    ' Otherwise the editor is reset to an empty document, because the form stays
                    ' alive in the tray.
                    If (cmd) Then
                        arg = ""
                        End
                    End If
                    EditorBox.Clear()
                    _openDialog.FileName = ""
                    _saveDialog.FileName = ""

                    Me.Text = "garroRa:"
                    ToolStripStatusLabel2.Text = ""
                    NotifyIcon1.Icon = My.Resources.favi
                    EditorBox.Modified = False
                End If
            ElseIf EditorBox.Modified = False
                NotifyIcon1.Icon = My.Resources.favi
                If (cmd)
                    NotifyIcon1.Visible = False
                    End
                Else
                    EditorBox.Clear()
                    arg = ""
                    ' Clearing the path makes the next save open the dialog instead of overwriting
                    ' the previous file.
                    CurrentFilePath = ""
                    Me.Text = "garroRa"
                    ToolStripStatusLabel2.Text = ""

                End If
            End If
            If allowClose = False 'Closing is not allowed - hide the form instead
                Me.WindowState = FormWindowState.Minimized
                Me.Visible = False
                e.Cancel = True
            Else
                e.Cancel = False
            End If
        catch exp as Exception
            MsgBox(exp.message)
        end try
    End Sub


    ''' <summary>
    ''' Subscribed in Form1_Load through SystemEvents. Setting allowClose before Windows closes the
    ''' window lets FormClosing accept the close instead of cancelling it and hiding the form, which
    ''' would hold up logoff or shutdown.
    ''' </summary>
    Private Sub SessionEnding( _
  ByVal sender As Object, _
     ByVal e As Microsoft.Win32.SessionEndingEventArgs)
        Try
            allowClose = True 'Windows is Shutting Down. Allow Close
        catch exp as Exception
            MsgBox(exp.message)
        end try
    End Sub


    ''' <summary>
    ''' Steps Opacity from 0.9 down to 0.1 in nine steps, 50 ms apart, about 450 ms in all. Sleep
    ''' blocks the UI thread, so Refresh repaints each step. Close then goes through FormClosing,
    ''' and the opacity is restored so the form is visible if it was only hidden.
    ''' </summary>
    Private Sub FadingForm()
        For n As Integer = 90 To 10 Step -10
            Me.Opacity = n / 100.0  'Slowly Make form Invisible.
            Me.Refresh()  'Draw the update from above line
            Thread.Sleep(50)  '50 Milli second
        Next
        Me.Close()
        Me.Opacity = 0.99

    End Sub
    Private Sub Form1_GiveFeedback(ByVal sender As System.Object, ByVal e As System.Windows.Forms.GiveFeedbackEventArgs) Handles Me.GiveFeedback

    End Sub

    ''' <summary>
    ''' Registers the shutdown hook first, then loads any file named on the command line, choosing
    ''' the loader by its lowercased extension.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        AddHandler SystemEvents.SessionEnding, _
      New SessionEndingEventHandler(AddressOf SessionEnding)
        EditorBox.AutoSize = True
        EditorBox.Modified = False
        Try
            NotifyIcon1.ShowBalloonTip(3000)
            NotifyIcon1.BalloonTipTitle = "garroRa"

            If My.Application.CommandLineArgs Is Nothing Then
            Else
                ' All arguments are joined into one string with nothing between them. Load runs
                ' again when the window is recreated, so arg starts empty.
                arg = ""
                For Each arg2 As String In My.Application.CommandLineArgs
                    arg += arg2
                Next
                ' No arguments or "/v4sample" loads nothing. Form1_Shown uses "/v4sample" to start
                ' hidden in the tray.
                If arg = "" Or arg = "/v4sample"
                Else
                    Me.Visible = True
                    ' The status label shows the extension as given, for example ".RTF File",
                    ' while the Select below compares it in lower case.
                    ToolStripStatusLabel2.Text = System.IO.Path.GetExtension(arg) & " File"
                    ' cmd tells FormClosing to end the process once the window is closed, and
                    ' tells Form1_Shown not to hide the window.
                    cmd = True
                    CurrentFileName = System.IO.Path.GetFileName(arg)
                    CurrentFilePath = arg
                    Dim ext As String = System.IO.Path.GetExtension(arg)
                    ext = ext.ToLower()
                    Select Case ext
                        Case ".vis"
                            Me.Text = System.IO.Path.GetFileNameWithoutExtension(arg)
                            ' Replacing each marker with a line break leaves one character code
                            ' per line. The trailing marker becomes a final line break, and
                            ' ReadAllLines does not return it as an empty line. For example, "72",
                            ' marker, "105", marker gives the lines "72" and "105", which decode
                            ' to "Hi".
                            ' wholetext and DecodedText are fields that build on their previous
                            ' values, so they are cleared first and each load starts empty.
                            wholetext = String.Empty
                            DecodedText = String.Empty
                            ' The decoded text goes through a file at Me.path & "t.txt" so that
                            ' ReadAllLines can split it, and that file is deleted afterwards.
                            wholetext = wholetext + System.IO.File.ReadAllText(arg)
                            wholetext = wholetext.Replace(":Encoded by valnovia telrozo:", vbCrLf)
                            System.IO.File.WriteAllText(Me.path & "t.txt", wholetext)
                            Dim lines As String() = System.IO.File.ReadAllLines(Me.path & "t.txt")
                            Dim s As String
                            For Each s In lines
                                CurrentLine = s
                                ' A line that is not a whole number makes ToInt32 throw. The outer
                                ' handler then shows the message, EditorBox keeps its previous
                                ' text, and the Delete below is not reached.
                                CharCode = System.Convert.ToInt32(CurrentLine)
                                ' Saving walks the text one UTF-16 Char at a time, so a character
                                ' outside the basic plane is stored as two codes and rebuilt here
                                ' from those two.
                                DecodedText = DecodedText & System.Convert.ToChar(CharCode)
                            Next

                            EditorBox.Text = DecodedText
                            System.IO.File.Delete(Me.path & "t.txt")
                        Case ".txt"
                            Me.Text = System.IO.Path.GetFileNameWithoutExtension(arg)
                            EditorBox.LoadFile(arg, RichTextBoxStreamType.PlainText)
                        ' LoadFile in RichText mode throws when the file is not valid rich text,
                        ' and the error is shown by the catch below.
                        Case ".rtf"
                            Me.Text = System.IO.Path.GetFileNameWithoutExtension(arg)
                            EditorBox.LoadFile(arg, RichTextBoxStreamType.RichText)
                        Case ".vs"
                            Me.Text = System.IO.Path.GetFileNameWithoutExtension(arg)
                            EditorBox.LoadFile(arg, RichTextBoxStreamType.RichText)
                        ' Any other extension is read as plain text into Text, with no formatting.
                        Case Else
                            Me.Text = System.IO.Path.GetFileNameWithoutExtension(arg)
                            EditorBox.Text = File.ReadAllText(arg)
                    End Select
                    Me.Refresh()
                    ' Loading sets the text in code, so Modified is cleared to keep the loaded
                    ' content from counting as an unsaved change.
                    EditorBox.Modified = False
                End If
            End If
            Label2.Text = Environment.UserName.ToUpper
            Label1.Text = "Hello   "
        catch exp as Exception
            MsgBox(exp.message)
        end try

    End Sub

    Private Sub MnViewHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub Panel1_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs)

    End Sub

    ''' <summary>
    ''' Each tick rewrites the status label with the current date and time, formatted for the
    ''' current culture.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ToolStripStatusLabel3.Text = "Today: " & Date.Now

    End Sub

    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs)


    End Sub

    ''' <summary>
    ''' The tray icon is hidden before End, because End stops the process without running
    ''' FormClosing, so no save prompt is shown.
    ''' </summary>
    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        NotifyIcon1.Visible = False
        End

    End Sub

    ''' <summary>
    ''' Enabling Timer2 starts the tray-icon animation. Its tick turns the timer off again while the
    ''' form is hidden.
    ''' </summary>
    Private Sub AboutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutToolStripMenuItem.Click
        about.Show()
        Timer2.Enabled = True

    End Sub


    ''' <summary>
    ''' Restores the form from the tray as maximized. The form only becomes visible if it was
    ''' hidden.
    ''' </summary>
    Private Sub ShowToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShowToolStripMenuItem.Click
        Timer2.Enabled = True
        If Me.Visible = False
            Me.WindowState = FormWindowState.Maximized
            Me.Visible = True
        End If
    End Sub

    Private Sub MnPageSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub PrintPreviewDialog1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintPreviewDialog1.Load

    End Sub

    Private Sub AddToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Undoes what Form1_Shown did when it hid the form, including putting the window back in the
    ''' taskbar.
    ''' </summary>
    Private Sub NotifyIcon1_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NotifyIcon1.MouseDoubleClick
        Timer2.Enabled = True
        If Me.Visible = False
            Me.WindowState = FormWindowState.Maximized
            Me.Visible = True
            ShowInTaskbar = True
        End If
    End Sub

    Private Sub Form1_LocationChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.LocationChanged

    End Sub

    Private Sub Form1_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Resize

    End Sub

    ''' <summary>
    ''' Decides once, after the first show, whether the window stays open or goes to the tray.
    ''' </summary>
    Private Sub Form1_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Shown
        Try
            ' TickCount is in milliseconds since startup, and turns negative after about 25 days, so
            ' it is read unsigned; up is in seconds. Within the first 50 seconds, unless a file was
            ' given (closing its window ends the program), or with the "/v4sample" argument, the
            ' form starts hidden in the tray.
            Dim tc As Long = Environment.TickCount And &HFFFFFFFFL
            ' For example, a TickCount of -1 after the counter wraps is read as 4294967295, which
            ' gives up = 4294967 seconds, so the form is not hidden.
            Dim up As Long = tc \ 1000
            If arg = "/v4sample" Or (up < 50 And Not cmd) Then
                ' Leaving the taskbar can recreate the window, so it comes first, while the form
                ' still shows. Close goes through FormClosing, which hides the form instead of
                ' closing it unless allowClose is set.
                Me.ShowInTaskbar = False
                Me.Close()
                NotifyIcon1.Visible = True
                Me.Visible = False
                aboutshow.Show()

            Else
                Me.Visible = True
            End If
            ' The animation starts in both branches, but it stops on its first tick if the form is
            ' hidden.
            Timer2.Enabled = True
        catch exp as Exception
            MsgBox(exp.message)
        end try
    End Sub

    ''' <summary>
    ''' Cycles the tray icon through four frames, fav1, fav2, fav3 and favi. On the favi frame,
    ''' IconFrame is set to -1 and then incremented back to 0. When the form is hidden, the timer
    ''' disables itself and the last frame stays shown.
    ''' </summary>
    Private Sub Timer2_Tick_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        Try
            If Me.Visible Then
                If IconFrame = 0 Then
                    NotifyIcon1.Icon = My.Resources.fav1
                ElseIf IconFrame = 1 Then
                    NotifyIcon1.Icon = My.Resources.fav2
                ElseIf IconFrame = 2 Then
                    NotifyIcon1.Icon = My.Resources.fav3
                Else
                    NotifyIcon1.Icon = My.Resources.favi
                    IconFrame = -1
                End If
                IconFrame += 1
            Else
                Timer2.Enabled = False
            End If
        catch exp as Exception
            MsgBox(exp.message)
        end try
    End Sub

    Private Sub PrevewToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrevewToolStripMenuItem.Click
        PrintPreviewButton_Click(sender, e)
    End Sub

    ''' <summary>
    ''' The document is assigned each time before the modal preview opens, so the preview always
    ''' shows PrintDocument1.
    ''' </summary>
    Private Sub PrintPreviewButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintPreviewButton.Click

        Try
            PrintPreviewDialog1.Document = PrintDocument1
            PrintPreviewDialog1.ShowDialog()
        catch exp as Exception
            MsgBox(exp.message)
        end try
    End Sub

    ''' <summary>
    ''' These toolbar handlers forward to the menu handlers inside their own Try, so an exception
    ''' from the menu code is reported here.
    ''' </summary>
    Private Sub FindButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FindButton.Click
        Try

                MnFind_Click(sender, e)
        catch exp as Exception
            MsgBox(exp.message)
        end try
    End Sub

    Private Sub cut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cut.Click
        Try
            MnCut_Click(sender, e)
        catch exp as Exception
            MsgBox(exp.message)
        end try
    End Sub

    Private Sub copy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles copy.Click
        Try
            MnCopy_Click(sender, e)
        catch exp as Exception
            MsgBox(exp.message)
        end try
    End Sub

    Private Sub paste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles paste.Click
        Try
            MnPaste_Click(sender, e)
        catch exp as Exception
            MsgBox(exp.message)
        end try
    End Sub

    ''' <summary>
    ''' Undo and Redo act on EditorBox's own history, which resets whenever its text is replaced in
    ''' code.
    ''' </summary>
    Private Sub undo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles undo.Click
        try
            EditorBox.Undo()
        catch exp as Exception
            MsgBox(exp.message)
        end try
    End Sub

    Private Sub redo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles redo.Click
        Try
            EditorBox.Redo()
        catch exp as Exception
            MsgBox(exp.message)
        end try
    End Sub

    Private Sub DateTimeButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DateTimeButton.Click
         Try
             MnTimeDate_Click(sender, e)
         catch exp as Exception
             MsgBox(exp.message)
         end try
    End Sub

    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Toggles bullets for the paragraphs in the selection, based on the bullet state that
    ''' SelectionBullet reports for it.
    ''' </summary>
    Private Sub BulletsButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BulletsButton.Click
        Try
            If EditorBox.SelectionBullet
                EditorBox.SelectionBullet = False
            Else
                EditorBox.SelectionBullet = True
            End If
        catch exp as Exception
            MsgBox(exp.message)
        end try
    End Sub

    ''' <summary>
    ''' Alignment is set on each paragraph the selection touches, or on the caret's paragraph when
    ''' nothing is selected.
    ''' </summary>
    Private Sub AlignLeftButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AlignLeftButton.Click
        Try
            EditorBox.SelectionAlignment = HorizontalAlignment.Left
        catch exp as Exception
            MsgBox(exp.message)
        end try
    End Sub

    Private Sub AlignCenterButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AlignCenterButton.Click
        Try
            EditorBox.SelectionAlignment = HorizontalAlignment.Center
        catch exp as Exception
            MsgBox(exp.message)
        end try
    End Sub

    Private Sub AlignRightButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AlignRightButton.Click
        Try
            EditorBox.SelectionAlignment = HorizontalAlignment.Right
        catch exp as Exception
            MsgBox(exp.message)
        end try
    End Sub

    Private Sub ContextMenuStrip2_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip2.Opening
        Try
            ' The Undo item follows CanUndo, and Select All CanSelect, each time the menu opens.
            If EditorBox.CanUndo = True
                UndoToolStripMenuItem.Enabled = True

            ElseIf EditorBox.CanUndo = False
                UndoToolStripMenuItem.Enabled = False
            End If
            If EditorBox.CanSelect= True
                SelectAllToolStripMenuItem.Enabled=True
                elseif EditorBox.CanSelect= false
                SelectAllToolStripMenuItem.Enabled=false
            End If
        catch exp as Exception
            MsgBox(exp.message)
        end try
    End Sub


    ''' <summary>
    ''' The context-menu items call EditorBox directly instead of going through the Mn handlers that
    ''' the toolbar uses.
    ''' </summary>
    Private Sub UndoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UndoToolStripMenuItem.Click
        Try
            EditorBox.Undo()
        catch exp as Exception
            MsgBox(exp.message)
        end try
    End Sub

    Private Sub CutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CutToolStripMenuItem.Click
        Try
            EditorBox.Cut()
        catch exp as Exception
            MsgBox(exp.message)
        end try
    End Sub

    Private Sub CopyToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyToolStripMenuItem.Click
        Try
            EditorBox.Copy()
        catch exp as Exception
            MsgBox(exp.message)
        end try
    End Sub

    Private Sub PasteToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PasteToolStripMenuItem.Click
        Try
            EditorBox.Paste()
        catch exp as Exception
            MsgBox(exp.message)
        end try
    End Sub

    Private Sub SelectAllToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelectAllToolStripMenuItem.Click
        Try
            EditorBox.SelectAll()
        catch exp as Exception
            MsgBox(exp.message)
        end try
    End Sub

    Private Sub ToolStripSeparator1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripSeparator1.Click

    End Sub


    Private Sub BoldButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BoldButton.Click
        ' Under Mono, SelectionFont on a selection made by keys or the mouse reads the old style until
        ' the selection is set again; on Windows this selects what is already selected.
        EditorBox.Select(EditorBox.SelectionStart, EditorBox.SelectionLength)
        ' SelectionFont is Nothing when the selection spans more than one font, so in that case
        ' the button does nothing.
        If Not EditorBox.SelectionFont Is Nothing
            Dim currentFont As Font = EditorBox.SelectionFont
            Dim newFontStyle As System.Drawing.FontStyle
            ' Bold is toggled and the selection's other styles, such as italic, are kept.
            If EditorBox.SelectionFont.Bold
                ' And Not clears only the Bold bit. For example, Bold plus Italic (1 Or 2 = 3)
                ' becomes 3 And Not 1 = 2, which is Italic alone.
                newFontStyle = currentFont.Style And Not FontStyle.Bold
            Else
                newFontStyle = currentFont.Style Or FontStyle.Bold
            end if
            ' A Font cannot be changed once made, so a new one is built with the same family and
            ' size and the new style.
            EditorBox.SelectionFont = New Font( _
                currentFont.FontFamily, _
                currentFont.Size, _
                newFontStyle _
             )
        End If

    End Sub
End Class
