' Runs a cue-based console form: it confirms or cancels pending save, delete and exit commands,
' fades fifteen channel levels over timer ticks, keeps the OpenDmx output alive, and walks the
' sorted list of stored cue numbers. The keypad handlers share one set of Boolean mode flags
' (bSave, bVerifySave, bVerifyDelete, bExit, bFinalExit and others) plus KeyEntered and StrInput.
' Yes and No act on whichever flag an earlier key set, then clear them. Every write to or delete
' from CueList.cue is followed by PopulateArray before LoadCue, so ArrCues matches the file when
' neighbouring cues are looked up. Timer1 drives the fade from StatusVal toward CueLoad, and
' Timer3 repeatedly sends DMXArr.
Partial Public Class Main
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Yes handler, acting in a fixed order: final-exit check, exit prompt, pending save, pending
    ''' delete, then a reset of every mode flag except bFinalExit. That order makes exiting a
    ''' two-press sequence. On the first Yes, bFinalExit is still False, so the check at the top
    ''' does nothing and the prompt sets it. On the second Yes, bExit has already been cleared, so
    ''' only the Black cue branch runs.
    ''' </summary>
    Private Sub KeyYes_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles KeyYes.Click
        KeyRecall.ForeColor = Color.White
        KeySave.ForeColor = Color.White
        KeyDelete.ForeColor = Color.White
        KeyTime.ForeColor = Color.White
        KeyExit.ForeColor = Color.White
        KeyLabel.ForeColor = Color.White
        ' Stops Timer3_Tick from resending DMXArr while the confirmed action is carried out.
        Timer3.Enabled = False
        ' Loads Black only when no Timer1 fade is running. If a fade is then run by Timer1, its
        ' finishing branch disposes the form, because bFinalExit is not cleared at the end of this
        ' handler.
        If bFinalExit = True And Timer1.Enabled = False Then
            Timer3.Enabled = False
            LoadCue("Black")
        End If
        ' The setting is read with a default of 0, so a missing FadeToBlack key acts as off. When
        ' it is 1, an exit only asks the question and arms bFinalExit. Otherwise the form is
        ' disposed at once.
        If INIAccess.INIRead(App_Path() & "settings.ini", "Settings", "FadeToBlack", 0) = 1 Then
            If bExit = True Then
                StatusWindow.Text = "Would you like to fade to black?"
                bFinalExit = True
            End If
        ElseIf bExit = True Then
            Me.Dispose()
        End If
        '///////////////////////////////////////////
        If bVerifySave = True Then
            KeyRecall.ForeColor = Color.White
            KeySave.ForeColor = Color.White
            KeyDelete.ForeColor = Color.White
            KeyTime.ForeColor = Color.White
            KeyExit.ForeColor = Color.White
            KeyLabel.ForeColor = Color.White
            ' Name and Time are taken from the cue currently shown in StatusCQ, not from the
            ' target cue. Saving into KeyEntered therefore carries over the current cue's name and
            ' time, while the fifteen levels come from the Status label texts.
            Dim strName As String = INIAccess.INIRead(App_Path() & "CueList.cue", StatusCQ.Text, "Name")
            Dim strTime As String = INIAccess.INIRead(App_Path() & "CueList.cue", StatusCQ.Text, "Time")
            INIAccess.INIWrite(App_Path() & "CueList.cue", KeyEntered, "Ch1", Status1.Text)
            INIAccess.INIWrite(App_Path() & "CueList.cue", KeyEntered, "Ch2", Status2.Text)
            INIAccess.INIWrite(App_Path() & "CueList.cue", KeyEntered, "Ch3", Status3.Text)
            INIAccess.INIWrite(App_Path() & "CueList.cue", KeyEntered, "Ch4", Status4.Text)
            INIAccess.INIWrite(App_Path() & "CueList.cue", KeyEntered, "Ch5", Status5.Text)
            INIAccess.INIWrite(App_Path() & "CueList.cue", KeyEntered, "Ch6", Status6.Text)
            INIAccess.INIWrite(App_Path() & "CueList.cue", KeyEntered, "Ch7", Status7.Text)
            INIAccess.INIWrite(App_Path() & "CueList.cue", KeyEntered, "Ch8", Status8.Text)
            INIAccess.INIWrite(App_Path() & "CueList.cue", KeyEntered, "Ch9", Status9.Text)
            INIAccess.INIWrite(App_Path() & "CueList.cue", KeyEntered, "Ch10", Status10.Text)
            INIAccess.INIWrite(App_Path() & "CueList.cue", KeyEntered, "Ch11", Status11.Text)
            INIAccess.INIWrite(App_Path() & "CueList.cue", KeyEntered, "Ch12", Status12.Text)
            INIAccess.INIWrite(App_Path() & "CueList.cue", KeyEntered, "Ch13", Status13.Text)
            INIAccess.INIWrite(App_Path() & "CueList.cue", KeyEntered, "Ch14", Status14.Text)
            INIAccess.INIWrite(App_Path() & "CueList.cue", KeyEntered, "Ch15", Status15.Text)
            ' Rebuilds ArrCues after the Ch keys are written, because PopulateArray keys on Ch1.
            ' The new cue is then in the list before LoadCue runs.
            PopulateArray()
            ' In VB a String compared with Nothing is also equal to an empty string, so a missing
            ' or blank Time key gets the default of 30. Times are stored in tenths of a second,
            ' and 30 is reported as 3.0 seconds.
            If strTime = Nothing Then
                INIAccess.INIWrite(App_Path() & "CueList.cue", KeyEntered, "Time", 30)
                StatusWindow.Text = "Cue " & KeyEntered & " saved with default time of 3.0 seconds"
            Else
                INIAccess.INIWrite(App_Path() & "CueList.cue", KeyEntered, "Time", strTime)
                ' Inserts a decimal point before the last digit of the tenths value. For example,
                ' "25" gives "2" & "." & "5" = 2.5 seconds, and "5" gives "" & "." & "5" = .5
                ' seconds. An empty strTime never reaches this line.
                StatusWindow.Text = "Cue " & KeyEntered & " saved with a transition time of " & strTime.Substring(0, strTime.Length - 1) & "." & strTime.Substring(strTime.Length - 1) & " seconds"
            End If
            INIAccess.INIWrite(App_Path() & "CueList.cue", KeyEntered, "Name", strName)
            ' Makes the saved cue current. KeyEntered is then cleared so the next number entry
            ' starts from empty.
            LoadCue(KeyEntered)
            KeyEntered = ""
        End If
        '///////////////////////////////////////////////////////////////////////
        If bVerifyDelete = True Then
            ' Removes the fifteen channel keys and Time from the cue's section. Because
            ' PopulateArray only checks Ch1, the cue drops out of ArrCues on the rebuild below.
            INIAccess.INIDelete(App_Path() & "CueList.cue", KeyEntered, "Ch1")
            INIAccess.INIDelete(App_Path() & "CueList.cue", KeyEntered, "Ch2")
            INIAccess.INIDelete(App_Path() & "CueList.cue", KeyEntered, "Ch3")
            INIAccess.INIDelete(App_Path() & "CueList.cue", KeyEntered, "Ch4")
            INIAccess.INIDelete(App_Path() & "CueList.cue", KeyEntered, "Ch5")
            INIAccess.INIDelete(App_Path() & "CueList.cue", KeyEntered, "Ch6")
            INIAccess.INIDelete(App_Path() & "CueList.cue", KeyEntered, "Ch7")
            INIAccess.INIDelete(App_Path() & "CueList.cue", KeyEntered, "Ch8")
            INIAccess.INIDelete(App_Path() & "CueList.cue", KeyEntered, "Ch9")
            INIAccess.INIDelete(App_Path() & "CueList.cue", KeyEntered, "Ch10")
            INIAccess.INIDelete(App_Path() & "CueList.cue", KeyEntered, "Ch11")
            INIAccess.INIDelete(App_Path() & "CueList.cue", KeyEntered, "Ch12")
            INIAccess.INIDelete(App_Path() & "CueList.cue", KeyEntered, "Ch13")
            INIAccess.INIDelete(App_Path() & "CueList.cue", KeyEntered, "Ch14")
            INIAccess.INIDelete(App_Path() & "CueList.cue", KeyEntered, "Ch15")
            INIAccess.INIDelete(App_Path() & "CueList.cue", KeyEntered, "Time")
            PopulateArray()
            StatusWindow.Text = "Cue: " & KeyEntered & " successfully deleted"
            ' When the deleted cue is the one on display, the previous cue is loaded if there is
            ' one, otherwise the next. With neither, the Clear cue is loaded.
            If KeyEntered = StatusCQ.Text Then
                If StatusCQ.Text = KeyEntered And StatusPQ.Text <> "" Then
                    LoadCue(StatusPQ.Text)
                ElseIf StatusCQ.Text = KeyEntered And StatusNQ.Text <> "" Then
                    LoadCue(StatusNQ.Text)
                Else
                    LoadCue("Clear")
                End If
            End If
            ' Reloads whichever cue StatusCQ holds at this point. This also runs when a cue other
            ' than the current one was deleted, so the display is refreshed against the rebuilt
            ' ArrCues.
            If StatusCQ.Text <> "" Then
                LoadCue(StatusCQ.Text)
            End If
            KeyEntered = ""
            bVerifyDelete = False
        End If
        ' Returns the keypad to idle after any confirmation. bFinalExit is deliberately absent, so
        ' an armed fade-to-black survives to the next Yes or No.
        bDelete = False
        bTime = False
        bSave = False
        bRecall = False
        bExit = False
        bLabel = False
        bVerifySave = False
        bVerifyDelete = False
        StrInput = ""
    End Sub
    ''' <summary>
    ''' Cancels every pending command and clears the status text. When the fade-to-black question is
    ''' armed, No means exit without fading: OpenDmx.Done_All is called before the form is disposed.
    ''' </summary>
    Private Sub KeyNo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles KeyNo.Click
        KeyRecall.ForeColor = Color.White
        KeySave.ForeColor = Color.White
        KeyDelete.ForeColor = Color.White
        KeyTime.ForeColor = Color.White
        KeyExit.ForeColor = Color.White
        KeyLabel.ForeColor = Color.White
        bVerifyDelete = False
        bVerifySave = False
        bDelete = False
        bTime = False
        bSave = False
        bRecall = False
        bExit = False
        bLabel = False
        StrInput = ""
        If bFinalExit = True Then
            OpenDmx.Done_All()
            Me.Dispose()
        End If
        KeyEntered = ""
        StatusWindow.Text = ""
    End Sub
    ''' <summary>
    ''' Runs one fade step per tick while Timer1 is enabled, using FadeStep and FadeSteps. StatusVal
    ''' holds the levels at the start of the fade and CueLoad the target cue's levels, scaled by
    ''' mastervalue.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        FadeStep = FadeStep + 1
        ' CueFade is declared with upper bound 15, giving sixteen slots; only indices 0 to 14 are
        ' used, one per channel.
        Dim CueFade(15) As String, x As Int32
        ' FadeStep is incremented before this test, so the first tick is step 1 of FadeSteps. If
        ' FadeSteps is 0, the first tick skips the fade and goes straight to the final fader
        ' positions.
        If FadeStep <= FadeSteps Then
            ' Linear fade from the start level to the target, the cue's level under the master:
            ' level = start - (start - target) / FadeSteps * FadeStep. For example, start 80, target
            ' 20, FadeSteps = 30 and FadeStep = 15 gives 80 - 60 / 30 * 15 = 50. At FadeStep =
            ' FadeSteps it lands exactly on the level the faders are then moved to. Math.Round uses
            ' banker's rounding by default, so 2.5 becomes 2.
            CueFade(0) = Math.Round(StatusVal(0) - ((StatusVal(0) - CueLoad(0) * mastervalue) / FadeSteps * FadeStep), 0)
            CueFade(1) = Math.Round(StatusVal(1) - ((StatusVal(1) - CueLoad(1) * mastervalue) / FadeSteps * FadeStep), 0)
            CueFade(2) = Math.Round(StatusVal(2) - ((StatusVal(2) - CueLoad(2) * mastervalue) / FadeSteps * FadeStep), 0)
            CueFade(3) = Math.Round(StatusVal(3) - ((StatusVal(3) - CueLoad(3) * mastervalue) / FadeSteps * FadeStep), 0)
            CueFade(4) = Math.Round(StatusVal(4) - ((StatusVal(4) - CueLoad(4) * mastervalue) / FadeSteps * FadeStep), 0)
            CueFade(5) = Math.Round(StatusVal(5) - ((StatusVal(5) - CueLoad(5) * mastervalue) / FadeSteps * FadeStep), 0)
            CueFade(6) = Math.Round(StatusVal(6) - ((StatusVal(6) - CueLoad(6) * mastervalue) / FadeSteps * FadeStep), 0)
            CueFade(7) = Math.Round(StatusVal(7) - ((StatusVal(7) - CueLoad(7) * mastervalue) / FadeSteps * FadeStep), 0)
            CueFade(8) = Math.Round(StatusVal(8) - ((StatusVal(8) - CueLoad(8) * mastervalue) / FadeSteps * FadeStep), 0)
            CueFade(9) = Math.Round(StatusVal(9) - ((StatusVal(9) - CueLoad(9) * mastervalue) / FadeSteps * FadeStep), 0)
            CueFade(10) = Math.Round(StatusVal(10) - ((StatusVal(10) - CueLoad(10) * mastervalue) / FadeSteps * FadeStep), 0)
            CueFade(11) = Math.Round(StatusVal(11) - ((StatusVal(11) - CueLoad(11) * mastervalue) / FadeSteps * FadeStep), 0)
            CueFade(12) = Math.Round(StatusVal(12) - ((StatusVal(12) - CueLoad(12) * mastervalue) / FadeSteps * FadeStep), 0)
            CueFade(13) = Math.Round(StatusVal(13) - ((StatusVal(13) - CueLoad(13) * mastervalue) / FadeSteps * FadeStep), 0)
            CueFade(14) = Math.Round(StatusVal(14) - ((StatusVal(14) - CueLoad(14) * mastervalue) / FadeSteps * FadeStep), 0)
            ' Formats each level for display. Values below 10 get a leading zero, so 7 becomes
            ' "07", and exactly 100 is shown as "FL". The comparisons convert the string back to a
            ' number.
            For x = 0 To 14
                If CueFade(x) < 10 Then
                    CueFade(x) = "0" & CueFade(x)
                ElseIf CueFade(x) = 100 Then
                    CueFade(x) = "FL"
                End If
            Next
            ' A non-empty strStatus1 means the label is not to be overwritten. The faded value is
            ' kept in strStatus1 instead, and the same rule repeats for each of the fifteen
            ' channels.
            If strStatus1 = "" Then
                Status1.Text = CueFade(0)
            Else
                strStatus1 = CueFade(0)
            End If
            If strStatus2 = "" Then
                Status2.Text = CueFade(1)
            Else
                strStatus2 = CueFade(1)
            End If
            If strStatus3 = "" Then
                Status3.Text = CueFade(2)
            Else
                strStatus3 = CueFade(2)
            End If
            If strStatus4 = "" Then
                Status4.Text = CueFade(3)
            Else
                strStatus4 = CueFade(3)
            End If
            If strStatus5 = "" Then
                Status5.Text = CueFade(4)
            Else
                strStatus5 = CueFade(4)
            End If
            If strStatus6 = "" Then
                Status6.Text = CueFade(5)
            Else
                strStatus6 = CueFade(5)
            End If
            If strStatus7 = "" Then
                Status7.Text = CueFade(6)
            Else
                strStatus7 = CueFade(6)
            End If
            If strStatus8 = "" Then
                Status8.Text = CueFade(7)
            Else
                strStatus8 = CueFade(7)
            End If
            If strStatus9 = "" Then
                Status9.Text = CueFade(8)
            Else
                strStatus9 = CueFade(8)
            End If
            If strStatus10 = "" Then
                Status10.Text = CueFade(9)
            Else
                strStatus10 = CueFade(9)
            End If
            If strStatus11 = "" Then
                Status11.Text = CueFade(10)
            Else
                strStatus11 = CueFade(10)
            End If
            If strStatus12 = "" Then
                Status12.Text = CueFade(11)
            Else
                strStatus12 = CueFade(11)
            End If
            If strStatus13 = "" Then
                Status13.Text = CueFade(12)
            Else
                strStatus13 = CueFade(12)
            End If
            If strStatus14 = "" Then
                Status14.Text = CueFade(13)
            Else
                strStatus14 = CueFade(13)
            End If
            If strStatus15 = "" Then
                Status15.Text = CueFade(14)
            Else
                strStatus15 = CueFade(14)
            End If

        Else
            ' Fade finished: the timer is stopped and both counters are reset, so the next fade
            ' starts again at step 1.
            Timer1.Enabled = False
            FadeStep = 0
            FadeSteps = 0
            ' Maps a level of 0 to 100 onto a fader position: 635 - level / 100 * 226. Level 0
            ' gives 635, 50 gives 522 and 100 gives 409. These use the unscaled CueLoad values,
            ' without mastervalue.
            MoveFader1(Math.Round(635 - ((CueLoad(0) / 100) * 226), 0), 0)
            MoveFader2(Math.Round(635 - ((CueLoad(1) / 100) * 226), 0), 0)
            MoveFader3(Math.Round(635 - ((CueLoad(2) / 100) * 226), 0), 0)
            MoveFader4(Math.Round(635 - ((CueLoad(3) / 100) * 226), 0), 0)
            MoveFader5(Math.Round(635 - ((CueLoad(4) / 100) * 226), 0), 0)
            MoveFader6(Math.Round(635 - ((CueLoad(5) / 100) * 226), 0), 0)
            MoveFader7(Math.Round(635 - ((CueLoad(6) / 100) * 226), 0), 0)
            MoveFader8(Math.Round(635 - ((CueLoad(7) / 100) * 226), 0), 0)
            MoveFader9(Math.Round(635 - ((CueLoad(8) / 100) * 226), 0), 0)
            MoveFader10(Math.Round(635 - ((CueLoad(9) / 100) * 226), 0), 0)
            MoveFader11(Math.Round(635 - ((CueLoad(10) / 100) * 226), 0), 0)
            MoveFader12(Math.Round(635 - ((CueLoad(11) / 100) * 226), 0), 0)
            MoveFader13(Math.Round(635 - ((CueLoad(12) / 100) * 226), 0), 0)
            MoveFader14(Math.Round(635 - ((CueLoad(13) / 100) * 226), 0), 0)
            MoveFader15(Math.Round(635 - ((CueLoad(14) / 100) * 226), 0), 0)
            ' Ends the program once the fade requested by a confirmed fade-to-black has finished.
            If bFinalExit = True Then
                Me.Dispose()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Polls the status reported by OpenDmx.Error_String(0). Whenever it is anything other than
    ''' "SENDING DMX", the output is torn down (Done_All, Stop_Threads) before being started again
    ''' (Initialize, Init(0)). The status label then shows the string read after any restart.
    ''' </summary>
    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        If OpenDmx.Error_String(0) <> ("SENDING DMX") Then
            OpenDmx.Done_All()
            OpenDmx.Stop_Threads()
            OpenDmx.Initialize()
            OpenDmx.Init(0)
        End If
        StatusDMX.Text = OpenDmx.Error_String(0)
    End Sub

    Private Sub Timer3_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer3.Tick
        ' Resends the whole DMXArr buffer through OpenDmx at index 0 on every tick, so changes
        ' written to DMXArr elsewhere go out within one Timer3 interval.
        OpenDmx.Set_DMX(0, DMXArr)
    End Sub

    ''' <summary>
    ''' Each key's MouseDown and MouseUp pair tints its caption GreenYellow while pressed and White
    ''' on release. The command logic lives in the Click handlers.
    ''' </summary>
    Private Sub Key1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Key1.MouseDown
        Key1.ForeColor = Color.GreenYellow
    End Sub
    Private Sub Key1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Key1.MouseUp
        Key1.ForeColor = Color.White
    End Sub
    Private Sub Key2_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Key2.MouseDown
        Key2.ForeColor = Color.GreenYellow
    End Sub
    Private Sub Key2_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Key2.MouseUp
        Key2.ForeColor = Color.White
    End Sub
    Private Sub Key3_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Key3.MouseDown
        Key3.ForeColor = Color.GreenYellow
    End Sub
    Private Sub Key3_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Key3.MouseUp
        Key3.ForeColor = Color.White
    End Sub
    Private Sub Key4_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Key4.MouseDown
        Key4.ForeColor = Color.GreenYellow
    End Sub
    Private Sub Key4_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Key4.MouseUp
        Key4.ForeColor = Color.White
    End Sub
    Private Sub Key5_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Key5.MouseDown
        Key5.ForeColor = Color.GreenYellow
    End Sub
    Private Sub Key5_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Key5.MouseUp
        Key5.ForeColor = Color.White
    End Sub
    Private Sub Key6_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Key6.MouseDown
        Key6.ForeColor = Color.GreenYellow
    End Sub
    Private Sub Key6_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Key6.MouseUp
        Key6.ForeColor = Color.White
    End Sub
    Private Sub Key7_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Key7.MouseDown
        Key7.ForeColor = Color.GreenYellow
    End Sub
    Private Sub Key7_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Key7.MouseUp
        Key7.ForeColor = Color.White
    End Sub
    Private Sub Key8_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Key8.MouseDown
        Key8.ForeColor = Color.GreenYellow
    End Sub
    Private Sub Key8_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Key8.MouseUp
        Key8.ForeColor = Color.White
    End Sub
    Private Sub Key9_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Key9.MouseDown
        Key9.ForeColor = Color.GreenYellow
    End Sub
    Private Sub Key9_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Key9.MouseUp
        Key9.ForeColor = Color.White
    End Sub
    Private Sub Key0_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Key0.MouseDown
        Key0.ForeColor = Color.GreenYellow
    End Sub
    Private Sub Key0_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Key0.MouseUp
        Key0.ForeColor = Color.White
    End Sub
    Private Sub KeyEnter_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles KeyEnter.MouseDown
        KeyEnter.ForeColor = Color.GreenYellow
    End Sub
    Private Sub KeyEnter_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles KeyEnter.MouseUp
        KeyEnter.ForeColor = Color.White
    End Sub
    ''' <summary>
    ''' Steps to the cue in StatusNQ, but only when a cue is currently shown. It also clears every
    ''' mode flag, including bFinalExit, so it cancels a pending exit or fade-to-black question.
    ''' </summary>
    Private Sub KeyNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KeyNext.Click
        KeyRecall.ForeColor = Color.White
        KeySave.ForeColor = Color.White
        KeyDelete.ForeColor = Color.White
        KeyTime.ForeColor = Color.White
        KeyExit.ForeColor = Color.White
        KeyLabel.ForeColor = Color.White
        If StatusCQ.Text <> "" Then
            LoadCue(StatusNQ.Text)
        End If
        bDelete = False
        bTime = False
        bSave = False
        bRecall = False
        bVerifySave = False
        bVerifyDelete = False
        bExit = False
        bFinalExit = False
        bLabel = False
        StrInput = ""
        KeyEntered = ""
    End Sub
    Private Sub KeyNext_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles KeyNext.MouseDown
        KeyNext.ForeColor = Color.GreenYellow
    End Sub
    Private Sub KeyNext_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles KeyNext.MouseUp
        KeyNext.ForeColor = Color.White
    End Sub
    Private Sub KeyPrev_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles KeyPrev.MouseDown
        KeyPrev.ForeColor = Color.GreenYellow
    End Sub
    Private Sub KeyPrev_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles KeyPrev.MouseUp
        KeyPrev.ForeColor = Color.White
    End Sub
    Private Sub KeyYes_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles KeyYes.MouseDown
        KeyYes.ForeColor = Color.GreenYellow
    End Sub
    Private Sub KeyYes_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles KeyYes.MouseUp
        KeyYes.ForeColor = Color.White
    End Sub
    Private Sub KeyNo_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles KeyNo.MouseDown
        KeyNo.ForeColor = Color.GreenYellow
    End Sub
    Private Sub KeyNo_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles KeyNo.MouseUp
        KeyNo.ForeColor = Color.White
    End Sub
    ''' <summary>
    ''' Returns the cue number after CueRef in ArrCues, or CueRef itself when it is the last.
    ''' ArrCues holds Int32 values as added by PopulateArray, so the lookup uses the converted
    ''' number rather than the string. With ArrCues = 1, 5, 9: "5" is at index 1 and 2 &gt; 1,
    ''' giving 9; "9" is at index 2 and 2 &gt; 2 is false, giving 9. A number not in the list has
    ''' IndexOf -1, so a non-empty list returns its first cue.
    ''' </summary>
    Private Function CheckNextCue(ByVal CueRef As String) As String
        ' No cue (an empty string) returns itself, as the last cue does. CInt throws on a
        ' non-numeric string.
        If CueRef = "" Then Return CueRef
        Dim intCueRef As Int32 = CInt(CueRef)
        If ArrCues.Count - 1 > ArrCues.IndexOf(intCueRef) Then
            CheckNextCue = ArrCues.Item(ArrCues.IndexOf(intCueRef) + 1)
        Else
            CheckNextCue = intCueRef
        End If
    End Function
    ''' <summary>
    ''' Mirror of CheckNextCue, stepping back one place. CueRef must be numeric, as there is no
    ''' empty-string check before CInt. With ArrCues = 1, 5, 9: "5" gives 1, and "1" is at index 0,
    ''' so 1 is returned. A number not in the list has IndexOf -1 and is returned unchanged.
    ''' </summary>
    Private Function CheckPrevCue(ByVal CueRef As String) As String
        Dim intCueRef As Int32 = CInt(CueRef)
        If ArrCues.IndexOf(intCueRef) > 0 Then
            CheckPrevCue = ArrCues.Item(ArrCues.IndexOf(intCueRef) - 1)
        Else
            CheckPrevCue = intCueRef
        End If
    End Function
    ''' <summary>
    ''' Rebuilds ArrCues from CueList.cue by probing sections 1 to 999 and keeping those whose Ch1
    ''' value is non-empty. It clears the list first, so deleted cues disappear. Numbers are added
    ''' in ascending order, which is what lets CheckNextCue and CheckPrevCue step by list position.
    ''' Sections outside 1 to 999, or without Ch1, are never listed. Each call performs 999 INI
    ''' reads.
    ''' </summary>
    Public Sub PopulateArray()
        ArrCues.Clear()
        For x As Int32 = 1 To 999
            If INIAccess.INIRead(App_Path() & "CueList.cue", x, "Ch1", "") <> "" Then
                ArrCues.Add(x)
            End If
        Next
    End Sub
End Class
