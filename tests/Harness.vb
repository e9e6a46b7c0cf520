Imports System.Reflection
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs a test the way the program runs: on the forms' thread, with fresh default form instances
''' (My.Forms.Main, My.Forms.Patch) and its own Settings.ini and CueList.cue beside the program.
''' Controls are driven by raising their events, which reach the handlers through the designer's
''' WithEvents/Handles wiring, or with the real mouse pointer where a drag needs it.
''' </summary>
Public Module Harness

    Public ReadOnly Folder As String = AppDomain.CurrentDomain.BaseDirectory

    ''' <summary>
    ''' The one thread the forms live on, as in the program: Windows Forms under Mono only ticks
    ''' the timers that a form starts before its window exists on a thread that has had windows.
    ''' </summary>
    Private ReadOnly Jobs As New System.Collections.Concurrent.BlockingCollection(Of Action)
    Private ReadOnly UI As Thread = StartUI()

    Private Function StartUI() As Thread
        Dim Worker As New Thread(Sub()
                                     For Each Job As Action In Jobs.GetConsumingEnumerable()
                                         Job()
                                     Next
                                 End Sub) With {.IsBackground = True}
        Worker.SetApartmentState(ApartmentState.STA)
        Worker.Start()
        Return Worker
    End Function

    ''' <summary>
    ''' Writes the two files, runs Body on the forms' thread and, whatever happens, closes every
    ''' form, drops the default instances and removes what the test left beside the program.
    ''' </summary>
    Public Sub Run(ByVal Settings As String, ByVal Cues As String, ByVal Body As Action)
        Clean()
        Said.Clear()
        If Settings IsNot Nothing Then File.WriteAllText(Folder & "Settings.ini", Settings)
        If Cues IsNot Nothing Then File.WriteAllText(Folder & "CueList.cue", Cues)
        Dim Failure As Exception = Nothing
        Dim Done As New ManualResetEventSlim()
        Jobs.Add(Sub()
                     Try
                         Body()
                     Catch ex As Exception
                         Failure = ex
                     Finally
                         For Each Open As Form In Application.OpenForms.Cast(Of Form)().Reverse().ToList()
                             Open.Dispose()
                         Next
                         LightingConsole.My.MyProject.Forms.Patch = Nothing
                         LightingConsole.My.MyProject.Forms.Main = Nothing
                         For Each Ticker As Windows.Forms.Timer In Tickers
                             Ticker.Dispose()
                         Next
                         Tickers.Clear()
                         Done.Set()
                     End Try
                 End Sub)
        ' A dialog that a failing step leaves open would hold the test for ever: after a minute the
        ' dialogs still open are closed, and the test goes on to its failure.
        While Not Done.Wait(60000)
            Application.OpenForms(0).BeginInvoke(New MethodInvoker(Sub()
                                                                       For Each Dialog As Form In Application.OpenForms.Cast(Of Form)().Where(Function(Open) Open.Modal).ToList()
                                                                           Dialog.Close()
                                                                       Next
                                                                   End Sub))
        End While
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
    ''' The console started on cue 1, its fade finished.
    ''' </summary>
    Public Function Ready() As LightingConsole.Main
        Dim Main = Console()
        Assert.True(WaitFor(Function() Main.StatusCQ.Text = "1" AndAlso Not Main.Timer1.Enabled))
        Return Main
    End Function

    ''' <summary>
    ''' Raises a control's event (Click, MouseDown, KeyUp ...) as Windows Forms does, through its
    ''' protected On... method.
    ''' </summary>
    Public Sub Raise(ByVal Target As Object, ByVal EventName As String, Optional ByVal Args As EventArgs = Nothing)
        Target.GetType().GetMethod("On" & EventName, BindingFlags.Instance Or BindingFlags.NonPublic, Nothing, New Type() {If(Args, EventArgs.Empty).GetType()}, Nothing).Invoke(Target, New Object() {If(Args, EventArgs.Empty)})
        Application.DoEvents()
    End Sub

    Public Sub Click(ByVal ParamArray Targets() As Object)
        For Each Target As Object In Targets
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

    ''' <summary>
    ''' Settings.ini with a 1 to 1 patch (submaster N drives DMX channel N at full), the shortcuts
    ''' the tests press, and Extra.
    ''' </summary>
    Public Function Settings(Optional ByVal Extra As String = "") As String
        Dim Text As String = "[Shortcuts]" & vbLf & "Recall=R" & vbLf & "Enter=" & Keys.Return.ToString() & vbLf & "Bump1=F1" & vbLf
        For N As Integer = 1 To 15
            Text &= "[Submaster" & N & "]" & vbLf & "Channel0=" & N & vbLf & "Percent0=1" & vbLf
        Next
        Return Text & Extra
    End Function

    ''' <summary>
    ''' The text of each message box that Answer answered, in turn.
    ''' </summary>
    Public ReadOnly Said As New List(Of String)
    Private ReadOnly Tickers As New List(Of Windows.Forms.Timer)

    ''' <summary>
    ''' Answers the dialogs that the next steps open, in turn: for a message box the button to
    ''' press; for a dialog that asks for text (InputBox, a file dialog) the text, then its OK, Open
    ''' or Save button.
    ''' </summary>
    Public Sub Answer(ByVal ParamArray Replies() As String)
        Dim Queue As New Queue(Of String)(Replies)
        Dim Ticker As New Windows.Forms.Timer With {.Interval = 200}
        Tickers.Add(Ticker)
        AddHandler Ticker.Tick, Sub()
                                    Dim Dialog As Form = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(Open) Open.Modal)
                                    If Dialog Is Nothing OrElse Queue.Count = 0 Then Exit Sub
                                    Dim Reply As String = Queue.Dequeue()
                                    If Queue.Count = 0 Then Ticker.Stop()
                                    Dim Text = Dialog.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)
                                    If Text IsNot Nothing Then Said.Add(CStr(Text.GetValue(Dialog)))
                                    Dim Buttons = Controls(Dialog).OfType(Of Button)()
                                    Dim Pressed As Button = Buttons.FirstOrDefault(Function(Key) Key.Text.Replace("&", "") = Reply)
                                    If Pressed Is Nothing Then
                                        Controls(Dialog).First(Function(Box) TypeOf Box Is TextBox OrElse (TypeOf Box Is ComboBox AndAlso CType(Box, ComboBox).DropDownStyle = ComboBoxStyle.DropDown)).Text = Reply
                                        Pressed = Buttons.First(Function(Key) {"OK", "Open", "Save"}.Contains(Key.Text))
                                    End If
                                    ' Pressed after this tick, so that a message box the button opens is answered by the next.
                                    Dialog.BeginInvoke(New MethodInvoker(AddressOf Pressed.PerformClick))
                                End Sub
        Ticker.Start()
    End Sub

    Private Function Controls(ByVal Parent As Control) As IEnumerable(Of Control)
        Return Parent.Controls.Cast(Of Control)().SelectMany(Function(Child) {Child}.Concat(Controls(Child)))
    End Function

    ''' <summary>
    ''' Drags a fader knob by its middle to the given Top, with the mouse pointer, as a person does.
    ''' </summary>
    Public Sub Drag(ByVal Knob As Control, ByVal Top As Integer)
        Dim Grip As New Drawing.Point(Knob.Width \ 2, Knob.Height \ 2)
        Cursor.Position = Knob.PointToScreen(Grip)
        Raise(Knob, "MouseDown", New MouseEventArgs(MouseButtons.Left, 1, Grip.X, Grip.Y, 0))
        Cursor.Position = Knob.Parent.PointToScreen(New Drawing.Point(Knob.Left + Grip.X, Top + Grip.Y))
        Raise(Knob, "MouseMove", New MouseEventArgs(MouseButtons.Left, 0, Grip.X, Grip.Y, 0))
        Raise(Knob, "MouseUp", New MouseEventArgs(MouseButtons.Left, 1, Grip.X, Grip.Y, 0))
    End Sub

    ''' <summary>
    ''' Drags with the real mouse pointer (xdotool, on the test's X display) from a point of one
    ''' control to a point of another, while the forms go on handling their messages.
    ''' </summary>
    Public Sub MouseDrag(ByVal Source As Control, ByVal From As Drawing.Point, ByVal Target As Control, ByVal [To] As Drawing.Point)
        Dim A As Drawing.Point = Source.PointToScreen(From), B As Drawing.Point = Target.PointToScreen([To])
        Xdotool(String.Format("mousemove {0} {1} mousedown 1 sleep 0.3 mousemove {2} {3} sleep 0.3 mousemove {4} {5} sleep 0.3 mouseup 1 sleep 0.3", A.X, A.Y, (A.X + B.X) \ 2, (A.Y + B.Y) \ 2, B.X, B.Y))
    End Sub

    ''' <summary>
    ''' Clicks a point of a control with the real mouse pointer (Button 1 left, 3 right), then goes on
    ''' with the real mouse and keys as Steps gives them in xdotool's words ("key End BackSpace type
    ''' 10", "mousemove_relative 20 10 click 1"), as a person does.
    ''' </summary>
    Public Sub MouseClick(ByVal Target As Control, ByVal At As Drawing.Point, Optional ByVal Button As Integer = 1, Optional ByVal Steps As String = "")
        Dim A As Drawing.Point = Target.PointToScreen(At)
        ' Steps come last: xdotool's type takes every word after it as text.
        Xdotool(String.Format("mousemove {0} {1} click {2} sleep 0.3 {3}", A.X, A.Y, Button, Steps))
    End Sub

    Private Sub Xdotool(ByVal Steps As String)
        Dim Tool As Process = Process.Start("xdotool", Steps)
        WaitFor(Function() Tool.HasExited)
        WaitFor(Function() False, 0.5)
    End Sub

    ''' <summary>
    ''' The middle of a list box's row.
    ''' </summary>
    Public Function Row(ByVal List As ListBox, ByVal Index As Integer) As Drawing.Point
        Dim Area As Drawing.Rectangle = List.GetItemRectangle(Index)
        Return New Drawing.Point(Area.Left + 20, Area.Top + Area.Height \ 2)
    End Function

    ''' <summary>
    ''' The levels of the last frame sent to DMX device 0.
    ''' </summary>
    Public Function Frame() As Integer()
        Return Read("DMX0.txt").Split(" "c).Select(Function(Level) CInt(Level)).ToArray()
    End Function

    Public Function Read(ByVal Name As String) As String
        Return File.ReadAllText(Folder & Name)
    End Function

End Module
