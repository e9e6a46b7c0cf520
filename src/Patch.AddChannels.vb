' Lets the user patch channels to submasters: typed entries of channels, ranges and lists are
' parsed and each channel goes to the chosen submaster at the trackbar's level. Each submaster
' keeps its channels and their levels in parallel lists. Every channel patched is recorded in
' DoubleCheck. A channel patched again moves into DoubleList, with a matching count in
' DoubleCount, and Main receives the doubled list plus value lists sized to it. Both the Add
' handler and the form's Disposed handler clear and rewrite the ChannelsUsed, Doubles and DBLCount
' entries of Settings.ini from these lists, so the file follows the lists in memory.
Imports LightingConsole.INIAccess

Partial Public Class Patch
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Parses the entry into ChannelsToAdd, then patches those channels to the selected submaster
    ''' at the trackbar level. It also updates double tracking, resizes Main's value lists and
    ''' rewrites the settings file. ChannelsToAdd is local, so any Exit Sub on bad input leaves
    ''' every submaster and tracking list unchanged.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Dim I As Integer
        ' Holds channels in the order entered and is not deduplicated, so "4,4" or overlapping
        ' pieces like "1-5,3" put a channel in twice, and the patch loop below handles it twice.
        Dim ChannelsToAdd = New ArrayList()

        ' Turned off before any MsgBox can appear; nothing in this method turns it back on.
        TopMost = False
        If txtChannel.Text <> "" Then
            Dim newChan As String = txtChannel.Text
            Dim HasRange As Boolean

            Dim newChans() As String
            ' Mixed entries take this path: the text is split on commas first, and each piece is
            ' then either a range or a single channel. Example: "1-3,7" yields 1, 2, 3, 7.
            If InStr(newChan, "-") <> 0 AndAlso InStr(newChan, ",") <> 0 Then
                newChans = newChan.Split(",")
                For I = 0 To newChans.GetUpperBound(0)
                    If InStr(newChans(I), "-") <> 0 Then
                        ' Every part of a range piece must be numeric, but only the first and last
                        ' parts set the bounds, so "2-9-4" covers 2 to 4.
                        Dim newRange() As String = newChans(I).Split("-")
                        Dim J As Integer
                        For J = 0 To newRange.GetUpperBound(0)
                            If IsNumeric(newRange(J)) = False Then
                                MsgBox("Invalid entry, please ensure that the entry is a numeric value.")
                                txtChannel.Text = ""
                                Exit Sub
                            End If
                        Next
                        newChans(I) = ""
                        Dim ChanRange1 As Integer = CType(newRange(0), Integer)
                        Dim ChanRange2 As Integer = CType(newRange(newRange.GetUpperBound(0)), Integer)
                        ' The loop only counts upward, so a reversed range such as "9-2" adds
                        ' nothing. Values of 0 or above 512 are dropped silently, so "0-600" gives
                        ' 1 to 512.
                        For J = ChanRange1 To ChanRange2
                            If J <> 0 And J < 513 Then
                                ChannelsToAdd.Add(J)
                            End If
                        Next
                    Else
                        ' Pieces are checked one at a time as they are reached, so a bad piece
                        ' exits even after earlier pieces have already filled ChannelsToAdd.
                        If IsNumeric(newChans(I)) = False Then
                            MsgBox("Invalid entry, please ensure that the entry is a numeric value.")
                            txtChannel.Text = ""
                            Exit Sub
                        End If
                        ' The Double comparison runs before the Integer conversion, so a huge
                        ' value such as "99999999999" fails the 513 test and is skipped rather
                        ' than converted.
                        If CType(newChans(I), Double) <> 0 And CType(newChans(I), Double) < 513 Then
                            ChannelsToAdd.Add(CType(newChans(I), Integer))
                        End If
                    End If
                Next
                HasRange = True
            Else
                ' Only one kind of separator can appear from here on. With "-" alone, "10-12" adds
                ' 10, 11 and 12.
                If InStr(newChan, "-") <> 0 Then
                    Dim newRange() As String = newChan.Split("-")
                    Dim J As Integer
                    For J = 0 To newRange.GetUpperBound(0)
                        If IsNumeric(newRange(J)) = False Then
                            MsgBox("Invalid entry, please ensure that the entry is a numeric value.")
                            txtChannel.Text = ""
                            Exit Sub
                        End If
                    Next
                    Dim ChanRange1 As Integer = CType(newRange(0), Integer)
                    Dim ChanRange2 As Integer = CType(newRange(newRange.GetUpperBound(0)), Integer)
                    For J = ChanRange1 To ChanRange2
                        If J <> 0 And J < 513 Then
                            ChannelsToAdd.Add(J)
                        End If
                    Next
                    HasRange = True
                End If
                ' With commas alone, every piece is validated before any is added. A trailing
                ' comma, as in "3,5,", leaves an empty piece that fails IsNumeric and rejects the
                ' whole entry.
                If InStr(newChan, ",") <> 0 Then
                    newChans = newChan.Split(",")
                    Dim J As Integer
                    For J = 0 To newChans.GetUpperBound(0)
                        If IsNumeric(newChans(J)) = False Then
                            MsgBox("Invalid entry, please ensure that the entry is a numeric value.")
                            txtChannel.Text = ""
                            Exit Sub
                        End If
                    Next
                    For J = 0 To newChans.GetUpperBound(0)
                        If CType(newChans(J), Double) <> 0 And CType(newChans(J), Double) < 513 Then
                            ChannelsToAdd.Add(CType(newChans(J), Integer))
                        End If
                    Next
                    HasRange = True
                End If
                ' With neither separator, the whole text is one channel. Invalid text shows the
                ' message but does not Exit Sub; it falls through to the empty-list exit below. A
                ' 0 or a value above 512 is ignored with no message.
                If HasRange = False Then
                    If IsNumeric(newChan) = True Then
                        If CType(newChan, Double) <> 0 And CType(newChan, Double) < 513 Then
                            ChannelsToAdd.Add(CType(newChan, Integer))
                            txtChannel.Text = ""
                        End If
                    Else
                        MsgBox("Invalid entry, please ensure that the entry is a numeric value.")
                    End If
                End If
            End If
        End If
        ' Reached by every path that did not exit early, including the single-number path, which
        ' has already cleared the box.
        txtChannel.Text = ""
        ' If nothing valid was parsed, the method returns here before any submaster list, tracking
        ' list, Main list or INI entry is touched.
        If ChannelsToAdd.Count = 0 Then Exit Sub
        For I = 0 To ChannelsToAdd.Count - 1
            ' Only the selected submaster's lists change. If the selection matches none of
            ' "Submaster 1" to "Submaster 15", no submaster changes, yet the tracking below still
            ' runs for each channel.
            If lstSubmasters.SelectedItem = "Submaster 1" Then
                ' SubArr1 and SubPerc1 are parallel: a channel's level sits at the same index as
                ' the channel. A new channel is appended to both lists, and a channel already
                ' present has its level overwritten at its IndexOf position. The level is the
                ' trackbar value over 100, so 75 gives 0.75; a trackbar at 0 stores 0.
                If Not SubArr1.Contains(ChannelsToAdd(I)) Then
                    SubArr1.Add(ChannelsToAdd(I))
                    If trkValue.Value <> 0 Then
                        SubPerc1.Add(trkValue.Value / 100)
                    Else
                        SubPerc1.Add(0)
                    End If
                Else
                    If trkValue.Value <> 0 Then
                        SubPerc1(SubArr1.IndexOf(ChannelsToAdd(I))) = trkValue.Value / 100
                    Else
                        SubPerc1(SubArr1.IndexOf(ChannelsToAdd(I))) = 0
                    End If
                End If
            ElseIf lstSubmasters.SelectedItem = "Submaster 2" Then
                ' The same add-or-update pattern on a parallel pair repeats for each submaster
                ' through 15; only the list names differ.
                If Not SubArr2.Contains(ChannelsToAdd(I)) Then
                    SubArr2.Add(ChannelsToAdd(I))
                    If trkValue.Value <> 0 Then
                        SubPerc2.Add(trkValue.Value / 100)
                    Else
                        SubPerc2.Add(0)
                    End If
                Else
                    If trkValue.Value <> 0 Then
                        SubPerc2(SubArr2.IndexOf(ChannelsToAdd(I))) = trkValue.Value / 100
                    Else
                        SubPerc2(SubArr2.IndexOf(ChannelsToAdd(I))) = 0
                    End If
                End If
            ElseIf lstSubmasters.SelectedItem = "Submaster 3" Then
                If Not SubArr3.Contains(ChannelsToAdd(I)) Then
                    SubArr3.Add(ChannelsToAdd(I))
                    If trkValue.Value <> 0 Then
                        SubPerc3.Add(trkValue.Value / 100)
                    Else
                        SubPerc3.Add(0)
                    End If
                Else
                    If trkValue.Value <> 0 Then
                        SubPerc3(SubArr3.IndexOf(ChannelsToAdd(I))) = trkValue.Value / 100
                    Else
                        SubPerc3(SubArr3.IndexOf(ChannelsToAdd(I))) = 0
                    End If
                End If
            ElseIf lstSubmasters.SelectedItem = "Submaster 4" Then
                If Not SubArr4.Contains(ChannelsToAdd(I)) Then
                    SubArr4.Add(ChannelsToAdd(I))
                    If trkValue.Value <> 0 Then
                        SubPerc4.Add(trkValue.Value / 100)
                    Else
                        SubPerc4.Add(0)
                    End If
                Else
                    If trkValue.Value <> 0 Then
                        SubPerc4(SubArr4.IndexOf(ChannelsToAdd(I))) = trkValue.Value / 100
                    Else
                        SubPerc4(SubArr4.IndexOf(ChannelsToAdd(I))) = 0
                    End If
                End If
            ElseIf lstSubmasters.SelectedItem = "Submaster 5" Then
                If Not SubArr5.Contains(ChannelsToAdd(I)) Then
                    SubArr5.Add(ChannelsToAdd(I))
                    If trkValue.Value <> 0 Then
                        SubPerc5.Add(trkValue.Value / 100)
                    Else
                        SubPerc5.Add(0)
                    End If
                Else
                    If trkValue.Value <> 0 Then
                        SubPerc5(SubArr5.IndexOf(ChannelsToAdd(I))) = trkValue.Value / 100
                    Else
                        SubPerc5(SubArr5.IndexOf(ChannelsToAdd(I))) = 0
                    End If
                End If
            ElseIf lstSubmasters.SelectedItem = "Submaster 6" Then
                If Not SubArr6.Contains(ChannelsToAdd(I)) Then
                    SubArr6.Add(ChannelsToAdd(I))
                    If trkValue.Value <> 0 Then
                        SubPerc6.Add(trkValue.Value / 100)
                    Else
                        SubPerc6.Add(0)
                    End If
                Else
                    If trkValue.Value <> 0 Then
                        SubPerc6(SubArr6.IndexOf(ChannelsToAdd(I))) = trkValue.Value / 100
                    Else
                        SubPerc6(SubArr6.IndexOf(ChannelsToAdd(I))) = 0
                    End If
                End If
            ElseIf lstSubmasters.SelectedItem = "Submaster 7" Then
                If Not SubArr7.Contains(ChannelsToAdd(I)) Then
                    SubArr7.Add(ChannelsToAdd(I))
                    If trkValue.Value <> 0 Then
                        SubPerc7.Add(trkValue.Value / 100)
                    Else
                        SubPerc7.Add(0)
                    End If
                Else
                    If trkValue.Value <> 0 Then
                        SubPerc7(SubArr7.IndexOf(ChannelsToAdd(I))) = trkValue.Value / 100
                    Else
                        SubPerc7(SubArr7.IndexOf(ChannelsToAdd(I))) = 0
                    End If
                End If
            ElseIf lstSubmasters.SelectedItem = "Submaster 8" Then
                If Not SubArr8.Contains(ChannelsToAdd(I)) Then
                    SubArr8.Add(ChannelsToAdd(I))
                    If trkValue.Value <> 0 Then
                        SubPerc8.Add(trkValue.Value / 100)
                    Else
                        SubPerc8.Add(0)
                    End If
                Else
                    If trkValue.Value <> 0 Then
                        SubPerc8(SubArr8.IndexOf(ChannelsToAdd(I))) = trkValue.Value / 100
                    Else
                        SubPerc8(SubArr8.IndexOf(ChannelsToAdd(I))) = 0
                    End If
                End If
            ElseIf lstSubmasters.SelectedItem = "Submaster 9" Then
                If Not SubArr9.Contains(ChannelsToAdd(I)) Then
                    SubArr9.Add(ChannelsToAdd(I))
                    If trkValue.Value <> 0 Then
                        SubPerc9.Add(trkValue.Value / 100)
                    Else
                        SubPerc9.Add(0)
                    End If
                Else
                    If trkValue.Value <> 0 Then
                        SubPerc9(SubArr9.IndexOf(ChannelsToAdd(I))) = trkValue.Value / 100
                    Else
                        SubPerc9(SubArr9.IndexOf(ChannelsToAdd(I))) = 0
                    End If
                End If
            ElseIf lstSubmasters.SelectedItem = "Submaster 10" Then
                If Not SubArr10.Contains(ChannelsToAdd(I)) Then
                    SubArr10.Add(ChannelsToAdd(I))
                    If trkValue.Value <> 0 Then
                        SubPerc10.Add(trkValue.Value / 100)
                    Else
                        SubPerc10.Add(0)
                    End If
                Else
                    If trkValue.Value <> 0 Then
                        SubPerc10(SubArr10.IndexOf(ChannelsToAdd(I))) = trkValue.Value / 100
                    Else
                        SubPerc10(SubArr10.IndexOf(ChannelsToAdd(I))) = 0
                    End If
                End If
            ElseIf lstSubmasters.SelectedItem = "Submaster 11" Then
                If Not SubArr11.Contains(ChannelsToAdd(I)) Then
                    SubArr11.Add(ChannelsToAdd(I))
                    If trkValue.Value <> 0 Then
                        SubPerc11.Add(trkValue.Value / 100)
                    Else
                        SubPerc11.Add(0)
                    End If
                Else
                    If trkValue.Value <> 0 Then
                        SubPerc11(SubArr11.IndexOf(ChannelsToAdd(I))) = trkValue.Value / 100
                    Else
                        SubPerc11(SubArr11.IndexOf(ChannelsToAdd(I))) = 0
                    End If
                End If
            ElseIf lstSubmasters.SelectedItem = "Submaster 12" Then
                If Not SubArr12.Contains(ChannelsToAdd(I)) Then
                    SubArr12.Add(ChannelsToAdd(I))
                    If trkValue.Value <> 0 Then
                        SubPerc12.Add(trkValue.Value / 100)
                    Else
                        SubPerc12.Add(0)
                    End If
                Else
                    If trkValue.Value <> 0 Then
                        SubPerc12(SubArr12.IndexOf(ChannelsToAdd(I))) = trkValue.Value / 100
                    Else
                        SubPerc12(SubArr12.IndexOf(ChannelsToAdd(I))) = 0
                    End If
                End If
            ElseIf lstSubmasters.SelectedItem = "Submaster 13" Then
                If Not SubArr13.Contains(ChannelsToAdd(I)) Then
                    SubArr13.Add(ChannelsToAdd(I))
                    If trkValue.Value <> 0 Then
                        SubPerc13.Add(trkValue.Value / 100)
                    Else
                        SubPerc13.Add(0)
                    End If
                Else
                    If trkValue.Value <> 0 Then
                        SubPerc13(SubArr13.IndexOf(ChannelsToAdd(I))) = trkValue.Value / 100
                    Else
                        SubPerc13(SubArr13.IndexOf(ChannelsToAdd(I))) = 0
                    End If
                End If
            ElseIf lstSubmasters.SelectedItem = "Submaster 14" Then
                If Not SubArr14.Contains(ChannelsToAdd(I)) Then
                    SubArr14.Add(ChannelsToAdd(I))
                    If trkValue.Value <> 0 Then
                        SubPerc14.Add(trkValue.Value / 100)
                    Else
                        SubPerc14.Add(0)
                    End If
                Else
                    If trkValue.Value <> 0 Then
                        SubPerc14(SubArr14.IndexOf(ChannelsToAdd(I))) = trkValue.Value / 100
                    Else
                        SubPerc14(SubArr14.IndexOf(ChannelsToAdd(I))) = 0
                    End If
                End If
            ElseIf lstSubmasters.SelectedItem = "Submaster 15" Then
                If Not SubArr15.Contains(ChannelsToAdd(I)) Then
                    SubArr15.Add(ChannelsToAdd(I))
                    If trkValue.Value <> 0 Then
                        SubPerc15.Add(trkValue.Value / 100)
                    Else
                        SubPerc15.Add(0)
                    End If
                Else
                    If trkValue.Value <> 0 Then
                        SubPerc15(SubArr15.IndexOf(ChannelsToAdd(I))) = trkValue.Value / 100
                    Else
                        SubPerc15(SubArr15.IndexOf(ChannelsToAdd(I))) = 0
                    End If
                End If
            End If
            ' Tracking runs whether or not the channel was new to the submaster, so re-entering a
            ' channel on the same submaster counts too. The first patch puts the channel in
            ' DoubleCheck, the second puts it in DoubleList with count 1, and each later patch
            ' raises the count. Example: channel 5 added to Submasters 1, 2 and 3 gives
            ' DoubleCheck [5], DoubleList [5], DoubleCount [2].
            If DoubleCheck.Contains(ChannelsToAdd(I)) And Not DoubleList.Contains(ChannelsToAdd(I)) Then
                DoubleList.Add(ChannelsToAdd(I))
                DoubleCount.Add(1)
            ElseIf DoubleCheck.Contains(ChannelsToAdd(I)) And DoubleList.Contains(ChannelsToAdd(I)) Then
                DoubleCount(DoubleList.IndexOf(ChannelsToAdd(I))) += 1
            ElseIf Not DoubleCheck.Contains(ChannelsToAdd(I)) Then
                DoubleCheck.Add(ChannelsToAdd(I))
            End If
        Next
        ' Main receives the doubled channels before its value lists are rebuilt to DoubleList's
        ' count below.
        Main.ArrDoubleChannels = DoubleList
        ' Values1 to Values3 and the RankChange lists are rebuilt with one zero per doubled
        ' channel, so their lengths match DoubleList.
        Main.Values2.Clear()
        Main.Values1.Clear()
        Main.Values3.Clear()
        Main.RankChange1.Clear()
        Main.RankChange2.Clear()
        Main.RankChange3.Clear()
        For I = 0 To DoubleList.Count - 1
            Main.Values2.Add(0)
            Main.Values1.Add(0)
            Main.Values3.Add(0)
            Main.RankChange1.Add(0)
            Main.RankChange2.Add(0)
            Main.RankChange3.Add(0)
        Next
        ' The three entries are deleted before rewriting, so no key left from an earlier, longer
        ' list remains. Keys are the list indexes 0 to Count-1, with the channel number or count
        ' as the value.
        INIDelete(App_Path() + "Settings.ini", "Doubles")
        INIDelete(App_Path() + "Settings.ini", "DBLCount")
        INIDelete(App_Path() + "Settings.ini", "ChannelsUsed")
        If DoubleCheck.Count > 0 Then
            For I = 0 To DoubleCheck.Count - 1
                INIWrite(App_Path() + "Settings.ini", "ChannelsUsed", I, DoubleCheck(I))
            Next
        End If
        If DoubleList.Count > 0 Then
            For I = 0 To DoubleList.Count - 1
                ' Doubles and DBLCount are written under the same index key, so each channel and
                ' its count stay paired in the file as they are in memory.
                INIWrite(App_Path() + "Settings.ini", "Doubles", I, DoubleList(I))
                INIWrite(App_Path() + "Settings.ini", "DBLCount", I, DoubleCount(I))
            Next
        End If
        ' Runs last, after the submaster lists, tracking lists, Main's lists and Settings.ini have
        ' all been updated.
        UpdateStatus()
    End Sub

    Private Sub txtChannel_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtChannel.KeyPress
        ' Permits only digits, "-", "," and backspace (character code 8), the characters the Add
        ' parser splits on or converts.
        If e.KeyChar = "0" Or e.KeyChar = "1" Or e.KeyChar = "2" Or _
                    e.KeyChar = "3" Or e.KeyChar = "4" Or e.KeyChar = "5" Or _
                    e.KeyChar = "6" Or e.KeyChar = "7" Or e.KeyChar = "8" Or _
                    e.KeyChar = "9" Or e.KeyChar = "-" Or e.KeyChar = "," Or _
                    Asc(e.KeyChar) = 8 Then

        Else
            ' Any other key is replaced with a null character so it is not inserted. Pasted text
            ' does not go through KeyPress, so in that case only the IsNumeric checks in
            ' btnAdd_Click reject bad characters.
            e.KeyChar = ChrW(0)
        End If
    End Sub

    Private Sub txtChannel_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtChannel.TextChanged

    End Sub

    ''' <summary>
    ''' On disposal the same three entries are deleted and rewritten from the current lists, just as
    ''' at the end of btnAdd_Click, so the file matches the lists as they stand when the form goes
    ''' away.
    ''' </summary>
    Private Sub Patch_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        INIDelete(App_Path() + "Settings.ini", "Doubles")
        INIDelete(App_Path() + "Settings.ini", "DBLCount")
        INIDelete(App_Path() + "Settings.ini", "ChannelsUsed")
        Dim I As Integer

        If DoubleCheck.Count > 0 Then
            For I = 0 To DoubleCheck.Count - 1
                INIWrite(App_Path() + "Settings.ini", "ChannelsUsed", I, DoubleCheck(I))
            Next
        End If
        If DoubleList.Count > 0 Then
            For I = 0 To DoubleList.Count - 1
                INIWrite(App_Path() + "Settings.ini", "Doubles", I, DoubleList(I))
                INIWrite(App_Path() + "Settings.ini", "DBLCount", I, DoubleCount(I))
            Next
        End If
        ' Called only after the INI entries have been rewritten.
        Main.UpdateSubmasters()
    End Sub
End Class
