Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnNew = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnOpen = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnSave = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnSaveAs = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.MnPrint = New System.Windows.Forms.ToolStripMenuItem()
        Me.PageSetupToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrevewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.MnExit = New System.Windows.Forms.ToolStripMenuItem()
        Me.EditToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnUndo = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnRedo = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.MnCut = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnPaste = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.MnFind = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnFindNext = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnReplace = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.MnSelectAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnDeselectAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnTimeDate = New System.Windows.Forms.ToolStripMenuItem()
        Me.FormatToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnWordWrap = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnFont = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnColor = New System.Windows.Forms.ToolStripMenuItem()
        Me.TBackcolor = New System.Windows.Forms.ToolStripMenuItem()
        Me.ViewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnStatusBar = New System.Windows.Forms.ToolStripMenuItem()
        Me.LeftPanelToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnAboutNotepad = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.TSave = New System.Windows.Forms.ToolStripButton()
        Me.TPrint = New System.Windows.Forms.ToolStripButton()
        Me.PrintPreviewButton = New System.Windows.Forms.ToolStripButton()
        Me.toolStripSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.TNew = New System.Windows.Forms.ToolStripButton()
        Me.TPageSetup = New System.Windows.Forms.ToolStripButton()
        Me.TTextColor = New System.Windows.Forms.ToolStripButton()
        Me.TSpeaking = New System.Windows.Forms.ToolStripButton()
        Me.toolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.FindButton = New System.Windows.Forms.ToolStripButton()
        Me.cut = New System.Windows.Forms.ToolStripButton()
        Me.copy = New System.Windows.Forms.ToolStripButton()
        Me.paste = New System.Windows.Forms.ToolStripButton()
        Me.undo = New System.Windows.Forms.ToolStripButton()
        Me.redo = New System.Windows.Forms.ToolStripButton()
        Me.DateTimeButton = New System.Windows.Forms.ToolStripButton()
        Me.BoldButton = New System.Windows.Forms.ToolStripButton()
        Me.ItalicButton = New System.Windows.Forms.ToolStripButton()
        Me.UnderlineButton = New System.Windows.Forms.ToolStripButton()
        Me.StrikeoutButton = New System.Windows.Forms.ToolStripButton()
        Me.BulletsButton = New System.Windows.Forms.ToolStripButton()
        Me.AlignLeftButton = New System.Windows.Forms.ToolStripButton()
        Me.AlignCenterButton = New System.Windows.Forms.ToolStripButton()
        Me.AlignRightButton = New System.Windows.Forms.ToolStripButton()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.Tcount = New System.Windows.Forms.ToolStripStatusLabel()
        Me.TCountLines = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel2 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel3 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.EditorBox = New System.Windows.Forms.RichTextBox()
        Me.ContextMenuStrip2 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.UndoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CopyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PasteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SelectAllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LineNumbers_For_RichTextBox1 = New garrora.LineNumbers_For_RichTextBox()
        Me.LineNumbers_For_RichTextBox2 = New garrora.LineNumbers_For_RichTextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer3 = New System.Windows.Forms.Timer(Me.components)
        Me.NotifyIcon1 = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ShowToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog()
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument()
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog()
        Me.PageSetupDialog1 = New System.Windows.Forms.PageSetupDialog()
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog()
        Me.FontDialog1 = New System.Windows.Forms.FontDialog()
        Me.MenuStrip1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.ContextMenuStrip2.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.EditToolStripMenuItem, Me.FormatToolStripMenuItem, Me.ViewToolStripMenuItem, Me.MnHelp})
        Me.MenuStrip1.Name = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MnNew, Me.MnOpen, Me.MnSave, Me.MnSaveAs, Me.ToolStripSeparator1, Me.MnPrint, Me.PageSetupToolStripMenuItem, Me.PrevewToolStripMenuItem, Me.ToolStripSeparator2, Me.MnExit})
        Me.FileToolStripMenuItem.Text = "&File"
        Me.MnNew.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.MnNew.Text = "&New"
        Me.MnOpen.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.MnOpen.Text = "&Open..."
        Me.MnSave.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.MnSave.Text = "&Save"
        Me.MnSaveAs.Text = "Save &As..."
        Me.MnPrint.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
        Me.MnPrint.Text = "&Print..."
        Me.PageSetupToolStripMenuItem.Text = "Page Set&up..."
        Me.PrevewToolStripMenuItem.Text = "Print Pre&view"
        Me.MnExit.Text = "E&xit"
        '
        'EditToolStripMenuItem
        '
        Me.EditToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MnUndo, Me.MnRedo, Me.ToolStripSeparator5, Me.MnCut, Me.MnCopy, Me.MnPaste, Me.MnDelete, Me.ToolStripSeparator4, Me.MnFind, Me.MnFindNext, Me.MnReplace, Me.ToolStripSeparator3, Me.MnSelectAll, Me.MnDeselectAll, Me.MnTimeDate})
        Me.EditToolStripMenuItem.Text = "&Edit"
        Me.MnUndo.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Z), System.Windows.Forms.Keys)
        Me.MnUndo.Text = "&Undo"
        Me.MnRedo.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Y), System.Windows.Forms.Keys)
        Me.MnRedo.Text = "&Redo"
        Me.MnCut.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.X), System.Windows.Forms.Keys)
        Me.MnCut.Text = "Cu&t"
        Me.MnCopy.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
        Me.MnCopy.Text = "&Copy"
        Me.MnPaste.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.V), System.Windows.Forms.Keys)
        Me.MnPaste.Text = "&Paste"
        Me.MnDelete.Text = "De&lete"
        Me.MnFind.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F), System.Windows.Forms.Keys)
        Me.MnFind.Text = "&Find..."
        Me.MnFindNext.ShortcutKeys = System.Windows.Forms.Keys.F3
        Me.MnFindNext.Text = "Find &Next"
        Me.MnReplace.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.H), System.Windows.Forms.Keys)
        Me.MnReplace.Text = "R&eplace..."
        Me.MnSelectAll.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.MnSelectAll.Text = "Select &All"
        Me.MnDeselectAll.Text = "&Deselect All"
        Me.MnTimeDate.ShortcutKeys = System.Windows.Forms.Keys.F5
        Me.MnTimeDate.Text = "Time/&Date"
        '
        'FormatToolStripMenuItem
        '
        Me.FormatToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MnWordWrap, Me.MnFont, Me.MnColor, Me.TBackcolor})
        Me.FormatToolStripMenuItem.Text = "F&ormat"
        Me.MnWordWrap.Text = "&Word Wrap"
        Me.MnFont.Text = "&Font..."
        Me.MnColor.Text = "&Color..."
        Me.TBackcolor.Text = "&Back Color..."
        '
        'ViewToolStripMenuItem
        '
        Me.ViewToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MnStatusBar, Me.LeftPanelToolStripMenuItem})
        Me.ViewToolStripMenuItem.Text = "&View"
        Me.MnStatusBar.Checked = True
        Me.MnStatusBar.CheckOnClick = True
        Me.MnStatusBar.CheckState = System.Windows.Forms.CheckState.Checked
        Me.MnStatusBar.Text = "&Status Bar"
        Me.LeftPanelToolStripMenuItem.Text = "&Left Panel"
        '
        'MnHelp
        '
        Me.MnHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MnAboutNotepad})
        Me.MnHelp.Text = "&Help"
        Me.MnAboutNotepad.Text = "&About garroRa"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TNew, Me.TSave, Me.TPrint, Me.PrintPreviewButton, Me.TPageSetup, Me.toolStripSeparator, Me.cut, Me.copy, Me.paste, Me.undo, Me.redo, Me.FindButton, Me.DateTimeButton, Me.toolStripSeparator6, Me.BoldButton, Me.ItalicButton, Me.UnderlineButton, Me.StrikeoutButton, Me.BulletsButton, Me.AlignLeftButton, Me.AlignCenterButton, Me.AlignRightButton, Me.TTextColor, Me.TSpeaking})
        Me.ToolStrip1.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.Flow
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.TNew.Text = "New"
        Me.TSave.Text = "Save"
        Me.TPrint.Text = "Print"
        Me.PrintPreviewButton.Text = "Preview"
        Me.TPageSetup.Text = "Page Setup"
        Me.cut.Text = "Cut"
        Me.copy.Text = "Copy"
        Me.paste.Text = "Paste"
        Me.undo.Text = "Undo"
        Me.redo.Text = "Redo"
        Me.FindButton.Text = "Find"
        Me.DateTimeButton.Text = "Time/Date"
        Me.BoldButton.Text = "Bold"
        Me.ItalicButton.Text = "Italic"
        Me.UnderlineButton.Text = "Underline"
        Me.StrikeoutButton.Text = "Strikeout"
        Me.BulletsButton.Text = "Bullets"
        Me.AlignLeftButton.Text = "Left"
        Me.AlignCenterButton.Text = "Center"
        Me.AlignRightButton.Text = "Right"
        Me.TTextColor.Text = "Text Color"
        Me.TSpeaking.Text = "Speak"
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Tcount, Me.TCountLines, Me.ToolStripStatusLabel1, Me.ToolStripStatusLabel2, Me.ToolStripStatusLabel3})
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.Tcount.Text = "Characters :0"
        Me.TCountLines.Text = "Lines : 0"
        Me.ToolStripStatusLabel1.Text = "|"
        Me.ToolStripStatusLabel2.Text = "New garroRa Document"
        '
        'EditorBox
        '
        Me.EditorBox.ContextMenuStrip = Me.ContextMenuStrip2
        Me.EditorBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.EditorBox.HideSelection = False
        Me.EditorBox.Name = "EditorBox"
        Me.EditorBox.WordWrap = False
        '
        'ContextMenuStrip2
        '
        Me.ContextMenuStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.UndoToolStripMenuItem, Me.CutToolStripMenuItem, Me.CopyToolStripMenuItem, Me.PasteToolStripMenuItem, Me.SelectAllToolStripMenuItem})
        Me.ContextMenuStrip2.Name = "ContextMenuStrip2"
        Me.UndoToolStripMenuItem.Text = "Undo"
        Me.CutToolStripMenuItem.Text = "Cut"
        Me.CopyToolStripMenuItem.Text = "Copy"
        Me.PasteToolStripMenuItem.Text = "Paste"
        Me.SelectAllToolStripMenuItem.Text = "Select All"
        '
        'LineNumbers_For_RichTextBox1
        '
        Me.LineNumbers_For_RichTextBox1.Dock = System.Windows.Forms.DockStyle.Left
        Me.LineNumbers_For_RichTextBox1.Name = "LineNumbers_For_RichTextBox1"
        Me.LineNumbers_For_RichTextBox1.ParentRichTextBox = Me.EditorBox
        Me.LineNumbers_For_RichTextBox1.Width = 40
        '
        'LineNumbers_For_RichTextBox2
        '
        Me.LineNumbers_For_RichTextBox2.Name = "LineNumbers_For_RichTextBox2"
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(620, 5)
        Me.Label1.Name = "Label1"
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(680, 5)
        Me.Label2.Name = "Label2"
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 1000
        '
        'Timer2
        '
        Me.Timer2.Interval = 500
        '
        'Timer3
        '
        Me.Timer3.Interval = 1000
        '
        'NotifyIcon1
        '
        Me.NotifyIcon1.BalloonTipText = "garroRa is running in the notification area."
        Me.NotifyIcon1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.NotifyIcon1.Icon = My.Resources.favi
        Me.NotifyIcon1.Text = "garroRa"
        Me.NotifyIcon1.Visible = True
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ShowToolStripMenuItem, Me.AboutToolStripMenuItem, Me.ExitToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ShowToolStripMenuItem.Text = "Show"
        Me.AboutToolStripMenuItem.Text = "About"
        Me.ExitToolStripMenuItem.Text = "Exit"
        '
        'Form1
        '
        Me.ClientSize = New System.Drawing.Size(800, 500)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.EditorBox)
        Me.Controls.Add(Me.LineNumbers_For_RichTextBox1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "Form1"
        Me.Text = "garroRa"
        Me.MenuStrip1.ResumeLayout(False)
        Me.ToolStrip1.ResumeLayout(False)
        Me.StatusStrip1.ResumeLayout(False)
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ContextMenuStrip2.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnNew As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnOpen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnSave As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnSaveAs As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnPrint As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnExit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents EditToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnUndo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MnCut As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnCopy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnPaste As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MnFind As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnFindNext As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnReplace As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MnSelectAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnTimeDate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FormatToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnWordWrap As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnFont As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnColor As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ViewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnStatusBar As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnAboutNotepad As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents Tcount As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents EditorBox As System.Windows.Forms.RichTextBox
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents MnRedo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnDeselectAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents FontDialog1 As System.Windows.Forms.FontDialog
    Friend WithEvents TCountLines As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents TBackcolor As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents TPrint As System.Windows.Forms.ToolStripButton
    Friend WithEvents toolStripSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TNew As System.Windows.Forms.ToolStripButton
    Friend WithEvents TPageSetup As System.Windows.Forms.ToolStripButton
    Friend WithEvents TTextColor As System.Windows.Forms.ToolStripButton
    Friend WithEvents toolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TSpeaking As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents LineNumbers_For_RichTextBox1 As garrora.LineNumbers_For_RichTextBox
    Friend WithEvents LineNumbers_For_RichTextBox2 As garrora.LineNumbers_For_RichTextBox

End Class
