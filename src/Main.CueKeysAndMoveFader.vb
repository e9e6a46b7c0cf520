' Runs the cue keypad and the fifteen channel faders of the main form. The Save, Time and Delete
' keys each set one mode flag and clear the others. Pressing Enter then acts on the typed entry in
' KeyEntered. It reads and writes sections of CueList.cue in the application's base directory and
' reloads the affected cue through LoadCue. A cue counts as existing when its Ch1 key is
' non-empty. Each MoveFader method turns a fader's pixel position into a 0 to 100 level in
' PreMaster, scales it by mastervalue and shows it in the matching Status label, and Save copies
' that label text into the cue file.
Partial Public Class Main
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Acts on the typed entry according to whichever mode flag is set. The blocks are separate
    ''' Ifs, not ElseIf, so more than one would run if several flags were true; the mode keys in
    ''' this file set one flag and clear the rest.
    ''' </summary>
    Private Sub KeyEnter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KeyEnter.Click

        Dim striptime As String
        Dim stripname As String
        Dim CueCheck As String
        Dim savedtime As String
        Dim fadevalues(15) As Integer

        If bLabel = True Then
            KeyRecall.ForeColor = Color.White
            KeySave.ForeColor = Color.White
            KeyDelete.ForeColor = Color.White
            KeyTime.ForeColor = Color.White
            KeyExit.ForeColor = Color.White
            KeyLabel.ForeColor = Color.White
            ' Label mode writes StrInput as the Name of the current cue's section, then reloads
            ' that cue so the new name is shown.
            INIAccess.INIWrite(App_Path() + "CueList.cue", StatusCQ.Text, "Name", StrInput)
            StatusWindow.Text = "Cue: " + StatusCQ.Text + " label changed to " + StrInput
            bLabel = False
            StrInput = ""
            LoadCue(StatusCQ.Text)
        End If
        If bRecall = True Then
            KeyRecall.ForeColor = Color.White
            KeySave.ForeColor = Color.White
            KeyDelete.ForeColor = Color.White
            KeyTime.ForeColor = Color.White
            KeyExit.ForeColor = Color.White
            KeyLabel.ForeColor = Color.White
            ' A cue is treated as existing only when its Ch1 key reads back non-empty, so an empty
            ' Ch1 is reported as no such cue.
            CueCheck = INIAccess.INIRead(App_Path() + "CueList.cue", KeyEntered, "Ch1")
            If CueCheck <> "" Then
                LoadCue(KeyEntered)
            Else
                StatusWindow.Text = "Invalid Entry:" + ControlChars.NewLine + "Cue does not exist"
            End If
            KeyEntered = ""
        End If
        If bSave = True Then
            ' AndAlso stops at the empty test before KeyEntered is compared as a number; a cue
            ' number of 0, or of 1000 or more, is refused.
            If KeyEntered <> "" AndAlso KeyEntered <> "0" AndAlso KeyEntered < 1000 Then
                CueCheck = INIAccess.INIRead(App_Path() + "CueList.cue", KeyEntered, "Ch1")
                ' Only a new cue number is saved straight away; an existing one leads to the
                ' overwrite question instead.
                If CueCheck = "" Then
                    KeyRecall.ForeColor = Color.White
                    KeySave.ForeColor = Color.White
                    KeyDelete.ForeColor = Color.White
                    KeyTime.ForeColor = Color.White
                    KeyExit.ForeColor = Color.White
                    KeyLabel.ForeColor = Color.White
                    ' Name and time are read from the cue currently shown before any writes, so
                    ' the new cue inherits them, while its fifteen levels come from the Status
                    ' labels, that is, from the faders as they stand now.
                    stripname = INIAccess.INIRead(App_Path() + "CueList.cue", StatusCQ.Text, "Name")
                    striptime = INIAccess.INIRead(App_Path() + "CueList.cue", StatusCQ.Text, "Time")
                    INIAccess.INIWrite(App_Path() + "CueList.cue", KeyEntered, "Ch1", Status1.Text)
                    INIAccess.INIWrite(App_Path() + "CueList.cue", KeyEntered, "Ch2", Status2.Text)
                    INIAccess.INIWrite(App_Path() + "CueList.cue", KeyEntered, "Ch3", Status3.Text)
                    INIAccess.INIWrite(App_Path() + "CueList.cue", KeyEntered, "Ch4", Status4.Text)
                    INIAccess.INIWrite(App_Path() + "CueList.cue", KeyEntered, "Ch5", Status5.Text)
                    INIAccess.INIWrite(App_Path() + "CueList.cue", KeyEntered, "Ch6", Status6.Text)
                    INIAccess.INIWrite(App_Path() + "CueList.cue", KeyEntered, "Ch7", Status7.Text)
                    INIAccess.INIWrite(App_Path() + "CueList.cue", KeyEntered, "Ch8", Status8.Text)
                    INIAccess.INIWrite(App_Path() + "CueList.cue", KeyEntered, "Ch9", Status9.Text)
                    INIAccess.INIWrite(App_Path() + "CueList.cue", KeyEntered, "Ch10", Status10.Text)
                    INIAccess.INIWrite(App_Path() + "CueList.cue", KeyEntered, "Ch11", Status11.Text)
                    INIAccess.INIWrite(App_Path() + "CueList.cue", KeyEntered, "Ch12", Status12.Text)
                    INIAccess.INIWrite(App_Path() + "CueList.cue", KeyEntered, "Ch13", Status13.Text)
                    INIAccess.INIWrite(App_Path() + "CueList.cue", KeyEntered, "Ch14", Status14.Text)
                    INIAccess.INIWrite(App_Path() + "CueList.cue", KeyEntered, "Ch15", Status15.Text)
                    PopulateArray()
                    If striptime <> "" Then
                        INIAccess.INIWrite(App_Path() + "CueList.cue", KeyEntered, "Time", striptime)
                        ' Times are stored in tenths of a second and shown with a point before the
                        ' last digit: 35 shows as 3.5, and a single digit such as 5 shows as .5.
                        StatusWindow.Text = "Cue " + KeyEntered + " saved with a transition time of " + striptime.Substring(0, striptime.Length - 1) + "." + striptime.Substring(striptime.Length - 1) + " seconds"
                    Else
                        ' When the current cue has no time, the new cue gets 30 tenths, which is
                        ' shown as 3.0 seconds.
                        INIAccess.INIWrite(App_Path() + "CueList.cue", KeyEntered, "Time", 30)
                        StatusWindow.Text = "Cue " + KeyEntered + " saved with default time of 3.0 seconds"
                    End If 'write last cue's name to new cue
                    INIAccess.INIWrite(App_Path() + "CueList.cue", KeyEntered, "Name", stripname)
                    LoadCue(KeyEntered)
                    KeyEntered = ""
                Else
                    StatusWindow.Text = "Cue already exist," + ControlChars.NewLine + "would you like to overwrite it ?"
                    ' KeyEntered is not cleared on this branch, and bVerifySave is left out of the
                    ' reset at the end, so the pending overwrite keeps its cue number after this
                    ' click.
                    bVerifySave = True
                End If
            Else
                StatusWindow.Text = "Invalid Entry"
            End If
        End If
        If bTime = True Then
            KeyRecall.ForeColor = Color.White
            KeySave.ForeColor = Color.White
            KeyDelete.ForeColor = Color.White
            KeyTime.ForeColor = Color.White
            KeyExit.ForeColor = Color.White
            ' The shortest fade is 2 tenths, 0.2 seconds. Smaller or empty entries are raised to
            ' it; OrElse stops at the empty check, as comparing "" with 2 would fail.
            If KeyEntered = "" OrElse KeyEntered < 2 Then
                KeyEntered = 2
            End If
            ' The time goes to the cue currently shown (StatusCQ), not to a typed cue number;
            ' KeyTime refuses to enter this mode when no cue is shown.
            INIAccess.INIWrite(App_Path() + "CueList.cue", StatusCQ.Text, "Time", KeyEntered)
            ' The point goes before the last digit: 45 becomes 4.5 and 123 becomes 12.3. The
            ' minimum 2 would read .2, which is why it gets its own message below.
            savedtime = KeyEntered.Substring(0, KeyEntered.Length - 1) & "." & KeyEntered.Substring(KeyEntered.Length - 1)

            If KeyEntered = 2 Then
                StatusWindow.Text = "Time for cue: " + StatusCQ.Text + " set to the minimum of 0.2 seconds"
            Else
                StatusWindow.Text = "Time for cue: " + StatusCQ.Text + " set to " + savedtime + " seconds"
            End If
            KeyEntered = ""
        End If
        If bDelete = True Then
            ' Delete only checks and asks here; bVerifyDelete and KeyEntered stay set, so the
            ' chosen cue number is kept for the confirmation.
            CueCheck = INIAccess.INIRead(App_Path() + "CueList.cue", KeyEntered, "Ch1")
            If CueCheck = "" Then
                StatusWindow.Text = "Cue does not exist, please try again"
            Else
                bVerifyDelete = True
                StatusWindow.Text = "Are you sure you want to delete cue: " + KeyEntered
            End If
        End If


        ' bVerifySave and bVerifyDelete are not in this list, so a pending confirmation outlives
        ' the Enter press that raised it.
        bDelete = False : bTime = False : bSave = False : bRecall = False : bFinalExit = False : bExit = False 'Reset all operation values
    End Sub

    ''' <summary>
    ''' Enters Save mode. It highlights the Save key, clears every other mode and any pending
    ''' confirmation, empties both input buffers and prompts for the target cue number.
    ''' </summary>
    Private Sub KeySave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KeySave.Click
        KeyRecall.ForeColor = Color.White
        KeySave.ForeColor = Color.GreenYellow
        KeyDelete.ForeColor = Color.White
        KeyTime.ForeColor = Color.White
        KeyExit.ForeColor = Color.White
        KeyLabel.ForeColor = Color.White
        bSave = True : bTime = False : bDelete = False : bRecall = False : bExit = False : bLabel = False 'Reset all operation values 
        bVerifySave = False : bVerifyDelete = False : bFinalExit = False 'Reset all operation values 
        StrInput = ""
        StatusWindow.Text = "Save Cue: "
        KeyEntered = ""
    End Sub 


    Private Sub KeyTime_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KeyTime.Click
        ' Time edits the cue currently shown, so with none loaded the key does nothing and no mode
        ' is set.
        If StatusCQ.Text = "" Then Exit Sub
        KeyRecall.ForeColor = Color.White
        KeySave.ForeColor = Color.White
        KeyDelete.ForeColor = Color.White
        KeyTime.ForeColor = Color.GreenYellow
        KeyExit.ForeColor = Color.White
        KeyLabel.ForeColor = Color.White
        bTime = True : bDelete = False : bSave = False : bRecall = False : bExit = False : bLabel = False 'Reset all operation values 
        bVerifySave = False : bVerifyDelete = False : bFinalExit = False 'Reset all operation values 
        StrInput = ""
        ' Entries are whole tenths: typing 25 means 2.5 seconds.
        StatusWindow.Text = "Cue time in 1/10s of a second: "
        KeyEntered = ""
    End Sub

    ''' <summary>
    ''' Enters Delete mode; the cue number is typed next and is checked for existence on Enter.
    ''' </summary>
    Private Sub KeyDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KeyDelete.Click
        KeyExit.ForeColor = Color.White
        KeyRecall.ForeColor = Color.White
        KeySave.ForeColor = Color.White
        KeyDelete.ForeColor = Color.GreenYellow
        KeyTime.ForeColor = Color.White
        KeyLabel.ForeColor = Color.White
        bDelete = True : bTime = False : bSave = False : bRecall = False : bExit = False : bFinalExit = False : bLabel = False 'Reset all operation values 
        StrInput = ""
        KeyEntered = ""
        StatusWindow.Text = "Delete Cue: " 'clear statuswindow and populate
    End Sub

    ''' <summary>
    ''' Steps back to the cue named in StatusPQ when there is one, and in every case cancels any
    ''' mode, pending confirmation and typed input.
    ''' </summary>
    Private Sub KeyPrev_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KeyPrev.Click
        KeyRecall.ForeColor = Color.White
        KeySave.ForeColor = Color.White
        KeyDelete.ForeColor = Color.White
        KeyTime.ForeColor = Color.White
        KeyExit.ForeColor = Color.White
        KeyLabel.ForeColor = Color.White
        If StatusPQ.Text <> "" Then LoadCue(StatusPQ.Text)
        bDelete = False : bTime = False : bSave = False : bRecall = False : bExit = False 'Reset all operation values 
        bVerifySave = False : bVerifyDelete = False : bFinalExit = False : bLabel = False 'Reset all operation values 
        StrInput = ""
        KeyEntered = ""
        StatusWindow.Text = ""
    End Sub

    Public Function App_Path() As String

        ' BaseDirectory ends with a path separator, so callers append "CueList.cue" directly.
        Return AppDomain.CurrentDomain.BaseDirectory

    End Function

    ''' <summary>
    ''' Moves fader 1 to a drag position and shows its level. Height minus Offset is the requested
    ''' top edge. The track runs from 409 (full) to 635 (zero), a span of 226 pixels, and the level
    ''' is 100 times (635 minus top) divided by 226, rounded: a top of 522 gives 50. The pre-master
    ''' level is kept in PreMaster(0), and realvalue scales it by mastervalue.
    ''' </summary>
    Public Sub MoveFader1(ByVal Height As Integer, ByVal Offset As Integer)

        Dim NewHeight As Integer
        Dim realvalue As Int32

        NewHeight = Height - Offset
        ' PreMaster is set before the range check, so a drag past either end stores a value above
        ' 100 or below 0 (a top of 400 gives 104) while the knob itself is clamped.
        PreMaster(0) = Math.Round(100 * ((635 - NewHeight) / 226), 0)
        realvalue = PreMaster(0) * mastervalue
        ' Both ends are excluded here and handled below, so a top of exactly 409 or 635 snaps to
        ' the end values.
        If NewHeight > 409 And NewHeight < 635 Then
            Fader1.Top = NewHeight
            ' Str puts a leading space before a non-negative number, so a length under 3 means a
            ' single digit: 5 shows as 05, and 50 shows as 50.
            If Len(Str(realvalue)) < 3 Then
                Status1.Text = "0" & realvalue
            Else
                Status1.Text = realvalue
            End If

        ElseIf NewHeight <= 409 Then
            Fader1.Top = 409
            ' At the top, a master of 1 shows FL; otherwise the label shows 100 times the master
            ' instead of realvalue.
            If mastervalue = 1 Then Status1.Text = "FL" Else Status1.Text = 100 * mastervalue
        ElseIf NewHeight >= 635 Then
            ' At or below the bottom, the knob sits at 635 and reads 00 whatever the master is.
            Status1.Text = "00"
            Fader1.Top = 635
        End If

        ' Update repaints the label at once, so the number keeps pace while the fader is dragged.
        Status1.Update()

    End Sub

    ''' <summary>
    ''' Same mapping as MoveFader1 for fader 2, keeping its level in PreMaster(1) and its text in
    ''' Status2, which Save writes as Ch2.
    ''' </summary>
    Public Sub MoveFader2(ByVal Height As Integer, ByVal Offset As Integer)

        Dim NewHeight As Integer
        Dim realvalue As Int32

        NewHeight = Height - Offset
        PreMaster(1) = Math.Round(100 * ((635 - NewHeight) / 226), 0)
        realvalue = PreMaster(1) * mastervalue

        If NewHeight > 409 And NewHeight < 635 Then
            Fader2.Top = NewHeight
            If Len(Str(realvalue)) < 3 Then
                Status2.Text = "0" & realvalue
            Else
                Status2.Text = realvalue
            End If
        ElseIf NewHeight <= 409 Then
            Fader2.Top = 409
            If mastervalue = 1 Then Status2.Text = "FL" Else Status2.Text = 100 * mastervalue
        ElseIf NewHeight >= 635 Then
            Status2.Text = "00"
            Fader2.Top = 635
        End If

        Status2.Update()

    End Sub

    ''' <summary>
    ''' Same mapping for fader 3, using PreMaster(2) and Status3, which is saved as Ch3.
    ''' </summary>
    Public Sub MoveFader3(ByVal Height As Integer, ByVal Offset As Integer)

        Dim NewHeight As Integer
        Dim realvalue As Int32

        NewHeight = Height - Offset
        PreMaster(2) = Math.Round(100 * ((635 - NewHeight) / 226), 0)
        realvalue = PreMaster(2) * mastervalue
        If NewHeight > 409 And NewHeight < 635 Then
            Fader3.Top = NewHeight
            If Len(Str(realvalue)) < 3 Then
                Status3.Text = "0" & realvalue
            Else
                Status3.Text = realvalue
            End If
        ElseIf NewHeight <= 409 Then
            Fader3.Top = 409
            If mastervalue = 1 Then Status3.Text = "FL" Else Status3.Text = 100 * mastervalue
        ElseIf NewHeight >= 635 Then
            Status3.Text = "00"
            Fader3.Top = 635
        End If

        Status3.Update()

    End Sub

    ''' <summary>
    ''' Same mapping for fader 4, using PreMaster(3) and Status4, which is saved as Ch4.
    ''' </summary>
    Public Sub MoveFader4(ByVal Height As Integer, ByVal Offset As Integer)

        Dim NewHeight As Integer
        Dim realvalue As Int32

        NewHeight = Height - Offset
        PreMaster(3) = Math.Round(100 * ((635 - NewHeight) / 226), 0)
        realvalue = PreMaster(3) * mastervalue
        If NewHeight > 409 And NewHeight < 635 Then
            Fader4.Top = NewHeight
            If Len(Str(realvalue)) < 3 Then
                Status4.Text = "0" & realvalue
            Else
                Status4.Text = realvalue
            End If
        ElseIf NewHeight <= 409 Then
            Fader4.Top = 409
            If mastervalue = 1 Then Status4.Text = "FL" Else Status4.Text = 100 * mastervalue
        ElseIf NewHeight >= 635 Then
            Status4.Text = "00"
            Fader4.Top = 635
        End If

        Status4.Update()

    End Sub

    ''' <summary>
    ''' Same mapping for fader 5, using PreMaster(4) and Status5, which is saved as Ch5.
    ''' </summary>
    Public Sub MoveFader5(ByVal Height As Integer, ByVal Offset As Integer)

        Dim NewHeight As Integer
        Dim realvalue As Int32

        NewHeight = Height - Offset
        PreMaster(4) = Math.Round(100 * ((635 - NewHeight) / 226), 0)
        realvalue = PreMaster(4) * mastervalue
        If NewHeight > 409 And NewHeight < 635 Then
            Fader5.Top = NewHeight
            If Len(Str(realvalue)) < 3 Then
                Status5.Text = "0" & realvalue
            Else
                Status5.Text = realvalue
            End If
        ElseIf NewHeight <= 409 Then
            Fader5.Top = 409
            If mastervalue = 1 Then Status5.Text = "FL" Else Status5.Text = 100 * mastervalue
        ElseIf NewHeight >= 635 Then
            Status5.Text = "00"
            Fader5.Top = 635
        End If

        Status5.Update()

    End Sub

    ''' <summary>
    ''' Same mapping for fader 6, using PreMaster(5) and Status6, which is saved as Ch6.
    ''' </summary>
    Public Sub MoveFader6(ByVal Height As Integer, ByVal Offset As Integer)

        Dim NewHeight As Integer
        Dim realvalue As Int32

        NewHeight = Height - Offset
        PreMaster(5) = Math.Round(100 * ((635 - NewHeight) / 226), 0)
        realvalue = PreMaster(5) * mastervalue
        If NewHeight > 409 And NewHeight < 635 Then
            Fader6.Top = NewHeight
            If Len(Str(realvalue)) < 3 Then
                Status6.Text = "0" & realvalue
            Else
                Status6.Text = realvalue
            End If
        ElseIf NewHeight <= 409 Then
            Fader6.Top = 409
            If mastervalue = 1 Then Status6.Text = "FL" Else Status6.Text = 100 * mastervalue
        ElseIf NewHeight >= 635 Then
            Status6.Text = "00"
            Fader6.Top = 635
        End If

        Status6.Update()

    End Sub

    ''' <summary>
    ''' Same mapping for fader 7, using PreMaster(6) and Status7, which is saved as Ch7.
    ''' </summary>
    Public Sub MoveFader7(ByVal Height As Integer, ByVal Offset As Integer)

        Dim NewHeight As Integer
        Dim realvalue As Int32

        NewHeight = Height - Offset
        PreMaster(6) = Math.Round(100 * ((635 - NewHeight) / 226), 0)
        realvalue = PreMaster(6) * mastervalue
        If NewHeight > 409 And NewHeight < 635 Then
            Fader7.Top = NewHeight
            If Len(Str(realvalue)) < 3 Then
                Status7.Text = "0" & realvalue
            Else
                Status7.Text = realvalue
            End If
        ElseIf NewHeight <= 409 Then
            Fader7.Top = 409
            If mastervalue = 1 Then Status7.Text = "FL" Else Status7.Text = 100 * mastervalue
        ElseIf NewHeight >= 635 Then
            Status7.Text = "00"
            Fader7.Top = 635
        End If

        Status7.Update()

    End Sub

    ''' <summary>
    ''' Same mapping for fader 8, using PreMaster(7) and Status8, which is saved as Ch8.
    ''' </summary>
    Public Sub MoveFader8(ByVal Height As Integer, ByVal Offset As Integer)

        Dim NewHeight As Integer
        Dim realvalue As Int32

        NewHeight = Height - Offset
        PreMaster(7) = Math.Round(100 * ((635 - NewHeight) / 226), 0)
        realvalue = PreMaster(7) * mastervalue
        If NewHeight > 409 And NewHeight < 635 Then
            Fader8.Top = NewHeight
            If Len(Str(realvalue)) < 3 Then
                Status8.Text = "0" & realvalue
            Else
                Status8.Text = realvalue
            End If
        ElseIf NewHeight <= 409 Then
            Fader8.Top = 409
            If mastervalue = 1 Then Status8.Text = "FL" Else Status8.Text = 100 * mastervalue
        ElseIf NewHeight >= 635 Then
            Status8.Text = "00"
            Fader8.Top = 635
        End If

        Status8.Update()

    End Sub

    ''' <summary>
    ''' Same mapping for fader 9, using PreMaster(8) and Status9, which is saved as Ch9.
    ''' </summary>
    Public Sub MoveFader9(ByVal Height As Integer, ByVal Offset As Integer)

        Dim NewHeight As Integer
        Dim realvalue As Int32

        NewHeight = Height - Offset
        PreMaster(8) = Math.Round(100 * ((635 - NewHeight) / 226), 0)
        realvalue = PreMaster(8) * mastervalue
        If NewHeight > 409 And NewHeight < 635 Then
            Fader9.Top = NewHeight
            If Len(Str(realvalue)) < 3 Then
                Status9.Text = "0" & realvalue
            Else
                Status9.Text = realvalue
            End If
        ElseIf NewHeight <= 409 Then
            Fader9.Top = 409
            If mastervalue = 1 Then Status9.Text = "FL" Else Status9.Text = 100 * mastervalue
        ElseIf NewHeight >= 635 Then
            Status9.Text = "00"
            Fader9.Top = 635
        End If

        Status9.Update()

    End Sub

    ''' <summary>
    ''' Same mapping for fader 10, using PreMaster(9) and Status10, which is saved as Ch10.
    ''' </summary>
    Public Sub MoveFader10(ByVal Height As Integer, ByVal Offset As Integer)

        Dim NewHeight As Integer
        Dim realvalue As Int32

        NewHeight = Height - Offset
        PreMaster(9) = Math.Round(100 * ((635 - NewHeight) / 226), 0)
        realvalue = PreMaster(9) * mastervalue
        If NewHeight > 409 And NewHeight < 635 Then
            Fader10.Top = NewHeight
            If Len(Str(realvalue)) < 3 Then
                Status10.Text = "0" & realvalue
            Else
                Status10.Text = realvalue
            End If
        ElseIf NewHeight <= 409 Then
            Fader10.Top = 409
            If mastervalue = 1 Then Status10.Text = "FL" Else Status10.Text = 100 * mastervalue
        ElseIf NewHeight >= 635 Then
            Status10.Text = "00"
            Fader10.Top = 635
        End If

        Status10.Update()

    End Sub

    ''' <summary>
    ''' Same mapping for fader 11, using PreMaster(10) and Status11, which is saved as Ch11.
    ''' </summary>
    Public Sub MoveFader11(ByVal Height As Integer, ByVal Offset As Integer)

        Dim NewHeight As Integer
        Dim realvalue As Int32

        NewHeight = Height - Offset
        PreMaster(10) = Math.Round(100 * ((635 - NewHeight) / 226), 0)
        realvalue = PreMaster(10) * mastervalue
        If NewHeight > 409 And NewHeight < 635 Then
            Fader11.Top = NewHeight
            If Len(Str(realvalue)) < 3 Then
                Status11.Text = "0" & realvalue
            Else
                Status11.Text = realvalue
            End If
        ElseIf NewHeight <= 409 Then
            Fader11.Top = 409
            If mastervalue = 1 Then Status11.Text = "FL" Else Status11.Text = 100 * mastervalue
        ElseIf NewHeight >= 635 Then
            Status11.Text = "00"
            Fader11.Top = 635
        End If

        Status11.Update()

    End Sub

    ''' <summary>
    ''' Same mapping for fader 12, using PreMaster(11) and Status12, which is saved as Ch12.
    ''' </summary>
    Public Sub MoveFader12(ByVal Height As Integer, ByVal Offset As Integer)

        Dim NewHeight As Integer
        Dim realvalue As Int32

        NewHeight = Height - Offset
        PreMaster(11) = Math.Round(100 * ((635 - NewHeight) / 226), 0)
        realvalue = PreMaster(11) * mastervalue
        If NewHeight > 409 And NewHeight < 635 Then
            Fader12.Top = NewHeight
            If Len(Str(realvalue)) < 3 Then
                Status12.Text = "0" & realvalue
            Else
                Status12.Text = realvalue
            End If
        ElseIf NewHeight <= 409 Then
            Fader12.Top = 409
            If mastervalue = 1 Then Status12.Text = "FL" Else Status12.Text = 100 * mastervalue
        ElseIf NewHeight >= 635 Then
            Status12.Text = "00"
            Fader12.Top = 635
        End If

        Status12.Update()

    End Sub

    ''' <summary>
    ''' Same mapping for fader 13, using PreMaster(12) and Status13, which is saved as Ch13.
    ''' </summary>
    Public Sub MoveFader13(ByVal Height As Integer, ByVal Offset As Integer)

        Dim NewHeight As Integer
        Dim realvalue As Int32

        NewHeight = Height - Offset
        PreMaster(12) = Math.Round(100 * ((635 - NewHeight) / 226), 0)
        realvalue = PreMaster(12) * mastervalue
        If NewHeight > 409 And NewHeight < 635 Then
            Fader13.Top = NewHeight
            If Len(Str(realvalue)) < 3 Then
                Status13.Text = "0" & realvalue
            Else
                Status13.Text = realvalue
            End If
        ElseIf NewHeight <= 409 Then
            Fader13.Top = 409
            If mastervalue = 1 Then Status13.Text = "FL" Else Status13.Text = 100 * mastervalue
        ElseIf NewHeight >= 635 Then
            Status13.Text = "00"
            Fader13.Top = 635
        End If

        Status13.Update()

    End Sub

    ''' <summary>
    ''' Same mapping for fader 14, using PreMaster(13) and Status14, which is saved as Ch14.
    ''' </summary>
    Public Sub MoveFader14(ByVal Height As Integer, ByVal Offset As Integer)

        Dim NewHeight As Integer
        Dim realvalue As Int32

        NewHeight = Height - Offset
        PreMaster(13) = Math.Round(100 * ((635 - NewHeight) / 226), 0)
        realvalue = PreMaster(13) * mastervalue
        If NewHeight > 409 And NewHeight < 635 Then
            Fader14.Top = NewHeight
            If Len(Str(realvalue)) < 3 Then
                Status14.Text = "0" & realvalue
            Else
                Status14.Text = realvalue
            End If
        ElseIf NewHeight <= 409 Then
            Fader14.Top = 409
            If mastervalue = 1 Then Status14.Text = "FL" Else Status14.Text = 100 * mastervalue
        ElseIf NewHeight >= 635 Then
            Status14.Text = "00"
            Fader14.Top = 635
        End If

        Status14.Update()

    End Sub

    ''' <summary>
    ''' Same mapping for fader 15, the last channel, using PreMaster(14) and Status15, which is
    ''' saved as Ch15. The array index is always one less than the fader number.
    ''' </summary>
    Public Sub MoveFader15(ByVal Height As Integer, ByVal Offset As Integer)

        Dim NewHeight As Integer
        Dim realvalue As Int32

        NewHeight = Height - Offset
        PreMaster(14) = Math.Round(100 * ((635 - NewHeight) / 226), 0)
        realvalue = PreMaster(14) * mastervalue
        If NewHeight > 409 And NewHeight < 635 Then
            Fader15.Top = NewHeight
            If Len(Str(realvalue)) < 3 Then
                Status15.Text = "0" & realvalue
            Else
                Status15.Text = realvalue
            End If
        ElseIf NewHeight <= 409 Then
            Fader15.Top = 409
            If mastervalue = 1 Then Status15.Text = "FL" Else Status15.Text = 100 * mastervalue
        ElseIf NewHeight >= 635 Then
            Status15.Text = "00"
            Fader15.Top = 635
        End If

        Status15.Update()

    End Sub

End Class
