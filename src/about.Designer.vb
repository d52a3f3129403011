<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class about
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "garroRa" & vbCrLf & vbCrLf & "A rich-text editor for .txt, .rtf, .vs and its own encoded .vis files, that finds and replaces, formats, prints, speaks the selection and lives in the notification area."
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'about
        '
        Me.ClientSize = New System.Drawing.Size(320, 140)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "about"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "About garroRa"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class

''' <summary>
''' The about form under the name that Form1_Shown shows when the program starts in the tray.
''' </summary>
Class aboutshow
    Inherits about
End Class
