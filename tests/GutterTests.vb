''' <summary>
''' Checks that scrolling the editor to its end repaints the gutter and moves its visible range down
''' to the last lines.
''' </summary>
Public Class GutterTests

    <Fact>
    Public Sub TheGutterFollowsTheEditorWhenItScrolls()
        Dim f As garrora.Form1 = StartEditor()
        Dim gutter As garrora.LineNumbers_For_RichTextBox = f.LineNumbers_For_RichTextBox1
        ' Two hundred lines joined by line feeds make the last 0-based line number 199.
        f.EditorBox.Text = String.Join(vbLf, Enumerable.Range(1, 200).Select(Function(i) "line " & i))
        Application.DoEvents()
        Assert.Equal(0, gutter.VisibleLines()(0))
        Dim repainted As Boolean = False
        AddHandler gutter.Invalidated, Sub() repainted = True
        f.EditorBox.SelectionStart = f.EditorBox.TextLength
        f.EditorBox.ScrollToCaret()
        Application.DoEvents()
        Assert.True(repainted)
        Dim lines As Integer() = gutter.VisibleLines()
        Assert.Equal(199, lines(1))
        ' How many lines show depends on the box's height, so only a range is checked for the
        ' first one.
        Assert.InRange(lines(0), 150, 198)
    End Sub
End Class
