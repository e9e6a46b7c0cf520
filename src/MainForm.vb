' Drives a lighting console form. LoadCue reads a stored cue's fifteen channel levels and fade
' time from CueList.cue, records the levels now on the Status labels, starts Timer1 and rebuilds
' the cue sequence display. KeyExit_Click puts the keypad into exit-confirm mode.
' Status1_TextChanged turns the level on Status1 into DMX values for its listed channels and sends
' the whole buffer out. Levels are percentages 0–100, and "FL" is read as 100 throughout. Channels
' listed in ArrDoubleChannels keep a three-deep ranking of values by slot, and only the top-ranked
' value is written out.
Imports System.Math

Partial Public Class Main
    Inherits System.Windows.Forms.Form

#Region " CUE SAVING ROUTINES "
    ''' <summary>
    ''' Loads cue CueNumber: fills CueLoad with its target levels and StatusVal with the current
    ''' levels, sets FadeSteps, resets the fade counters, enables Timer1, then updates the previous,
    ''' current and next cue labels.
    ''' </summary>
    Public Sub LoadCue(ByVal CueNumber As String)

        Dim ChIndex As Integer
        Dim sTemp As String
        Dim PrevCue, CurCue, NextCue1, NextCue1Label, CurCueLabel, PrevCueLabel, NextCue2, NextCue2Label, NextCue3, NextCue3Label As String
        ' An empty name does nothing at all. "Clear" only blanks the status labels; it loads no
        ' levels and leaves Timer1 as it is.
        If CueNumber = "" Then Exit Sub
        If CueNumber = "Clear" Then
            PrevCue = "" : CurCue = "" : NextCue1 = "" : NextCue2 = "" : NextCue3 = ""
            StatusPQ.Text = ""
            StatusCQ.Text = ""
            StatusNQ.Text = ""
            StatusTime.Text = ""
            PrevCueLabel = "" : NextCue1Label = "" : NextCue2Label = "" : NextCue3Label = ""
            StatusSeq.Text = ""
            Exit Sub
        End If
        ' A missing section or missing Ch1 key reads back empty, so this exits before any level,
        ' counter or label is touched.
        Dim Temp As String = INIAccess.INIRead(App_Path() + "CueList.cue", CueNumber, "Ch" + "1")
        If Temp = "" Then Exit Sub
        ' Keys Ch1..Ch15 map to CueLoad(0)..CueLoad(14); "FL" becomes 100 before the integer
        ' conversion.
        For ChIndex = 0 To 14
            sTemp = INIAccess.INIRead(App_Path() + "CueList.cue", CueNumber, "Ch" + CStr(ChIndex + 1))
            If sTemp = "FL" Then sTemp = 100
            CueLoad(ChIndex) = CInt(sTemp)
        Next
        ' StatusVal gets the levels shown now, with the same 0–14 indexing as CueLoad, so each
        ' channel has a start and an end value.
        If Status1.Text = "FL" Then StatusVal(0) = 100 Else StatusVal(0) = Int(Status1.Text)
        If Status2.Text = "FL" Then StatusVal(1) = 100 Else StatusVal(1) = Int(Status2.Text)
        If Status3.Text = "FL" Then StatusVal(2) = 100 Else StatusVal(2) = Int(Status3.Text)
        If Status4.Text = "FL" Then StatusVal(3) = 100 Else StatusVal(3) = Int(Status4.Text)
        If Status5.Text = "FL" Then StatusVal(4) = 100 Else StatusVal(4) = Int(Status5.Text)
        If Status6.Text = "FL" Then StatusVal(5) = 100 Else StatusVal(5) = Int(Status6.Text)
        If Status7.Text = "FL" Then StatusVal(6) = 100 Else StatusVal(6) = Int(Status7.Text)
        If Status8.Text = "FL" Then StatusVal(7) = 100 Else StatusVal(7) = Int(Status8.Text)
        If Status9.Text = "FL" Then StatusVal(8) = 100 Else StatusVal(8) = Int(Status9.Text)
        If Status10.Text = "FL" Then StatusVal(9) = 100 Else StatusVal(9) = Int(Status10.Text)
        If Status11.Text = "FL" Then StatusVal(10) = 100 Else StatusVal(10) = Int(Status11.Text)
        If Status12.Text = "FL" Then StatusVal(11) = 100 Else StatusVal(11) = Int(Status12.Text)
        If Status13.Text = "FL" Then StatusVal(12) = 100 Else StatusVal(12) = Int(Status13.Text)
        If Status14.Text = "FL" Then StatusVal(13) = 100 Else StatusVal(13) = Int(Status14.Text)
        If Status15.Text = "FL" Then StatusVal(14) = 100 Else StatusVal(14) = Int(Status15.Text)
        ' Time is stored in tenths, and a point is put before the last digit: "25" shows as "2.5",
        ' and a single digit "5" gets a leading zero to show "0.5".
        FadeSteps = INIAccess.INIRead(App_Path() + "CueList.cue", CueNumber, "Time")
        If FadeSteps.ToString.Length > 1 Then
            StatusTime.Text = FadeSteps.ToString.Insert(FadeSteps.ToString.Length - 1, ".")
        Else
            StatusTime.Text = CStr(0) + FadeSteps.ToString.Insert(FadeSteps.ToString.Length - 1, ".")
        End If
        ' Resets the shared counters FadeStep, b and c before Timer1 starts.
        FadeStep = 0 : b = 0 : c = 0
        ' CueLoad, StatusVal and FadeSteps are all set before Timer1 is enabled.
        StatusWindow.Text = ""
        Timer1.Enabled = True
        CurCue = CueNumber
        ' "Default" enters neither branch, so it loads levels and starts the timer but leaves
        ' every cue label as it was.
        If CueNumber <> "Black" And CueNumber <> "Default" Then
            StatusCQ.Text = CurCue
            ' The code treats an answer equal to the cue passed in as meaning there is no earlier
            ' or later cue, so each next cue is looked up from the one before it.
            PrevCue = CheckPrevCue(StatusCQ.Text)
            NextCue1 = CheckNextCue(StatusCQ.Text)
            NextCue2 = CheckNextCue(NextCue1)
            NextCue3 = CheckNextCue(NextCue2)
            PrevCueLabel = INIAccess.INIRead(App_Path() + "CueList.cue", PrevCue, "Name")
            CurCueLabel = INIAccess.INIRead(App_Path() + "CueList.cue", CurCue, "Name")
            NextCue1Label = INIAccess.INIRead(App_Path() + "CueList.cue", NextCue1, "Name")
            NextCue2Label = INIAccess.INIRead(App_Path() + "CueList.cue", NextCue2, "Name")
            NextCue3Label = INIAccess.INIRead(App_Path() + "CueList.cue", NextCue3, "Name")
            ' Current cue is the first in the list: the previous slot shows "-Start of Show-" and
            ' StatusPQ is blanked.
            If PrevCue = CurCue Then
                PrevCue = "-Start of Show-"
                StatusPQ.Text = ""
                PrevCueLabel = ""
            Else
                StatusPQ.Text = PrevCue
            End If
            ' The first link in the chain that repeats its input marks the end. For example, if
            ' only one cue follows, NextCue2 equals NextCue1, so NextCue2 shows "-End of Show-"
            ' and NextCue3 is blank.
            If NextCue1 = CurCue Then
                StatusNQ.Text = ""
                NextCue1 = "-End of Show-" : NextCue2 = "" : NextCue3 = "" : NextCue1Label = "" : NextCue2Label = "" : NextCue3Label = ""
            ElseIf NextCue2 = NextCue1 Then
                NextCue2 = "-End of Show-" : NextCue3 = "" : NextCue2Label = "" : NextCue3Label = "" : StatusNQ.Text = NextCue1
            ElseIf NextCue3 = NextCue2 Then
                NextCue3 = "-End of Show-" : NextCue3Label = "" : StatusNQ.Text = NextCue1
            Else
                StatusNQ.Text = NextCue1
            End If
            ' Five lines: previous, current marked with ">", then three next cues, each followed
            ' by its Name.
            StatusSeq.Text = "  " + PrevCue + "  " + PrevCueLabel + vbNewLine + ">" + CurCue + "  " + CurCueLabel + vbCrLf + _
                             "  " + NextCue1 + "  " + NextCue1Label + vbCrLf + _
                             "  " + NextCue2 + "  " + NextCue2Label + vbCrLf + _
                             "  " + NextCue3 + "  " + NextCue3Label
        Else
            If CueNumber = "Black" Then                                   ' If cue is Black
                ' Black's neighbours are worked out from the cue shown before Black, so after
                ' Black the sequence continues where it was.
                PrevCue = StatusCQ.Text : NextCue1 = CheckNextCue(PrevCue) : NextCue2 = CheckNextCue(NextCue1) : NextCue3 = CheckNextCue(NextCue2)
                PrevCueLabel = INIAccess.INIRead(App_Path() + "CueList.cue", PrevCue, "Name")
                NextCue1Label = INIAccess.INIRead(App_Path() + "CueList.cue", NextCue1, "Name")
                NextCue2Label = INIAccess.INIRead(App_Path() + "CueList.cue", NextCue2, "Name")
                NextCue3Label = INIAccess.INIRead(App_Path() + "CueList.cue", NextCue3, "Name")
                StatusCQ.Text = CurCue
                ' The cue before Black has no next cue, so the display shows start and end around
                ' Black and stops here. StatusPQ keeps that cue, for Black pressed again.
                If PrevCue = NextCue1 Then
                    StatusPQ.Text = PrevCue : PrevCue = "-Start of Show-" : NextCue1 = "-End of Show-"
                    PrevCueLabel = "" : StatusNQ.Text = "" : NextCue2 = "" : NextCue3 = ""
                    NextCue1Label = "" : NextCue2Label = "" : NextCue3Label = ""
                    StatusSeq.Text = "  " + PrevCue + "  " + PrevCueLabel + vbNewLine + ">" + CurCue + "  " + CurCueLabel + vbCrLf + _
                            "  " + NextCue1 + "  " + NextCue1Label + vbCrLf + _
                            "  " + NextCue2 + "  " + NextCue2Label + vbCrLf + _
                            "  " + NextCue3 + "  " + NextCue3Label
                    Exit Sub
                Else
                    ' True only when the shown cue was already "Black", that is, Black pressed
                    ' twice in a row.
                    If PrevCue = CurCue Then PrevCue = "-Start of show-"
                End If
                ' Same end-of-list checks as the normal branch, but tested against "Black".
                If NextCue1 = CurCue Then
                    NextCue1 = "-End of Show-" : NextCue2 = "" : NextCue3 = "" : NextCue1Label = "" : NextCue2Label = "" : NextCue3Label = ""
                ElseIf NextCue2 = NextCue1 Then
                    NextCue2 = "-End of Show-" : NextCue3 = "" : NextCue2Label = "" : NextCue3Label = ""
                ElseIf NextCue3 = NextCue2 Then
                    NextCue3 = "-End of Show-" : NextCue3Label = ""
                End If
                StatusNQ.Text = NextCue1
                StatusPQ.Text = PrevCue
                StatusSeq.Text = "  " + PrevCue + "  " + PrevCueLabel + vbNewLine + ">" + CurCue + "  " + CurCueLabel + vbCrLf + _
                             "  " + NextCue1 + "  " + NextCue1Label + vbCrLf + _
                             "  " + NextCue2 + "  " + NextCue2Label + vbCrLf + _
                             "  " + NextCue3 + "  " + NextCue3Label
            End If
        End If
    End Sub


#End Region


#Region "Control Buttons"
    ''' <summary>
    ''' Highlights Exit and whitens the other function keys.
    ''' </summary>
    Private Sub KeyExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KeyExit.Click    'EXIT PROGRAM
        KeyExit.ForeColor = Color.GreenYellow
        KeyRecall.ForeColor = Color.White : KeySave.ForeColor = Color.White : KeyDelete.ForeColor = Color.White
        KeyTime.ForeColor = Color.White : KeyLabel.ForeColor = Color.White
        ' Among the mode flags only bExit is left True; clearing StrInput and KeyEntered drops any
        ' partly typed entry.
        bDelete = False : bTime = False : bSave = False : bRecall = False : bExit = True : bVerifySave = False : bVerifyDelete = False
        bFinalExit = False : bLabel = False : StrInput = "" : KeyEntered = ""
        StatusWindow.Text = "Are you sure you want to exit ?"
    End Sub
#End Region

    ''' <summary>
    ''' Runs whenever slot 1's level label changes. It scales that level to DMX, applies it to every
    ''' channel in SubArr1 and sends the buffer.
    ''' </summary>
    Private Sub Status1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Status1.TextChanged
        Dim DMXVal As Integer
        Dim i As Integer
        Dim SlotNum As Integer = 1
        Dim pntCompVal1 As Integer
        Dim CompMatchVal As Integer
        ' Percent to 0–255: "50" gives Round(127.5) = 128, since Math.Round rounds halves to even;
        ' "FL" gives 255.
        If Status1.Text <> "FL" Then DMXVal = Round(Int(Status1.Text) / 100 * 255, 0) Else DMXVal = 255

        ' SubArr1 holds 1-based DMX channel numbers, hence the -1 on each DMXArr index;
        ' ChanPerc1(i) scales the level for that channel.
        For i = 0 To SubArr1.Count - 1

            ' Shared channel: Values1..3 hold its three values from highest to lowest, and
            ' RankChange1..3 hold which slot owns each. DMXArr always gets Values1.
            If ArrDoubleChannels.Contains(CInt(SubArr1(i))) = True Then                               '<- need to check here to see if channel already is in pipeline
                pntCompVal1 = ArrDoubleChannels.IndexOf(CInt(SubArr1(i)))  'pointer to arrays of values
                CompMatchVal = ChanPerc1(i) * DMXVal

                ' Slot was third and now beats the top: it moves to first and the others shift
                ' down. For example, with 200 (slot 2), 100 (slot 3), 50 (slot 1) and a new value
                ' of 220, the order becomes 220 (slot 1), 200, 100, and 220 is sent.
                If CompMatchVal >= Values1(pntCompVal1) And RankChange3(pntCompVal1) = SlotNum Then
                    Values3(pntCompVal1) = Values2(pntCompVal1)
                    Values2(pntCompVal1) = Values1(pntCompVal1)
                    Values1(pntCompVal1) = CompMatchVal
                    RankChange3(pntCompVal1) = RankChange2(pntCompVal1)
                    RankChange2(pntCompVal1) = RankChange1(pntCompVal1)
                    RankChange1(pntCompVal1) = SlotNum
                    DMXArr(SubArr1(i) - 1) = CompMatchVal

                ElseIf CompMatchVal <= Values3(pntCompVal1) And RankChange1(pntCompVal1) = SlotNum Then
                    Values1(pntCompVal1) = Values2(pntCompVal1)
                    Values2(pntCompVal1) = Values3(pntCompVal1)
                    Values3(pntCompVal1) = CompMatchVal
                    RankChange1(pntCompVal1) = RankChange2(pntCompVal1)
                    RankChange2(pntCompVal1) = RankChange3(pntCompVal1)
                    RankChange3(pntCompVal1) = SlotNum
                    DMXArr(SubArr1(i) - 1) = Values1(pntCompVal1)

                ElseIf CompMatchVal >= Values1(pntCompVal1) And RankChange1(pntCompVal1) <> SlotNum Then
                    If RankChange2(pntCompVal1) <> SlotNum Then Values3(pntCompVal1) = Values2(pntCompVal1) : RankChange3(pntCompVal1) = RankChange2(pntCompVal1)
                    Values2(pntCompVal1) = Values1(pntCompVal1)
                    Values1(pntCompVal1) = CompMatchVal
                    RankChange2(pntCompVal1) = RankChange1(pntCompVal1)
                    RankChange1(pntCompVal1) = SlotNum
                    DMXArr(SubArr1(i) - 1) = CompMatchVal

                ElseIf CompMatchVal >= Values2(pntCompVal1) And RankChange1(pntCompVal1) = SlotNum Then   'change both values to new value
                    Values1(pntCompVal1) = CompMatchVal
                    DMXArr(SubArr1(i) - 1) = CompMatchVal

                ElseIf CompMatchVal >= Values2(pntCompVal1) And RankChange2(pntCompVal1) <> SlotNum Then
                    Values3(pntCompVal1) = Values2(pntCompVal1)
                    Values2(pntCompVal1) = CompMatchVal
                    RankChange3(pntCompVal1) = RankChange2(pntCompVal1)
                    RankChange2(pntCompVal1) = SlotNum

                ElseIf CompMatchVal >= Values3(pntCompVal1) And RankChange2(pntCompVal1) = SlotNum Then
                    Values2(pntCompVal1) = CompMatchVal

                ElseIf CompMatchVal >= Values3(pntCompVal1) And RankChange1(pntCompVal1) = SlotNum Then
                    Values1(pntCompVal1) = Values2(pntCompVal1)
                    Values2(pntCompVal1) = CompMatchVal
                    RankChange1(pntCompVal1) = RankChange2(pntCompVal1)
                    RankChange2(pntCompVal1) = SlotNum
                    DMXArr(SubArr1(i) - 1) = Values1(pntCompVal1)

                ElseIf CompMatchVal <= Values3(pntCompVal1) And RankChange2(pntCompVal1) = SlotNum Then
                    Values2(pntCompVal1) = Values3(pntCompVal1)
                    Values3(pntCompVal1) = CompMatchVal
                    RankChange2(pntCompVal1) = RankChange3(pntCompVal1)
                    RankChange3(pntCompVal1) = SlotNum

                Else
                    Values3(pntCompVal1) = CompMatchVal
                    RankChange3(pntCompVal1) = SlotNum

                End If
            Else
                ' Channel not shared: its value is written directly, with no ranking.
                DMXArr(SubArr1(i) - 1) = DMXVal * ChanPerc1(i)
            End If
        Next

        ' Device index 0 is the interface the buffer goes to.
        ' The whole buffer is sent on every change of this label, not only the channels touched
        ' here.
        OpenDmx.Set_DMX(0, DMXArr)

    End Sub

End Class
