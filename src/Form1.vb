' Declares the fields, controls and constructor of the main form of a text editor with file open
' and save, printing, find, clipboard, undo and text-formatting controls. The Dispose override
' releases the designer's component container before handing off to the base form. The search
' counters and texts are Shared, so every Form1 instance reads and writes one copy of them, while
' the dialogs, file paths and streams belong to each form. Field initializers run before the
' constructor body, so the dialogs and the temp path already exist when InitializeComponent builds
' the controls.
Imports System.IO
Imports System.Drawing.Printing

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base Dispose run even if disposing the component container
        ' throws.
        Try
            ' Components are released only on an explicit Dispose (disposing is True), and the
            ' container stays Nothing if no component was ever added to it.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets handlers attach through Handles clauses, and assigning a new control to one
    ''' of these fields moves those handlers to it.
    ''' </summary>
    Friend WithEvents LeftPanelToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NotifyIcon1 As System.Windows.Forms.NotifyIcon
    Friend WithEvents ToolStripStatusLabel2 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel3 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TSave As System.Windows.Forms.ToolStripButton
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ShowToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AboutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrintPreviewDialog1 As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents PrevewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PageSetupDialog1 As System.Windows.Forms.PageSetupDialog
    Friend WithEvents PrintPreviewButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents FindButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents cut As System.Windows.Forms.ToolStripButton
    Friend WithEvents copy As System.Windows.Forms.ToolStripButton
    Friend WithEvents paste As System.Windows.Forms.ToolStripButton
    Friend WithEvents undo As System.Windows.Forms.ToolStripButton
    Friend WithEvents redo As System.Windows.Forms.ToolStripButton
    Friend WithEvents DateTimeButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents BulletsButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents AlignLeftButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents AlignCenterButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents AlignRightButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ContextMenuStrip2 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents UndoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CopyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PasteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SelectAllToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BoldButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ItalicButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents UnderlineButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents StrikeoutButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents PageSetupToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Timer3 As System.Windows.Forms.Timer

    ''' <summary>
    ''' Shared members have one copy across all Form1 instances, so two open forms would overwrite
    ''' each other's search state.
    ''' </summary>
    Public Shared ScanIndex As Integer
    Public Shared FirstSearchText As String
    Public Shared SecondSearchText As String
    Public Shared ThirdSearchText As String
    Public Shared MatchCount As Integer
    ''' <summary>
    ''' The array has no size here and stays Nothing until it is assigned.
    ''' </summary>
    Dim PreparePrintDocument() As PrintDocument
    Public Shared Counter As Integer
    Dim PageNumber As Integer
    Dim text1 As New TextBox
    Dim wholetext As String
    Dim EncodedText As String
    Dim DecodedText As String
    Dim CharCode As Integer
    Dim len As Integer

    ''' <summary>
    ''' The filter alternates description and pattern, separated by bars, and FilterIndex counts
    ''' pairs from 1, so index 3 selects Text Files.
    ''' </summary>
    Dim _openDialog As New OpenFileDialog With
        {
            .Filter = "VS Files|*.vs|VIS Files|*.vis|Text Files|*.txt|Rich Text Files|*.rtf|All Files|*.*"}
    ''' <summary>
    ''' The save filter lists the types in the same order as the open filter, so an index means the
    ''' same file type in both dialogs.
    ''' </summary>
    Dim _saveDialog As New SaveFileDialog With
        {
            .Filter = "VS Files|*.vs|VIS Files|*.vis|Text Files|*.txt|RichText Files|*.rtf|All Files|*.*"}
    Dim txt As String
    Dim cmd As Boolean = False
    ''' <summary>
    ''' Starting at an empty string rather than Nothing means string comparisons need no null check.
    ''' </summary>
    Dim CurrentFilePath As String = ""

    ''' <summary>
    ''' The path is read once, when the form is constructed, and GetTempPath returns it with a
    ''' trailing directory separator.
    ''' </summary>
    Dim path As String = IO.Path.GetTempPath
    Dim CurrentFileName As String

    Dim allowClose As Boolean = False

    Dim arg As String = ""
    Dim fname As String

    ''' <summary>
    ''' These stream fields stay Nothing until assigned, and an open stream stored here keeps its
    ''' file handle until it is closed.
    ''' </summary>
    Dim fw As StreamWriter
    Dim _fileReader As StreamReader

    Dim wrap As Boolean = False

    Dim CharCount As Integer
    Dim CurrentLine As String
    Dim IconFrame As Integer

    ''' <summary>
    ''' InitializeComponent creates the controls, so nothing may touch them before this call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub
End Class
