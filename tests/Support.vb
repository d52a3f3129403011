Imports System.Collections.ObjectModel
Imports System.Reflection
Imports Microsoft.VisualBasic.ApplicationServices

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs garroRa's main form in the test process as the program does, and answers its modal boxes.
''' </summary>
Friend Module Support

    Friend ReadOnly Exe As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "garrora.exe")

    ''' <summary>A new file in a folder of its own, holding the given text.</summary>
    Function TempFile(ByVal name As String, Optional ByVal text As String = Nothing) As String
        Dim folder As String = Path.Combine(Path.GetTempPath(), "garrora-tests", Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Dim file As String = Path.Combine(folder, name)
        If text IsNot Nothing Then IO.File.WriteAllText(file, text)
        Return file
    End Function

    ''' <summary>
    ''' Shows a new default instance of Form1, as My.Application does, after giving the program the
    ''' command line args (the test host's own would be taken for a file to open).
    ''' </summary>
    Function StartEditor(ByVal ParamArray args() As String) As garrora.Form1
        Global.garrora.My.MyProject.Forms.Form1 = Nothing
        GetType(ConsoleApplicationBase).GetProperty("InternalCommandLine", BindingFlags.Instance Or BindingFlags.NonPublic) _
            .SetValue(Global.garrora.My.MyProject.Application, New ReadOnlyCollection(Of String)(args))
        Dim f As garrora.Form1 = Global.garrora.My.MyProject.Forms.Form1
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    ''' <summary>
    ''' Answers the modal boxes that the next call shows, in order: each action gets the box once it
    ''' is open. Returns the captions of the boxes answered.
    ''' </summary>
    Function Answer(ByVal ParamArray actions() As Action(Of Form)) As List(Of String)
        Dim pending As New Queue(Of Action(Of Form))(actions)
        Dim captions As New List(Of String)
        Dim handled As New List(Of Form)
        Dim timer As New Timer With {.Interval = 200}
        AddHandler timer.Tick,
            Sub()
                Dim box As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.Modal AndAlso f.Visible AndAlso Not handled.Contains(f))
                If box Is Nothing Then Return
                handled.Add(box)
                captions.Add(box.Text)
                pending.Dequeue()(box)
                If pending.Count = 0 Then timer.Dispose()
            End Sub
        timer.Start()
        Return captions
    End Function

    ''' <summary>An answer that clicks the box's button with this caption.</summary>
    Function Click(ByVal caption As String) As Action(Of Form)
        Return Sub(box) Controls(box).OfType(Of Button)().First(Function(b) b.Text.Replace("&", "") = caption).PerformClick()
    End Function

    ''' <summary>An answer to a file dialog: picks the file type by its 1-based index and the file, then confirms.</summary>
    Function ChooseFile(ByVal file As String, ByVal filterIndex As Integer) As Action(Of Form)
        Return Sub(box)
                   Controls(box).OfType(Of ComboBox)().First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDownList).SelectedIndex = filterIndex - 1
                   Type(file, If(box.Text.Contains("Open"), "Open", "Save"))(box)
               End Sub
    End Function

    ''' <summary>An answer that types the text into the box's first text field, then clicks the button.</summary>
    Function Type(ByVal text As String, ByVal caption As String) As Action(Of Form)
        Return Sub(box)
                   Controls(box).First(Function(c) TypeOf c Is TextBox OrElse (TypeOf c Is ComboBox AndAlso CType(c, ComboBox).DropDownStyle = ComboBoxStyle.DropDown)).Text = text
                   Click(caption)(box)
               End Sub
    End Function

    ''' <summary>Starts garrora.exe as a user does, with the file to open if one is given.</summary>
    Function Launch(Optional ByVal file As String = Nothing) As Process
        Return Process.Start(New ProcessStartInfo("mono", """" & Exe & """" & If(file Is Nothing, "", " """ & file & """")) With {.UseShellExecute = False})
    End Function

    ''' <summary>The ids of the windows with this title.</summary>
    Function WindowsOf(ByVal title As String) As List(Of String)
        Return Run("xwininfo", "-root -tree").Split(ControlChars.Lf).Where(Function(l) l.Contains("""" & title & """: (")).Select(Function(l) l.Trim().Split(" "c)(0)).ToList()
    End Function

    ''' <summary>The id of a window with this title, other than those given, once it shows, or Nothing after 30 s.</summary>
    Function WindowOf(ByVal title As String, Optional ByVal except As List(Of String) = Nothing) As String
        For i As Integer = 1 To 60
            Dim window As String = WindowsOf(title).FirstOrDefault(Function(w) except Is Nothing OrElse Not except.Contains(w))
            If window IsNot Nothing Then Return window
            Threading.Thread.Sleep(500)
        Next
        Return Nothing
    End Function

    ''' <summary>What a command prints.</summary>
    Function Run(ByVal command As String, ByVal args As String) As String
        Using p As Process = Process.Start(New ProcessStartInfo(command, args) With {.UseShellExecute = False, .RedirectStandardOutput = True})
            Dim output As String = p.StandardOutput.ReadToEnd()
            p.WaitForExit()
            Return output
        End Using
    End Function

    Function Controls(ByVal parent As Control) As IEnumerable(Of Control)
        Return parent.Controls.Cast(Of Control)().SelectMany(Function(c) {c}.Concat(Controls(c)))
    End Function
End Module
