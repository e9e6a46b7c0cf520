Partial Public Class Patch
    Inherits System.Windows.Forms.Form



    Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        Dim DelArray As New ArrayList
        TopMost = False
        Dim I As Integer 'We first create two integers which will be used for loops and two string arrays which will accept out outputs.
        Dim K As Integer 'The integers will be used to split the output strings
        Dim Delete As Boolean 'Create a new boolean
        Dim Entry As String = txtChannel.Text 'We take the entry and set it to the full entry string.
        Dim InternalSplit1() As String 'We create two arrays, one will take out the initial hyphen and social splits, the other, internal, will take string from external and split by hypens to create the final figure.
        Dim ExternalSplit() As String
        If Entry <> "" Then
            ' We check if there is text in the textbox to see whether there is text
            If InStr(Entry, "-") <> 0 AndAlso InStr(Entry, ",") <> 0 Then
                'If we are dealing with something like 1-5,9, both hyphens and social splits need to be removed
                ExternalSplit = Entry.Split(",") 'First we split the string by commas to remove the social splits
                For I = 0 To ExternalSplit.GetUpperBound(0) ' No we go through the entire array, removing each of the elements.
                    If InStr(ExternalSplit(I), "-") <> 0 Then 'If the section of code we are dealing with containe hyphens
                        InternalSplit1 = ExternalSplit(I).Split("-") 'We split that by hyphens
                        For K = 0 To InternalSplit1.GetUpperBound(0) 'Here we go through the array and check whether all the enteries are numbers
                            If IsNumeric(InternalSplit1(K)) = False Then
                                ' Any invalid piece rejects the whole entry before anything is
                                ' removed, because DelArray is only applied after parsing
                                ' finishes.
                                MsgBox("Invalid entry, please ensure that the entry is a numeric value.") ' Or invalid
                                txtChannel.Text = ""
                                Exit Sub
                            End If
                        Next K
                        ExternalSplit(I) = "" ' We splice between the hyphens and then add a for loop to add to the array
                        ' Only the first and last pieces set the bounds, and both ends are
                        ' included. 3-6 adds 3, 4, 5 and 6. For 1-3-5 the middle piece is only
                        ' checked as numeric, and the range is 1 to 5.
                        For K = CInt(InternalSplit1(0)) To CInt(InternalSplit1(InternalSplit1.GetUpperBound(0)))
                            DelArray.Add(K)
                        Next K
                    Else
                        If IsNumeric(ExternalSplit(I)) = False Then
                            MsgBox("Invalid entry, please ensure that the entry is a numeric value.")
                            txtChannel.Text = ""
                            Exit Sub
                        End If
                        ' A comma piece with no hyphen is one channel, converted only after
                        ' IsNumeric has passed.
                        DelArray.Add(CInt(ExternalSplit(I))) 'We first convert the output into integers before adding them to the array.
                    End If
                Next I
                Delete = True 'Or make the option fire
            Else
                ' This branch has at most one kind of separator, so at most one of the two blocks
                ' below runs.
                If InStr(Entry, "-") <> 0 Then
                    ' We check for a hyphen here too
                    InternalSplit1 = Entry.Split("-") 'First we split the string by hyphens
                    For I = 0 To InternalSplit1.GetUpperBound(0) 'If the entry is a number (The case if it has passed the checks above and is 1-10, but also accounts for entries like - and -1 which could make the application crash
                        If IsNumeric(InternalSplit1(I)) = False Then
                            MsgBox("Invalid entry, please ensure that the entry is a numeric value.") 'Or invalid
                            txtChannel.Text = ""
                            Exit Sub
                        End If
                    Next I
                    ' The bounds work as in the mixed case above. 2-4 adds channels 2, 3 and 4.
                    For I = CInt(InternalSplit1(0)) To CInt(InternalSplit1(InternalSplit1.GetUpperBound(0)))
                        ' Now we add to the array, converting the new elements to integers
                        DelArray.Add(I)
                    Next I
                    Delete = True
                End If
                If InStr(Entry, ",") <> 0 Then
                    ExternalSplit = Entry.Split(",") ' If this passed, we check for social split and take them out too
                    ' An empty piece, as from a trailing comma, fails IsNumeric and rejects the
                    ' whole entry.
                    For I = 0 To ExternalSplit.GetUpperBound(0) ' We check whether the input is 1,2,3, not just 1,
                        If IsNumeric(ExternalSplit(I)) = False Then
                            MsgBox("Invalid entry, please ensure that the entry is a numeric value.") 'Or invalid
                            txtChannel.Text = ""
                            Exit Sub
                        End If
                    Next I
                    For I = 0 To ExternalSplit.GetUpperBound(0)
                        DelArray.Add(CInt(ExternalSplit(I))) 'At last, we add the enteries to the array, converting each element as we do so
                    Next I
                    Delete = True
                End If
                ' Delete is set only by the range or list branches, so reaching here with False
                ' means the entry has no separator at all.
                If Delete = False Then
                    If IsNumeric(Entry) = True Then 'If we have not checked by now, we just get the final cases that have not been searched for such as a single channel
                        DelArray.Add(CInt(Entry)) 'If it is a numeric value none of our previous checks will detect it.
                        txtChannel.Text = ""
                    Else
                        ' This path does not exit. DelArray stays empty, and the check after the
                        ' text is cleared ends the handler.
                        MsgBox("Invalid entry, please ensure that the entry is a numeric value.") 'Or invalid
                    End If

                End If

            End If

        Else : End If
        ' The box is cleared on every path that reaches here, valid or not.
        txtChannel.Text = "" 'Or an invalid entry
        ' This covers an empty box and a rejected single value. In both cases nothing has been
        ' added and no lists are touched.
        If DelArray.Count = 0 Then Exit Sub
        For I = 0 To (DelArray.Count - 1)
            ' We update the associations when removing channels.
            If lstSubmasters.SelectedItem = "Submaster 1" And SubArr1.Contains(DelArray(I)) Then
                ' SubPercN is kept index-aligned with SubArrN, so the percentage is removed first,
                ' while IndexOf can still find the channel. Swapping these two lines would throw
                ' or drop the wrong entry.
                SubPerc1.RemoveAt(SubArr1.IndexOf(DelArray(I)))
                SubArr1.Remove(DelArray(I))
            ElseIf lstSubmasters.SelectedItem = "Submaster 2" And SubArr2.Contains(DelArray(I)) Then
                SubPerc2.RemoveAt(SubArr2.IndexOf(DelArray(I)))
                SubArr2.Remove(DelArray(I))
            ElseIf lstSubmasters.SelectedItem = "Submaster 3" And SubArr3.Contains(DelArray(I)) Then
                SubPerc3.RemoveAt(SubArr3.IndexOf(DelArray(I)))
                SubArr3.Remove(DelArray(I))
            ElseIf lstSubmasters.SelectedItem = "Submaster 4" And SubArr4.Contains(DelArray(I)) Then
                SubPerc4.RemoveAt(SubArr4.IndexOf(DelArray(I)))
                SubArr4.Remove(DelArray(I))
            ElseIf lstSubmasters.SelectedItem = "Submaster 5" And SubArr5.Contains(DelArray(I)) Then
                SubPerc5.RemoveAt(SubArr5.IndexOf(DelArray(I)))
                SubArr5.Remove(DelArray(I))
            ElseIf lstSubmasters.SelectedItem = "Submaster 6" And SubArr6.Contains(DelArray(I)) Then
                SubPerc6.RemoveAt(SubArr6.IndexOf(DelArray(I)))
                SubArr6.Remove(DelArray(I))
            ElseIf lstSubmasters.SelectedItem = "Submaster 7" And SubArr7.Contains(DelArray(I)) Then
                SubPerc7.RemoveAt(SubArr7.IndexOf(DelArray(I)))
                SubArr7.Remove(DelArray(I))
            ElseIf lstSubmasters.SelectedItem = "Submaster 8" And SubArr8.Contains(DelArray(I)) Then
                SubPerc8.RemoveAt(SubArr8.IndexOf(DelArray(I)))
                SubArr8.Remove(DelArray(I))
            ElseIf lstSubmasters.SelectedItem = "Submaster 9" And SubArr9.Contains(DelArray(I)) Then
                SubPerc9.RemoveAt(SubArr9.IndexOf(DelArray(I)))
                SubArr9.Remove(DelArray(I))
            ElseIf lstSubmasters.SelectedItem = "Submaster 10" And SubArr10.Contains(DelArray(I)) Then
                SubPerc10.RemoveAt(SubArr10.IndexOf(DelArray(I)))
                SubArr10.Remove(DelArray(I))
            ElseIf lstSubmasters.SelectedItem = "Submaster 11" And SubArr11.Contains(DelArray(I)) Then
                SubPerc11.RemoveAt(SubArr11.IndexOf(DelArray(I)))
                SubArr11.Remove(DelArray(I))
            ElseIf lstSubmasters.SelectedItem = "Submaster 12" And SubArr12.Contains(DelArray(I)) Then
                SubPerc12.RemoveAt(SubArr12.IndexOf(DelArray(I)))
                SubArr12.Remove(DelArray(I))
            ElseIf lstSubmasters.SelectedItem = "Submaster 13" And SubArr13.Contains(DelArray(I)) Then
                SubPerc13.RemoveAt(SubArr13.IndexOf(DelArray(I)))
                SubArr13.Remove(DelArray(I))
            ElseIf lstSubmasters.SelectedItem = "Submaster 14" And SubArr14.Contains(DelArray(I)) Then
                SubPerc14.RemoveAt(SubArr14.IndexOf(DelArray(I)))
                SubArr14.Remove(DelArray(I))
            ElseIf lstSubmasters.SelectedItem = "Submaster 15" And SubArr15.Contains(DelArray(I)) Then
                SubPerc15.RemoveAt(SubArr15.IndexOf(DelArray(I)))
                SubArr15.Remove(DelArray(I))
            Else
                Continue For
            End If
            ' This shared-channel bookkeeping runs only for a channel that the selected submaster
            ' held. DMX is zeroed only when the channel is in DoubleCheck but not DoubleList. A
            ' channel whose count drops from 1 leaves DoubleList but stays in DoubleCheck.
            If DoubleCheck.Contains(DelArray(I)) And Not DoubleList.Contains(DelArray(I)) Then
                ' If the channldes was already patched, we remove it from the double check array
                DoubleCheck.Remove(DelArray(I))
                ' Now we clear the DMX value as no other submasters are active
                Main.DMXArr(DelArray(I) - 1) = 0
            ElseIf DoubleCheck.Contains(DelArray(I)) And DoubleList.Contains(DelArray(I)) Then
                ' Otherwise, if the channel is active in amultiple submasters and we are deleting it
                If DoubleCount(DoubleList.IndexOf(DelArray(I))) > 1 Then
                    ' If the count is greater than 1, we subtract one.
                    DoubleCount(DoubleList.IndexOf(DelArray(I))) -= 1
                Else
                    ' Otherwise, we remove the channel from the array.
                    DoubleCount.RemoveAt(DoubleList.IndexOf(DelArray(I)))
                    ' This must follow the RemoveAt above, which looks up the index in DoubleList.
                    ' Removing the channel first would break the pairing between DoubleList and
                    ' DoubleCount.
                    DoubleList.Remove(DelArray(I))
                End If
            End If

        Next
        ' We now update the double count
        Main.ArrDoubleChannels = DoubleList
        ' Main.ArrDoubleChannels now holds the same ArrayList object as DoubleList, so later
        ' changes to either show in both.
        UpdateStatus()
        ' We clear the values
        Main.Values2.Clear()
        Main.Values1.Clear()
        Main.Values3.Clear()
        ' Values1 to Values3 are rebuilt with one zero per shared channel, so their length equals
        ' DoubleList.Count. For example, 3 shared channels give three zeros in each list.
        For I = 0 To DoubleList.Count - 1
            Main.Values2.Add(0)
            Main.Values1.Add(0)
            Main.Values3.Add(0)
            ' Add the first three values to the array
            Main.RankChange1.Add(0)
            Main.RankChange2.Add(0)
            Main.RankChange3.Add(0)
            ' Add the rankchanges to the array
        Next
        UpdateStatus()
    End Sub

End Class
