Partial Public Class Main
    Inherits System.Windows.Forms.Form


    'Containing submaster percentage

''' <summary>
''' Reloads all fifteen submasters from Settings.ini, replaces what was loaded before, and then
''' refreshes every display. A submaster takes at most 2 x 513 = 1026 reads, so a full reload takes
''' at most 15,390 INIRead calls.
''' </summary>
Public Sub UpdateSubmasters() 'Refreshes SubArr1 to SubArr15 with the latest from the disk and sets new values
        ' The lists are emptied first because the loops below only append. Without this, each
        ' reload would add the file's entries after the old ones. The fields must already hold
        ' ArrayList instances, since calling Clear on Nothing throws.
        SubArr1.Clear()
        ' SubArr2 to SubArr15 are emptied before any file read starts. If a read throws partway
        ' through the reload, each list is either empty or partly refilled and no longer holds its
        ' earlier contents.
        SubArr2.Clear()
        SubArr3.Clear()
        SubArr4.Clear()
        SubArr5.Clear()
        SubArr6.Clear()
        SubArr7.Clear()
        SubArr8.Clear()
        SubArr9.Clear()
        SubArr10.Clear()
        SubArr11.Clear()
        SubArr12.Clear()
        SubArr13.Clear()
        SubArr14.Clear()
        SubArr15.Clear()

        ' The ChanPercN lists are cleared alongside the SubArrN lists because each submaster is
        ' kept as two parallel lists. Entry i of SubArrN is a channel, and entry i of ChanPercN is
        ' the level from the Percent key with the same index. Example: Channel3 and Percent3 in
        ' section Submaster1 both land at index 3 of SubArr1 and ChanPerc1.
        ChanPerc1.Clear()
        ChanPerc2.Clear()
        ChanPerc3.Clear()
        ChanPerc4.Clear()
        ChanPerc5.Clear()
        ChanPerc6.Clear()
        ChanPerc7.Clear()
        ChanPerc8.Clear()
        ChanPerc9.Clear()
        ChanPerc10.Clear()
        ChanPerc11.Clear()
        ChanPerc12.Clear()
        ChanPerc13.Clear()
        ChanPerc14.Clear()
        ' At this point all thirty lists are empty. A section that Settings.ini lacks therefore
        ' leaves its submaster with no entries, rather than keeping the data from the previous
        ' load.
        ChanPerc15.Clear()

        ' Channel numbers and levels both pass through this Double and are stored as Double. Code
        ' that reads SubArrN or ChanPercN gets boxed Doubles.
        Dim EditBuffer As Double
        ' m runs from 0 to 512, so each submaster holds at most 513 channel/level pairs. The
        ' fourteen loops below repeat this pattern for sections Submaster2 to Submaster15.
        For m As Integer = 0 To 512
            ' App_Path() is joined to the file name with no separator, so it must already end with
            ' one.
            EditBuffer = CType(INIAccess.INIRead(App_Path() + "Settings.ini", "Submaster1", "Channel" + CType(m, String), 513), Double)
            ' 513 is the default INIRead returns for a missing key, so it marks the end of the
            ' list. The load stops at the first absent Channel or Percent key, and no later key is
            ' read. With Channel0 to Channel4 and Channel6 present, only indices 0 to 4 load. A
            ' stored value of exactly 513 also ends the list.
            If EditBuffer = 513 Then
                Exit For
            End If
            ' Loading stops at the first gap, so the keys read are contiguous from 0. Because of
            ' that, the list index always equals the key number m for every entry added here.
            SubArr1.Add(EditBuffer)

            ' The Percent key uses the same index m as its Channel key. A missing Percent
            ' therefore ends the list too, even when that Channel key was present.
            EditBuffer = CType(INIAccess.INIRead(App_Path() + "Settings.ini", "Submaster1", "Percent" + CType(m, String), 513), Double)
            ' The same sentinel applies to levels. A Percent of exactly 513 also ends the list,
            ' but only after the matching channel has already been added to SubArr1.
            If EditBuffer = 513 Then
                Exit For
            End If
            ' A level is added only after its channel, so ChanPerc1 never holds more entries than
            ' SubArr1. It holds at most one fewer. Example: with Channel0 to Channel7 present but
            ' Percent7 absent, SubArr1 ends with eight entries and ChanPerc1 with seven.
            ChanPerc1.Add(EditBuffer)
        Next

        ' Only the section name differs between these loops, and each loop fills only its own two
        ' lists. If section Submaster2 is absent or has no Channel0, the first read returns 513,
        ' SubArr2 and ChanPerc2 stay empty, and the other submasters still load.
        For m As Integer = 0 To 512
            EditBuffer = CType(INIAccess.INIRead(App_Path() + "Settings.ini", "Submaster2", "Channel" + CType(m, String), 513), Double)
            If EditBuffer = 513 Then
                Exit For
            End If
            SubArr2.Add(EditBuffer)

            EditBuffer = CType(INIAccess.INIRead(App_Path() + "Settings.ini", "Submaster2", "Percent" + CType(m, String), 513), Double)
            If EditBuffer = 513 Then
                Exit For
            End If
            ChanPerc2.Add(EditBuffer)
        Next

        ' When every pair from 0 to 512 is present, no Exit For fires and the loop simply ends
        ' after index 512. A Channel513 or Percent513 key is therefore never read.
        For m As Integer = 0 To 512
            EditBuffer = CType(INIAccess.INIRead(App_Path() + "Settings.ini", "Submaster3", "Channel" + CType(m, String), 513), Double)
            If EditBuffer = 513 Then
                Exit For
            End If
            SubArr3.Add(EditBuffer)

            EditBuffer = CType(INIAccess.INIRead(App_Path() + "Settings.ini", "Submaster3", "Percent" + CType(m, String), 513), Double)
            If EditBuffer = 513 Then
                Exit For
            End If
            ChanPerc3.Add(EditBuffer)
        Next

        ' Each loop declares its own m in the For statement. The only variable the loops share is
        ' EditBuffer, and every read overwrites it before it is tested or stored.
        For m As Integer = 0 To 512
            EditBuffer = CType(INIAccess.INIRead(App_Path() + "Settings.ini", "Submaster4", "Channel" + CType(m, String), 513), Double)
            If EditBuffer = 513 Then
                Exit For
            End If
            SubArr4.Add(EditBuffer)

            EditBuffer = CType(INIAccess.INIRead(App_Path() + "Settings.ini", "Submaster4", "Percent" + CType(m, String), 513), Double)
            If EditBuffer = 513 Then
                Exit For
            End If
            ChanPerc4.Add(EditBuffer)
        Next

        For m As Integer = 0 To 512
            EditBuffer = CType(INIAccess.INIRead(App_Path() + "Settings.ini", "Submaster5", "Channel" + CType(m, String), 513), Double)
            If EditBuffer = 513 Then
                Exit For
            End If
            SubArr5.Add(EditBuffer)

            EditBuffer = CType(INIAccess.INIRead(App_Path() + "Settings.ini", "Submaster5", "Percent" + CType(m, String), 513), Double)
            If EditBuffer = 513 Then
                Exit For
            End If
            ChanPerc5.Add(EditBuffer)
        Next

        ' CType(m, String) gives plain decimal digits with no padding, so index 7 reads the key
        ' "Channel7". A file whose keys were written as "Channel007" would load nothing for that
        ' index.
        For m As Integer = 0 To 512
            EditBuffer = CType(INIAccess.INIRead(App_Path() + "Settings.ini", "Submaster6", "Channel" + CType(m, String), 513), Double)
            If EditBuffer = 513 Then
                Exit For
            End If
            SubArr6.Add(EditBuffer)

            EditBuffer = CType(INIAccess.INIRead(App_Path() + "Settings.ini", "Submaster6", "Percent" + CType(m, String), 513), Double)
            If EditBuffer = 513 Then
                Exit For
            End If
            ChanPerc6.Add(EditBuffer)
        Next

        For m As Integer = 0 To 512
            EditBuffer = CType(INIAccess.INIRead(App_Path() + "Settings.ini", "Submaster7", "Channel" + CType(m, String), 513), Double)
            If EditBuffer = 513 Then
                Exit For
            End If
            SubArr7.Add(EditBuffer)

            EditBuffer = CType(INIAccess.INIRead(App_Path() + "Settings.ini", "Submaster7", "Percent" + CType(m, String), 513), Double)
            If EditBuffer = 513 Then
                Exit For
            End If
            ChanPerc7.Add(EditBuffer)
        Next

        ' Keys are looked up by name in ascending index. List order therefore follows the key
        ' numbers, not the order in which the entries happen to appear inside the section.
        For m As Integer = 0 To 512
            EditBuffer = CType(INIAccess.INIRead(App_Path() + "Settings.ini", "Submaster8", "Channel" + CType(m, String), 513), Double)
            If EditBuffer = 513 Then
                Exit For
            End If
            SubArr8.Add(EditBuffer)

            EditBuffer = CType(INIAccess.INIRead(App_Path() + "Settings.ini", "Submaster8", "Percent" + CType(m, String), 513), Double)
            If EditBuffer = 513 Then
                Exit For
            End If
            ChanPerc8.Add(EditBuffer)
        Next

        For m As Integer = 0 To 512
            EditBuffer = CType(INIAccess.INIRead(App_Path() + "Settings.ini", "Submaster9", "Channel" + CType(m, String), 513), Double)
            If EditBuffer = 513 Then
                Exit For
            End If
            SubArr9.Add(EditBuffer)

            EditBuffer = CType(INIAccess.INIRead(App_Path() + "Settings.ini", "Submaster9", "Percent" + CType(m, String), 513), Double)
            If EditBuffer = 513 Then
                Exit For
            End If
            ChanPerc9.Add(EditBuffer)
        Next

        For m As Integer = 0 To 512
            EditBuffer = CType(INIAccess.INIRead(App_Path() + "Settings.ini", "Submaster10", "Channel" + CType(m, String), 513), Double)
            If EditBuffer = 513 Then
                Exit For
            End If
            SubArr10.Add(EditBuffer)

            EditBuffer = CType(INIAccess.INIRead(App_Path() + "Settings.ini", "Submaster10", "Percent" + CType(m, String), 513), Double)
            If EditBuffer = 513 Then
                Exit For
            End If
            ChanPerc10.Add(EditBuffer)
        Next

        For m As Integer = 0 To 512
            EditBuffer = CType(INIAccess.INIRead(App_Path() + "Settings.ini", "Submaster11", "Channel" + CType(m, String), 513), Double)
            ' The test is exact equality on a Double. A stored "513.0" converts to 513 and ends
            ' the list, while "512.9" does not and is added like any other value.
            If EditBuffer = 513 Then
                Exit For
            End If
            SubArr11.Add(EditBuffer)

            EditBuffer = CType(INIAccess.INIRead(App_Path() + "Settings.ini", "Submaster11", "Percent" + CType(m, String), 513), Double)
            If EditBuffer = 513 Then
                Exit For
            End If
            ChanPerc11.Add(EditBuffer)
        Next

        For m As Integer = 0 To 512
            EditBuffer = CType(INIAccess.INIRead(App_Path() + "Settings.ini", "Submaster12", "Channel" + CType(m, String), 513), Double)
            If EditBuffer = 513 Then
                Exit For
            End If
            SubArr12.Add(EditBuffer)

            EditBuffer = CType(INIAccess.INIRead(App_Path() + "Settings.ini", "Submaster12", "Percent" + CType(m, String), 513), Double)
            If EditBuffer = 513 Then
                Exit For
            End If
            ChanPerc12.Add(EditBuffer)
        Next

        For m As Integer = 0 To 512
            EditBuffer = CType(INIAccess.INIRead(App_Path() + "Settings.ini", "Submaster13", "Channel" + CType(m, String), 513), Double)
            If EditBuffer = 513 Then
                Exit For
            End If
            SubArr13.Add(EditBuffer)

            EditBuffer = CType(INIAccess.INIRead(App_Path() + "Settings.ini", "Submaster13", "Percent" + CType(m, String), 513), Double)
            If EditBuffer = 513 Then
                Exit For
            End If
            ChanPerc13.Add(EditBuffer)
        Next

        For m As Integer = 0 To 512
            EditBuffer = CType(INIAccess.INIRead(App_Path() + "Settings.ini", "Submaster14", "Channel" + CType(m, String), 513), Double)
            If EditBuffer = 513 Then
                Exit For
            End If
            SubArr14.Add(EditBuffer)

            EditBuffer = CType(INIAccess.INIRead(App_Path() + "Settings.ini", "Submaster14", "Percent" + CType(m, String), 513), Double)
            If EditBuffer = 513 Then
                Exit For
            End If
            ChanPerc14.Add(EditBuffer)
        Next

        ' Submaster15 is the highest section this method reads. A Submaster16 section in
        ' Settings.ini, if present, is never loaded into any list.
        For m As Integer = 0 To 512
            EditBuffer = CType(INIAccess.INIRead(App_Path() + "Settings.ini", "Submaster15", "Channel" + CType(m, String), 513), Double)
            If EditBuffer = 513 Then
                Exit For
            End If
            SubArr15.Add(EditBuffer)

            EditBuffer = CType(INIAccess.INIRead(App_Path() + "Settings.ini", "Submaster15", "Percent" + CType(m, String), 513), Double)
            If EditBuffer = 513 Then
                Exit For
            End If
            ChanPerc15.Add(EditBuffer)
        Next

        ' These handlers are called directly because the reload changes no control text and so
        ' raises no TextChanged event. They come after all fifteen loads so that every handler
        ' sees the refreshed lists.
        Status1_TextChanged(Me, EventArgs.Empty)
        ' Each handler receives Me as the sender rather than its own Status control. A handler
        ' that inspects sender therefore sees the form, not the control it normally handles.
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
        ' The calls are direct, not queued, so UpdateSubmasters returns only after all fifteen
        ' handlers have finished running, with Status15 refreshed last.
        Status15_TextChanged(Me, EventArgs.Empty)
    End Sub

    Private Sub Fader2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Fader2.Click

    End Sub

    Private Sub Fader2_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Fader2.MouseDown
        ' MouseDown fires for any mouse button, so a right or middle press also starts a drag.
        bclickedFader2 = True
        ' YLoc is measured in the fader's own client coordinates, as the pointer's offset below
        ' the fader's top. MouseMove measures in the form's coordinates, and MoveFader2 receives
        ' both values. Example: a press 30 px below the fader's top gives YLoc 30. With the
        ' pointer later at form Y 250, the call is MoveFader2(250, 30).
        YLoc = Fader2.PointToClient(MousePosition).Y
    End Sub

    ''' <summary>
    ''' This handler keeps no state of its own. It reads bclickedFader2, set by Fader2_MouseDown,
    ''' and YLoc, which holds the offset from the latest press on any fader.
    ''' </summary>
    Private Sub Fader2_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Fader2.MouseMove
        Dim CLoc As New System.Drawing.Point()
        ' MousePosition is read in screen coordinates and mapped to the form. e.Location is not
        ' used, because it is relative to the fader.
        CLoc = Me.PointToClient(MousePosition)
        ' MouseMove fires whenever the pointer crosses the fader, whether or not a button is held.
        ' The flag limits moving to the span between this fader's MouseDown and MouseUp.
        If bclickedFader2 = True Then
            ' While the flag stays set, every MouseMove calls MoveFader2 again with the same YLoc.
            ' The grab offset stays fixed for the whole drag, and only the pointer's form Y
            ' changes between calls.
            Call MoveFader2(CLoc.Y, YLoc)
        End If
    End Sub

    Private Sub Fader3_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Fader3.MouseDown
        bclickedFader3 = True
        ' YLoc is a single field shared by the MouseDown and MouseMove handlers of all fourteen
        ' faders. Each press overwrites it, so it always holds the offset from the most recent
        ' press on whichever fader was pressed.
        YLoc = Fader3.PointToClient(MousePosition).Y
    End Sub

    Private Sub Fader3_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Fader3.MouseMove
        Dim CLoc As New System.Drawing.Point()
        CLoc = Me.PointToClient(MousePosition)
        If bclickedFader3 = True Then
            ' Fader3 to Fader15 follow the Fader2 pattern, each with its own bclickedFaderN flag
            ' and MoveFaderN routine. Only that fader's own flag decides whether a move is
            ' forwarded.
            Call MoveFader3(CLoc.Y, YLoc)
        End If
    End Sub

    Private Sub Fader4_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Fader4.MouseDown
        bclickedFader4 = True
        YLoc = Fader4.PointToClient(MousePosition).Y
    End Sub

    Private Sub Fader4_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Fader4.MouseMove
        Dim CLoc As New System.Drawing.Point()
        ' The pointer is converted to form coordinates before the flag is tested. The conversion
        ' therefore runs on every move over the fader, whether or not a drag is in progress.
        CLoc = Me.PointToClient(MousePosition)
        If bclickedFader4 = True Then
            Call MoveFader4(CLoc.Y, YLoc)
        End If
    End Sub
    Private Sub Fader5_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Fader5.MouseDown
        bclickedFader5 = True
        YLoc = Fader5.PointToClient(MousePosition).Y
    End Sub

    Private Sub Fader5_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Fader5.MouseMove
        Dim CLoc As New System.Drawing.Point()
        CLoc = Me.PointToClient(MousePosition)
        If bclickedFader5 = True Then
            Call MoveFader5(CLoc.Y, YLoc)
        End If
    End Sub
    Private Sub Fader6_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Fader6.MouseDown
        bclickedFader6 = True
        YLoc = Fader6.PointToClient(MousePosition).Y
    End Sub

    Private Sub Fader6_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Fader6.MouseMove
        Dim CLoc As New System.Drawing.Point()
        CLoc = Me.PointToClient(MousePosition)
        If bclickedFader6 = True Then
            Call MoveFader6(CLoc.Y, YLoc)
        End If
    End Sub
    Private Sub Fader7_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Fader7.MouseDown
        bclickedFader7 = True
        ' Pressing this fader sets only bclickedFader7. The flags of the other faders keep
        ' whatever value they had, so each fader's drag state is tracked on its own.
        YLoc = Fader7.PointToClient(MousePosition).Y
    End Sub

    Private Sub Fader7_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Fader7.MouseMove
        Dim CLoc As New System.Drawing.Point()
        CLoc = Me.PointToClient(MousePosition)
        If bclickedFader7 = True Then
            Call MoveFader7(CLoc.Y, YLoc)
        End If
    End Sub
    Private Sub Fader8_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Fader8.MouseDown
        bclickedFader8 = True
        YLoc = Fader8.PointToClient(MousePosition).Y
    End Sub

    Private Sub Fader8_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Fader8.MouseMove
        Dim CLoc As New System.Drawing.Point()
        CLoc = Me.PointToClient(MousePosition)
        If bclickedFader8 = True Then
            Call MoveFader8(CLoc.Y, YLoc)
        End If
    End Sub
    Private Sub Fader10_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Fader10.MouseDown
        bclickedFader10 = True
        YLoc = Fader10.PointToClient(MousePosition).Y
    End Sub

    Private Sub Fader10_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Fader10.MouseMove
        Dim CLoc As New System.Drawing.Point()
        CLoc = Me.PointToClient(MousePosition)
        If bclickedFader10 = True Then
            Call MoveFader10(CLoc.Y, YLoc)
        End If
    End Sub

    Private Sub Fader11_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Fader11.MouseDown
        bclickedFader11 = True
        YLoc = Fader11.PointToClient(MousePosition).Y
    End Sub

    Private Sub Fader11_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Fader11.MouseMove
        Dim CLoc As New System.Drawing.Point()
        CLoc = Me.PointToClient(MousePosition)
        If bclickedFader11 = True Then
            Call MoveFader11(CLoc.Y, YLoc)
        End If
    End Sub
    Private Sub Fader12_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Fader12.MouseDown
        bclickedFader12 = True
        ' The offset is read from MousePosition at the moment the handler runs, not taken from
        ' e.Location. Both give the pointer's position in the fader's client coordinates.
        YLoc = Fader12.PointToClient(MousePosition).Y
    End Sub

    Private Sub Fader12_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Fader12.MouseMove
        Dim CLoc As New System.Drawing.Point()
        CLoc = Me.PointToClient(MousePosition)
        If bclickedFader12 = True Then
            Call MoveFader12(CLoc.Y, YLoc)
        End If
    End Sub

    Private Sub Fader13_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Fader13.MouseDown
        bclickedFader13 = True
        YLoc = Fader13.PointToClient(MousePosition).Y
    End Sub

    Private Sub Fader13_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Fader13.MouseMove
        Dim CLoc As New System.Drawing.Point()
        CLoc = Me.PointToClient(MousePosition)
        If bclickedFader13 = True Then
            Call MoveFader13(CLoc.Y, YLoc)
        End If
    End Sub

    Private Sub Fader14_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Fader14.MouseDown
        bclickedFader14 = True
        YLoc = Fader14.PointToClient(MousePosition).Y
    End Sub

    Private Sub Fader14_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Fader14.MouseMove
        Dim CLoc As New System.Drawing.Point()
        CLoc = Me.PointToClient(MousePosition)
        If bclickedFader14 = True Then
            Call MoveFader14(CLoc.Y, YLoc)
        End If
    End Sub

    Private Sub Fader15_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Fader15.MouseDown
        bclickedFader15 = True
        ' As with every fader, YLoc is overwritten here. Any later MoveFaderN call from another
        ' fader uses this fader's press offset until that other fader is pressed again.
        YLoc = Fader15.PointToClient(MousePosition).Y
    End Sub

    Private Sub Fader15_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Fader15.MouseMove
        Dim CLoc As New System.Drawing.Point()
        CLoc = Me.PointToClient(MousePosition)
        If bclickedFader15 = True Then
            Call MoveFader15(CLoc.Y, YLoc)
        End If
    End Sub

    ''' <summary>
    ''' Fader9's handlers sit after those of Fader15. Their Handles clauses, not their position,
    ''' bind them to Fader9's events, so this placement does not change behavior.
    ''' </summary>
    Private Sub Fader9_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Fader9.MouseDown
        bclickedFader9 = True
        YLoc = Fader9.PointToClient(MousePosition).Y
    End Sub
    Private Sub Fader2_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Fader2.MouseUp
        ' Releasing the button ends the drag, and VerifyRank then runs once per release rather
        ' than on every move.
        bclickedFader2 = False
        Call VerifyRank()
    End Sub

    Private Sub Fader3_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Fader3.MouseUp
        ' VerifyRank takes no argument, so it is not told which fader was released. All fourteen
        ' MouseUp handlers make the same call.
        bclickedFader3 = False
        Call VerifyRank()
    End Sub

    Private Sub Fader4_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Fader4.MouseUp
        bclickedFader4 = False
        Call VerifyRank()
    End Sub


    ''' <summary>
    ''' A MouseUp with no earlier MouseDown on this fader still calls VerifyRank. Setting an already
    ''' False flag to False changes nothing.
    ''' </summary>
    Private Sub Fader5_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Fader5.MouseUp
        bclickedFader5 = False
        Call VerifyRank()
    End Sub
    Private Sub Fader6_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Fader6.MouseUp
        bclickedFader6 = False
        Call VerifyRank()
    End Sub
    Private Sub Fader7_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Fader7.MouseUp
        bclickedFader7 = False
        Call VerifyRank()
    End Sub
    Private Sub Fader8_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Fader8.MouseUp
        bclickedFader8 = False
        Call VerifyRank()
    End Sub

    Private Sub Fader9_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Fader9.MouseMove
        Dim CLoc As New System.Drawing.Point()
        CLoc = Me.PointToClient(MousePosition)
        If bclickedFader9 = True Then
            ' This handler is placed apart from Fader9_MouseDown but tests the same bclickedFader9
            ' flag, which that handler sets and Fader9_MouseUp clears.
            Call MoveFader9(CLoc.Y, YLoc)
        End If
    End Sub

    Private Sub Fader10_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Fader10.MouseUp
        bclickedFader10 = False
        Call VerifyRank()
    End Sub
    Private Sub Fader9_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Fader9.MouseUp
        bclickedFader9 = False
        ' The flag is cleared before VerifyRank runs, so by the time it runs no fader released
        ' this way is still marked as being dragged.
        Call VerifyRank()
    End Sub
    Private Sub Fader11_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Fader11.MouseUp
        bclickedFader11 = False
        Call VerifyRank()
    End Sub
    Private Sub Fader12_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Fader12.MouseUp
        bclickedFader12 = False
        Call VerifyRank()
    End Sub
    Private Sub Fader13_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Fader13.MouseUp
        bclickedFader13 = False
        Call VerifyRank()
    End Sub
    Private Sub Fader14_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Fader14.MouseUp
        bclickedFader14 = False
        Call VerifyRank()
    End Sub
    Private Sub Fader15_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Fader15.MouseUp
        bclickedFader15 = False
        Call VerifyRank()
    End Sub
    Private Sub KeyRecall_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KeyRecall.Click
        ' Choosing Recall clears every other mode and any pending save, delete or exit step. A
        ' half-entered command from another mode is dropped along with its digits.
        bRecall = True
        ' The green key marks the active mode, and all other mode keys go back to white.
        KeyRecall.ForeColor = Color.GreenYellow
        KeySave.ForeColor = Color.White

        ' Every other mode key is set to white whichever mode was active before. Pressing Recall
        ' twice therefore leaves the same colors as pressing it once.
        KeyDelete.ForeColor = Color.White
        KeyTime.ForeColor = Color.White
        KeyExit.ForeColor = Color.White
        KeyLabel.ForeColor = Color.White

        ' After these assignments bRecall is True and bVerifyDelete, bVerifySave and bExit are
        ' False. Both tests in the digit handlers below pass, so the next digit key is appended.
        bTime = False
        bSave = False
        bDelete = False
        bExit = False
        bLabel = False
        bVerifySave = False
        bVerifyDelete = False
        bFinalExit = False
        ' Input restarts empty so that the prompt is followed only by the new cue number.
        StrInput = ""
        ' KeyEntered is emptied even when Recall is pressed in the middle of an entry. Example:
        ' pressing Recall, 4, Recall, 2 leaves KeyEntered as "2" and the status as "Recall Cue:
        ' 2".
        KeyEntered = ""
        ' The digit handlers append to whatever text the status window already holds. This prompt
        ' has to be written before any digit arrives, so that the display reads as the prompt
        ' followed by the number.
        StatusWindow.Text = "Recall Cue: "
    End Sub

    Private Sub Key1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Key1.Click
        ' Digits are ignored while a save or delete waits for confirmation or an exit is pending.
        ' They are also ignored when none of Save, Recall, Delete or Time is active, so Label mode
        ' alone takes no digits.
        If bVerifyDelete = False And bVerifySave = False And bExit = False Then
            ' The outer test is checked first. A pending confirmation or exit therefore blocks
            ' digits even when a mode flag such as bSave is still True.
            If bSave = True Or bRecall = True Or bDelete = True Or bTime = True Then
                ' KeyEntered and the status text grow together. After Recall, then 1 and 2,
                ' KeyEntered is "12" and the status reads "Recall Cue: 12". No length limit
                ' applies here.
                KeyEntered = KeyEntered + "1"
                StatusWindow.Text = StatusWindow.Text + "1"
            End If
        End If
    End Sub

    ''' <summary>
    ''' Key2 to Key9 repeat Key1 with only the appended digit changed. Key0 alone adds a check for a
    ''' leading zero.
    ''' </summary>
    Private Sub Key2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Key2.Click
        ' VB's And and Or evaluate every operand. With plain Boolean fields, as here, that gives
        ' the same result as AndAlso and OrElse would.
        If bVerifyDelete = False And bVerifySave = False And bExit = False Then
            If bSave = True Or bRecall = True Or bDelete = True Or bTime = True Then
                KeyEntered = KeyEntered + "2"
                StatusWindow.Text = StatusWindow.Text + "2"
            End If
        End If
    End Sub

    Private Sub Key3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Key3.Click
        If bVerifyDelete = False And bVerifySave = False And bExit = False Then

            If bSave = True Or bRecall = True Or bDelete = True Or bTime = True Then
                KeyEntered = KeyEntered + "3"
                StatusWindow.Text = StatusWindow.Text + "3"
            End If
        End If
    End Sub

    Private Sub Key4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Key4.Click
        If bVerifyDelete = False And bVerifySave = False And bExit = False Then

            If bSave = True Or bRecall = True Or bDelete = True Or bTime = True Then
                ' KeyEntered stays a String in these handlers, and none of them converts it to a
                ' number. A long run of presses only lengthens the string.
                KeyEntered = KeyEntered + "4"
                StatusWindow.Text = StatusWindow.Text + "4"
            End If
        End If
    End Sub

    Private Sub Key5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Key5.Click
        If bVerifyDelete = False And bVerifySave = False And bExit = False Then

            If bSave = True Or bRecall = True Or bDelete = True Or bTime = True Then
                KeyEntered = KeyEntered + "5"
                StatusWindow.Text = StatusWindow.Text + "5"
            End If
        End If
    End Sub

    Private Sub Key6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Key6.Click
        If bVerifyDelete = False And bVerifySave = False And bExit = False Then

            If bSave = True Or bRecall = True Or bDelete = True Or bTime = True Then
                KeyEntered = KeyEntered + "6"
                StatusWindow.Text = StatusWindow.Text + "6"
            End If
        End If
    End Sub

    Private Sub Key7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Key7.Click
        If bVerifyDelete = False And bVerifySave = False And bExit = False Then

            If bSave = True Or bRecall = True Or bDelete = True Or bTime = True Then
                ' None of the digit handlers removes a digit. In the code shown, an entry is
                ' emptied only by KeyRecall_Click, which clears KeyEntered and resets the prompt.
                KeyEntered = KeyEntered + "7"
                StatusWindow.Text = StatusWindow.Text + "7"
            End If
        End If
    End Sub

    Private Sub Key8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Key8.Click
        If bVerifyDelete = False And bVerifySave = False And bExit = False Then

            If bSave = True Or bRecall = True Or bDelete = True Or bTime = True Then
                KeyEntered = KeyEntered + "8"
                StatusWindow.Text = StatusWindow.Text + "8"
            End If
        End If
    End Sub

    Private Sub Key9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Key9.Click
        If bVerifyDelete = False And bVerifySave = False And bExit = False Then
            If bSave = True Or bRecall = True Or bDelete = True Or bTime = True Then
                KeyEntered = KeyEntered + "9"
                StatusWindow.Text = StatusWindow.Text + "9"
            End If
        End If
    End Sub

    Private Sub Key0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Key0.Click
        If bVerifyDelete = False And bVerifySave = False And bExit = False Then

            If bSave = True Or bRecall = True Or bDelete = True Or bTime = True Then
                ' A leading zero is dropped. Pressing 0 then 5 gives "5", while 1 then 0 gives
                ' "10".
                If KeyEntered = "" Then
                    ' Leaving early means neither KeyEntered nor the status text changes, so a
                    ' leading 0 leaves no trace on screen.
                    Exit Sub
                End If
                ' Once any nonzero digit is present, zeros append normally. Recall, 1, 0, 0 gives
                ' KeyEntered "100" and the status "Recall Cue: 100".
                KeyEntered = KeyEntered + "0"
                StatusWindow.Text = StatusWindow.Text + "0"
            End If
        End If
    End Sub
End Class
