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
        ' Level is an Integer, so the rounded Double is stored as a whole number, and a Text that
        ' is neither "FL" nor numeric makes Int throw before any channel is touched.
        Dim Level As Integer
        Dim i As Integer
        Dim ArrIndex As Integer
        Dim FaderVal As Integer
        ' Each submaster handler needs its own number here, because the slot lists tell faders
        ' apart only by this value.
        Dim StatusRank As Integer = 8
        ' "FL" means full, 255. Otherwise percent becomes DMX: 50 gives 127.5, and Math.Round
        ' rounds half to even, so 128.
        If Status8.Text <> "FL" Then Level = Math.Round(Int(Status8.Text) / 100 * 255, 0) Else Level = 255
        ' SubArr8 and ChanPerc8 are read in step, so the share at index i belongs to the channel
        ' at index i. Channel numbers are 1-based, since channel 1 is written to DMXArr(0).
        For i = 0 To SubArr8.Count - 1
            ' Shared channels go through the ranked slots. Unshared ones are written directly, so
            ' the last fader to change wins there.
            If ArrDoubleChannels.Contains(CInt(SubArr8(i))) Then 'Then take into consideration the double channel
                ' IndexOf returns the first match, so a channel listed twice uses only its first
                ' slot set.
                ArrIndex = ArrDoubleChannels.IndexOf(CInt(SubArr8(i)))
                ' ChanPerc8 must hold fractions of 1: a share of 0.5 at 128 gives 64. A product
                ' above 255 throws when written to DMXArr.
                FaderVal = ChanPerc8(i) * Level
                ' The first matching branch wins, and ties go to this fader because of >=. The
                ' fader-on-top cases must stay before the "not in slot 2" test, or one fader would
                ' hold two slots. Here the fader was lowest and is now highest: rotate it to slot
                ' 1 and output it.
                If FaderVal >= Values1(ArrIndex) And RankChange3(ArrIndex) = StatusRank Then
                    ' Example: slots 200 (fader 9), 100 (fader 10) and 50 (this fader), with a new
                    ' value of 220, become 220/200/100 with ranks 8/9/10, and 220 is output.
                    Values3(ArrIndex) = Values2(ArrIndex)
                    Values2(ArrIndex) = Values1(ArrIndex)
                    Values1(ArrIndex) = FaderVal
                    RankChange3(ArrIndex) = RankChange2(ArrIndex)
                    RankChange2(ArrIndex) = RankChange1(ArrIndex)
                    RankChange1(ArrIndex) = StatusRank
                    DMXArr(SubArr8(i) - 1) = FaderVal
                ElseIf FaderVal <= Values3(ArrIndex) And RankChange1(ArrIndex) = StatusRank Then
                    ' The fader held slot 1 and dropped to or below slot 3. The others move up one
                    ' slot, it becomes slot 3, and the output falls to the new top value. Example:
                    ' 200/100/50 with this fader on top, moved to 40, gives 100/50/40 and outputs
                    ' 100.
                    Values1(ArrIndex) = Values2(ArrIndex)
                    Values2(ArrIndex) = Values3(ArrIndex)
                    Values3(ArrIndex) = FaderVal
                    RankChange1(ArrIndex) = RankChange2(ArrIndex)
                    RankChange2(ArrIndex) = RankChange3(ArrIndex)
                    RankChange3(ArrIndex) = StatusRank
                    DMXArr(SubArr8(i) - 1) = Values1(ArrIndex)
                ElseIf FaderVal >= Values1(ArrIndex) And RankChange1(ArrIndex) <> StatusRank Then
                    ' The fader rises to the top from slot 2 or from outside the slots, since a
                    ' slot 3 holder is caught by the first branch. From slot 2 this test is
                    ' skipped, so its old entry is overwritten by the old top and slots 1 and 2
                    ' swap. From outside, old slot 2 moves down and the previous slot 3 holder
                    ' drops out.
                    If RankChange2(ArrIndex) <> StatusRank Then Values3(ArrIndex) = Values2(ArrIndex) : RankChange3(ArrIndex) = RankChange2(ArrIndex)
                    Values2(ArrIndex) = Values1(ArrIndex)
                    Values1(ArrIndex) = FaderVal
                    RankChange2(ArrIndex) = RankChange1(ArrIndex)
                    RankChange1(ArrIndex) = StatusRank
                    DMXArr(SubArr8(i) - 1) = FaderVal
                ElseIf FaderVal >= Values2(ArrIndex) And RankChange1(ArrIndex) = StatusRank Then
                    Values1(ArrIndex) = FaderVal
                    DMXArr(SubArr8(i) - 1) = FaderVal
                ElseIf FaderVal >= Values2(ArrIndex) And RankChange2(ArrIndex) <> StatusRank Then
                    Values3(ArrIndex) = Values2(ArrIndex)
                    Values2(ArrIndex) = FaderVal
                    RankChange3(ArrIndex) = RankChange2(ArrIndex)
                    RankChange2(ArrIndex) = StatusRank
                ElseIf FaderVal >= Values3(ArrIndex) And RankChange2(ArrIndex) = StatusRank Then
                    Values2(ArrIndex) = FaderVal
                ElseIf FaderVal >= Values3(ArrIndex) And RankChange1(ArrIndex) = StatusRank Then
                    Values1(ArrIndex) = Values2(ArrIndex)
                    Values2(ArrIndex) = FaderVal
                    RankChange1(ArrIndex) = RankChange2(ArrIndex)
                    RankChange2(ArrIndex) = StatusRank
                    DMXArr(SubArr8(i) - 1) = Values1(ArrIndex)
                ElseIf FaderVal <= Values3(ArrIndex) And RankChange2(ArrIndex) = StatusRank Then
                    Values2(ArrIndex) = Values3(ArrIndex)
                    Values3(ArrIndex) = FaderVal
                    RankChange2(ArrIndex) = RankChange3(ArrIndex)
                    RankChange3(ArrIndex) = StatusRank
                Else
                    Values3(ArrIndex) = FaderVal
                    RankChange3(ArrIndex) = StatusRank
                End If
            Else
                ' No precedence here: overwrites whatever another fader set.
                DMXArr(SubArr8(i) - 1) = Level * ChanPerc8(i)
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
        Dim Level As Integer
        Dim i As Integer
        Dim ArrIndex As Integer
        Dim FaderVal As Integer
        ' The number RankChange lists record for this submaster.
        Dim StatusRank As Integer = 9
        ' Example: Text "40" gives 40 / 100 * 255 = 102, so Level is 102.
        If Status9.Text <> "FL" Then Level = Math.Round(Int(Status9.Text) / 100 * 255, 0) Else Level = 255
        For i = 0 To SubArr9.Count - 1
            If ArrDoubleChannels.Contains(CInt(SubArr9(i))) Then 'Then take into consideration the double channel
                ArrIndex = ArrDoubleChannels.IndexOf(CInt(SubArr9(i)))
                ' The Double product is stored in an Integer, so it is rounded half to even: a
                ' share of 0.5 at Level 127 gives 63.5, stored as 64.
                FaderVal = ChanPerc9(i) * Level
                If FaderVal >= Values1(ArrIndex) And RankChange3(ArrIndex) = StatusRank Then
                    Values3(ArrIndex) = Values2(ArrIndex)
                    Values2(ArrIndex) = Values1(ArrIndex)
                    Values1(ArrIndex) = FaderVal
                    RankChange3(ArrIndex) = RankChange2(ArrIndex)
                    RankChange2(ArrIndex) = RankChange1(ArrIndex)
                    RankChange1(ArrIndex) = StatusRank
                    DMXArr(SubArr9(i) - 1) = FaderVal
                ElseIf FaderVal <= Values3(ArrIndex) And RankChange1(ArrIndex) = StatusRank Then
                    Values1(ArrIndex) = Values2(ArrIndex)
                    Values2(ArrIndex) = Values3(ArrIndex)
                    Values3(ArrIndex) = FaderVal
                    RankChange1(ArrIndex) = RankChange2(ArrIndex)
                    RankChange2(ArrIndex) = RankChange3(ArrIndex)
                    RankChange3(ArrIndex) = StatusRank
                    DMXArr(SubArr9(i) - 1) = Values1(ArrIndex)
                ElseIf FaderVal >= Values1(ArrIndex) And RankChange1(ArrIndex) <> StatusRank Then
                    If RankChange2(ArrIndex) <> StatusRank Then Values3(ArrIndex) = Values2(ArrIndex) : RankChange3(ArrIndex) = RankChange2(ArrIndex)
                    Values2(ArrIndex) = Values1(ArrIndex)
                    Values1(ArrIndex) = FaderVal
                    RankChange2(ArrIndex) = RankChange1(ArrIndex)
                    RankChange1(ArrIndex) = StatusRank
                    DMXArr(SubArr9(i) - 1) = FaderVal
                ElseIf FaderVal >= Values2(ArrIndex) And RankChange1(ArrIndex) = StatusRank Then
                    ' The top fader stayed at or above slot 2, so it keeps slot 1 and only its
                    ' value and the output change, even when it has moved down.
                    Values1(ArrIndex) = FaderVal
                    DMXArr(SubArr9(i) - 1) = FaderVal
                ElseIf FaderVal >= Values2(ArrIndex) And RankChange2(ArrIndex) <> StatusRank Then
                    ' A fader outside slots 1 and 2 that is below the top lands between them. It
                    ' takes slot 2 and pushes the old slot 2 entry into slot 3. The top value is
                    ' unchanged, so nothing is written to DMXArr.
                    Values3(ArrIndex) = Values2(ArrIndex)
                    Values2(ArrIndex) = FaderVal
                    RankChange3(ArrIndex) = RankChange2(ArrIndex)
                    RankChange2(ArrIndex) = StatusRank
                ElseIf FaderVal >= Values3(ArrIndex) And RankChange2(ArrIndex) = StatusRank Then
                    ' The slot 2 fader moved but stays at or above slot 3 and below the top, so
                    ' only its value is updated and the output is left alone.
                    Values2(ArrIndex) = FaderVal
                ElseIf FaderVal >= Values3(ArrIndex) And RankChange1(ArrIndex) = StatusRank Then
                    Values1(ArrIndex) = Values2(ArrIndex)
                    Values2(ArrIndex) = FaderVal
                    RankChange1(ArrIndex) = RankChange2(ArrIndex)
                    RankChange2(ArrIndex) = StatusRank
                    DMXArr(SubArr9(i) - 1) = Values1(ArrIndex)
                ElseIf FaderVal <= Values3(ArrIndex) And RankChange2(ArrIndex) = StatusRank Then
                    Values2(ArrIndex) = Values3(ArrIndex)
                    Values3(ArrIndex) = FaderVal
                    RankChange2(ArrIndex) = RankChange3(ArrIndex)
                    RankChange3(ArrIndex) = StatusRank
                Else
                    Values3(ArrIndex) = FaderVal
                    RankChange3(ArrIndex) = StatusRank
                End If
            Else
                ' Example: Level 255 with a share of 0.4 gives 102 on the channel.
                DMXArr(SubArr9(i) - 1) = Level * ChanPerc9(i)
            End If
        Next
        OpenDmx.Set_DMX(0, DMXArr)
    End Sub

    ''' <summary>
    ''' Same rules as Status8_TextChanged for submaster 10.
    ''' </summary>
    Private Sub Status10_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Status10.TextChanged
        Dim Level As Integer
        Dim i As Integer
        Dim ArrIndex As Integer
        Dim FaderVal As Integer
        Dim StatusRank As Integer = 10
        ' "FL" skips parsing, and "100" also gives 100 / 100 * 255 = 255, so both mean full.
        If Status10.Text <> "FL" Then Level = Math.Round(Int(Status10.Text) / 100 * 255, 0) Else Level = 255
        For i = 0 To SubArr10.Count - 1
            If ArrDoubleChannels.Contains(CInt(SubArr10(i))) Then 'Then take into consideration the double channel
                ' Contains was checked just above, so IndexOf cannot return -1 here.
                ArrIndex = ArrDoubleChannels.IndexOf(CInt(SubArr10(i)))
                FaderVal = ChanPerc10(i) * Level
                If FaderVal >= Values1(ArrIndex) And RankChange3(ArrIndex) = StatusRank Then
                    Values3(ArrIndex) = Values2(ArrIndex)
                    Values2(ArrIndex) = Values1(ArrIndex)
                    Values1(ArrIndex) = FaderVal
                    RankChange3(ArrIndex) = RankChange2(ArrIndex)
                    RankChange2(ArrIndex) = RankChange1(ArrIndex)
                    RankChange1(ArrIndex) = StatusRank
                    DMXArr(SubArr10(i) - 1) = FaderVal
                ElseIf FaderVal <= Values3(ArrIndex) And RankChange1(ArrIndex) = StatusRank Then
                    Values1(ArrIndex) = Values2(ArrIndex)
                    Values2(ArrIndex) = Values3(ArrIndex)
                    Values3(ArrIndex) = FaderVal
                    RankChange1(ArrIndex) = RankChange2(ArrIndex)
                    RankChange2(ArrIndex) = RankChange3(ArrIndex)
                    RankChange3(ArrIndex) = StatusRank
                    DMXArr(SubArr10(i) - 1) = Values1(ArrIndex)
                ElseIf FaderVal >= Values1(ArrIndex) And RankChange1(ArrIndex) <> StatusRank Then
                    If RankChange2(ArrIndex) <> StatusRank Then Values3(ArrIndex) = Values2(ArrIndex) : RankChange3(ArrIndex) = RankChange2(ArrIndex)
                    Values2(ArrIndex) = Values1(ArrIndex)
                    Values1(ArrIndex) = FaderVal
                    RankChange2(ArrIndex) = RankChange1(ArrIndex)
                    RankChange1(ArrIndex) = StatusRank
                    DMXArr(SubArr10(i) - 1) = FaderVal
                ElseIf FaderVal >= Values2(ArrIndex) And RankChange1(ArrIndex) = StatusRank Then
                    Values1(ArrIndex) = FaderVal
                    DMXArr(SubArr10(i) - 1) = FaderVal
                ElseIf FaderVal >= Values2(ArrIndex) And RankChange2(ArrIndex) <> StatusRank Then
                    Values3(ArrIndex) = Values2(ArrIndex)
                    Values2(ArrIndex) = FaderVal
                    RankChange3(ArrIndex) = RankChange2(ArrIndex)
                    RankChange2(ArrIndex) = StatusRank
                ElseIf FaderVal >= Values3(ArrIndex) And RankChange2(ArrIndex) = StatusRank Then
                    Values2(ArrIndex) = FaderVal
                ElseIf FaderVal >= Values3(ArrIndex) And RankChange1(ArrIndex) = StatusRank Then
                    ' The top fader fell below slot 2 but not below slot 3, so slots 1 and 2 swap
                    ' and the output drops to the old slot 2 value. Example: 200/100/50 with this
                    ' fader on top, moved to 80, gives 100/80/50 and outputs 100.
                    Values1(ArrIndex) = Values2(ArrIndex)
                    Values2(ArrIndex) = FaderVal
                    RankChange1(ArrIndex) = RankChange2(ArrIndex)
                    RankChange2(ArrIndex) = StatusRank
                    DMXArr(SubArr10(i) - 1) = Values1(ArrIndex)
                ElseIf FaderVal <= Values3(ArrIndex) And RankChange2(ArrIndex) = StatusRank Then
                    ' The slot 2 fader fell below slot 3, so slots 2 and 3 swap and the top and
                    ' the output stay as they were.
                    Values2(ArrIndex) = Values3(ArrIndex)
                    Values3(ArrIndex) = FaderVal
                    RankChange2(ArrIndex) = RankChange3(ArrIndex)
                    RankChange3(ArrIndex) = StatusRank
                Else
                    ' The cases left are the slot 3 fader below the top, or a fader outside the
                    ' slots below slot 2. Either way it takes slot 3, replacing any previous
                    ' holder, and the output is left unchanged.
                    Values3(ArrIndex) = FaderVal
                    RankChange3(ArrIndex) = StatusRank
                End If
            Else
                ' No slot record is kept for these channels, so the value written here is the only
                ' trace of this fader's level.
                DMXArr(SubArr10(i) - 1) = Level * ChanPerc10(i)
            End If
        Next
        ' The frame is sent even when no branch changed DMXArr, so an unchanged frame can be sent
        ' again.
        OpenDmx.Set_DMX(0, DMXArr)
    End Sub
#End Region

End Class
