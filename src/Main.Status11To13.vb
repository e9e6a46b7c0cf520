Partial Public Class Main
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rescales every channel of submaster 11 whenever its display text changes. Shared channels
    ''' are re-ranked against the other submasters.
    ''' </summary>
    Private Sub Status11_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Status11.TextChanged
        Dim Brightness As Integer
        Dim SubI, DoubleChi, FinalValue As Integer
        ' Identifies this submaster in the RankChange slots. It must differ from the 12 and 13
        ' used by the other handlers.
        Dim RankU As Integer = 11
        If Not Status11.Text = "FL" Then
            ' Text other than "FL" must convert to a number. Math.Round rounds halves to even, so
            ' "50" gives 127.5, stored as 128, and "FL" gives 255.
            Brightness = Math.Round((Int(Status11.Text) / 100) * 255, 0)
        Else
            Brightness = 255
        End If
        For SubI = 0 To SubArr11.Count - 1
            If ArrDoubleChannels.Contains(CInt(SubArr11(SubI))) Then
                DoubleChi = ArrDoubleChannels.IndexOf(CInt(SubArr11(SubI)))
                ' The product is stored as an Integer and later in a Byte, so it must stay within
                ' 0 to 255.
                FinalValue = ChanPerc11(SubI) * Brightness
                ' Branch order matters: each test relies on the earlier ones having failed. A tie
                ' with the slot above moves this submaster up. Here the lowest submaster rises to
                ' the top and its level is output.
                If FinalValue >= Values1(DoubleChi) And RankChange3(DoubleChi) = RankU Then
                    Values3(DoubleChi) = Values2(DoubleChi)
                    Values2(DoubleChi) = Values1(DoubleChi)
                    Values1(DoubleChi) = FinalValue
                    RankChange3(DoubleChi) = RankChange2(DoubleChi)
                    RankChange2(DoubleChi) = RankChange1(DoubleChi)
                    RankChange1(DoubleChi) = RankU
                    DMXArr(SubArr11(SubI) - 1) = FinalValue
                ElseIf FinalValue <= Values3(DoubleChi) And RankChange1(DoubleChi) = RankU Then
                    Values1(DoubleChi) = Values2(DoubleChi)
                    Values2(DoubleChi) = Values3(DoubleChi)
                    Values3(DoubleChi) = FinalValue
                    RankChange1(DoubleChi) = RankChange2(DoubleChi)
                    RankChange2(DoubleChi) = RankChange3(DoubleChi)
                    RankChange3(DoubleChi) = RankU
                    DMXArr(SubArr11(SubI) - 1) = Values1(DoubleChi)
                ElseIf FinalValue >= Values1(DoubleChi) And RankChange1(DoubleChi) <> RankU Then
                    If RankChange2(DoubleChi) <> RankU Then Values3(DoubleChi) = Values2(DoubleChi) : RankChange3(DoubleChi) = RankChange2(DoubleChi)
                    Values2(DoubleChi) = Values1(DoubleChi)
                    Values1(DoubleChi) = FinalValue
                    RankChange2(DoubleChi) = RankChange1(DoubleChi)
                    RankChange1(DoubleChi) = RankU
                    DMXArr(SubArr11(SubI) - 1) = FinalValue
                ElseIf FinalValue >= Values2(DoubleChi) And RankChange1(DoubleChi) = RankU Then
                    Values1(DoubleChi) = FinalValue
                    DMXArr(SubArr11(SubI) - 1) = FinalValue
                ElseIf FinalValue >= Values2(DoubleChi) And RankChange2(DoubleChi) <> RankU Then
                    Values3(DoubleChi) = Values2(DoubleChi)
                    Values2(DoubleChi) = FinalValue
                    RankChange3(DoubleChi) = RankChange2(DoubleChi)
                    RankChange2(DoubleChi) = RankU
                ElseIf FinalValue >= Values3(DoubleChi) And RankChange2(DoubleChi) = RankU Then
                    Values2(DoubleChi) = FinalValue
                ElseIf FinalValue >= Values3(DoubleChi) And RankChange1(DoubleChi) = RankU Then
                    Values1(DoubleChi) = Values2(DoubleChi)
                    Values2(DoubleChi) = FinalValue
                    RankChange1(DoubleChi) = RankChange2(DoubleChi)
                    RankChange2(DoubleChi) = RankU
                    DMXArr(SubArr11(SubI) - 1) = Values1(DoubleChi)
                ElseIf FinalValue <= Values3(DoubleChi) And RankChange2(DoubleChi) = RankU Then
                    Values2(DoubleChi) = Values3(DoubleChi)
                    Values3(DoubleChi) = FinalValue
                    RankChange2(DoubleChi) = RankChange3(DoubleChi)
                    RankChange3(DoubleChi) = RankU
                Else
                    Values3(DoubleChi) = FinalValue
                    RankChange3(DoubleChi) = RankU
                End If
            Else
                ' An unshared channel takes this submaster's level directly, with no ranking.
                DMXArr(SubArr11(SubI) - 1) = Brightness * ChanPerc11(SubI)
            End If
        Next
        Dim DmxAddr As Integer = 0
        ' Sends the full array, including channels this submaster does not use.
        OpenDmx.Set_DMX(DmxAddr, DMXArr)
    End Sub

    ''' <summary>
    ''' Same logic as Status11_TextChanged with rank 12. The three handlers share the slot arrays,
    ''' so a change to the ranking must be made in all of them alike.
    ''' </summary>
    Private Sub Status12_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Status12.TextChanged
        Dim Brightness As Integer
        Dim SubI, DoubleChi, FinalValue As Integer
        Dim RankU As Integer = 12
        If Not Status12.Text = "FL" Then
            Brightness = Math.Round((Int(Status12.Text) / 100) * 255, 0)
        Else
            Brightness = 255
        End If
        For SubI = 0 To SubArr12.Count - 1
            If ArrDoubleChannels.Contains(CInt(SubArr12(SubI))) Then
                DoubleChi = ArrDoubleChannels.IndexOf(CInt(SubArr12(SubI)))
                FinalValue = ChanPerc12(SubI) * Brightness
                If FinalValue >= Values1(DoubleChi) And RankChange3(DoubleChi) = RankU Then
                    Values3(DoubleChi) = Values2(DoubleChi)
                    Values2(DoubleChi) = Values1(DoubleChi)
                    Values1(DoubleChi) = FinalValue
                    RankChange3(DoubleChi) = RankChange2(DoubleChi)
                    RankChange2(DoubleChi) = RankChange1(DoubleChi)
                    RankChange1(DoubleChi) = RankU
                    DMXArr(SubArr12(SubI) - 1) = FinalValue
                ElseIf FinalValue <= Values3(DoubleChi) And RankChange1(DoubleChi) = RankU Then
                    Values1(DoubleChi) = Values2(DoubleChi)
                    Values2(DoubleChi) = Values3(DoubleChi)
                    Values3(DoubleChi) = FinalValue
                    RankChange1(DoubleChi) = RankChange2(DoubleChi)
                    RankChange2(DoubleChi) = RankChange3(DoubleChi)
                    RankChange3(DoubleChi) = RankU
                    DMXArr(SubArr12(SubI) - 1) = Values1(DoubleChi)
                ElseIf FinalValue >= Values1(DoubleChi) And RankChange1(DoubleChi) <> RankU Then
                    If RankChange2(DoubleChi) <> RankU Then Values3(DoubleChi) = Values2(DoubleChi) : RankChange3(DoubleChi) = RankChange2(DoubleChi)
                    Values2(DoubleChi) = Values1(DoubleChi)
                    Values1(DoubleChi) = FinalValue
                    RankChange2(DoubleChi) = RankChange1(DoubleChi)
                    RankChange1(DoubleChi) = RankU
                    DMXArr(SubArr12(SubI) - 1) = FinalValue
                ElseIf FinalValue >= Values2(DoubleChi) And RankChange1(DoubleChi) = RankU Then
                    Values1(DoubleChi) = FinalValue
                    DMXArr(SubArr12(SubI) - 1) = FinalValue
                ElseIf FinalValue >= Values2(DoubleChi) And RankChange2(DoubleChi) <> RankU Then
                    Values3(DoubleChi) = Values2(DoubleChi)
                    Values2(DoubleChi) = FinalValue
                    RankChange3(DoubleChi) = RankChange2(DoubleChi)
                    RankChange2(DoubleChi) = RankU
                ElseIf FinalValue >= Values3(DoubleChi) And RankChange2(DoubleChi) = RankU Then
                    Values2(DoubleChi) = FinalValue
                ElseIf FinalValue >= Values3(DoubleChi) And RankChange1(DoubleChi) = RankU Then
                    Values1(DoubleChi) = Values2(DoubleChi)
                    Values2(DoubleChi) = FinalValue
                    RankChange1(DoubleChi) = RankChange2(DoubleChi)
                    RankChange2(DoubleChi) = RankU
                    DMXArr(SubArr12(SubI) - 1) = Values1(DoubleChi)
                ElseIf FinalValue <= Values3(DoubleChi) And RankChange2(DoubleChi) = RankU Then
                    Values2(DoubleChi) = Values3(DoubleChi)
                    Values3(DoubleChi) = FinalValue
                    RankChange2(DoubleChi) = RankChange3(DoubleChi)
                    RankChange3(DoubleChi) = RankU
                Else
                    Values3(DoubleChi) = FinalValue
                    RankChange3(DoubleChi) = RankU
                End If
            Else
                DMXArr(SubArr12(SubI) - 1) = Brightness * ChanPerc12(SubI)
            End If
        Next
        Dim DmxAddr As Integer = 0
        OpenDmx.Set_DMX(DmxAddr, DMXArr)
    End Sub

    ''' <summary>
    ''' Same logic as Status11_TextChanged with rank 13. The three handlers share the slot arrays,
    ''' so a change to the ranking must be made in all of them alike.
    ''' </summary>
    Private Sub Status13_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Status13.TextChanged
        Dim Brightness As Integer
        Dim SubI, DoubleChi, FinalValue As Integer
        Dim RankU As Integer = 13
        If Not Status13.Text = "FL" Then
            Brightness = Math.Round((Int(Status13.Text) / 100) * 255, 0)
        Else
            Brightness = 255
        End If
        For SubI = 0 To SubArr13.Count - 1
            If ArrDoubleChannels.Contains(CInt(SubArr13(SubI))) Then
                DoubleChi = ArrDoubleChannels.IndexOf(CInt(SubArr13(SubI)))
                FinalValue = ChanPerc13(SubI) * Brightness
                If FinalValue >= Values1(DoubleChi) And RankChange3(DoubleChi) = RankU Then
                    Values3(DoubleChi) = Values2(DoubleChi)
                    Values2(DoubleChi) = Values1(DoubleChi)
                    Values1(DoubleChi) = FinalValue
                    RankChange3(DoubleChi) = RankChange2(DoubleChi)
                    RankChange2(DoubleChi) = RankChange1(DoubleChi)
                    RankChange1(DoubleChi) = RankU
                    DMXArr(SubArr13(SubI) - 1) = FinalValue
                ElseIf FinalValue <= Values3(DoubleChi) And RankChange1(DoubleChi) = RankU Then
                    Values1(DoubleChi) = Values2(DoubleChi)
                    Values2(DoubleChi) = Values3(DoubleChi)
                    Values3(DoubleChi) = FinalValue
                    RankChange1(DoubleChi) = RankChange2(DoubleChi)
                    RankChange2(DoubleChi) = RankChange3(DoubleChi)
                    RankChange3(DoubleChi) = RankU
                    DMXArr(SubArr13(SubI) - 1) = Values1(DoubleChi)
                ElseIf FinalValue >= Values1(DoubleChi) And RankChange1(DoubleChi) <> RankU Then
                    If RankChange2(DoubleChi) <> RankU Then Values3(DoubleChi) = Values2(DoubleChi) : RankChange3(DoubleChi) = RankChange2(DoubleChi)
                    Values2(DoubleChi) = Values1(DoubleChi)
                    Values1(DoubleChi) = FinalValue
                    RankChange2(DoubleChi) = RankChange1(DoubleChi)
                    RankChange1(DoubleChi) = RankU
                    DMXArr(SubArr13(SubI) - 1) = FinalValue
                ElseIf FinalValue >= Values2(DoubleChi) And RankChange1(DoubleChi) = RankU Then
                    Values1(DoubleChi) = FinalValue
                    DMXArr(SubArr13(SubI) - 1) = FinalValue
                ElseIf FinalValue >= Values2(DoubleChi) And RankChange2(DoubleChi) <> RankU Then
                    Values3(DoubleChi) = Values2(DoubleChi)
                    Values2(DoubleChi) = FinalValue
                    RankChange3(DoubleChi) = RankChange2(DoubleChi)
                    RankChange2(DoubleChi) = RankU
                ElseIf FinalValue >= Values3(DoubleChi) And RankChange2(DoubleChi) = RankU Then
                    Values2(DoubleChi) = FinalValue
                ElseIf FinalValue >= Values3(DoubleChi) And RankChange1(DoubleChi) = RankU Then
                    Values1(DoubleChi) = Values2(DoubleChi)
                    Values2(DoubleChi) = FinalValue
                    RankChange1(DoubleChi) = RankChange2(DoubleChi)
                    RankChange2(DoubleChi) = RankU
                    DMXArr(SubArr13(SubI) - 1) = Values1(DoubleChi)
                ElseIf FinalValue <= Values3(DoubleChi) And RankChange2(DoubleChi) = RankU Then
                    Values2(DoubleChi) = Values3(DoubleChi)
                    Values3(DoubleChi) = FinalValue
                    RankChange2(DoubleChi) = RankChange3(DoubleChi)
                    RankChange3(DoubleChi) = RankU
                Else
                    Values3(DoubleChi) = FinalValue
                    RankChange3(DoubleChi) = RankU
                End If
            Else
                DMXArr(SubArr13(SubI) - 1) = Brightness * ChanPerc13(SubI)
            End If
        Next
        Dim DmxAddr As Integer = 0
        OpenDmx.Set_DMX(DmxAddr, DMXArr)
    End Sub

End Class
