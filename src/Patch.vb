' Declares the Patch form's controls as WithEvents fields, along with the state the form keeps for
' its lifetime: fifteen numbered SubPerc and SubArr ArrayLists, three public Double lists, drag
' and rearrange flags, saved indexes and a position, and print settings held as strings. The
' constructor builds the form through InitializeComponent. Dispose releases the components
' container and then hands teardown to the base Form.
Imports System.Drawing.Printing
Imports System.Drawing.Drawing2D
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Patch
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods elsewhere in this partial class handle these controls' events
    ''' through Handles clauses, and assigning a new object to one of these fields moves those
    ''' handlers to that object.
    ''' </summary>
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents trkValue As System.Windows.Forms.TrackBar
    Friend WithEvents btn1to1 As System.Windows.Forms.Button
    Friend WithEvents btnClear As System.Windows.Forms.Button
    Friend WithEvents lblPercent As System.Windows.Forms.Label
    Friend WithEvents btnRemove As System.Windows.Forms.Button
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents lstSubmasters As System.Windows.Forms.ListBox
    Friend WithEvents txtStatus As System.Windows.Forms.TextBox
    Friend WithEvents txtChannel As System.Windows.Forms.TextBox
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents SaveButton As System.Windows.Forms.Button
    Friend WithEvents ListBox2 As System.Windows.Forms.ListBox
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents ListBox3 As System.Windows.Forms.ListBox
    Friend WithEvents MyPrintDialog As System.Windows.Forms.PrintDialog
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents PrintPreviewDialog1 As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents Listbox2MenuStrip As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RenameToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripTxtStartNum As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents ToolStripLabel2 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStriptxtDelete As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSaveAs As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton4 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton5 As System.Windows.Forms.ToolStripButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtNo As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtYes As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtExit As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtBlack As System.Windows.Forms.TextBox

    ''' <summary>
    ''' Each list is created by its field initializer, which runs when the form is constructed and
    ''' before the constructor body, so none of them is Nothing until something reassigns it.
    ''' </summary>
    Dim SubPerc1 As New ArrayList
    Dim SubPerc2 As New ArrayList
    Dim SubPerc3 As New ArrayList
    Dim SubPerc4 As New ArrayList
    Dim SubPerc5 As New ArrayList
    Dim SubPerc6 As New ArrayList
    Dim SubPerc7 As New ArrayList
    Dim SubPerc8 As New ArrayList
    Dim SubPerc9 As New ArrayList
    Dim SubPerc10 As New ArrayList
    Dim SubPerc11 As New ArrayList
    Dim SubPerc12 As New ArrayList
    Dim SubPerc13 As New ArrayList
    Dim SubPerc14 As New ArrayList
    Dim SubPerc15 As New ArrayList
    ''' <summary>
    ''' Numbered 1 to 15 like the SubPerc lists; ArrayList stores its items as Object, so values
    ''' read back out must be cast to their real type.
    ''' </summary>
    Dim SubArr1 As New ArrayList
    Dim SubArr2 As New ArrayList
    Dim SubArr3 As New ArrayList
    Dim SubArr4 As New ArrayList
    Dim SubArr5 As New ArrayList
    Dim SubArr6 As New ArrayList
    Dim SubArr7 As New ArrayList
    Dim SubArr8 As New ArrayList
    Dim SubArr9 As New ArrayList
    Dim SubArr10 As New ArrayList
    Dim SubArr11 As New ArrayList
    Dim SubArr12 As New ArrayList
    Dim SubArr13 As New ArrayList
    Dim SubArr14 As New ArrayList
    Dim SubArr15 As New ArrayList
    ''' <summary>
    ''' Public so other code can read or replace these lists; being created with As New, they start
    ''' empty rather than Nothing.
    ''' </summary>
    Public DoubleCheck As New ArrayList
    Public DoubleList As New ArrayList
    Public DoubleCount As New ArrayList
    ''' <summary>
    ''' Point is a structure, so this holds (0,0) until it is first assigned.
    ''' </summary>
    Private position As Point
    ''' <summary>
    ''' Integer fields start at 0 and Boolean fields start at False until code assigns them.
    ''' </summary>
    Dim intIndex As Integer
    Dim SavedIndex As Integer
    Dim bRearrange As Boolean
    Dim bDrag As Boolean
    Dim PrevCue As Integer
    Dim bFromInput As Boolean
    ''' <summary>
    ''' String fields start as Nothing, so code that reads them before assigning must allow for
    ''' that.
    ''' </summary>
    Dim StartNum As String
    Dim strPrint As String
    ''' <summary>
    ''' The print range and font size are public and kept as text rather than numbers.
    ''' </summary>
    Public PrintStart As String
    Public PrintStop As String
    Public FontSize As String

    ''' <summary>
    ''' InitializeComponent runs first so the controls exist before anything else in the form
    ''' touches them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' disposing is False when called from the finalizer, and other managed objects must not be
        ' touched then, so components is released only on an explicit Dispose and only if it was
        ' created.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call runs in every case so the form's own window and controls are released.
        MyBase.Dispose(disposing)
    End Sub

End Class
