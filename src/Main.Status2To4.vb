Partial Public Class Main
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Recomputes every channel subscribed to status 2 whenever the label text changes, including
    ''' changes made from code, then sends the whole array once. Shared channels go through the
    ''' three-slot ranking; the rest are written directly.
    ''' </summary>
    Private Sub Status2_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Status2.TextChanged
        Dim StatPerc As Integer 'Gets percentage for current cue
        Dim CurrentIterator As Integer 'Basic iterator for main loop
        Dim StatusRank As Integer 'Current status rank
        Dim CurrentChanSubPerc As Integer
        Dim ArrIndex As Integer

        'Development basis: Each subscribed status needs to be assigned a rank. This rank should be set
        'to the lowest unused number. To determing which has priority, the numbers should be arranged
        'next from highest to lowest. If a channel is subscribed to the status it should compare it's
        'current value to the values of the status with higher priority. If the new values is less than
        'the highest, but higher than the next highest, the values of the current entry with the next 
        'lowest status need to be moved up, and the new highest set. If the new value is less than the 
        'highest values and the second highest values, but higher than the lowest values the values
        'stored for the lowest priority status need to be overwritten with the new value. If the new
        'value is lower than the highest values but the highest values comes from the the same status 
        'with the second highest value, the first value should be overwritten with the new value.
        'If the value is lower than the 2nd and 3rd set value merely reset the 3rd value to the new
        'value. If the value is greater than third set value, but less than the second, set the second
        'value to the new value. Do the same in relation to the highest value. 

        'Ranks: 1 = Highest, 2 = Second Highest, 3 = Third Highest
        StatusRank = 2

        'First get the percentage to adjust the dimming level by.
        If Not (Status2.Text = "FL") Then
            ' Maps the percentage text onto 0-255. Int drops the fraction first, then Math.Round
            ' rounds half to even. "50" gives 127.5, stored as 128; "33.9" gives 33, then 84.15,
            ' stored as 84. Text that is neither "FL" nor numeric makes the conversion throw
            ' before any channel is touched.
            StatPerc = Math.Round(Int(Status2.Text) / 100 * 255, 0)
        Else
            ' The text "FL" maps straight to the top of the range, 255.
            StatPerc = 255
        End If

        'Start parsing the main loop
        For CurrentIterator = 0 To SubArr2.Count - 1

            'Check if the current channel is patched to more than one submaster
            If ArrDoubleChannels.Contains(CType(SubArr2.Item(CurrentIterator), Integer)) Then

                'Get the index of the channel in the double channel lists
                ArrIndex = ArrDoubleChannels.IndexOf(CType(SubArr2.Item(CurrentIterator), Integer))

                'Gets the channel value inconjunction with the current level dimming
                'Gives you outer value perspective. So any math related to this value is based on the
                'top level
                CurrentChanSubPerc = ChanPerc2(CurrentIterator) * StatPerc

                'Rank Analysis Beginning

                If (CurrentChanSubPerc >= Values1(ArrIndex)) And (RankChange3(ArrIndex) = StatusRank) Then
                    'Changes items if the rank is the highest, but has been lowered.
                    Values3(ArrIndex) = Values2(ArrIndex)
                    ' Branch order matters: the first matching condition wins, so each later
                    ' branch relies on the earlier ones having failed. Here this status held the
                    ' third slot and now meets or beats the top, so every slot shifts down one.
                    ' The copies run from the bottom up so no value is overwritten before it is
                    ' copied. Example: 200/150/100 owned by 3/4/2; status 2 sets 220, giving
                    ' 220/200/150 owned by 2/3/4, with output 220.
                    Values2(ArrIndex) = Values1(ArrIndex)
                    Values1(ArrIndex) = CurrentChanSubPerc
                    RankChange3(ArrIndex) = RankChange2(ArrIndex)
                    RankChange2(ArrIndex) = RankChange1(ArrIndex)
                    RankChange1(ArrIndex) = StatusRank
                    ' Only the branches that change Values1 write the output. The others leave the
                    ' channel at its unchanged top level.
                    DMXArr(SubArr2(CurrentIterator) - 1) = CurrentChanSubPerc
                ElseIf (CurrentChanSubPerc <= Values3(ArrIndex)) And (RankChange1(ArrIndex) = StatusRank) Then
                    'Changes items if the rank is the highest, but has beeb lowered to lowest level
                    Values1(ArrIndex) = Values2(ArrIndex)
                    ' This status owned the top but dropped to or below the third level, so the
                    ' other two move up and it takes the bottom. Example: 200/150/100 owned by
                    ' 2/3/4; status 2 sets 80, giving 150/100/80 owned by 3/4/2, and the output
                    ' falls to 150.
                    Values2(ArrIndex) = Values3(ArrIndex)
                    Values3(ArrIndex) = CurrentChanSubPerc
                    RankChange1(ArrIndex) = RankChange2(ArrIndex)
                    RankChange2(ArrIndex) = RankChange3(ArrIndex)
                    RankChange3(ArrIndex) = StatusRank
                    DMXArr(SubArr2(CurrentIterator) - 1) = Values1(ArrIndex)
                ElseIf (CurrentChanSubPerc >= Values1(ArrIndex)) And (RankChange1(ArrIndex) <> StatusRank) Then
                    'Changes items if value is higher than highest registers.
                    If RankChange2(ArrIndex) <> StatusRank Then Values3(ArrIndex) = Values2(ArrIndex) : RankChange3(ArrIndex) = RankChange2(ArrIndex)
                    Values2(ArrIndex) = Values1(ArrIndex)
                    ' A new top from a status that did not own it. The old top moves to the second
                    ' slot and, unless this status held the second, the old second moves to the
                    ' third. An equal value counts as beating the top because the test is >=.
                    Values1(ArrIndex) = CurrentChanSubPerc
                    RankChange2(ArrIndex) = RankChange1(ArrIndex)
                    RankChange1(ArrIndex) = StatusRank
                    DMXArr(SubArr2(CurrentIterator) - 1) = CurrentChanSubPerc
                ElseIf (CurrentChanSubPerc >= Values2(ArrIndex)) And (RankChange1(ArrIndex) = StatusRank) Then
                    'Alters if the second highest value is being varied by the rank
                    Values1(ArrIndex) = CurrentChanSubPerc
                    ' The top owner moved but is still at or above the second level, so only its
                    ' value and the output change.
                    DMXArr(SubArr2(CurrentIterator) - 1) = CurrentChanSubPerc
                ElseIf (CurrentChanSubPerc >= Values2(ArrIndex)) And (RankChange2(ArrIndex) <> StatusRank) Then
                    'Alters if the value is higher than the second highest register's value
                    Values3(ArrIndex) = Values2(ArrIndex)
                    ' Only reached below Values1, so the output stays as it is. The old second
                    ' entry drops to third and the old third is overwritten.
                    Values2(ArrIndex) = CurrentChanSubPerc
                    RankChange3(ArrIndex) = RankChange2(ArrIndex)
                    RankChange2(ArrIndex) = StatusRank
                ElseIf (CurrentChanSubPerc >= Values3(ArrIndex)) And (RankChange2(ArrIndex) = StatusRank) Then
                    'Alters if the current value is less than the highest register's level but more than the 2nd highest.
                    Values2(ArrIndex) = CurrentChanSubPerc
                ElseIf (CurrentChanSubPerc >= Values3(ArrIndex)) And (RankChange1(ArrIndex) = StatusRank) Then
                    'Alters if the current value is less than highest but more than the 'third' highest register, but second highes register's level.
                    Values1(ArrIndex) = Values2(ArrIndex)
                    ' The top owner fell between the third and second levels. The old second
                    ' becomes the top and is sent out, and this status takes the second slot.
                    ' Example: 200/150/100 owned by 2/3/4; status 2 sets 120, giving 150/120/100
                    ' owned by 3/2/4, with output 150.
                    Values2(ArrIndex) = CurrentChanSubPerc
                    RankChange1(ArrIndex) = RankChange2(ArrIndex)
                    RankChange2(ArrIndex) = StatusRank
                    DMXArr(SubArr2(CurrentIterator) - 1) = Values1(ArrIndex)
                ElseIf (CurrentChanSubPerc <= Values3(ArrIndex)) And (RankChange2(ArrIndex) = StatusRank) Then
                    'Changes if the 'third' highest register, but ranked second highest is set to lower level.
                    Values2(ArrIndex) = Values3(ArrIndex)
                    ' The second-slot owner dropped to or below the third level, so the two lower
                    ' slots trade places.
                    Values3(ArrIndex) = CurrentChanSubPerc
                    RankChange2(ArrIndex) = RankChange3(ArrIndex)
                    RankChange3(ArrIndex) = StatusRank
                Else
                    'Else use the current value as the lowest register and 3rd highest and set the rank to the third.
                    Values3(ArrIndex) = CurrentChanSubPerc
                    ' Everything else lands here, including a status that owns no slot and falls
                    ' below the second level. It overwrites the third slot and its owner.
                    RankChange3(ArrIndex) = StatusRank
                End If

            Else
                'Skips checking the rank and sets the DMX channel to it's true value.
                DMXArr(SubArr2.Item(CurrentIterator) - 1) = StatPerc * ChanPerc2.Item(CurrentIterator)
            End If
        Next
        ' The whole array goes out once, after every subscribed channel is updated, so channels of
        ' other statuses are resent at their last stored levels.
        OpenDmx.Set_DMX(0, DMXArr)
    End Sub
    ''' <summary>
    ''' Same steps as the Status2 handler, for status 3. StatusRank 3 is the value this status
    ''' leaves in the RankChange lists, so it must differ from the 2 and 4 used by the other
    ''' handlers.
    ''' </summary>
    Private Sub Status3_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Status3.TextChanged
        Dim StatPerc As Integer 'Gets percentage for current cue
        Dim CurrentIterator As Integer 'Basic iterator for main loop
        Dim StatusRank As Integer 'Current status rank 
        Dim CurrentChanSubPerc As Integer
        Dim ArrIndex As Integer

        'Development basis: Each subscribed status needs to be assigned a rank. This rank should be set
        'to the lowest unused number. To determing which has priority, the numbers should be arranged
        'next from highest to lowest. If a channel is subscribed to the status it should compare it's
        'current value to the values of the status with higher priority. If the new values is less than
        'the highest, but higher than the next highest, the values of the current entry with the next 
        'lowest status need to be moved up, and the new highest set. If the new value is less than the 
        'highest values and the second highest values, but higher than the lowest values the values
        'stored for the lowest priority status need to be overwritten with the new value. If the new
        'value is lower than the highest values but the highest values comes from the the same status 
        'with the second highest value, the first value should be overwritten with the new value.
        'If the value is lower than the 2nd and 3rd set value merely reset the 3rd value to the new
        'value. If the value is greater than third set value, but less than the second, set the second
        'value to the new value. Do the same in relation to the highest value. 

        'Ranks: 1 = Highest, 2 = Second Highest, 3 = Third Highest
        StatusRank = 3

        'First get the percentage to adjust the dimming level by.
        If Not (Status3.Text = "FL") Then
            ' Same mapping as for status 2: "50" gives 128, and "FL" gives 255.
            StatPerc = Math.Round(Int(Status3.Text) / 100 * 255, 0)
        Else
            StatPerc = 255
        End If

        'Start parsing the main loop
        For CurrentIterator = 0 To SubArr3.Count - 1

            'Check if the current channel is patched to more than one submaster
            If ArrDoubleChannels.Contains(CType(SubArr3.Item(CurrentIterator), Integer)) Then

                'Get the index of the channel in the double channel lists
                ArrIndex = ArrDoubleChannels.IndexOf(CType(SubArr3.Item(CurrentIterator), Integer))

                'Gets the channel value inconjunction with the current level dimming
                'Gives you outer value perspective. So any math related to this value is based on the
                'top level
                CurrentChanSubPerc = ChanPerc3(CurrentIterator) * StatPerc

                'Rank Analysis Beginning

                If (CurrentChanSubPerc >= Values1(ArrIndex)) And (RankChange3(ArrIndex) = StatusRank) Then
                    'Changes items if the rank is the highest, but has been lowered.
                    Values3(ArrIndex) = Values2(ArrIndex)
                    ' Same branch order and slot shifts as the Status2 handler. Each Values entry
                    ' and its RankChange entry move together so owners stay matched to levels.
                    Values2(ArrIndex) = Values1(ArrIndex)
                    Values1(ArrIndex) = CurrentChanSubPerc
                    RankChange3(ArrIndex) = RankChange2(ArrIndex)
                    RankChange2(ArrIndex) = RankChange1(ArrIndex)
                    RankChange1(ArrIndex) = StatusRank
                    DMXArr(SubArr3(CurrentIterator) - 1) = CurrentChanSubPerc
                ElseIf (CurrentChanSubPerc <= Values3(ArrIndex)) And (RankChange1(ArrIndex) = StatusRank) Then
                    'Changes items if the rank is the highest, but has beeb lowered to lowest level
                    Values1(ArrIndex) = Values2(ArrIndex)
                    Values2(ArrIndex) = Values3(ArrIndex)
                    Values3(ArrIndex) = CurrentChanSubPerc
                    RankChange1(ArrIndex) = RankChange2(ArrIndex)
                    RankChange2(ArrIndex) = RankChange3(ArrIndex)
                    RankChange3(ArrIndex) = StatusRank
                    DMXArr(SubArr3(CurrentIterator) - 1) = Values1(ArrIndex)
                ElseIf (CurrentChanSubPerc >= Values1(ArrIndex)) And (RankChange1(ArrIndex) <> StatusRank) Then
                    'Changes items if value is higher than highest registers.
                    If RankChange2(ArrIndex) <> StatusRank Then Values3(ArrIndex) = Values2(ArrIndex) : RankChange3(ArrIndex) = RankChange2(ArrIndex)
                    Values2(ArrIndex) = Values1(ArrIndex)
                    Values1(ArrIndex) = CurrentChanSubPerc
                    RankChange2(ArrIndex) = RankChange1(ArrIndex)
                    RankChange1(ArrIndex) = StatusRank
                    DMXArr(SubArr3(CurrentIterator) - 1) = CurrentChanSubPerc
                ElseIf (CurrentChanSubPerc >= Values2(ArrIndex)) And (RankChange1(ArrIndex) = StatusRank) Then
                    'Alters if the second highest value is being varied by the rank
                    Values1(ArrIndex) = CurrentChanSubPerc
                    DMXArr(SubArr3(CurrentIterator) - 1) = CurrentChanSubPerc
                ElseIf (CurrentChanSubPerc >= Values2(ArrIndex)) And (RankChange2(ArrIndex) <> StatusRank) Then
                    'Alters if the value is higher than the second highest register's value
                    Values3(ArrIndex) = Values2(ArrIndex)
                    Values2(ArrIndex) = CurrentChanSubPerc
                    RankChange3(ArrIndex) = RankChange2(ArrIndex)
                    RankChange2(ArrIndex) = StatusRank
                ElseIf (CurrentChanSubPerc >= Values3(ArrIndex)) And (RankChange2(ArrIndex) = StatusRank) Then
                    'Alters if the current value is less than the highest register's level but more than the 2nd highest.
                    Values2(ArrIndex) = CurrentChanSubPerc
                ElseIf (CurrentChanSubPerc >= Values3(ArrIndex)) And (RankChange1(ArrIndex) = StatusRank) Then
                    'Alters if the current value is less than highest but more than the 'third' highest register, but second highes register's level.
                    Values1(ArrIndex) = Values2(ArrIndex)
                    Values2(ArrIndex) = CurrentChanSubPerc
                    RankChange1(ArrIndex) = RankChange2(ArrIndex)
                    RankChange2(ArrIndex) = StatusRank
                    DMXArr(SubArr3(CurrentIterator) - 1) = Values1(ArrIndex)
                ElseIf (CurrentChanSubPerc <= Values3(ArrIndex)) And (RankChange2(ArrIndex) = StatusRank) Then
                    'Changes if the 'third' highest register, but ranked second highest is set to lower level.
                    Values2(ArrIndex) = Values3(ArrIndex)
                    Values3(ArrIndex) = CurrentChanSubPerc
                    RankChange2(ArrIndex) = RankChange3(ArrIndex)
                    RankChange3(ArrIndex) = StatusRank
                Else
                    'Else use the current value as the lowest register and 3rd highest and set the rank to the third.
                    Values3(ArrIndex) = CurrentChanSubPerc
                    RankChange3(ArrIndex) = StatusRank
                End If

            Else
                'Skips checking the rank and sets the DMX channel to it's true value.
                DMXArr(SubArr3.Item(CurrentIterator) - 1) = StatPerc * ChanPerc3.Item(CurrentIterator)
            End If
        Next
        ' Sends the whole array once, after every channel of status 3 is set.
        OpenDmx.Set_DMX(0, DMXArr)
    End Sub

    ''' <summary>
    ''' Same steps as the Status2 handler, for status 4. StatusRank 4 marks this status's slots in
    ''' the RankChange lists and must stay distinct from 2 and 3.
    ''' </summary>
    Private Sub Status4_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Status4.TextChanged
        Dim StatPerc As Integer 'Gets percentage for current cue
        Dim CurrentIterator As Integer 'Basic iterator for main loop
        Dim StatusRank As Integer 'Current status rank
        Dim CurrentChanSubPerc As Integer
        Dim ArrIndex As Integer

        'Development basis: Each subscribed status needs to be assigned a rank. This rank should be set
        'to the lowest unused number. To determing which has priority, the numbers should be arranged
        'next from highest to lowest. If a channel is subscribed to the status it should compare it's
        'current value to the values of the status with higher priority. If the new values is less than
        'the highest, but higher than the next highest, the values of the current entry with the next 
        'lowest status need to be moved up, and the new highest set. If the new value is less than the 
        'highest values and the second highest values, but higher than the lowest values the values
        'stored for the lowest priority status need to be overwritten with the new value. If the new
        'value is lower than the highest values but the highest values comes from the the same status 
        'with the second highest value, the first value should be overwritten with the new value.
        'If the value is lower than the 2nd and 3rd set value merely reset the 3rd value to the new
        'value. If the value is greater than third set value, but less than the second, set the second
        'value to the new value. Do the same in relation to the highest value. 

        'Ranks: 1 = Highest, 2 = Second Highest, 3 = Third Highest
        StatusRank = 4

        'First get the percentage to adjust the dimming level by.
        If Not (Status4.Text = "FL") Then
            ' Same mapping as for status 2: "50" gives 128, and "FL" gives 255.
            StatPerc = Math.Round(Int(Status4.Text) / 100 * 255, 0)
        Else
            StatPerc = 255
        End If

        'Start parsing the main loop
        For CurrentIterator = 0 To SubArr4.Count - 1

            'Check if the current channel is patched to more than one submaster
            If ArrDoubleChannels.Contains(CType(SubArr4.Item(CurrentIterator), Integer)) Then

                'Get the index of the channel in the double channel lists
                ArrIndex = ArrDoubleChannels.IndexOf(CType(SubArr4.Item(CurrentIterator), Integer))

                'Gets the channel value inconjunction with the current level dimming
                'Gives you outer value perspective. So any math related to this value is based on the
                'top level
                CurrentChanSubPerc = ChanPerc4(CurrentIterator) * StatPerc

                'Rank Analysis Beginning

                If (CurrentChanSubPerc >= Values1(ArrIndex)) And (RankChange3(ArrIndex) = StatusRank) Then
                    'Changes items if the rank is the highest, but has been lowered.
                    Values3(ArrIndex) = Values2(ArrIndex)
                    ' Same branch order and slot shifts as the Status2 handler. Each Values entry
                    ' and its RankChange entry move together so owners stay matched to levels.
                    Values2(ArrIndex) = Values1(ArrIndex)
                    Values1(ArrIndex) = CurrentChanSubPerc
                    RankChange3(ArrIndex) = RankChange2(ArrIndex)
                    RankChange2(ArrIndex) = RankChange1(ArrIndex)
                    RankChange1(ArrIndex) = StatusRank
                    DMXArr(SubArr4(CurrentIterator) - 1) = CurrentChanSubPerc
                ElseIf (CurrentChanSubPerc <= Values3(ArrIndex)) And (RankChange1(ArrIndex) = StatusRank) Then
                    'Changes items if the rank is the highest, but has beeb lowered to lowest level
                    Values1(ArrIndex) = Values2(ArrIndex)
                    Values2(ArrIndex) = Values3(ArrIndex)
                    Values3(ArrIndex) = CurrentChanSubPerc
                    RankChange1(ArrIndex) = RankChange2(ArrIndex)
                    RankChange2(ArrIndex) = RankChange3(ArrIndex)
                    RankChange3(ArrIndex) = StatusRank
                    DMXArr(SubArr4(CurrentIterator) - 1) = Values1(ArrIndex)
                ElseIf (CurrentChanSubPerc >= Values1(ArrIndex)) And (RankChange1(ArrIndex) <> StatusRank) Then
                    'Changes items if value is higher than highest registers.
                    If RankChange2(ArrIndex) <> StatusRank Then Values3(ArrIndex) = Values2(ArrIndex) : RankChange3(ArrIndex) = RankChange2(ArrIndex)
                    Values2(ArrIndex) = Values1(ArrIndex)
                    Values1(ArrIndex) = CurrentChanSubPerc
                    RankChange2(ArrIndex) = RankChange1(ArrIndex)
                    RankChange1(ArrIndex) = StatusRank
                    DMXArr(SubArr4(CurrentIterator) - 1) = CurrentChanSubPerc
                ElseIf (CurrentChanSubPerc >= Values2(ArrIndex)) And (RankChange1(ArrIndex) = StatusRank) Then
                    'Alters if the second highest value is being varied by the rank
                    Values1(ArrIndex) = CurrentChanSubPerc
                    DMXArr(SubArr4(CurrentIterator) - 1) = CurrentChanSubPerc
                ElseIf (CurrentChanSubPerc >= Values2(ArrIndex)) And (RankChange2(ArrIndex) <> StatusRank) Then
                    'Alters if the value is higher than the second highest register's value
                    Values3(ArrIndex) = Values2(ArrIndex)
                    Values2(ArrIndex) = CurrentChanSubPerc
                    RankChange3(ArrIndex) = RankChange2(ArrIndex)
                    RankChange2(ArrIndex) = StatusRank
                ElseIf (CurrentChanSubPerc >= Values3(ArrIndex)) And (RankChange2(ArrIndex) = StatusRank) Then
                    'Alters if the current value is less than the highest register's level but more than the 2nd highest.
                    Values2(ArrIndex) = CurrentChanSubPerc
                ElseIf (CurrentChanSubPerc >= Values3(ArrIndex)) And (RankChange1(ArrIndex) = StatusRank) Then
                    'Alters if the current value is less than highest but more than the 'third' highest register, but second highes register's level.
                    Values1(ArrIndex) = Values2(ArrIndex)
                    Values2(ArrIndex) = CurrentChanSubPerc
                    RankChange1(ArrIndex) = RankChange2(ArrIndex)
                    RankChange2(ArrIndex) = StatusRank
                    DMXArr(SubArr4(CurrentIterator) - 1) = Values1(ArrIndex)
                ElseIf (CurrentChanSubPerc <= Values3(ArrIndex)) And (RankChange2(ArrIndex) = StatusRank) Then
                    'Changes if the 'third' highest register, but ranked second highest is set to lower level.
                    Values2(ArrIndex) = Values3(ArrIndex)
                    Values3(ArrIndex) = CurrentChanSubPerc
                    RankChange2(ArrIndex) = RankChange3(ArrIndex)
                    RankChange3(ArrIndex) = StatusRank
                Else
                    'Else use the current value as the lowest register and 3rd highest and set the rank to the third.
                    Values3(ArrIndex) = CurrentChanSubPerc
                    RankChange3(ArrIndex) = StatusRank
                End If

            Else
                'Skips checking the rank and sets the DMX channel to it's true value.
                DMXArr(SubArr4.Item(CurrentIterator) - 1) = StatPerc * ChanPerc4.Item(CurrentIterator)
            End If
        Next
        ' Sends the whole array once, after every channel of status 4 is set.
        OpenDmx.Set_DMX(0, DMXArr)
    End Sub
End Class
