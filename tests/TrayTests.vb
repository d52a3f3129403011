Imports System.Runtime.InteropServices

''' <summary>
''' Drives the tray behaviour both in this process, through StartEditor and Form1's members, and as
''' a separate garrora.exe watched through xwininfo, xdotool, trayer and Xlib calls.
''' </summary>
Public Class TrayTests

    <DllImport("libX11.so.6")>
    Private Shared Function XOpenDisplay(ByVal name As IntPtr) As IntPtr
    End Function
    <DllImport("libX11.so.6")>
    Private Shared Function XInternAtom(ByVal display As IntPtr, ByVal name As String, ByVal onlyIfExists As Boolean) As Long
    End Function
    <DllImport("libX11.so.6")>
    Private Shared Function XSendEvent(ByVal display As IntPtr, ByVal window As Long, ByVal propagate As Boolean, ByVal mask As Long, ByVal e() As Long) As Integer
    End Function
    <DllImport("libX11.so.6")>
    Private Shared Function XCloseDisplay(ByVal display As IntPtr) As Integer
    End Function

    ''' <summary>Asks the window to close as a window manager does, with WM_DELETE_WINDOW.</summary>
    Private Shared Sub CloseWindow(ByVal window As String)
        ' IntPtr.Zero opens the display named by the DISPLAY environment variable.
        Dim display As IntPtr = XOpenDisplay(IntPtr.Zero)
        ' An XClientMessageEvent: type, serial, send_event, display, window, message_type, format, data.
        Dim e(23) As Long
        ' Twenty-four Longs match the size of an XEvent on a 64-bit system, and each client
        ' message field takes one Long slot, so the window sits at index 4 and the first data item
        ' at index 7.
        e(0) = 33
        e(4) = Convert.ToInt64(window, 16)
        e(5) = XInternAtom(display, "WM_PROTOCOLS", False)
        e(6) = 32
        e(7) = XInternAtom(display, "WM_DELETE_WINDOW", False)
        ' With an event mask of 0, Xlib delivers the event to the client that created the window,
        ' which is the program itself.
        XSendEvent(display, e(4), False, 0, e)
        XCloseDisplay(display)
    End Sub

    ''' <summary>Whether the condition comes true within 20 s.</summary>
    Private Shared Function Eventually(ByVal condition As Func(Of Boolean)) As Boolean
        For i As Integer = 1 To 40
            If condition() Then Return True
            Threading.Thread.Sleep(500)
        Next
        Return False
    End Function

    Private Shared Function Mapped(ByVal window As String) As Boolean
        ' xwininfo reports IsViewable only while the window and its ancestors are mapped, so a
        ' hidden window gives False.
        Return Run("xwininfo", "-id " & window).Contains("IsViewable")
    End Function

    ''' <summary>
    ''' The middle of the icon that the program of this window docked in the tray, as "x y" on the
    ''' screen. The program's windows share the high bits of their ids, those of its X client.
    ''' </summary>
    Private Shared Function IconIn(ByVal tray As String, ByVal window As String) As String
        For Each line As String In Run("xwininfo", "-tree -id " & tray).Split(ControlChars.Lf)
            ' Matches a child line of the tree: group 1 is the id, groups 2 and 3 the size, groups
            ' 4 and 5 the absolute position after the relative one.
            Dim m As Text.RegularExpressions.Match = Text.RegularExpressions.Regex.Match(line, "^\s*0x([0-9a-f]+) .* (\d+)x(\d+)\+-?\d+\+-?\d+\s+\+(-?\d+)\+(-?\d+)")
            ' Shifting by 21 keeps the client's id base: 0x2a00005 and 0x2a0001c both give 21, so
            ' an icon window of the same client matches.
            If m.Success AndAlso Convert.ToInt64(m.Groups(1).Value, 16) >> 21 = Convert.ToInt64(window, 16) >> 21 Then
                ' A 24x24 icon at +100+0 gives "112 12", the form xdotool mousemove takes.
                Return (CInt(m.Groups(4).Value) + CInt(m.Groups(2).Value) \ 2) & " " & (CInt(m.Groups(5).Value) + CInt(m.Groups(3).Value) \ 2)
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>The colour of the icon, each frame's placeholder being a square of its own shade.</summary>
    Private Shared Function ShadeOf(ByVal icon As Icon) As Integer
        Return icon.ToBitmap().GetPixel(8, 8).ToArgb()
    End Function

    Private Shared Sub Wait(ByVal seconds As Double)
        ' Unlike Thread.Sleep, pumping messages lets the form's timers tick on this thread during
        ' the wait.
        Dim until As Date = Date.Now.AddSeconds(seconds)
        Do While Date.Now < until
            Application.DoEvents()
        Loop
    End Sub

    <Fact>
    Public Sub V4sampleStartsHiddenWithAboutshowAndShowBringsTheWindowBack()
        Dim f As garrora.Form1 = StartEditor("/v4sample")
        Wait(0.5)
        Assert.False(f.Visible)
        ' Prefixing 0x to the hexadecimal handle gives the id form that xwininfo -id takes.
        Assert.False(Mapped("0x" & f.Handle.ToString("x")), "the hidden start left the window on screen")
        Assert.True(Application.OpenForms.OfType(Of garrora.aboutshow)().Single().Visible)
        Assert.Equal("", f.EditorBox.Text)
        f.ShowToolStripMenuItem.PerformClick()
        Assert.True(f.Visible)
        Assert.True(f.Timer2.Enabled)
        Application.OpenForms.OfType(Of garrora.aboutshow)().Single().Close()
    End Sub

    <Fact>
    Public Sub ClosingAnUnchangedWindowHidesItToTheTray()
        Dim f As garrora.Form1 = StartEditor()
        f.EditorBox.Text = "kept until closed"
        ' Clearing Modified makes the text count as unchanged, so the close takes the path that
        ' hides the form and empties the editor.
        f.EditorBox.Modified = False
        f.Close()
        Application.DoEvents()
        Assert.False(f.Visible)
        Assert.False(f.IsDisposed)
        Assert.True(f.NotifyIcon1.Visible)
        Assert.Equal("", f.EditorBox.Text)
    End Sub

    <Fact>
    Public Sub ClosingAWindowOpenedWithAFileEndsTheProgram()
        Using p As Process = Launch(TempFile("farewell.txt", "Bye"))
            Try
                ' WindowsOf matches the quoted title, so the window must be titled exactly
                ' farewell, the file name without its extension.
                Dim window As String = WindowOf("farewell")
                Assert.NotNull(window)
                Threading.Thread.Sleep(1000)
                CloseWindow(window)
                ' The program must end by itself within 20 s; otherwise the Finally kills it so it
                ' cannot outlive the test.
                Assert.True(p.WaitForExit(20000), "the program still runs")
            Finally
                If Not p.HasExited Then p.Kill()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub TheTrayIconsDoubleClickBringsTheWindowBackAndItsExitEndsTheProgram()
        ' Windows already titled garroRa are recorded so WindowOf returns only the one the new
        ' process opens.
        Dim before As List(Of String) = WindowsOf("garroRa")
        ' trayer supplies a system tray; its window, titled panel, is where the program's icon
        ' docks.
        Using tray As Process = Process.Start("trayer", "--edge top --align left")
            Try
                Dim panel As String = WindowOf("panel")
                Assert.NotNull(panel)
                Using p As Process = Launch()
                    Try
                        Dim window As String = WindowOf("garroRa", before)
                        Assert.NotNull(window)
                        Threading.Thread.Sleep(1000)
                        Dim icon As String = IconIn(panel, window)
                        Assert.NotNull(icon)
                        CloseWindow(window)
                        Assert.True(Eventually(Function() Not Mapped(window)), "closing left the window on screen")
                        Assert.False(p.HasExited)
                        ' Two left clicks 100 ms apart at the icon's centre make the double click.
                        Run("xdotool", "mousemove " & icon & " click --repeat 2 --delay 100 1")
                        Assert.True(Eventually(Function() Mapped(window)), "a double click did not bring the window back")
                        ' Right click opens the icon's menu; after a second, Up then Return picks
                        ' the item the test expects to be Exit.
                        Run("xdotool", "mousemove " & icon & " click 3 sleep 1 key Up Return")
                        Assert.True(p.WaitForExit(20000), "Exit left the program running")
                    Finally
                        If Not p.HasExited Then p.Kill()
                    End Try
                End Using
            Finally
                tray.Kill()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub TheTrayIconStepsThroughItsFramesWhileTheWindowShowsAndStopsWhenHidden()
        Dim f As garrora.Form1 = StartEditor()
        Dim shown As New List(Of Integer)
        AddHandler f.Timer2.Tick, Sub() shown.Add(ShadeOf(f.NotifyIcon1.Icon))
        Wait(6)
        Dim frames As Integer() = {garrora.My.Resources.fav1, garrora.My.Resources.fav2, garrora.My.Resources.fav3, garrora.My.Resources.favi}.Select(AddressOf ShadeOf).ToArray()
        ' The first eight ticks must show fav1, fav2, fav3 and favi twice over, so six seconds
        ' must hold at least eight ticks.
        Assert.Equal(frames.Concat(frames), shown.Take(8))
        f.Hide()
        ' After hiding, the icon is read twice 1.2 s apart, and Assert.Same needs the very same
        ' Icon object, so no frame change may happen between.
        Wait(1.2)
        Assert.False(f.Timer2.Enabled)
        Dim frame As Icon = f.NotifyIcon1.Icon
        Wait(1.2)
        Assert.Same(frame, f.NotifyIcon1.Icon)
    End Sub

    <Fact>
    Public Sub AboutShowsFromHelpViewAndTheTrayAndTheWindowGreetsTheUser()
        Dim f As garrora.Form1 = StartEditor()
        For Each item As ToolStripMenuItem In {f.MnAboutNotepad, f.LeftPanelToolStripMenuItem, f.AboutToolStripMenuItem}
            item.PerformClick()
            Application.DoEvents()
            ' aboutshow forms also count as about and are left out; Single fails unless exactly
            ' one other about form is open.
            Dim about As garrora.about = Application.OpenForms.OfType(Of garrora.about)().Single(Function(a) Not TypeOf a Is garrora.aboutshow)
            Assert.True(about.Visible)
            about.Close()
        Next
        ' The greeting ends in three spaces, and the next label holds the user name in capitals.
        Assert.Equal("Hello   ", f.Label1.Text)
        Assert.Equal(Environment.UserName.ToUpper(), f.Label2.Text)
    End Sub
End Class
