Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Private Sub ItalicButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ItalicButton.Click
        ' Under Mono, SelectionFont on a selection made by keys or the mouse reads the old style until
        ' the selection is set again; on Windows this selects what is already selected.
        EditorBox.Select(EditorBox.SelectionStart, EditorBox.SelectionLength)

        ' SelectionFont is Nothing when the selection mixes fonts, so the toggle is skipped rather
        ' than applied to only part of it.
        If EditorBox.SelectionFont Is Nothing = False Then
            Dim currentFont As Font = EditorBox.SelectionFont
            Dim newFontStyle As FontStyle

            ' Italic is toggled; bold, underline or strikeout on the selection are kept, as are
            ' family and size.
            If EditorBox.SelectionFont.Italic = True Then
                newFontStyle = currentFont.Style And Not FontStyle.Italic
            Else
                newFontStyle = currentFont.Style Or FontStyle.Italic
            End If

            EditorBox.SelectionFont = New Font(
            currentFont.FontFamily,
            currentFont.Size,
            newFontStyle
            )
        End If

    End Sub

    Private Sub UnderlineButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UnderlineButton.Click
        ' Under Mono, SelectionFont on a selection made by keys or the mouse reads the old style until
        ' the selection is set again; on Windows this selects what is already selected.
        EditorBox.Select(EditorBox.SelectionStart, EditorBox.SelectionLength)

        If EditorBox.SelectionFont Is Nothing = False Then
            Dim currentFont As Font = EditorBox.SelectionFont
            Dim newFontStyle As FontStyle

            ' Same rule for underline: it is toggled and the other styles are kept.
            If EditorBox.SelectionFont.Underline = True Then
                newFontStyle = currentFont.Style And Not FontStyle.Underline
            Else
                newFontStyle = currentFont.Style Or FontStyle.Underline
            End If

            EditorBox.SelectionFont = New Font(
            currentFont.FontFamily,
            currentFont.Size,
            newFontStyle
            )
        End If

    End Sub

    Private Sub StrikeoutButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StrikeoutButton.Click
        ' Under Mono, SelectionFont on a selection made by keys or the mouse reads the old style until
        ' the selection is set again; on Windows this selects what is already selected.
        EditorBox.Select(EditorBox.SelectionStart, EditorBox.SelectionLength)

        If EditorBox.SelectionFont Is Nothing = False Then
            Dim currentFont As Font = EditorBox.SelectionFont
            Dim newFontStyle As FontStyle

            ' Same rule for strikeout: it is toggled and the other styles are kept.
            If EditorBox.SelectionFont.Strikeout = True Then
                newFontStyle = currentFont.Style And Not FontStyle.Strikeout
            Else
                newFontStyle = currentFont.Style Or FontStyle.Strikeout
            End If

            EditorBox.SelectionFont = New Font(
            currentFont.FontFamily,
            currentFont.Size,
            newFontStyle
            )
        End If

    End Sub

    Private Sub Label1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label1.Click

    End Sub

    Private Sub PageSetupToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PageSetupToolStripMenuItem.Click

        ' The dialog opens on the document's current layout, and its result is stored back only
        ' when the user confirms with OK.
        PageSetupDialog1.PageSettings = PrintDocument1.DefaultPageSettings

        Try
            ' Any failure while showing the dialog is reported to the user instead of ending the
            ' program.
            If PageSetupDialog1.ShowDialog = System.Windows.Forms.DialogResult.OK Then
                PrintDocument1.DefaultPageSettings = PageSetupDialog1.PageSettings
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Draws as many of the lines as fit inside the margins, from Counter, the number of lines
    ''' already printed, on the page after PageNumber. When the user chose some pages, the lines of
    ''' earlier pages are passed over without drawing and printing stops after the last page chosen.
    ''' Counter and PageNumber go back to 0 after the last page, so the next print starts again
    ''' from the first page.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        Dim lines() As String = EditorBox.Lines
        Dim settings As Printing.PrinterSettings = PrintDocument1.PrinterSettings
        Dim somePages As Boolean = settings.PrintRange = Printing.PrintRange.SomePages
        Dim draw As Boolean
        ' The page is drawn in points; the margins are in hundredths of an inch, 72 points an inch.
        e.Graphics.PageUnit = GraphicsUnit.Point
        Dim lineHeight As Single = EditorBox.Font.GetHeight(e.Graphics)
        Do
            PageNumber += 1
            draw = Not somePages OrElse PageNumber >= settings.FromPage
            Dim y As Single = e.MarginBounds.Top * 0.72F
            Do While Counter < lines.Length AndAlso y + lineHeight <= e.MarginBounds.Bottom * 0.72F
                If draw Then e.Graphics.DrawString(lines(Counter), EditorBox.Font, Brushes.Black, e.MarginBounds.Left * 0.72F, y)
                Counter += 1
                y += lineHeight
            Loop
        Loop Until draw OrElse Counter >= lines.Length
        e.HasMorePages = Counter < lines.Length AndAlso Not (somePages AndAlso PageNumber >= settings.ToPage)
        If Not e.HasMorePages Then
            Counter = 0
            PageNumber = 0
        End If
    End Sub

    Private Sub ContextMenuStrip1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ContextMenuStrip1.Click

    End Sub

    Private Sub ContextMenuStrip1_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip1.Opening

    End Sub

    Private Sub Form1_SizeChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.SizeChanged

    End Sub

    ''' <summary>
    ''' Closing waits until the next tick after allowClose becomes True.
    ''' </summary>
    Private Sub Timer3_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer3.Tick

        Try
            ' End stops the process at once, without raising FormClosing or disposing the form.
            If allowClose Then
                End
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub

    Private Sub EditorBox_VScroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditorBox.VScroll

    End Sub
End Class
