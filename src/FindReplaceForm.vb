Public Class FindReplaceForm

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub Button1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        Dim currentLocation As Integer

        currentLocation = InStr(1, Form1.EditorBox.Text, txtSearchTerm.Text, SearchMethod())
        If currentLocation = 0 Then
            MessageBox.Show("String: '" + txtSearchTerm.Text + "'not found", "No Matches", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            ' InStr returns a 1-based position, so subtracting 1 gives the 0-based index Select
            ' expects. A match at the very start returns 1 and selects from 0.
            Form1.EditorBox.Select(currentLocation - 1, txtSearchTerm.Text.Length)
            Form1.EditorBox.ScrollToCaret()
            ' The editor takes focus so the selection shows, and Timer1 later returns focus here.
            Form1.Focus()
            Timer1.Enabled = True
        End If

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click

        Dim currentLocation As Integer
        ' SelectionStart is 0-based and InStr is 1-based. Adding 2 starts one character past the
        ' current match so it is not found again. For example, a selection at index 4 searches
        ' from position 6.
        currentLocation = Form1.EditorBox.SelectionStart + 2

        currentLocation = InStr(currentLocation, Form1.EditorBox.Text, txtSearchTerm.Text, SearchMethod())
        If currentLocation = 0 Then
            MessageBox.Show("String: '" + txtSearchTerm.Text + "'not found", "No Matches", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            Form1.EditorBox.Select(currentLocation - 1, txtSearchTerm.Text.Length)
            Form1.EditorBox.ScrollToCaret()
            Form1.Focus()
            Timer1.Enabled = True
        End If

    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click

        Dim currentLocation As Integer

        ' Text is replaced only when the selection is the search term, so a first click just
        ' searches. The search then starts at the caret, so a match right after it is found.
        If Form1.EditorBox.SelectedText.Length <> 0 AndAlso StrComp(Form1.EditorBox.SelectedText, txtSearchTerm.Text, SearchMethod()) = 0 Then
            Form1.EditorBox.SelectedText = txtReplacementText.Text
        End If
        currentLocation = Form1.EditorBox.SelectionStart + 1

        currentLocation = InStr(currentLocation, Form1.EditorBox.Text, txtSearchTerm.Text, SearchMethod())
        If currentLocation = 0 Then
            MessageBox.Show("String: '" + txtSearchTerm.Text + "'not found", "No Matches", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            Form1.EditorBox.Select(currentLocation - 1, txtSearchTerm.Text.Length)
            Form1.EditorBox.ScrollToCaret()
            Form1.Focus()
            Timer1.Enabled = True
        End If

    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click

        Dim selectionStartCache As Integer
        Dim selectionLengthCache As Integer

        selectionStartCache = Form1.EditorBox.SelectionStart
        selectionLengthCache = Form1.EditorBox.SelectionLength

        ' Each match in the text is selected and replaced in place, so the formatting stays and
        ' the document is left changed. Both terms lose leading and trailing spaces first, and
        ' the search goes on after each replacement, so it is not matched again.
        Dim findText As String = Trim(txtSearchTerm.Text)
        Dim replaceText As String = Trim(txtReplacementText.Text)
        Dim currentLocation As Integer = InStr(1, Form1.EditorBox.Text, findText, SearchMethod())
        Do While currentLocation > 0 AndAlso findText <> ""
            Form1.EditorBox.Select(currentLocation - 1, findText.Length)
            Form1.EditorBox.SelectedText = replaceText
            currentLocation = InStr(currentLocation + replaceText.Length, Form1.EditorBox.Text, findText, SearchMethod())
        Loop
        ' Replacing moves the selection, so the cached offsets are put back.
        Form1.EditorBox.SelectionStart = selectionStartCache
        Form1.EditorBox.SelectionLength = selectionLengthCache


        Form1.Focus()
        Timer1.Enabled = True


    End Sub


    ''' <summary>
    ''' The comparison that Match Case asks for: Binary compares case-sensitively; Text ignores case.
    ''' </summary>
    Private Function SearchMethod() As CompareMethod
        If chkMatchCase.Checked = True Then
            Return CompareMethod.Binary
        End If
        Return CompareMethod.Text
    End Function

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Static timerPass As Integer

        ' The first cycle refocuses on the third tick. The increment below leaves the count at 1,
        ' so later cycles refocus on the second.
        If timerPass > 1 Then
            timerPass = 0
            Timer1.Enabled = False

            Me.Focus()
        End If
        timerPass += 1
    End Sub
End Class
