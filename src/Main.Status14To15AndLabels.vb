' Drives DMX output from faders 14 and 15 and handles the label, blackout and menu keys. Each
' fader handler turns its status text into a level from 0 to 255, scales it for every patched
' channel, writes the result into the DMXArr buffer and then sends that buffer with
' OpenDmx.Set_DMX. Channels listed in ArrDoubleChannels can be driven by more than one fader, so
' their level goes through a three-slot ranking kept in the form's Values1–3 arrays, with the
' owning fader number in RankChange1–3. VerifyRank replays all fifteen Status handlers in order to
' rebuild that ranking and the output. The label handlers save fader names to settings.ini, and
' KeyLabel_Click puts cue entry into label mode through shared flags.
Imports System.Math

Partial Public Class Main
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Recomputes every channel patched to fader 14 whenever its status text changes; rankofStatus
    ''' is the fader number recorded in the RankChange slots.
    ''' </summary>
    Private Sub Status14_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Status14.TextChanged
        Dim ModifiedVal14 As Integer
        Dim i As Integer
        Dim rankofStatus As Integer = 14
        Dim arrpos As Integer
        Dim inputvalue As Integer
        ' "FL" means full and maps straight to 255. Any other text must convert to a number: for
        ' "50", 50/100*255 = 127.5, which Math.Round rounds half-to-even to 128.
        If Status14.Text <> "FL" Then
            ModifiedVal14 = Round((Int(Status14.Text) / 100) * 255, 0)
        Else
            ModifiedVal14 = 255
        End If
        ' SubArr14 holds 1-based channel numbers, so DMXArr is indexed with channel-1. ChanPerc14
        ' is read at the same index i as that channel's scale factor.
        For i = 0 To SubArr14.Count - 1
            ' A shared channel keeps one column, arrpos, across Values1–3 and RankChange1–3. Slot
            ' 1 is the level that reaches the output, and slots 2 and 3 are the other contributors
            ' in order.
            If ArrDoubleChannels.Contains(CInt(SubArr14(i))) Then
                arrpos = ArrDoubleChannels.IndexOf(CInt(SubArr14(i)))
                inputvalue = ChanPerc14(i) * ModifiedVal14
                ' Fader was in slot 3 and now meets or beats slot 1, so it jumps to the top and
                ' the others shift down. Example: 200/100/0 owned by 3/7/14, fader 14 at 255 gives
                ' 255/200/100 owned by 14/3/7, and the output is 255.
                If ((inputvalue >= Values1(arrpos)) And (RankChange3(arrpos) = rankofStatus)) Then
                    Values3(arrpos) = Values2(arrpos)
                    Values2(arrpos) = Values1(arrpos)
                    Values1(arrpos) = inputvalue
                    RankChange3(arrpos) = RankChange2(arrpos)
                    RankChange2(arrpos) = RankChange1(arrpos)
                    RankChange1(arrpos) = rankofStatus
                    DMXArr(SubArr14(i) - 1) = inputvalue
                Else
                    ' Fader was on top and has fallen to or below slot 3, so it drops to the
                    ' bottom and the others move up. Continuing the example, fader 14 at 0 gives
                    ' 200/100/0 owned by 3/7/14, and the output goes back to 200.
                    If ((inputvalue <= Values3(arrpos)) And (RankChange1(arrpos) = rankofStatus)) Then
                        Values1(arrpos) = Values2(arrpos)
                        Values2(arrpos) = Values3(arrpos)
                        Values3(arrpos) = inputvalue
                        RankChange1(arrpos) = RankChange2(arrpos)
                        RankChange2(arrpos) = RankChange3(arrpos)
                        RankChange3(arrpos) = rankofStatus
                        DMXArr(SubArr14(i) - 1) = Values1(arrpos)
                    Else
                        ' Fader was not on top but now meets or beats slot 1, so it takes slot 1
                        ' and the old top becomes slot 2.
                        If ((inputvalue >= Values1(arrpos)) And (RankChange1(arrpos) <> rankofStatus)) Then
                            ' If this fader already held slot 2, that slot is simply overwritten,
                            ' so slot 3 keeps its owner instead of getting a copy of this fader.
                            If RankChange2(arrpos) <> rankofStatus Then Values3(arrpos) = Values2(arrpos) : RankChange3(arrpos) = RankChange2(arrpos)
                            Values2(arrpos) = Values1(arrpos)
                            Values1(arrpos) = inputvalue
                            RankChange2(arrpos) = RankChange1(arrpos)
                            RankChange1(arrpos) = rankofStatus
                            DMXArr(SubArr14(i) - 1) = inputvalue
                        Else
                            ' Fader is already on top and still at or above slot 2, so only its
                            ' level changes in place.
                            If ((inputvalue >= Values2(arrpos)) And (RankChange1(arrpos) = rankofStatus)) Then
                                Values1(arrpos) = inputvalue
                                DMXArr(SubArr14(i) - 1) = inputvalue
                            Else
                                ' Fader rises into slot 2 from below, pushing the old slot 2 down.
                                ' DMX is not written because slot 1 is unchanged.
                                If ((inputvalue >= Values2(arrpos)) And (RankChange2(arrpos) <> rankofStatus)) Then
                                    Values3(arrpos) = Values2(arrpos)
                                    Values2(arrpos) = inputvalue
                                    RankChange3(arrpos) = RankChange2(arrpos)
                                    RankChange2(arrpos) = rankofStatus
                                Else
                                    ' Fader already in slot 2 stays between slots 3 and 2, so its
                                    ' stored level is updated in place.
                                    If ((inputvalue >= Values3(arrpos)) And (RankChange2(arrpos) = rankofStatus)) Then
                                        Values2(arrpos) = inputvalue
                                    Else
                                        ' Fader was on top but fell below slot 2 while staying at
                                        ' or above slot 3. It swaps with slot 2, and the output
                                        ' follows the new top level.
                                        If ((inputvalue >= Values3(arrpos)) And (RankChange1(arrpos) = rankofStatus)) Then
                                            Values1(arrpos) = Values2(arrpos)
                                            Values2(arrpos) = inputvalue
                                            RankChange1(arrpos) = RankChange2(arrpos)
                                            RankChange2(arrpos) = rankofStatus
                                            DMXArr(SubArr14(i) - 1) = Values1(arrpos)
                                        Else
                                            ' Fader in slot 2 fell to or below slot 3, so the two
                                            ' swap. The output is untouched because slot 1 did not
                                            ' change.
                                            If ((inputvalue <= Values3(arrpos)) And (RankChange2(arrpos) = rankofStatus)) Then
                                                Values2(arrpos) = Values3(arrpos)
                                                Values3(arrpos) = inputvalue
                                                RankChange2(arrpos) = RankChange3(arrpos)
                                                RankChange3(arrpos) = rankofStatus
                                            Else
                                                ' Every other case ends in slot 3, replacing
                                                ' whatever fader was recorded there.
                                                Values3(arrpos) = inputvalue
                                                RankChange3(arrpos) = rankofStatus
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            Else
                ' A channel no other fader drives is written directly as the fader level times its
                ' scale factor.
                DMXArr(SubArr14(i) - 1) = ModifiedVal14 * ChanPerc14(i)
            End If
        Next
        ' Sending once after the loop pushes the whole buffer, including channels set by other
        ' handlers, so one text change produces one send.
        OpenDmx.Set_DMX(0, DMXArr)
    End Sub

    ''' <summary>
    ''' Same ranking logic as Status14_TextChanged, but for fader 15 with SubArr15 and ChanPerc15,
    ''' so any change to one handler has to be repeated in the other.
    ''' </summary>
    Private Sub Status15_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Status15.TextChanged
        Dim ModifiedVal15 As Integer
        Dim i As Integer
        Dim rankofStatus As Integer = 15
        Dim arrpos As Integer
        Dim inputvalue As Integer
        If Status15.Text <> "FL" Then
            ModifiedVal15 = Round((Int(Status15.Text) / 100) * 255, 0)
        Else
            ModifiedVal15 = 255
        End If
        For i = 0 To SubArr15.Count - 1
            If ArrDoubleChannels.Contains(CInt(SubArr15(i))) Then
                arrpos = ArrDoubleChannels.IndexOf(CInt(SubArr15(i)))
                inputvalue = ChanPerc15(i) * ModifiedVal15
                If ((inputvalue >= Values1(arrpos)) And (RankChange3(arrpos) = rankofStatus)) Then
                    Values3(arrpos) = Values2(arrpos)
                    Values2(arrpos) = Values1(arrpos)
                    Values1(arrpos) = inputvalue
                    RankChange3(arrpos) = RankChange2(arrpos)
                    RankChange2(arrpos) = RankChange1(arrpos)
                    RankChange1(arrpos) = rankofStatus
                    DMXArr(SubArr15(i) - 1) = inputvalue
                Else
                    If ((inputvalue <= Values3(arrpos)) And (RankChange1(arrpos) = rankofStatus)) Then
                        Values1(arrpos) = Values2(arrpos)
                        Values2(arrpos) = Values3(arrpos)
                        Values3(arrpos) = inputvalue
                        RankChange1(arrpos) = RankChange2(arrpos)
                        RankChange2(arrpos) = RankChange3(arrpos)
                        RankChange3(arrpos) = rankofStatus
                        DMXArr(SubArr15(i) - 1) = Values1(arrpos)
                    Else
                        If ((inputvalue >= Values1(arrpos)) And (RankChange1(arrpos) <> rankofStatus)) Then
                            If RankChange2(arrpos) <> rankofStatus Then Values3(arrpos) = Values2(arrpos) : RankChange3(arrpos) = RankChange2(arrpos)
                            Values2(arrpos) = Values1(arrpos)
                            Values1(arrpos) = inputvalue
                            RankChange2(arrpos) = RankChange1(arrpos)
                            RankChange1(arrpos) = rankofStatus
                            DMXArr(SubArr15(i) - 1) = inputvalue
                        Else
                            If ((inputvalue >= Values2(arrpos)) And (RankChange1(arrpos) = rankofStatus)) Then
                                Values1(arrpos) = inputvalue
                                DMXArr(SubArr15(i) - 1) = inputvalue
                            Else
                                If ((inputvalue >= Values2(arrpos)) And (RankChange2(arrpos) <> rankofStatus)) Then
                                    Values3(arrpos) = Values2(arrpos)
                                    Values2(arrpos) = inputvalue
                                    RankChange3(arrpos) = RankChange2(arrpos)
                                    RankChange2(arrpos) = rankofStatus
                                Else
                                    If ((inputvalue >= Values3(arrpos)) And (RankChange2(arrpos) = rankofStatus)) Then
                                        Values2(arrpos) = inputvalue
                                    Else
                                        If ((inputvalue >= Values3(arrpos)) And (RankChange1(arrpos) = rankofStatus)) Then
                                            Values1(arrpos) = Values2(arrpos)
                                            Values2(arrpos) = inputvalue
                                            RankChange1(arrpos) = RankChange2(arrpos)
                                            RankChange2(arrpos) = rankofStatus
                                            DMXArr(SubArr15(i) - 1) = Values1(arrpos)
                                        Else
                                            If ((inputvalue <= Values3(arrpos)) And (RankChange2(arrpos) = rankofStatus)) Then
                                                Values2(arrpos) = Values3(arrpos)
                                                Values3(arrpos) = inputvalue
                                                RankChange2(arrpos) = RankChange3(arrpos)
                                                RankChange3(arrpos) = rankofStatus
                                            Else
                                                Values3(arrpos) = inputvalue
                                                RankChange3(arrpos) = rankofStatus
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            Else
                DMXArr(SubArr15(i) - 1) = ModifiedVal15 * ChanPerc15(i)
            End If
        Next
        OpenDmx.Set_DMX(0, DMXArr)
    End Sub

    ''' <summary>
    ''' Toggles blackout. When the current cue is not "Black", the Black cue is loaded. Otherwise
    ''' the cue named in StatusPQ is loaded again.
    ''' </summary>
    Private Sub KeyBlack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KeyBlack.Click
        If StatusCQ.Text <> ("Black") Then
            LoadCue("Black")
        Else
            LoadCue(StatusPQ.Text)
        End If
    End Sub

    Private Sub CHLabelM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CHLabelM.Click
        ' The current label is offered as the default text.
        Dim labelText As String = InputBox("Please enter the label for this fader", , CHLabelM.Text)
        ' In VB a String compared with Nothing is treated as an empty string, so Cancel or an
        ' empty entry leaves the label as it was.
        If labelText <> Nothing Then
            CHLabelM.Text = labelText
        End If
        ' The label is written under section Labels with key Master even when it did not change,
        ' so the file always matches what is shown.
        INIAccess.INIWrite(App_Path() + "settings.ini", "Labels", "Master", CHLabelM.Text)

    End Sub

    ''' <summary>
    ''' Same pattern for each numbered fader, where the INI key FaderN matches the label's number.
    ''' </summary>
    Private Sub CHLabel1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CHLabel1.Click
        Dim labelText As String = InputBox("Please enter the label for this fader", , CHLabel1.Text)
        If labelText <> Nothing Then
            CHLabel1.Text = labelText
        End If
        INIAccess.INIWrite(App_Path() + "settings.ini", "Labels", "Fader1", CHLabel1.Text)

    End Sub

    Private Sub CHLabel2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CHLabel2.Click
        Dim labelText As String = InputBox("Please enter the label for this fader", , CHLabel2.Text)
        If labelText <> Nothing Then
            CHLabel2.Text = labelText
        End If
        INIAccess.INIWrite(App_Path() + "settings.ini", "Labels", "Fader2", CHLabel2.Text)
    End Sub

    Private Sub CHLabel3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CHLabel3.Click
        Dim labelText As String = InputBox("Please enter the label for this fader", , CHLabel3.Text)
        If labelText <> Nothing Then
            CHLabel3.Text = labelText
        End If
        INIAccess.INIWrite(App_Path() + "settings.ini", "Labels", "Fader3", CHLabel3.Text)
    End Sub

    Private Sub CHLabel4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CHLabel4.Click
        Dim labelText As String = InputBox("Please enter the label for this fader", , CHLabel4.Text)
        If labelText <> Nothing Then
            CHLabel4.Text = labelText
        End If
        INIAccess.INIWrite(App_Path() + "settings.ini", "Labels", "Fader4", CHLabel4.Text)
    End Sub

    Private Sub CHLabel5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CHLabel5.Click
        Dim labelText As String = InputBox("Please enter the label for this fader", , CHLabel5.Text)
        If labelText <> Nothing Then
            CHLabel5.Text = labelText
        End If
        INIAccess.INIWrite(App_Path() + "settings.ini", "Labels", "Fader5", CHLabel5.Text)
    End Sub

    Private Sub CHLabel6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CHLabel6.Click
        Dim labelText As String = InputBox("Please enter the label for this fader", , CHLabel6.Text)
        If labelText <> Nothing Then
            CHLabel6.Text = labelText
        End If
        INIAccess.INIWrite(App_Path() + "settings.ini", "Labels", "Fader6", CHLabel6.Text)
    End Sub

    Private Sub CHLabel7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CHLabel7.Click
        Dim labelText As String = InputBox("Please enter the label for this fader", , CHLabel7.Text)
        If labelText <> Nothing Then
            CHLabel7.Text = labelText
        End If
        INIAccess.INIWrite(App_Path() + "settings.ini", "Labels", "Fader7", CHLabel7.Text)
    End Sub

    Private Sub CHLabel8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CHLabel8.Click
        Dim labelText As String = InputBox("Please enter the label for this fader", , CHLabel8.Text)
        If labelText <> Nothing Then
            CHLabel8.Text = labelText
        End If
        INIAccess.INIWrite(App_Path() + "settings.ini", "Labels", "Fader8", CHLabel8.Text)
    End Sub

    Private Sub CHLabel9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CHLabel9.Click
        Dim labelText As String = InputBox("Please enter the label for this fader", , CHLabel9.Text)
        If labelText <> Nothing Then
            CHLabel9.Text = labelText
        End If
        INIAccess.INIWrite(App_Path() + "settings.ini", "Labels", "Fader9", CHLabel9.Text)
    End Sub

    Private Sub CHLabel10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CHLabel10.Click
        Dim labelText As String = InputBox("Please enter the label for this fader", , CHLabel10.Text)
        If labelText <> Nothing Then
            CHLabel10.Text = labelText
        End If
        INIAccess.INIWrite(App_Path() + "settings.ini", "Labels", "Fader10", CHLabel10.Text)
    End Sub

    Private Sub CHLabel11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CHLabel11.Click
        Dim labelText As String = InputBox("Please enter the label for this fader", , CHLabel11.Text)
        If labelText <> Nothing Then
            CHLabel11.Text = labelText
        End If
        INIAccess.INIWrite(App_Path() + "settings.ini", "Labels", "Fader11", CHLabel11.Text)
    End Sub

    Private Sub CHLabel12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CHLabel12.Click
        Dim labelText As String = InputBox("Please enter the label for this fader", , CHLabel12.Text)
        If labelText <> Nothing Then
            CHLabel12.Text = labelText
        End If
        INIAccess.INIWrite(App_Path() + "settings.ini", "Labels", "Fader12", CHLabel12.Text)
    End Sub

    Private Sub CHLabel13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CHLabel13.Click
        Dim labelText As String = InputBox("Please enter the label for this fader", , CHLabel13.Text)
        If labelText <> Nothing Then
            CHLabel13.Text = labelText
        End If
        INIAccess.INIWrite(App_Path() + "settings.ini", "Labels", "Fader13", CHLabel13.Text)
    End Sub

    Private Sub CHLabel14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CHLabel14.Click
        Dim labelText As String = InputBox("Please enter the label for this fader", , CHLabel14.Text)
        If labelText <> Nothing Then
            CHLabel14.Text = labelText
        End If
        INIAccess.INIWrite(App_Path() + "settings.ini", "Labels", "Fader14", CHLabel14.Text)
    End Sub

    Private Sub CHLabel15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CHLabel15.Click
        Dim labelText As String = InputBox("Please enter the label for this fader", , CHLabel15.Text)
        If labelText <> Nothing Then
            CHLabel15.Text = labelText
        End If
        INIAccess.INIWrite(App_Path() + "settings.ini", "Labels", "Fader15", CHLabel15.Text)
    End Sub

    ''' <summary>
    ''' Starts label entry for the current cue. Nothing happens when no cue is shown in StatusCQ.
    ''' </summary>
    Private Sub KeyLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KeyLabel.Click
        If StatusCQ.Text = ("") Then
            Exit Sub
        End If
        ' Only the Label key stays highlighted, which shows the user which mode is active.
        KeyRecall.ForeColor = Color.White
        KeySave.ForeColor = Color.White
        KeyDelete.ForeColor = Color.White
        KeyTime.ForeColor = Color.White
        KeyExit.ForeColor = Color.White
        KeyLabel.ForeColor = Color.GreenYellow
        ' All the other mode and confirmation flags are cleared so that only the label mode acts
        ' on the next input.
        bTime = False
        bSave = False
        bDelete = False
        bExit = False
        bRecall = False
        bLabel = True
        bVerifySave = False
        bVerifyDelete = False
        bFinalExit = False
        ' StrInput is emptied so that the typed label starts fresh.
        StrInput = ""
        StatusWindow.Text = "Please enter label for cue " & StatusCQ.Text & ": "
        KeyLabel.ForeColor = Color.GreenYellow
    End Sub

    ''' <summary>
    ''' The key is highlighted only while the mouse button is held down.
    ''' </summary>
    Private Sub KeyBlack_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles KeyBlack.MouseDown
        KeyBlack.ForeColor = Color.GreenYellow
    End Sub

    Private Sub KeyBlack_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles KeyBlack.MouseUp
        KeyBlack.ForeColor = Color.White
    End Sub
    Private Sub Timer4_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    ''' <summary>
    ''' Replays the fifteen fader handlers in order 1 to 15 from their current text, so the ranking
    ''' slots and DMXArr are rebuilt. Each call sends DMX, and the order decides which fader wins
    ''' when levels tie.
    ''' </summary>
    Private Sub VerifyRank()
        Status1_TextChanged(Me, EventArgs.Empty)
        Status2_TextChanged(Me, EventArgs.Empty)
        Status3_TextChanged(Me, EventArgs.Empty)
        Status4_TextChanged(Me, EventArgs.Empty)
        Status5_TextChanged(Me, EventArgs.Empty)
        Status6_TextChanged(Me, EventArgs.Empty)
        Status7_TextChanged(Me, EventArgs.Empty)
        Status8_TextChanged(Me, EventArgs.Empty)
        Status9_TextChanged(Me, EventArgs.Empty)
        Status10_TextChanged(Me, EventArgs.Empty)
        Status11_TextChanged(Me, EventArgs.Empty)
        Status12_TextChanged(Me, EventArgs.Empty)
        Status13_TextChanged(Me, EventArgs.Empty)
        Status14_TextChanged(Me, EventArgs.Empty)
        Status15_TextChanged(Me, EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' Opens the default instance of the Patch form.
    ''' </summary>
    Private Sub KeyMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KeyMenu.Click
        My.Forms.Patch.Show()
    End Sub

    ''' <summary>
    ''' Press feedback for the Menu key, turned back to white on MouseUp.
    ''' </summary>
    Private Sub KeyMenu_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles KeyMenu.MouseDown
        KeyMenu.ForeColor = Color.GreenYellow
    End Sub

    Private Sub KeyMenu_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles KeyMenu.MouseUp
        KeyMenu.ForeColor = Color.White
    End Sub
End Class
