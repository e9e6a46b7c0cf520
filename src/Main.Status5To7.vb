' Turns three submaster level displays into DMX output. Whenever the text of Status5, Status6 or
' Status7 changes, its percentage (or "FL" for full) is scaled to 0–255 and multiplied by each
' channel's factor in the matching ChanPerc list. The result is written into the shared DMXArr
' frame, which is then sent whole on port 0. Channels listed in ArrDoubleChannels can be driven by
' several submasters, so for each of them the handlers share three value slots (Values1–3) and
' three owner slots (RankChange1–3, holding the submaster number). The handlers reorder these
' slots so the top one feeds the output, and they run the same branch chain with only the rank and
' lists differing, so a change to one must be copied to the others.
Partial Public Class Main
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Recomputes every channel of submaster 5; StatusRank 5 is the tag stored in the RankChange
    ''' slots to mark the entries this fader owns.
    ''' </summary>
    Private Sub Status5_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Status5.TextChanged
        Dim Level As Integer
        Dim i As Integer
        Dim StatusRank As Integer = 5
        Dim ArrIndex As Integer
        Dim DMXValue As Integer
        ' "FL" maps straight to 255; any other text must convert to a number or the conversion
        ' throws. Math.Round uses banker's rounding, so 50 gives 127.5, which rounds to 128, and
        ' 100 gives 255.
        If Not Status5.Text = "FL" Then
            Level = Math.Round((Int(Status5.Text) / 100 * 255), 0)
        Else
            Level = 255
        End If
        ' SubArr5 and ChanPerc5 are read in step, so entry i of each must describe the same
        ' channel.
        For i = 0 To SubArr5.Count - 1
            If ArrDoubleChannels.Contains(CInt(SubArr5(i))) Then
                ' The position in ArrDoubleChannels selects the entry in the six parallel slot
                ' arrays, so those arrays must match ArrDoubleChannels in length and order.
                ArrIndex = ArrDoubleChannels.IndexOf(CInt(SubArr5(i)))
                DMXValue = ChanPerc5(i) * Level
                ' Branches are tried in order and the first match wins, so when several conditions
                ' hold the earlier case decides. This case lifts the fader from the bottom slot to
                ' the top and pushes the other two down. Example: slots 200 (owner 6), 100 (owner
                ' 7), 0 (owner 5); Status5 at 80% with a factor of 1 gives 204, which becomes the
                ' top above 200 and 100, and 204 is sent.
                If DMXValue >= Values1(ArrIndex) And RankChange3(ArrIndex) = StatusRank Then

                    Values3(ArrIndex) = Values2(ArrIndex)
                    Values2(ArrIndex) = Values1(ArrIndex)
                    Values1(ArrIndex) = DMXValue

                    RankChange3(ArrIndex) = RankChange2(ArrIndex)
                    RankChange2(ArrIndex) = RankChange1(ArrIndex)
                    RankChange1(ArrIndex) = StatusRank

                    ' Channel numbers are 1-based while DMXArr is 0-based, hence the minus one.
                    DMXArr(SubArr5(i) - 1) = DMXValue

                ElseIf DMXValue <= Values3(ArrIndex) And RankChange1(ArrIndex) = StatusRank Then

                    Values1(ArrIndex) = Values2(ArrIndex)
                    Values2(ArrIndex) = Values3(ArrIndex)
                    Values3(ArrIndex) = DMXValue

                    RankChange1(ArrIndex) = RankChange2(ArrIndex)
                    RankChange2(ArrIndex) = RankChange3(ArrIndex)
                    RankChange3(ArrIndex) = StatusRank

                    DMXArr(SubArr5(i) - 1) = Values1(ArrIndex)

                ElseIf DMXValue >= Values1(ArrIndex) And RankChange1(ArrIndex) <> StatusRank Then

                    ' It takes the top from a lower slot. The old top moves to slot 2, and slot 2's
                    ' previous value and owner to slot 3 unless they were this fader's own.
                    If RankChange2(ArrIndex) <> StatusRank Then Values3(ArrIndex) = Values2(ArrIndex) : RankChange3(ArrIndex) = RankChange2(ArrIndex)
                    Values2(ArrIndex) = Values1(ArrIndex)
                    Values1(ArrIndex) = DMXValue

                    RankChange2(ArrIndex) = RankChange1(ArrIndex)
                    RankChange1(ArrIndex) = StatusRank

                    DMXArr(SubArr5(i) - 1) = DMXValue

                ElseIf DMXValue >= Values2(ArrIndex) And RankChange1(ArrIndex) = StatusRank Then

                    Values1(ArrIndex) = DMXValue

                    DMXArr(SubArr5(i) - 1) = DMXValue

                ElseIf DMXValue >= Values2(ArrIndex) And RankChange2(ArrIndex) <> StatusRank Then

                    Values3(ArrIndex) = Values2(ArrIndex)
                    Values2(ArrIndex) = DMXValue

                    RankChange3(ArrIndex) = RankChange2(ArrIndex)
                    RankChange2(ArrIndex) = StatusRank

                ElseIf DMXValue >= Values3(ArrIndex) And RankChange2(ArrIndex) = StatusRank Then

                    Values2(ArrIndex) = DMXValue

                ElseIf DMXValue >= Values3(ArrIndex) And RankChange1(ArrIndex) = StatusRank Then

                    Values1(ArrIndex) = Values2(ArrIndex)
                    Values2(ArrIndex) = DMXValue


                    RankChange1(ArrIndex) = RankChange2(ArrIndex)
                    RankChange2(ArrIndex) = StatusRank

                    DMXArr(SubArr5(i) - 1) = Values1(ArrIndex)

                ElseIf DMXValue <= Values3(ArrIndex) And RankChange2(ArrIndex) = StatusRank Then

                    Values2(ArrIndex) = Values3(ArrIndex)
                    Values3(ArrIndex) = DMXValue

                    RankChange2(ArrIndex) = RankChange3(ArrIndex)
                    RankChange3(ArrIndex) = StatusRank
                Else
                    Values3(ArrIndex) = DMXValue

                    RankChange3(ArrIndex) = StatusRank
                End If
            Else
                ' Channels that are not shared are written directly, so whichever submaster
                ' changed last sets them.
                DMXArr(SubArr5(i) - 1) = Level * ChanPerc5(i)
            End If

        Next
        '/DMX
        ' The whole frame goes out on port 0, so channels of the other submasters are resent with
        ' their last values.
        Call OpenDmx.Set_DMX(0, DMXArr)
    End Sub

    ''' <summary>
    ''' Same algorithm as Status5_TextChanged with rank 6 and the SubArr6 and ChanPerc6 lists; both
    ''' handlers edit the same slot arrays, which is how a channel shared by submasters 5 and 6 is
    ''' decided between them.
    ''' </summary>
    Private Sub Status6_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Status6.TextChanged
        Dim Level As Integer
        Dim i As Integer
        Dim StatusRank As Integer = 6
        Dim ArrIndex As Integer
        Dim DMXValue As Integer
        If Not Status6.Text = "FL" Then
            Level = Math.Round((Int(Status6.Text) / 100 * 255), 0)
        Else
            Level = 255
        End If
        For i = 0 To SubArr6.Count - 1
            If ArrDoubleChannels.Contains(CInt(SubArr6(i))) Then
                ArrIndex = ArrDoubleChannels.IndexOf(CInt(SubArr6(i)))
                DMXValue = ChanPerc6(i) * Level
                ' The cases mirror those for submaster 5 and must stay in the same order, because
                ' the order decides which case wins when several conditions hold.
                If DMXValue >= Values1(ArrIndex) And RankChange3(ArrIndex) = StatusRank Then

                    Values3(ArrIndex) = Values2(ArrIndex)
                    Values2(ArrIndex) = Values1(ArrIndex)
                    Values1(ArrIndex) = DMXValue

                    RankChange3(ArrIndex) = RankChange2(ArrIndex)
                    RankChange2(ArrIndex) = RankChange1(ArrIndex)
                    RankChange1(ArrIndex) = StatusRank

                    DMXArr(SubArr6(i) - 1) = DMXValue

                ElseIf DMXValue <= Values3(ArrIndex) And RankChange1(ArrIndex) = StatusRank Then

                    Values1(ArrIndex) = Values2(ArrIndex)
                    Values2(ArrIndex) = Values3(ArrIndex)
                    Values3(ArrIndex) = DMXValue

                    RankChange1(ArrIndex) = RankChange2(ArrIndex)
                    RankChange2(ArrIndex) = RankChange3(ArrIndex)
                    RankChange3(ArrIndex) = StatusRank

                    DMXArr(SubArr6(i) - 1) = Values1(ArrIndex)

                ElseIf DMXValue >= Values1(ArrIndex) And RankChange1(ArrIndex) <> StatusRank Then

                    ' Skipping the copy when this fader already held slot 2 keeps it from
                    ' occupying two slots at once.
                    If RankChange2(ArrIndex) <> StatusRank Then Values3(ArrIndex) = Values2(ArrIndex) : RankChange3(ArrIndex) = RankChange2(ArrIndex)
                    Values2(ArrIndex) = Values1(ArrIndex)
                    Values1(ArrIndex) = DMXValue

                    RankChange2(ArrIndex) = RankChange1(ArrIndex)
                    RankChange1(ArrIndex) = StatusRank

                    DMXArr(SubArr6(i) - 1) = DMXValue

                ElseIf DMXValue >= Values2(ArrIndex) And RankChange1(ArrIndex) = StatusRank Then

                    Values1(ArrIndex) = DMXValue

                    DMXArr(SubArr6(i) - 1) = DMXValue

                ElseIf DMXValue >= Values2(ArrIndex) And RankChange2(ArrIndex) <> StatusRank Then

                    Values3(ArrIndex) = Values2(ArrIndex)
                    Values2(ArrIndex) = DMXValue

                    RankChange3(ArrIndex) = RankChange2(ArrIndex)
                    RankChange2(ArrIndex) = StatusRank

                ElseIf DMXValue >= Values3(ArrIndex) And RankChange2(ArrIndex) = StatusRank Then

                    Values2(ArrIndex) = DMXValue

                ElseIf DMXValue >= Values3(ArrIndex) And RankChange1(ArrIndex) = StatusRank Then

                    Values1(ArrIndex) = Values2(ArrIndex)
                    Values2(ArrIndex) = DMXValue


                    RankChange1(ArrIndex) = RankChange2(ArrIndex)
                    RankChange2(ArrIndex) = StatusRank

                    DMXArr(SubArr6(i) - 1) = Values1(ArrIndex)

                ElseIf DMXValue <= Values3(ArrIndex) And RankChange2(ArrIndex) = StatusRank Then

                    Values2(ArrIndex) = Values3(ArrIndex)
                    Values3(ArrIndex) = DMXValue

                    RankChange2(ArrIndex) = RankChange3(ArrIndex)
                    RankChange3(ArrIndex) = StatusRank
                Else
                    Values3(ArrIndex) = DMXValue

                    RankChange3(ArrIndex) = StatusRank
                End If
            Else
                ' DMXArr is shared by all handlers, so this value persists until some handler
                ' writes the channel again.
                DMXArr(SubArr6(i) - 1) = Level * ChanPerc6(i)
            End If

        Next
        '/DMX
        Call OpenDmx.Set_DMX(0, DMXArr)
    End Sub

    ''' <summary>
    ''' Same algorithm again with rank 7 and the SubArr7 and ChanPerc7 lists.
    ''' </summary>
    Private Sub Status7_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Status7.TextChanged
        Dim Level As Integer
        Dim i As Integer
        Dim StatusRank As Integer = 7
        Dim ArrIndex As Integer
        Dim DMXValue As Integer
        If Not Status7.Text = "FL" Then
            Level = Math.Round((Int(Status7.Text) / 100 * 255), 0)
        Else
            Level = 255
        End If
        For i = 0 To SubArr7.Count - 1
            If ArrDoubleChannels.Contains(CInt(SubArr7(i))) Then
                ArrIndex = ArrDoubleChannels.IndexOf(CInt(SubArr7(i)))
                ' The rank 7 tag is what separates this fader's slot entries from those of
                ' submasters 5 and 6; two handlers using the same rank would be treated as one
                ' owner.
                DMXValue = ChanPerc7(i) * Level
                If DMXValue >= Values1(ArrIndex) And RankChange3(ArrIndex) = StatusRank Then

                    Values3(ArrIndex) = Values2(ArrIndex)
                    Values2(ArrIndex) = Values1(ArrIndex)
                    Values1(ArrIndex) = DMXValue

                    RankChange3(ArrIndex) = RankChange2(ArrIndex)
                    RankChange2(ArrIndex) = RankChange1(ArrIndex)
                    RankChange1(ArrIndex) = StatusRank

                    DMXArr(SubArr7(i) - 1) = DMXValue

                ElseIf DMXValue <= Values3(ArrIndex) And RankChange1(ArrIndex) = StatusRank Then

                    Values1(ArrIndex) = Values2(ArrIndex)
                    Values2(ArrIndex) = Values3(ArrIndex)
                    Values3(ArrIndex) = DMXValue

                    RankChange1(ArrIndex) = RankChange2(ArrIndex)
                    RankChange2(ArrIndex) = RankChange3(ArrIndex)
                    RankChange3(ArrIndex) = StatusRank

                    DMXArr(SubArr7(i) - 1) = Values1(ArrIndex)

                ElseIf DMXValue >= Values1(ArrIndex) And RankChange1(ArrIndex) <> StatusRank Then

                    If RankChange2(ArrIndex) <> StatusRank Then Values3(ArrIndex) = Values2(ArrIndex) : RankChange3(ArrIndex) = RankChange2(ArrIndex)
                    Values2(ArrIndex) = Values1(ArrIndex)
                    Values1(ArrIndex) = DMXValue

                    RankChange2(ArrIndex) = RankChange1(ArrIndex)
                    RankChange1(ArrIndex) = StatusRank

                    DMXArr(SubArr7(i) - 1) = DMXValue

                ElseIf DMXValue >= Values2(ArrIndex) And RankChange1(ArrIndex) = StatusRank Then

                    Values1(ArrIndex) = DMXValue

                    DMXArr(SubArr7(i) - 1) = DMXValue

                ElseIf DMXValue >= Values2(ArrIndex) And RankChange2(ArrIndex) <> StatusRank Then

                    Values3(ArrIndex) = Values2(ArrIndex)
                    Values2(ArrIndex) = DMXValue

                    RankChange3(ArrIndex) = RankChange2(ArrIndex)
                    RankChange2(ArrIndex) = StatusRank

                ElseIf DMXValue >= Values3(ArrIndex) And RankChange2(ArrIndex) = StatusRank Then

                    Values2(ArrIndex) = DMXValue

                ElseIf DMXValue >= Values3(ArrIndex) And RankChange1(ArrIndex) = StatusRank Then

                    Values1(ArrIndex) = Values2(ArrIndex)
                    Values2(ArrIndex) = DMXValue


                    RankChange1(ArrIndex) = RankChange2(ArrIndex)
                    RankChange2(ArrIndex) = StatusRank

                    ' The output switches to the entry that was in slot 2 before the swap.
                    DMXArr(SubArr7(i) - 1) = Values1(ArrIndex)

                ElseIf DMXValue <= Values3(ArrIndex) And RankChange2(ArrIndex) = StatusRank Then

                    Values2(ArrIndex) = Values3(ArrIndex)
                    Values3(ArrIndex) = DMXValue

                    RankChange2(ArrIndex) = RankChange3(ArrIndex)
                    RankChange3(ArrIndex) = StatusRank
                Else
                    ' As in the other handlers, this fallback only replaces the bottom entry.
                    Values3(ArrIndex) = DMXValue

                    RankChange3(ArrIndex) = StatusRank
                End If
            Else
                DMXArr(SubArr7(i) - 1) = Level * ChanPerc7(i)
            End If

        Next
        '/DMX

        Call OpenDmx.Set_DMX(0, DMXArr)
    End Sub

End Class
