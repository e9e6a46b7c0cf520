' Declares the fields a main window form keeps, sets up the form in its constructor and releases
' its components on disposal. The fields include per-fader flags, mode flags, fixed-size integer
' arrays, one list per numbered slot, key mapping strings and a public 512-byte array. All of it
' is form-level state, reached only through this instance. The constructor runs
' InitializeComponent before anything else touches the form. Dispose frees the components
' container only on an explicit dispose, then always calls the base Form.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Main
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' One master flag sits beside fifteen fader flags numbered 1 to 15; as Boolean fields they all
    ''' start False until set.
    ''' </summary>
    Private bclickedMaster As Boolean
    Private bclickedFader1 As Boolean
    Private bclickedFader2 As Boolean
    Private bclickedFader3 As Boolean
    Private bclickedFader4 As Boolean
    Private bclickedFader5 As Boolean
    Private bclickedFader6 As Boolean
    Private bclickedFader7 As Boolean
    Private bclickedFader8 As Boolean
    Private bclickedFader9 As Boolean
    Private bclickedFader10 As Boolean
    Private bclickedFader11 As Boolean
    Private bclickedFader12 As Boolean
    Private bclickedFader13 As Boolean
    Private bclickedFader14 As Boolean
    Private bclickedFader15 As Boolean
    ''' <summary>
    ''' The mode flags from bRecall through bFinalExit also start False, so no mode is active when
    ''' the form is constructed.
    ''' </summary>
    Private bRecall As Boolean
    Private bSave As Boolean
    Private bTime As Boolean
    Private bDelete As Boolean
    Private bExit As Boolean
    Private bLabel As Boolean
    Private bShift As Boolean
    Private bVerifySave As Boolean
    Private bVerifyDelete As Boolean
    Private bFinalExit As Boolean
    ''' <summary>
    ''' A Visual Basic array bound is the highest index, so CueLoad(15) holds sixteen integers,
    ''' indices 0 to 15, all zero at start.
    ''' </summary>
    Private CueLoad(15) As Integer
    Private StrInput As String
    ''' <summary>
    ''' StrInput starts as Nothing, while KeyEntered is initialised to an empty string, so reading
    ''' KeyEntered.Length before any assignment does not throw.
    ''' </summary>
    Private KeyEntered As String = ""
    Private YLoc As Integer
    Private mastervalue As Double
    Private FadeSteps As Integer
    Private FadeStep As Integer
    Private b As Integer
    Private c As Integer
    ''' <summary>
    ''' Each of these arrays also has sixteen slots, 0 to 15, so fader numbers 1 to 15 index them
    ''' directly.
    ''' </summary>
    Private FaderHeight(15) As Integer
    Private StatusVal(15) As Integer
    Private PreMaster(15) As Integer
    ''' <summary>
    ''' This array holds 512 bytes, indices 0 to 511. As Byte elements, each value is limited to 0
    ''' through 255, so with overflow checking on, assigning CByte(256) throws OverflowException.
    ''' </summary>
    Public DMXArr(511) As Byte
    ''' <summary>
    ''' Every list is created with New, so each is empty rather than Nothing once the form exists.
    ''' ArrayList stores Object, so values read back need converting to their real type.
    ''' </summary>
    Private SubArr1 As New ArrayList
    Private SubArr2 As New ArrayList
    Private SubArr3 As New ArrayList
    Private SubArr4 As New ArrayList
    Private SubArr5 As New ArrayList
    Private SubArr6 As New ArrayList
    Private SubArr7 As New ArrayList
    Private SubArr8 As New ArrayList
    Private SubArr9 As New ArrayList
    Private SubArr10 As New ArrayList
    Private SubArr11 As New ArrayList
    Private SubArr12 As New ArrayList
    Private SubArr13 As New ArrayList
    Private SubArr14 As New ArrayList
    Private SubArr15 As New ArrayList
    ''' <summary>
    ''' These fifteen lists are likewise empty but never Nothing at construction.
    ''' </summary>
    Private ChanPerc1 As New ArrayList
    Private ChanPerc2 As New ArrayList
    Private ChanPerc3 As New ArrayList
    Private ChanPerc4 As New ArrayList
    Private ChanPerc5 As New ArrayList
    Private ChanPerc6 As New ArrayList
    Private ChanPerc7 As New ArrayList
    Private ChanPerc8 As New ArrayList
    Private ChanPerc9 As New ArrayList
    Private ChanPerc10 As New ArrayList
    Private ChanPerc11 As New ArrayList
    Private ChanPerc12 As New ArrayList
    Private ChanPerc13 As New ArrayList
    Private ChanPerc14 As New ArrayList
    Private ChanPerc15 As New ArrayList
    ''' <summary>
    ''' Public lists and counters, so other classes can read, fill or replace them through the form
    ''' instance.
    ''' </summary>
    Public ArrDoubleChannels As New ArrayList
    Public Values1 As New ArrayList
    Public Values2 As New ArrayList
    Public Values3 As New ArrayList
    Public RankChange1 As New ArrayList
    Public RankChange2 As New ArrayList
    Public RankChange3 As New ArrayList
    ''' <summary>
    ''' The counters start at 0.
    ''' </summary>
    Public Change1 As Integer
    Public Change2 As Integer
    Public Change3 As Integer
    ''' <summary>
    ''' The status strings stay Nothing until assigned.
    ''' </summary>
    Private strStatus1 As String
    Private strStatus2 As String
    Private strStatus3 As String
    Private strStatus4 As String
    Private strStatus5 As String
    Private strStatus6 As String
    Private strStatus7 As String
    Private strStatus8 As String
    Private strStatus9 As String
    Private strStatus10 As String
    Private strStatus11 As String
    Private strStatus12 As String
    Private strStatus13 As String
    Private strStatus14 As String
    Private strStatus15 As String
    ''' <summary>
    ''' Every mapping string is public and Nothing until some code assigns it.
    ''' </summary>
    Public DefaultCue As String
    Public RecallMap As String
    Public SaveMap As String
    Public DeleteMap As String
    Public TimeMap As String
    Public LabelMap As String
    Public BlackMap As String
    Public ExitMap As String
    Public YesMap As String
    Public NoMap As String
    Public EnterMap As String
    Public NextMap As String
    Public PrevMap As String
    Public MenuMap As String
    Public Bump1Map As String
    Public Bump2Map As String
    Public Bump3Map As String
    Public Bump4Map As String
    Public Bump5Map As String
    Public Bump6Map As String
    Public Bump7Map As String
    Public Bump8Map As String
    Public Bump9Map As String
    Public Bump10Map As String
    Public Bump11Map As String
    Public Bump12Map As String
    Public Bump13Map As String
    Public Bump14Map As String
    Public Bump15Map As String
    ''' <summary>
    ''' Rectangle is a structure, so LastSize starts as zero location and zero size rather than
    ''' Nothing.
    ''' </summary>
    Public LastSize As Rectangle
    Public ArrCues As New ArrayList
    ''' <summary>
    ''' LoadState starts at 0.
    ''' </summary>
    Public LoadState As Integer

    ''' <summary>
    ''' The control fields below stay Nothing until InitializeComponent creates them, so it must run
    ''' before any other use of the form.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

#Region " Windows Form Designer generated code "

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' disposing is True on an explicit Dispose call and False from the finalizer. Only in the
        ' first case are managed components released.
        If disposing Then
            ' The components container may never have been created, so it is checked before use.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base Form is disposed in every case, whatever value disposing has.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets handlers declared with Handles attach automatically whenever a control is
    ''' assigned. Friend exposes these labels to the whole assembly.
    ''' </summary>
    Friend WithEvents CHLabel12 As System.Windows.Forms.Label
    Friend WithEvents CHLabel13 As System.Windows.Forms.Label
    Friend WithEvents CHLabel14 As System.Windows.Forms.Label
    Friend WithEvents CHLabel15 As System.Windows.Forms.Label
    Friend WithEvents KeyLabel As System.Windows.Forms.Label
    Friend WithEvents lblChanNumM As System.Windows.Forms.Label
    Friend WithEvents lblChanNum1 As System.Windows.Forms.Label
    Friend WithEvents lblChanNum2 As System.Windows.Forms.Label
    Friend WithEvents lblChanNum3 As System.Windows.Forms.Label
    Friend WithEvents lblChanNum4 As System.Windows.Forms.Label
    Friend WithEvents lblChanNum5 As System.Windows.Forms.Label
    Friend WithEvents lblChanNum6 As System.Windows.Forms.Label
    Friend WithEvents lblChanNum7 As System.Windows.Forms.Label
    Friend WithEvents lblChanNum8 As System.Windows.Forms.Label
    Friend WithEvents lblChanNum9 As System.Windows.Forms.Label
    Friend WithEvents lblChanNum10 As System.Windows.Forms.Label
    Friend WithEvents lblChanNum11 As System.Windows.Forms.Label
    Friend WithEvents lblChanNum12 As System.Windows.Forms.Label
    Friend WithEvents lblChanNum13 As System.Windows.Forms.Label
    Friend WithEvents lblChanNum14 As System.Windows.Forms.Label
    Friend WithEvents lblChanNum15 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents StatusTime As System.Windows.Forms.Label
    Friend WithEvents KeyMenu As System.Windows.Forms.Label

#End Region

End Class
