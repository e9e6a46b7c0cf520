Imports System.Reflection
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs a test the way the program runs: on a thread of its own, so the default form instances
''' (My.Forms.Main, My.Forms.Patch) start fresh for it, with its own Settings.ini and CueList.cue
''' beside the program. Controls are driven by raising their events, which reach the handlers
''' through the designer's WithEvents/Handles wiring.
''' </summary>
Public Module Harness

    Public ReadOnly Folder As String = AppDomain.CurrentDomain.BaseDirectory

    ''' <summary>
    ''' Writes the two files, runs Body on a new thread and, whatever happens, closes every form
    ''' and removes what the test left beside the program.
    ''' </summary>
    Public Sub Run(ByVal Settings As String, ByVal Cues As String, ByVal Body As Action)
        Clean()
        If Settings IsNot Nothing Then File.WriteAllText(Folder & "Settings.ini", Settings)
        If Cues IsNot Nothing Then File.WriteAllText(Folder & "CueList.cue", Cues)
        Dim Failure As Exception = Nothing
        Dim Worker As New Thread(Sub()
                                     Try
                                         Body()
                                     Catch ex As Exception
                                         Failure = ex
                                     Finally
                                         For Each Open As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                             Open.Dispose()
                                         Next
                                     End Try
                                 End Sub)
        Worker.SetApartmentState(ApartmentState.STA)
        Worker.Start()
        Worker.Join()
        Clean()
        If Failure IsNot Nothing Then Throw New Exception(Failure.Message, Failure)
    End Sub

    Private Sub Clean()
        For Each Name As String In {"Settings.ini", "settings.ini", "CueList.cue", "DMX0.txt", "Saved.cue"}
            If File.Exists(Folder & Name) Then File.Delete(Folder & Name)
        Next
        If Directory.Exists(Folder & "Backup") Then Directory.Delete(Folder & "Backup", True)
    End Sub

    ''' <summary>
    ''' The console as the program starts it: the default instance, shown, its Load run.
    ''' </summary>
    Public Function Console() As LightingConsole.Main
        Dim Form As LightingConsole.Main = LightingConsole.My.MyProject.Forms.Main
        Form.Show()
        Application.DoEvents()
        Return Form
    End Function

    ''' <summary>
    ''' Raises a control's event (Click, MouseDown, KeyUp ...) as Windows Forms does, through its
    ''' protected On... method.
    ''' </summary>
    Public Sub Raise(ByVal Target As Control, ByVal EventName As String, Optional ByVal Args As EventArgs = Nothing)
        Target.GetType().GetMethod("On" & EventName, BindingFlags.Instance Or BindingFlags.NonPublic, Nothing, New Type() {If(Args, EventArgs.Empty).GetType()}, Nothing).Invoke(Target, New Object() {If(Args, EventArgs.Empty)})
        Application.DoEvents()
    End Sub

    Public Sub Click(ByVal ParamArray Targets() As Control)
        For Each Target As Control In Targets
            Raise(Target, "Click")
        Next
    End Sub

    ''' <summary>
    ''' Pumps messages, so that timers tick, until Condition holds or Seconds have passed.
    ''' </summary>
    Public Function WaitFor(ByVal Condition As Func(Of Boolean), Optional ByVal Seconds As Double = 10) As Boolean
        Dim Until As Date = Date.Now.AddSeconds(Seconds)
        While Not Condition() AndAlso Date.Now < Until
            Application.DoEvents()
            Thread.Sleep(10)
        End While
        Return Condition()
    End Function

    ''' <summary>
    ''' A cue section as the console saves it: Ch1 to Ch15 (the levels given, then "00"), Time and
    ''' Name.
    ''' </summary>
    Public Function Cue(ByVal Number As String, ByVal Time As Integer, ByVal Name As String, ByVal ParamArray Levels() As String) As String
        Dim Text As String = "[" & Number & "]" & vbLf
        For Ch As Integer = 1 To 15
            Text &= "Ch" & Ch & "=" & If(Ch <= Levels.Length, Levels(Ch - 1), "00") & vbLf
        Next
        Return Text & "Time=" & Time & vbLf & "Name=" & Name & vbLf
    End Function

    Public Function Read(ByVal Name As String) As String
        Return File.ReadAllText(Folder & Name)
    End Function

End Module
