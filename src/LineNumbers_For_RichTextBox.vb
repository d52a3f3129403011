''' <summary>
''' A gutter that stands beside a RichTextBox and draws the number of each of its visible lines,
''' level with the line. It repaints whenever the box's text changes, it scrolls or it is resized.
''' </summary>
Public Class LineNumbers_For_RichTextBox
    Inherits System.Windows.Forms.Control

    Private WithEvents _richTextBox As RichTextBox

    ''' <summary>
    ''' The RichTextBox whose lines are numbered. Joining a box makes the gutter follow it.
    ''' </summary>
    Public Property ParentRichTextBox() As RichTextBox
        Get
            Return _richTextBox
        End Get
        Set(ByVal value As RichTextBox)
            _richTextBox = value
            Me.Invalidate()
        End Set
    End Property

    Private Sub RichTextBox_Changed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _richTextBox.TextChanged, _richTextBox.VScroll, _richTextBox.Resize
        Me.Invalidate()
    End Sub

    ''' <summary>
    ''' The 0-based numbers of the first and the last line that show in the box: the lines of the
    ''' characters at its top and bottom edges.
    ''' </summary>
    Friend Function VisibleLines() As Integer()
        Dim firstChar As Integer = _richTextBox.GetCharIndexFromPosition(New Point(0, 0))
        Dim lastChar As Integer = _richTextBox.GetCharIndexFromPosition(New Point(0, _richTextBox.ClientSize.Height - 1))
        Return New Integer() {_richTextBox.GetLineFromCharIndex(firstChar), _richTextBox.GetLineFromCharIndex(lastChar)}
    End Function

    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        MyBase.OnPaint(e)
        If _richTextBox Is Nothing Then Return
        Dim lines() As Integer = VisibleLines()
        Dim offset As Integer = _richTextBox.Top - Me.Top
        For line As Integer = lines(0) To lines(1)
            Dim y As Integer = _richTextBox.GetPositionFromCharIndex(_richTextBox.GetFirstCharIndexFromLine(line)).Y
            e.Graphics.DrawString(CStr(line + 1), _richTextBox.Font, Brushes.Gray, 2, y + offset)
        Next
    End Sub
End Class
