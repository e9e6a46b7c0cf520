Partial Public Class Main
    Inherits System.Windows.Forms.Form

#Region "MAIN 8-10 DIM DEFINITIONS"
    'We have 3 ways to get DMX to all dimmers even if multiple commands set them: Fader value/precedence/updatenum
#End Region

#Region "Subbanks8-10"
    ''' <summary>
    ''' Recomputes every channel on submaster 8, then resends the frame. Status8.Text must be "FL"
    ''' or a number.
    ''' </summary>
    Private Sub Status8_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Status8.TextChanged
        Dim GlobValue As Integer
        Dim i As Integer
        Dim DmxChan As Integer
        Dim FaderVal As Integer
        Dim GblFDRNum As Integer = 8
        ' "FL" means full, 255. Otherwise percent becomes DMX: 50 gives 127.5, and Math.Round
        ' rounds half to even, so 128.
        If Status8.Text <> "FL" Then GlobValue = Math.Round(Int(Status8.Text) / 100 * 255, 0) Else GlobValue = 255
        For i = 0 To SubArr8.Count - 1
            ' Shared channels go through the ranked slots. Unshared ones are written directly, so
            ' the last fader to change wins there.
            If ArrDoubleChannels.Contains(CInt(SubArr8(i))) Then 'Then take into consideration the double channel
                ' IndexOf returns the first match, so a channel listed twice uses only its first
                ' slot set.
                DmxChan = ArrDoubleChannels.IndexOf(CInt(SubArr8(i)))
                ' ChanPerc8 must hold fractions of 1: a share of 0.5 at 128 gives 64. A product
                ' above 255 throws when written to DMXArr.
                FaderVal = ChanPerc8(i) * GlobValue
                ' The first matching branch wins, and ties go to this fader because of >=. The
                ' fader-on-top cases must stay before the "not in slot 2" test, or one fader would
                ' hold two slots. Here the fader was lowest and is now highest: rotate it to slot
                ' 1 and output it.
                If FaderVal >= Values1(DmxChan) And RankChange3(DmxChan) = GblFDRNum Then
                    Values3(DmxChan) = Values2(DmxChan)
                    Values2(DmxChan) = Values1(DmxChan)
                    Values1(DmxChan) = FaderVal
                    RankChange3(DmxChan) = RankChange2(DmxChan)
                    RankChange2(DmxChan) = RankChange1(DmxChan)
                    RankChange1(DmxChan) = GblFDRNum
                    DMXArr(SubArr8(i) - 1) = FaderVal
                ElseIf FaderVal <= Values3(DmxChan) And RankChange1(DmxChan) = GblFDRNum Then
                    Values1(DmxChan) = Values2(DmxChan)
                    Values2(DmxChan) = Values3(DmxChan)
                    Values3(DmxChan) = FaderVal
                    RankChange1(DmxChan) = RankChange2(DmxChan)
                    RankChange2(DmxChan) = RankChange3(DmxChan)
                    RankChange3(DmxChan) = GblFDRNum
                    DMXArr(SubArr8(i) - 1) = Values1(DmxChan)
                ElseIf FaderVal >= Values1(DmxChan) And RankChange1(DmxChan) <> GblFDRNum Then
                    If RankChange2(DmxChan) <> GblFDRNum Then Values3(DmxChan) = Values2(DmxChan) : RankChange3(DmxChan) = RankChange2(DmxChan)
                    Values2(DmxChan) = Values1(DmxChan)
                    Values1(DmxChan) = FaderVal
                    RankChange2(DmxChan) = RankChange1(DmxChan)
                    RankChange1(DmxChan) = GblFDRNum
                    DMXArr(SubArr8(i) - 1) = FaderVal
                ElseIf FaderVal >= Values2(DmxChan) And RankChange1(DmxChan) = GblFDRNum Then
                    Values1(DmxChan) = FaderVal
                    DMXArr(SubArr8(i) - 1) = FaderVal
                ElseIf FaderVal >= Values2(DmxChan) And RankChange2(DmxChan) <> GblFDRNum Then
                    Values3(DmxChan) = Values2(DmxChan)
                    Values2(DmxChan) = FaderVal
                    RankChange3(DmxChan) = RankChange2(DmxChan)
                    RankChange2(DmxChan) = GblFDRNum
                ElseIf FaderVal >= Values3(DmxChan) And RankChange2(DmxChan) = GblFDRNum Then
                    Values2(DmxChan) = FaderVal
                ElseIf FaderVal >= Values3(DmxChan) And RankChange1(DmxChan) = GblFDRNum Then
                    Values1(DmxChan) = Values2(DmxChan)
                    Values2(DmxChan) = FaderVal
                    RankChange1(DmxChan) = RankChange2(DmxChan)
                    RankChange2(DmxChan) = GblFDRNum
                    DMXArr(SubArr8(i) - 1) = Values1(DmxChan)
                ElseIf FaderVal <= Values3(DmxChan) And RankChange2(DmxChan) = GblFDRNum Then
                    Values2(DmxChan) = Values3(DmxChan)
                    Values3(DmxChan) = FaderVal
                    RankChange2(DmxChan) = RankChange3(DmxChan)
                    RankChange3(DmxChan) = GblFDRNum
                Else
                    Values3(DmxChan) = FaderVal
                    RankChange3(DmxChan) = GblFDRNum
                End If
            Else
                ' No precedence here: overwrites whatever another fader set.
                DMXArr(SubArr8(i) - 1) = GlobValue * ChanPerc8(i)
            End If
        Next
        ' Sent once after the loop, so a change goes out as one whole frame.
        OpenDmx.Set_DMX(0, DMXArr)
    End Sub

    ''' <summary>
    ''' Same rules as Status8_TextChanged for submaster 9; keep the three handlers identical apart
    ''' from the fader number and lists.
    ''' </summary>
    Private Sub Status9_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Status9.TextChanged
        Dim GlobValue As Integer
        Dim i As Integer
        Dim DmxChan As Integer
        Dim FaderVal As Integer
        ' The number RankChange lists record for this submaster.
        Dim GblFDRNum As Integer = 9
        If Status9.Text <> "FL" Then GlobValue = Math.Round(Int(Status9.Text) / 100 * 255, 0) Else GlobValue = 255
        For i = 0 To SubArr9.Count - 1
            If ArrDoubleChannels.Contains(CInt(SubArr9(i))) Then 'Then take into consideration the double channel
                DmxChan = ArrDoubleChannels.IndexOf(CInt(SubArr9(i)))
                FaderVal = ChanPerc9(i) * GlobValue
                If FaderVal >= Values1(DmxChan) And RankChange3(DmxChan) = GblFDRNum Then
                    Values3(DmxChan) = Values2(DmxChan)
                    Values2(DmxChan) = Values1(DmxChan)
                    Values1(DmxChan) = FaderVal
                    RankChange3(DmxChan) = RankChange2(DmxChan)
                    RankChange2(DmxChan) = RankChange1(DmxChan)
                    RankChange1(DmxChan) = GblFDRNum
                    DMXArr(SubArr9(i) - 1) = FaderVal
                ElseIf FaderVal <= Values3(DmxChan) And RankChange1(DmxChan) = GblFDRNum Then
                    Values1(DmxChan) = Values2(DmxChan)
                    Values2(DmxChan) = Values3(DmxChan)
                    Values3(DmxChan) = FaderVal
                    RankChange1(DmxChan) = RankChange2(DmxChan)
                    RankChange2(DmxChan) = RankChange3(DmxChan)
                    RankChange3(DmxChan) = GblFDRNum
                    DMXArr(SubArr9(i) - 1) = Values1(DmxChan)
                ElseIf FaderVal >= Values1(DmxChan) And RankChange1(DmxChan) <> GblFDRNum Then
                    If RankChange2(DmxChan) <> GblFDRNum Then Values3(DmxChan) = Values2(DmxChan) : RankChange3(DmxChan) = RankChange2(DmxChan)
                    Values2(DmxChan) = Values1(DmxChan)
                    Values1(DmxChan) = FaderVal
                    RankChange2(DmxChan) = RankChange1(DmxChan)
                    RankChange1(DmxChan) = GblFDRNum
                    DMXArr(SubArr9(i) - 1) = FaderVal
                ElseIf FaderVal >= Values2(DmxChan) And RankChange1(DmxChan) = GblFDRNum Then
                    Values1(DmxChan) = FaderVal
                    DMXArr(SubArr9(i) - 1) = FaderVal
                ElseIf FaderVal >= Values2(DmxChan) And RankChange2(DmxChan) <> GblFDRNum Then
                    Values3(DmxChan) = Values2(DmxChan)
                    Values2(DmxChan) = FaderVal
                    RankChange3(DmxChan) = RankChange2(DmxChan)
                    RankChange2(DmxChan) = GblFDRNum
                ElseIf FaderVal >= Values3(DmxChan) And RankChange2(DmxChan) = GblFDRNum Then
                    Values2(DmxChan) = FaderVal
                ElseIf FaderVal >= Values3(DmxChan) And RankChange1(DmxChan) = GblFDRNum Then
                    Values1(DmxChan) = Values2(DmxChan)
                    Values2(DmxChan) = FaderVal
                    RankChange1(DmxChan) = RankChange2(DmxChan)
                    RankChange2(DmxChan) = GblFDRNum
                    DMXArr(SubArr9(i) - 1) = Values1(DmxChan)
                ElseIf FaderVal <= Values3(DmxChan) And RankChange2(DmxChan) = GblFDRNum Then
                    Values2(DmxChan) = Values3(DmxChan)
                    Values3(DmxChan) = FaderVal
                    RankChange2(DmxChan) = RankChange3(DmxChan)
                    RankChange3(DmxChan) = GblFDRNum
                Else
                    Values3(DmxChan) = FaderVal
                    RankChange3(DmxChan) = GblFDRNum
                End If
            Else
                DMXArr(SubArr9(i) - 1) = GlobValue * ChanPerc9(i)
            End If
        Next
        OpenDmx.Set_DMX(0, DMXArr)
    End Sub

    ''' <summary>
    ''' Same rules as Status8_TextChanged for submaster 10.
    ''' </summary>
    Private Sub Status10_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Status10.TextChanged
        Dim GlobValue As Integer
        Dim i As Integer
        Dim DmxChan As Integer
        Dim FaderVal As Integer
        Dim GblFDRNum As Integer = 10
        If Status10.Text <> "FL" Then GlobValue = Math.Round(Int(Status10.Text) / 100 * 255, 0) Else GlobValue = 255
        For i = 0 To SubArr10.Count - 1
            If ArrDoubleChannels.Contains(CInt(SubArr10(i))) Then 'Then take into consideration the double channel
                DmxChan = ArrDoubleChannels.IndexOf(CInt(SubArr10(i)))
                FaderVal = ChanPerc10(i) * GlobValue
                If FaderVal >= Values1(DmxChan) And RankChange3(DmxChan) = GblFDRNum Then
                    Values3(DmxChan) = Values2(DmxChan)
                    Values2(DmxChan) = Values1(DmxChan)
                    Values1(DmxChan) = FaderVal
                    RankChange3(DmxChan) = RankChange2(DmxChan)
                    RankChange2(DmxChan) = RankChange1(DmxChan)
                    RankChange1(DmxChan) = GblFDRNum
                    DMXArr(SubArr10(i) - 1) = FaderVal
                ElseIf FaderVal <= Values3(DmxChan) And RankChange1(DmxChan) = GblFDRNum Then
                    Values1(DmxChan) = Values2(DmxChan)
                    Values2(DmxChan) = Values3(DmxChan)
                    Values3(DmxChan) = FaderVal
                    RankChange1(DmxChan) = RankChange2(DmxChan)
                    RankChange2(DmxChan) = RankChange3(DmxChan)
                    RankChange3(DmxChan) = GblFDRNum
                    DMXArr(SubArr10(i) - 1) = Values1(DmxChan)
                ElseIf FaderVal >= Values1(DmxChan) And RankChange1(DmxChan) <> GblFDRNum Then
                    If RankChange2(DmxChan) <> GblFDRNum Then Values3(DmxChan) = Values2(DmxChan) : RankChange3(DmxChan) = RankChange2(DmxChan)
                    Values2(DmxChan) = Values1(DmxChan)
                    Values1(DmxChan) = FaderVal
                    RankChange2(DmxChan) = RankChange1(DmxChan)
                    RankChange1(DmxChan) = GblFDRNum
                    DMXArr(SubArr10(i) - 1) = FaderVal
                ElseIf FaderVal >= Values2(DmxChan) And RankChange1(DmxChan) = GblFDRNum Then
                    Values1(DmxChan) = FaderVal
                    DMXArr(SubArr10(i) - 1) = FaderVal
                ElseIf FaderVal >= Values2(DmxChan) And RankChange2(DmxChan) <> GblFDRNum Then
                    Values3(DmxChan) = Values2(DmxChan)
                    Values2(DmxChan) = FaderVal
                    RankChange3(DmxChan) = RankChange2(DmxChan)
                    RankChange2(DmxChan) = GblFDRNum
                ElseIf FaderVal >= Values3(DmxChan) And RankChange2(DmxChan) = GblFDRNum Then
                    Values2(DmxChan) = FaderVal
                ElseIf FaderVal >= Values3(DmxChan) And RankChange1(DmxChan) = GblFDRNum Then
                    Values1(DmxChan) = Values2(DmxChan)
                    Values2(DmxChan) = FaderVal
                    RankChange1(DmxChan) = RankChange2(DmxChan)
                    RankChange2(DmxChan) = GblFDRNum
                    DMXArr(SubArr10(i) - 1) = Values1(DmxChan)
                ElseIf FaderVal <= Values3(DmxChan) And RankChange2(DmxChan) = GblFDRNum Then
                    Values2(DmxChan) = Values3(DmxChan)
                    Values3(DmxChan) = FaderVal
                    RankChange2(DmxChan) = RankChange3(DmxChan)
                    RankChange3(DmxChan) = GblFDRNum
                Else
                    Values3(DmxChan) = FaderVal
                    RankChange3(DmxChan) = GblFDRNum
                End If
            Else
                DMXArr(SubArr10(i) - 1) = GlobValue * ChanPerc10(i)
            End If
        Next
        OpenDmx.Set_DMX(0, DMXArr)
    End Sub
#End Region

End Class
