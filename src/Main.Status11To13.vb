Partial Public Class Main
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rescales every channel of submaster 11 whenever its display text changes. Shared channels
    ''' are re-ranked against the other submasters.
    ''' </summary>
    Private Sub Status11_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Status11.TextChanged
        ' Brightness is the submaster level on the 0 to 255 output scale, taken from the text the
        ' status window shows.
        Dim Brightness As Integer
        Dim SubI, ArrIndex, FinalValue As Integer
        ' Identifies this submaster in the RankChange slots. It must differ from the 12 and 13
        ' used by the other handlers.
        Dim StatusRank As Integer = 11
        ' The text changes when the master fader moves, when a bump key sets "FL", and when
        ' releasing the bump puts the saved text back. Each of these rescales every channel of
        ' this submaster.
        If Not Status11.Text = "FL" Then
            ' Text other than "FL" must convert to a number. Math.Round rounds halves to even, so
            ' "50" gives 127.5, stored as 128, and "FL" gives 255.
            Brightness = Math.Round((Int(Status11.Text) / 100) * 255, 0)
        Else
            Brightness = 255
        End If
        ' SubArr11 lists this submaster's channel numbers and ChanPerc11 holds the scale for each,
        ' read at the same index SubI.
        For SubI = 0 To SubArr11.Count - 1
            ' Shared channels keep three slots for each entry of ArrDoubleChannels. Values1 to
            ' Values3 hold the top, middle and bottom levels, and RankChange1 to RankChange3 hold
            ' the rank of the submaster in each slot; Main_Load starts every slot at 0. The
            ' channel outputs Values1, so the top submaster sets it.
            If ArrDoubleChannels.Contains(CInt(SubArr11(SubI))) Then
                ' IndexOf returns the first match. The same index addresses all six slot lists,
                ' which Main_Load sizes to match DoubleList, the very list ArrDoubleChannels
                ' points to.
                ArrIndex = ArrDoubleChannels.IndexOf(CInt(SubArr11(SubI)))
                ' The product is stored as an Integer and later in a Byte, so it must stay within
                ' 0 to 255.
                FinalValue = ChanPerc11(SubI) * Brightness
                ' Branch order matters: each test relies on the earlier ones having failed. A tie
                ' with the slot above moves this submaster up. Here the lowest submaster rises to
                ' the top and its level is output.
                If FinalValue >= Values1(ArrIndex) And RankChange3(ArrIndex) = StatusRank Then
                    ' This submaster was in the bottom slot and now meets or beats the top, so the
                    ' other two each move down one and it takes the top.
                    Values3(ArrIndex) = Values2(ArrIndex)
                    Values2(ArrIndex) = Values1(ArrIndex)
                    Values1(ArrIndex) = FinalValue
                    RankChange3(ArrIndex) = RankChange2(ArrIndex)
                    RankChange2(ArrIndex) = RankChange1(ArrIndex)
                    RankChange1(ArrIndex) = StatusRank
                    ' Channel numbers start at 1 here, so channel 1 is written to element 0.
                    DMXArr(SubArr11(SubI) - 1) = FinalValue
                ElseIf FinalValue <= Values3(ArrIndex) And RankChange1(ArrIndex) = StatusRank Then
                    ' This submaster was on top and fell to or below the bottom level, so the
                    ' lower two move up and the new top level is output.
                    Values1(ArrIndex) = Values2(ArrIndex)
                    Values2(ArrIndex) = Values3(ArrIndex)
                    Values3(ArrIndex) = FinalValue
                    RankChange1(ArrIndex) = RankChange2(ArrIndex)
                    RankChange2(ArrIndex) = RankChange3(ArrIndex)
                    RankChange3(ArrIndex) = StatusRank
                    DMXArr(SubArr11(SubI) - 1) = Values1(ArrIndex)
                ElseIf FinalValue >= Values1(ArrIndex) And RankChange1(ArrIndex) <> StatusRank Then
                    ' Reached only when this submaster is not on top. If it is absent, the middle
                    ' entry moves down and the old bottom is dropped; if it held the middle, the
                    ' bottom is kept and its own middle entry is overwritten by the old top. For
                    ' example, from empty slots, 11 at 128 lands here, giving 128, 0, 0 and output
                    ' 128; then 12 at 255 lands here too, giving 255, 128, 0.
                    If RankChange2(ArrIndex) <> StatusRank Then Values3(ArrIndex) = Values2(ArrIndex) : RankChange3(ArrIndex) = RankChange2(ArrIndex)
                    Values2(ArrIndex) = Values1(ArrIndex)
                    Values1(ArrIndex) = FinalValue
                    RankChange2(ArrIndex) = RankChange1(ArrIndex)
                    RankChange1(ArrIndex) = StatusRank
                    DMXArr(SubArr11(SubI) - 1) = FinalValue
                ElseIf FinalValue >= Values2(ArrIndex) And RankChange1(ArrIndex) = StatusRank Then
                    ' Still on top and at or above the middle level, so only its own value
                    ' changes.
                    Values1(ArrIndex) = FinalValue
                    DMXArr(SubArr11(SubI) - 1) = FinalValue
                ElseIf FinalValue >= Values2(ArrIndex) And RankChange2(ArrIndex) <> StatusRank Then
                    ' This submaster was at the bottom or absent and now reaches the middle. The
                    ' top is unchanged, so nothing is written to DMXArr.
                    Values3(ArrIndex) = Values2(ArrIndex)
                    Values2(ArrIndex) = FinalValue
                    RankChange3(ArrIndex) = RankChange2(ArrIndex)
                    RankChange2(ArrIndex) = StatusRank
                ElseIf FinalValue >= Values3(ArrIndex) And RankChange2(ArrIndex) = StatusRank Then
                    ' Already in the middle and below the top, since a top-beating level was
                    ' caught above, so only its level changes.
                    Values2(ArrIndex) = FinalValue
                ElseIf FinalValue >= Values3(ArrIndex) And RankChange1(ArrIndex) = StatusRank Then
                    ' On top but now between the bottom and middle levels, so it swaps with the
                    ' middle entry. For example, with 12 at 255 over 11 at 128, 12 falling to 51
                    ' lands here: 128 moves up and is output, and 12 takes the middle.
                    Values1(ArrIndex) = Values2(ArrIndex)
                    Values2(ArrIndex) = FinalValue
                    RankChange1(ArrIndex) = RankChange2(ArrIndex)
                    RankChange2(ArrIndex) = StatusRank
                    DMXArr(SubArr11(SubI) - 1) = Values1(ArrIndex)
                ElseIf FinalValue <= Values3(ArrIndex) And RankChange2(ArrIndex) = StatusRank Then
                    ' The middle entry dropped to or below the bottom, so the two swap places.
                    Values2(ArrIndex) = Values3(ArrIndex)
                    Values3(ArrIndex) = FinalValue
                    RankChange2(ArrIndex) = RankChange3(ArrIndex)
                    RankChange3(ArrIndex) = StatusRank
                Else
                    ' Any other case puts this submaster in the bottom slot, replacing whatever
                    ' was there. This covers a bottom entry that stays below the middle level and
                    ' an absent one arriving below it.
                    Values3(ArrIndex) = FinalValue
                    RankChange3(ArrIndex) = StatusRank
                End If
            Else
                ' An unshared channel takes this submaster's level directly, with no ranking.
                DMXArr(SubArr11(SubI) - 1) = Brightness * ChanPerc11(SubI)
            End If
        Next
        ' Sends the full array, including channels this submaster does not use.
        OpenDmx.Set_DMX(0, DMXArr)
    End Sub

    ''' <summary>
    ''' Same logic as Status11_TextChanged with rank 12. The three handlers share the slot arrays,
    ''' so a change to the ranking must be made in all of them alike.
    ''' </summary>
    Private Sub Status12_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Status12.TextChanged
        ' Follows the same rule as submaster 11: "FL" gives 255, and "07" gives 7/100*255 = 17.85,
        ' stored as 18.
        Dim Brightness As Integer
        Dim SubI, ArrIndex, FinalValue As Integer
        Dim StatusRank As Integer = 12
        If Not Status12.Text = "FL" Then
            Brightness = Math.Round((Int(Status12.Text) / 100) * 255, 0)
        Else
            Brightness = 255
        End If
        ' SubArr12 and ChanPerc12 are read in parallel by SubI, so entry n of each belongs to the
        ' same channel.
        For SubI = 0 To SubArr12.Count - 1
            If ArrDoubleChannels.Contains(CInt(SubArr12(SubI))) Then
                ArrIndex = ArrDoubleChannels.IndexOf(CInt(SubArr12(SubI)))
                FinalValue = ChanPerc12(SubI) * Brightness
                ' The slots are shared, so a move made by submaster 11 or 13 can push rank 12 into
                ' another slot, and these tests then find it there.
                If FinalValue >= Values1(ArrIndex) And RankChange3(ArrIndex) = StatusRank Then
                    Values3(ArrIndex) = Values2(ArrIndex)
                    Values2(ArrIndex) = Values1(ArrIndex)
                    Values1(ArrIndex) = FinalValue
                    RankChange3(ArrIndex) = RankChange2(ArrIndex)
                    RankChange2(ArrIndex) = RankChange1(ArrIndex)
                    RankChange1(ArrIndex) = StatusRank
                    DMXArr(SubArr12(SubI) - 1) = FinalValue
                ElseIf FinalValue <= Values3(ArrIndex) And RankChange1(ArrIndex) = StatusRank Then
                    Values1(ArrIndex) = Values2(ArrIndex)
                    Values2(ArrIndex) = Values3(ArrIndex)
                    Values3(ArrIndex) = FinalValue
                    RankChange1(ArrIndex) = RankChange2(ArrIndex)
                    RankChange2(ArrIndex) = RankChange3(ArrIndex)
                    RankChange3(ArrIndex) = StatusRank
                    DMXArr(SubArr12(SubI) - 1) = Values1(ArrIndex)
                ElseIf FinalValue >= Values1(ArrIndex) And RankChange1(ArrIndex) <> StatusRank Then
                    ' After this branch, rank 12 cannot sit in both the middle and the top: if it
                    ' held the middle, the old top overwrites that slot.
                    If RankChange2(ArrIndex) <> StatusRank Then Values3(ArrIndex) = Values2(ArrIndex) : RankChange3(ArrIndex) = RankChange2(ArrIndex)
                    Values2(ArrIndex) = Values1(ArrIndex)
                    Values1(ArrIndex) = FinalValue
                    RankChange2(ArrIndex) = RankChange1(ArrIndex)
                    RankChange1(ArrIndex) = StatusRank
                    DMXArr(SubArr12(SubI) - 1) = FinalValue
                ElseIf FinalValue >= Values2(ArrIndex) And RankChange1(ArrIndex) = StatusRank Then
                    ' No shift is needed because the new level is still at or above the middle
                    ' entry.
                    Values1(ArrIndex) = FinalValue
                    DMXArr(SubArr12(SubI) - 1) = FinalValue
                ElseIf FinalValue >= Values2(ArrIndex) And RankChange2(ArrIndex) <> StatusRank Then
                    Values3(ArrIndex) = Values2(ArrIndex)
                    Values2(ArrIndex) = FinalValue
                    RankChange3(ArrIndex) = RankChange2(ArrIndex)
                    RankChange2(ArrIndex) = StatusRank
                ElseIf FinalValue >= Values3(ArrIndex) And RankChange2(ArrIndex) = StatusRank Then
                    Values2(ArrIndex) = FinalValue
                ElseIf FinalValue >= Values3(ArrIndex) And RankChange1(ArrIndex) = StatusRank Then
                    Values1(ArrIndex) = Values2(ArrIndex)
                    Values2(ArrIndex) = FinalValue
                    RankChange1(ArrIndex) = RankChange2(ArrIndex)
                    RankChange2(ArrIndex) = StatusRank
                    ' The top changed hands, so the level of the submaster that moved up is what
                    ' the channel now outputs.
                    DMXArr(SubArr12(SubI) - 1) = Values1(ArrIndex)
                ElseIf FinalValue <= Values3(ArrIndex) And RankChange2(ArrIndex) = StatusRank Then
                    Values2(ArrIndex) = Values3(ArrIndex)
                    Values3(ArrIndex) = FinalValue
                    RankChange2(ArrIndex) = RankChange3(ArrIndex)
                    RankChange3(ArrIndex) = StatusRank
                Else
                    Values3(ArrIndex) = FinalValue
                    RankChange3(ArrIndex) = StatusRank
                End If
            Else
                ' Written as is, so on an unshared channel whichever submaster changed last sets
                ' the level.
                DMXArr(SubArr12(SubI) - 1) = Brightness * ChanPerc12(SubI)
            End If
        Next
        ' One send per text change, after every channel of submaster 12 has been set.
        OpenDmx.Set_DMX(0, DMXArr)
    End Sub

    ''' <summary>
    ''' Same logic as Status11_TextChanged with rank 13. The three handlers share the slot arrays,
    ''' so a change to the ranking must be made in all of them alike.
    ''' </summary>
    Private Sub Status13_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Status13.TextChanged
        ' Rank 13 is the third value stored in RankChange. With 0 marking an empty slot, the four
        ' values stay distinct.
        Dim Brightness As Integer
        Dim SubI, ArrIndex, FinalValue As Integer
        Dim StatusRank As Integer = 13
        If Not Status13.Text = "FL" Then
            Brightness = Math.Round((Int(Status13.Text) / 100) * 255, 0)
        Else
            Brightness = 255
        End If
        For SubI = 0 To SubArr13.Count - 1
            If ArrDoubleChannels.Contains(CInt(SubArr13(SubI))) Then
                ArrIndex = ArrDoubleChannels.IndexOf(CInt(SubArr13(SubI)))
                FinalValue = ChanPerc13(SubI) * Brightness
                ' Same branch order as the other two handlers; reordering here alone would let the
                ' three disagree on the slot layout.
                If FinalValue >= Values1(ArrIndex) And RankChange3(ArrIndex) = StatusRank Then
                    Values3(ArrIndex) = Values2(ArrIndex)
                    Values2(ArrIndex) = Values1(ArrIndex)
                    Values1(ArrIndex) = FinalValue
                    RankChange3(ArrIndex) = RankChange2(ArrIndex)
                    RankChange2(ArrIndex) = RankChange1(ArrIndex)
                    RankChange1(ArrIndex) = StatusRank
                    DMXArr(SubArr13(SubI) - 1) = FinalValue
                ElseIf FinalValue <= Values3(ArrIndex) And RankChange1(ArrIndex) = StatusRank Then
                    Values1(ArrIndex) = Values2(ArrIndex)
                    Values2(ArrIndex) = Values3(ArrIndex)
                    Values3(ArrIndex) = FinalValue
                    RankChange1(ArrIndex) = RankChange2(ArrIndex)
                    RankChange2(ArrIndex) = RankChange3(ArrIndex)
                    RankChange3(ArrIndex) = StatusRank
                    DMXArr(SubArr13(SubI) - 1) = Values1(ArrIndex)
                ElseIf FinalValue >= Values1(ArrIndex) And RankChange1(ArrIndex) <> StatusRank Then
                    If RankChange2(ArrIndex) <> StatusRank Then Values3(ArrIndex) = Values2(ArrIndex) : RankChange3(ArrIndex) = RankChange2(ArrIndex)
                    Values2(ArrIndex) = Values1(ArrIndex)
                    Values1(ArrIndex) = FinalValue
                    RankChange2(ArrIndex) = RankChange1(ArrIndex)
                    RankChange1(ArrIndex) = StatusRank
                    DMXArr(SubArr13(SubI) - 1) = FinalValue
                ElseIf FinalValue >= Values2(ArrIndex) And RankChange1(ArrIndex) = StatusRank Then
                    Values1(ArrIndex) = FinalValue
                    DMXArr(SubArr13(SubI) - 1) = FinalValue
                ElseIf FinalValue >= Values2(ArrIndex) And RankChange2(ArrIndex) <> StatusRank Then
                    Values3(ArrIndex) = Values2(ArrIndex)
                    Values2(ArrIndex) = FinalValue
                    RankChange3(ArrIndex) = RankChange2(ArrIndex)
                    RankChange2(ArrIndex) = StatusRank
                ElseIf FinalValue >= Values3(ArrIndex) And RankChange2(ArrIndex) = StatusRank Then
                    Values2(ArrIndex) = FinalValue
                ElseIf FinalValue >= Values3(ArrIndex) And RankChange1(ArrIndex) = StatusRank Then
                    Values1(ArrIndex) = Values2(ArrIndex)
                    Values2(ArrIndex) = FinalValue
                    RankChange1(ArrIndex) = RankChange2(ArrIndex)
                    RankChange2(ArrIndex) = StatusRank
                    DMXArr(SubArr13(SubI) - 1) = Values1(ArrIndex)
                ElseIf FinalValue <= Values3(ArrIndex) And RankChange2(ArrIndex) = StatusRank Then
                    Values2(ArrIndex) = Values3(ArrIndex)
                    Values3(ArrIndex) = FinalValue
                    RankChange2(ArrIndex) = RankChange3(ArrIndex)
                    RankChange3(ArrIndex) = StatusRank
                Else
                    Values3(ArrIndex) = FinalValue
                    RankChange3(ArrIndex) = StatusRank
                End If
            Else
                ' Not ranked here: the output is this submaster's level times the channel's scale.
                DMXArr(SubArr13(SubI) - 1) = Brightness * ChanPerc13(SubI)
            End If
        Next
        ' DMXArr is shared by all three handlers, so this sends the levels they have written as
        ' well.
        OpenDmx.Set_DMX(0, DMXArr)
    End Sub

End Class
