' Resets the patch that maps SubArr1 to SubArr15 onto DMX addresses, and builds a renumbered cue
' list by drag and drop. The clear and one-to-one buttons rewrite the SubArr address lists and
' SubPerc lists, the shared Main.DMXArr buffer and the double-channel lists here and in Main, then
' drop the matching Settings.ini sections. Cues are dragged from ListBox1 into ListBox2, while
' ListBox3 keeps the same rows index for index in their original numbering. ReOrder renumbers
' ListBox2 from ListBox3 starting at StartNum. Saving copies each cue's channels and time from a
' backup of CueList.cue into its new number, then reloads the lists and the live cue.
Imports System.Collections.Generic
Imports System.Linq

Partial Public Class Patch
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' After a Yes it zeroes every DMX address the SubArr lists point at and sends the buffer
    ''' through Set_DMX. It then empties the level lists, the double-channel lists here and in Main,
    ''' and three Settings.ini sections, and UpdateStatus refreshes the display.
    ''' </summary>
    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        '---------------------------
        'Clear ALL Patch Assignments
        '---------------------------
        Dim a As Integer
        ' No and Cancel both leave everything unchanged.
        If MsgBox("Are you sure you want to clear all patch assignments?", MsgBoxStyle.YesNoCancel) = MsgBoxResult.Yes Then
            'continue
        Else
            Exit Sub
        End If
        ' SubArr entries are 1-based addresses and DMXArr is 0-based, so address 1 clears
        ' DMXArr(0). Each list is walked before its Clear because the addresses are gone
        ' afterwards; an empty list skips its loop.
        For a = 0 To SubArr1.Count - 1 'Remove DMX Addressing for sub levels
            Main.DMXArr(SubArr1(a) - 1) = 0
        Next
        SubArr1.Clear()
        For a = 0 To SubArr2.Count - 1 'Remove DMX Addressing for sub levels
            Main.DMXArr(SubArr2(a) - 1) = 0
        Next
        SubArr2.Clear()
        For a = 0 To SubArr3.Count - 1 'Remove DMX Addressing for sub levels
            Main.DMXArr(SubArr3(a) - 1) = 0
        Next
        SubArr3.Clear()
        For a = 0 To SubArr4.Count - 1 'Remove DMX Addressing for sub levels
            Main.DMXArr(SubArr4(a) - 1) = 0
        Next
        SubArr4.Clear()
        For a = 0 To SubArr5.Count - 1 'Remove DMX Addressing for sub levels
            Main.DMXArr(SubArr5(a) - 1) = 0
        Next
        SubArr5.Clear()
        For a = 0 To SubArr6.Count - 1 'Remove DMX Addressing for sub levels
            Main.DMXArr(SubArr6(a) - 1) = 0
        Next
        SubArr6.Clear()
        For a = 0 To SubArr7.Count - 1 'Remove DMX Addressing for sub levels
            Main.DMXArr(SubArr7(a) - 1) = 0
        Next
        SubArr7.Clear()
        For a = 0 To SubArr8.Count - 1 'Remove DMX Addressing for sub levels
            Main.DMXArr(SubArr8(a) - 1) = 0
        Next
        SubArr8.Clear()
        For a = 0 To SubArr9.Count - 1 'Remove DMX Addressing for sub levels
            Main.DMXArr(SubArr9(a) - 1) = 0
        Next
        SubArr9.Clear()
        For a = 0 To SubArr10.Count - 1 'Remove DMX Addressing for sub levels
            Main.DMXArr(SubArr10(a) - 1) = 0
        Next
        SubArr10.Clear()
        For a = 0 To SubArr11.Count - 1 'Remove DMX Addressing for sub levels
            Main.DMXArr(SubArr11(a) - 1) = 0
        Next
        SubArr11.Clear()
        For a = 0 To SubArr12.Count - 1 'Remove DMX Addressing for sub levels
            Main.DMXArr(SubArr12(a) - 1) = 0
        Next
        SubArr12.Clear()
        For a = 0 To SubArr13.Count - 1 'Remove DMX Addressing for sub levels
            Main.DMXArr(SubArr13(a) - 1) = 0
        Next
        SubArr13.Clear()
        For a = 0 To SubArr14.Count - 1 'Remove DMX Addressing for sub levels
            Main.DMXArr(SubArr14(a) - 1) = 0
        Next
        SubArr14.Clear()
        For a = 0 To SubArr15.Count - 1 'Remove DMX Addressing for sub levels
            Main.DMXArr(SubArr15(a) - 1) = 0
        Next
        SubArr15.Clear()
        ' Called once, after all fifteen lists are zeroed, so the buffer it receives already holds
        ' every cleared address.
        Set_DMX(0, Main.DMXArr)
        SubPerc1.Clear()
        SubPerc2.Clear()
        SubPerc3.Clear()
        SubPerc4.Clear()
        SubPerc5.Clear()
        SubPerc6.Clear()
        SubPerc7.Clear()
        SubPerc8.Clear()
        SubPerc9.Clear()
        SubPerc10.Clear()
        SubPerc11.Clear()
        SubPerc12.Clear()
        SubPerc13.Clear()
        SubPerc14.Clear()
        SubPerc15.Clear()

        ' The double-channel bookkeeping is emptied both here and in Main, and the INI deletes
        ' below remove the saved copies of the same lists.
        DoubleCheck.Clear()
        DoubleList.Clear()
        DoubleCount.Clear()

        Main.ArrDoubleChannels.Clear()
        Main.Values2.Clear()
        Main.Values1.Clear()
        Main.Values3.Clear()
        Main.RankChange1.Clear()
        Main.RankChange2.Clear()
        Main.RankChange3.Clear()
        INIDelete((App_Path() & "Settings.ini"), "Doubles")
        INIDelete((App_Path() & "Settings.ini"), "DBLCount")
        INIDelete((App_Path() & "Settings.ini"), "ChannelsUsed")


        UpdateStatus()
    End Sub

    ''' <summary>
    ''' After a Yes, sub n gets DMX address n with a SubPerc entry of 1 for n from 1 to 15,
    ''' ChannelsUsed lists channels 1 to 15, and no channel is doubled.
    ''' </summary>
    Private Sub btn1to1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn1to1.Click
        '---------------------------------
        'Go back to a 1 to 1 DMX Addressing
        '---------------------------------
        Dim i As Integer
        If MsgBox("Are you sure you want to reset all patch assignments to a 1 to 1 patch?", MsgBoxStyle.YesNoCancel) = MsgBoxResult.Yes Then
            'continue
        Else
            Exit Sub
        End If
        ' Every address goes dark first, so one patched before keeps no level; the reload at the
        ' end sends channels 1 to 15 again.
        Array.Clear(Main.DMXArr, 0, Main.DMXArr.Length)
        ' Each list is emptied before its single entry is added, so a sub that had several
        ' addresses ends with exactly one.
        SubArr1.Clear()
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
        SubPerc1.Clear()
        SubPerc2.Clear()
        SubPerc3.Clear()
        SubPerc4.Clear()
        SubPerc5.Clear()
        SubPerc6.Clear()
        SubPerc7.Clear()
        SubPerc8.Clear()
        SubPerc9.Clear()
        SubPerc10.Clear()
        SubPerc11.Clear()
        SubPerc12.Clear()
        SubPerc13.Clear()
        SubPerc14.Clear()
        SubPerc15.Clear()

        ' SubArr7 holds 7, which the a - 1 indexing in btnClear_Click maps to DMXArr(6).
        SubArr1.Add(1)
        SubArr2.Add(2)
        SubArr3.Add(3)
        SubArr4.Add(4)
        SubArr5.Add(5)
        SubArr6.Add(6)
        SubArr7.Add(7)
        SubArr8.Add(8)
        SubArr9.Add(9)
        SubArr10.Add(10)
        SubArr11.Add(11)
        SubArr12.Add(12)
        SubArr13.Add(13)
        SubArr14.Add(14)
        SubArr15.Add(15)
        SubPerc1.Add(1)
        SubPerc2.Add(1)
        SubPerc3.Add(1)
        SubPerc4.Add(1)
        SubPerc5.Add(1)
        SubPerc6.Add(1)
        SubPerc7.Add(1)
        SubPerc8.Add(1)
        SubPerc9.Add(1)
        SubPerc10.Add(1)
        SubPerc11.Add(1)
        SubPerc12.Add(1)
        SubPerc13.Add(1)
        SubPerc14.Add(1)
        SubPerc15.Add(1)

        DoubleCheck.Clear()
        DoubleList.Clear()
        DoubleCount.Clear()
        ' DoubleCheck records the fifteen channels in use, while DoubleList and DoubleCount stay
        ' empty because a one-to-one patch shares no channel.
        For i = 1 To 15
            DoubleCheck.Add(i)
        Next

        Main.ArrDoubleChannels = DoubleList
        Main.Values2.Clear()
        Main.Values1.Clear()
        Main.Values3.Clear()

        For i = 0 To DoubleList.Count - 1
            Main.Values2.Add(0)
            Main.Values1.Add(0)
            Main.Values3.Add(0)
            Main.RankChange1.Add(0)
            Main.RankChange2.Add(0)
            Main.RankChange3.Add(0)
        Next
        ' The old sections are deleted before rewriting so that keys from a larger earlier patch
        ' are not left behind past the new ones.
        INIDelete((App_Path() & "Settings.ini"), "Doubles")
        INIDelete((App_Path() & "Settings.ini"), "DBLCount")
        INIDelete((App_Path() & "Settings.ini"), "ChannelsUsed")

        If DoubleCheck.Count > 0 Then
            For i = 0 To DoubleCheck.Count - 1
                ' Keys are 0-based positions, so ChannelsUsed ends with keys 0 to 14 holding
                ' channels 1 to 15.
                INIWrite((App_Path() & "Settings.ini"), "ChannelsUsed", i, DoubleCheck(i))
            Next
        End If
        If DoubleList.Count > 0 Then
            For i = 0 To DoubleList.Count - 1
                INIWrite((App_Path() & "Settings.ini"), "Doubles", i, DoubleList(i))
                INIWrite((App_Path() & "Settings.ini"), "DBLCount", i, DoubleCount(i))
            Next
        End If
        UpdateStatus()
    End Sub

    ''' <summary>
    ''' Writes all 512 buffer slots into TextBox1, one line each and numbered from 1, showing the
    ''' raw 0 to 255 value and that value as a rounded percentage of 255.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Dim value As Integer
        Dim stng As String
        stng = ""
        TextBox1.Text = ""
        For i = 0 To 511 Step 1
            value = Main.DMXArr(i)
            If value = 0 Then
                stng = stng.Insert(stng.Length, "DMX Channel " & i + 1 & ": 0 0% " & vbCrLf)
            Else
                ' A value of 128 gives 128 / 255 * 100 = 50.2, shown as 50%.
                stng = stng.Insert(stng.Length, "DMX Channel " & i + 1 & ": " & Main.DMXArr(i) & " " & CStr((Math.Round((CDbl(Main.DMXArr(i)) / 255) * 100, 0))) & "% " & vbCrLf)
            End If
        Next
        TextBox1.Text = stng
    End Sub
    ''' <summary>
    ''' Shows a copy cursor for text drags and refuses anything else.
    ''' </summary>
    Private Sub ListBox1_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles ListBox1.DragEnter
        If e.Data.GetDataPresent(DataFormats.Text) Then
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    ''' <summary>
    ''' A left press on a selected row starts a text drag of that row. bFromInput marks the drag as
    ''' coming from the source list, which is what ListBox2_DragDrop checks for its 999 limit.
    ''' </summary>
    Private Sub ListBox1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ListBox1.MouseDown
        If ListBox1.SelectedItem = Nothing Then
            Exit Sub
        End If
        If e.Button = MouseButtons.Left Then
            bFromInput = True
            bRearrange = False
            Dim str As String = CStr(ListBox1.SelectedItem)
            ' The first three characters are the zero-padded cue number, so a row starting 012
            ' gives PrevCue 12.
            PrevCue = CInt(ListBox1.SelectedItem().ToString.Remove(3, (ListBox1.SelectedItem.ToString.Length - 3)))
            ' DoDragDrop returns only after the drop or cancel has finished, so the drop handlers
            ' run before the next line.
            ListBox1.DoDragDrop(str, DragDropEffects.All)
            bDrag = True
        End If
    End Sub

    ''' <summary>
    ''' Inserts the dropped text into ListBox3 at the drop position, or moves an existing row when
    ''' bRearrange is set, and then lets ReOrder rebuild ListBox2's numbering.
    ''' </summary>
    Private Sub ListBox2_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles ListBox2.DragDrop
        Dim DropPoint As Point
        Dim str As String = e.Data.GetData(GetType(String))
        If ListBox2.Items.Count > 0 Then
            Dim lastmember As String = ListBox2.Items(ListBox2.Items.Count - 1).Substring(0, 3) 'This is used to look at the cue number in the last entry in the drag and drop list
            ' Only new cues from ListBox1 are refused once the last number reaches 999, since
            ' another row would need 1000. Moving rows keeps the count, so moves are still
            ' allowed.
            If CInt(lastmember) >= 999 And bFromInput = True Then 'If the last entry is 999 then stop
                bDrag = False
                bRearrange = False
                System.Media.SystemSounds.Beep.Play()
                Exit Sub
            End If
        End If
        If bDrag Then
            DropPoint = ListBox2.PointToClient(Cursor.Position)
            ' IndexFromPoint returns -1 below the last row, and that is treated as a drop at the
            ' end.
            intIndex = ListBox2.IndexFromPoint(DropPoint)
            If intIndex = -1 Then
                intIndex = ListBox2.Items.Count
                If bRearrange Then
                    ' The row is appended before the old copy at SavedIndex is removed. Appending
                    ' leaves earlier indices alone, so SavedIndex still names the old row: with
                    ' rows 0 to 3 and SavedIndex 1, the copy goes to 4, index 1 is removed, and
                    ' the moved row ends last at 3.
                    ListBox3.Items.Insert(ListBox2.Items.Count, str)
                    ListBox3.Items.RemoveAt(SavedIndex)
                    ListBox3.SetSelected(ListBox2.Items.Count - 1, True)
                    ListBox2.SetSelected(ListBox2.Items.Count - 1, True)
                    ReOrder()
                    bRearrange = False
                    bDrag = False
                    Exit Sub
                End If
            ElseIf intIndex = ListBox2.Items.Count - 1 And Not bRearrange Then
                intIndex = ListBox2.Items.Count
            End If
            If bRearrange Then
                ' A moved row is taken out at SavedIndex before the insert, so ListBox3 keeps its
                ' count.
                ListBox3.Items.RemoveAt(SavedIndex)
                bRearrange = False
            End If
            ListBox3.Items.Insert(intIndex, str)
            ReOrder()
            ListBox2.SetSelected(intIndex, True)
            ListBox3.SetSelected(intIndex, True)
            bDrag = False
        End If

    End Sub

    ''' <summary>
    ''' Accepts any text drag and sets bDrag, which ListBox2_DragDrop requires before it inserts
    ''' anything.
    ''' </summary>
    Private Sub ListBox2_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles ListBox2.DragEnter
        If e.Data.GetDataPresent(DataFormats.Text) Then
            e.Effect = DragDropEffects.All
            bDrag = True
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    Private Sub ListBox2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ListBox2.KeyPress

    End Sub

    Private Sub ListBox2_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListBox2.KeyUp
        If e.KeyValue = 46 Then 'Delete Key callback
            If ListBox2.SelectedIndex = -1 Then Exit Sub
            ' ListBox3 is trimmed first, while ListBox2.SelectedIndex still names the row;
            ' removing from ListBox2 first would change that index. ReOrder then renumbers the
            ' rows that follow.
            ListBox3.Items.RemoveAt(ListBox2.SelectedIndex)
            ListBox2.Items.RemoveAt(ListBox2.SelectedIndex)
            ReOrder()
        End If
    End Sub

    ''' <summary>
    ''' A right press enables the context menu only when a row is selected. A left press mirrors the
    ''' selection into ListBox3, keeps the row in SavedIndex and arms bRearrange for
    ''' ListBox2_MouseMove, and clearing bFromInput keeps the 999 limit off moves.
    ''' </summary>
    Private Sub ListBox2_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ListBox2.MouseDown
        If e.Button = MouseButtons.Right Then
            If ListBox2.SelectedIndex = -1 Then
                Listbox2MenuStrip.Enabled = False
            Else
                Listbox2MenuStrip.Enabled = True
            End If
        End If
        bFromInput = False
        If e.Button = MouseButtons.Left Then
            If ListBox2.SelectedIndex = -1 Then Exit Sub
            ListBox3.SetSelected(ListBox2.SelectedIndex, True)
            Dim str As String
            str = ListBox3.SelectedItem
            SavedIndex = ListBox2.SelectedIndex
            If str = "" Then Exit Sub
            bRearrange = True
        ElseIf e.Button = MouseButtons.Right Then
        End If
    End Sub

    Private Sub ListBox2_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ListBox2.MouseMove
        ' The drag starts only once the mouse moves with the left button held, so a plain click
        ' only selects the row.
        If bRearrange And e.Button = MouseButtons.Left Then
            bDrag = True
            ' The dragged data is ListBox3's row in its original numbering, so the drop puts the
            ' same form of text back into ListBox3.
            ListBox2.DoDragDrop(ListBox3.SelectedItem, DragDropEffects.Move)
        End If
    End Sub

    ''' <summary>
    ''' Each row of ListBox3 keeps its text after the first three characters and gets StartNum + i,
    ''' zero-padded to three digits: StartNum 7 gives 007, 008 and so on.
    ''' </summary>
    Private Sub ReOrder()
        For i = 0 To ListBox3.Items.Count - 1
            Dim str As String
            str = CStr(ListBox3.Items(i))
            str = str.Remove(0, 3)
            ' While ListBox2 is shorter, row i is inserted, and once the counts match the rest are
            ' overwritten. After a drop, ListBox3 is one row longer, so the insert at index 0
            ' evens the counts and every later row is rewritten in place.
            If ((ListBox2.Items.Count < ListBox3.Items.Count)) Then
                If CInt(StartNum + i).ToString.Length = 1 Then
                    ListBox2.Items.Insert(i, "00" & CDbl(StartNum + i) & str)
                ElseIf CInt(StartNum + i).ToString.Length = 2 Then
                    ListBox2.Items.Insert(i, "0" & CDbl(StartNum + i) & str)
                Else
                    ListBox2.Items.Insert(i, CDbl(StartNum + i) & str)
                End If
            Else
                If CInt(StartNum + i).ToString.Length = 1 Then
                    ListBox2.Items.Item(i) = "00" & CDbl(StartNum + i) & str
                ElseIf CInt(StartNum + i).ToString.Length = 2 Then
                    ListBox2.Items.Item(i) = "0" & CDbl(StartNum + i) & str
                Else
                    ListBox2.Items.Item(i) = CStr(CDbl(StartNum + i) & str)
                End If
            End If
        Next
    End Sub

    Private Sub SaveToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        'save new cues back into original file
        If ListBox2.Items.Count = 0 Then
            MsgBox("There are currently no new cues to save")
            Exit Sub
        End If

        If MsgBox("Are you sure you want to overwrite the previously saved cues ?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
            Exit Sub
        End If

        Dim i, j As Integer
        Dim f, value1 As String
        Dim ind, ind2 As Integer, text2, text3, temp2 As String

        ' The backup is named from the current date and time, with slashes and colons replaced
        ' because Windows file names cannot hold them.
        Dim BackupPath As String = CStr(Date.Now)
        BackupPath = BackupPath.Replace("/", "-")
        BackupPath = BackupPath.Replace(":", ".")
        BackupPath = App_Path() & "Backup\" & BackupPath & ".cue"
        temp2 = (App_Path() & "Temp.ini")

        My.Computer.FileSystem.CopyFile((App_Path() & "CueList.cue"), BackupPath)

        For ind = 0 To ListBox3.Items.Count - 1 'scroll through all cues being moved
            ' ind2 is the original cue number from ListBox3 and j is the new number from the same
            ' row of ListBox2. text3 drops the three digits and the space, keeping only the name.
            ind2 = CInt(ListBox3.Items(ind).ToString.Remove(3, (ListBox3.Items(ind).ToString.Length - 3)))
            j = CInt(ListBox2.Items(ind).ToString.Remove(3, (ListBox2.Items(ind).ToString.Length - 3)))
            text3 = (ListBox2.Items(ind).ToString.Remove(0, 4))

            For i = 0 To 14
                ' Channels Ch1 to Ch15 are read from the backup rather than from CueList.cue
                ' because earlier rows may already have overwritten a source section. When cue 5
                ' moves to 6 and cue 6 to 7, reading from CueList.cue would copy cue 5's data
                ' twice.
                value1 = INIRead(BackupPath, ind2, "Ch" & i + 1)
                INIWrite((App_Path() & "CueList.cue"), j, "Ch" & i + 1, value1)
            Next

            f = INIRead(BackupPath, ind2, "Time")
            text2 = text3
            INIWrite((App_Path() & "CueList.cue"), j, "Time", f)
            INIWrite((App_Path() & "CueList.cue"), j, "Name", text2)
        Next
        MsgBox("File Saved")

        For i = ListBox1.Items.Count - 1 To 0 Step -1
            ListBox1.Items.RemoveAt(i)
        Next

        ' ListBox1 is rebuilt from every section 1 to 999 that has a Ch1 value. Str puts a space
        ' before a positive number, so Len(Str(5)) is 2 and gives 005, and Len(Str(42)) is 3 and
        ' gives 042.
        For i = 1 To 999
            Dim line As String = INIRead((App_Path() & "CueList.cue"), CStr(i), "Name") 'Finds the cue Name
            Dim line2 As String = INIRead((App_Path() & "CueList.cue"), CStr(i), "Ch1")
            If line2 <> "" Then
                If Len(Str(i)) = 2 Then
                    ListBox1.Items.Add("00" & CStr(i) & " " & line)
                ElseIf Len(Str(i)) = 3 Then
                    ListBox1.Items.Add("0" & CStr(i) & " " & line)
                Else
                    ListBox1.Items.Add(CStr(i) & " " & line)
                End If
            End If
        Next

        For i = ListBox2.Items.Count - 1 To 0 Step -1
            ListBox2.Items.RemoveAt(i)
        Next

        For i = ListBox3.Items.Count - 1 To 0 Step -1
            ListBox3.Items.RemoveAt(i)
        Next

        Main.PopulateArray()

        ' Black is reloaded as Black, and an empty status loads nothing.
        If Main.StatusCQ.Text = "Black" Then
            Main.LoadCue("Black")
            Exit Sub
        ElseIf Main.StatusCQ.Text = "" Then
            Exit Sub
        End If

        ' Walks down from the current cue number to the nearest cue that still has Ch1, falling
        ' back to Black when it reaches 0. With status 12 and no section 12, cue 11 is loaded if
        ' it exists.
        For i = 0 To 999
            If CDbl(Main.StatusCQ.Text) - i <= 0 Then
                Main.LoadCue("Black")
                Exit For
            Else
                Dim val As String = INIRead((App_Path() & "CueList.cue"), CStr(CDbl(Main.StatusCQ.Text) - i), "Ch1")
                If val <> "" Then
                    Main.LoadCue(CStr(CDbl(Main.StatusCQ.Text) - i))
                    Exit For
                End If
            End If
        Next
    End Sub

    Private Sub SetStartNumberToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' InputBox returns an empty string on Cancel as well as on an empty entry, and either one
        ' leaves StartNum unchanged.
        Dim answer As String = InputBox("Please enter the cue you would like this cue list to start at.", , CStr(200))
        If answer = "" Then
            Exit Sub
        End If
        Try
            ' The last row is numbered StartNum + count - 1, so answer + count must stay at most
            ' 1000: with five rows, 995 is accepted and 996 is not. And evaluates every part, so a
            ' non-numeric answer makes CDbl throw InvalidCastException.
            If answer.Length <= 3 And CDbl(answer) >= 1 And CDbl(answer) + ListBox2.Items.Count <= 1000 Then
                StartNum = answer
                ' The accepted number is stored as StartCue in settings.ini before the rows are
                ' renumbered.
                INIWrite((App_Path() & "settings.ini"), "Settings", "StartCue", answer)
                ReOrder()
            Else
                MsgBox("Invalid entry, Please try again.")
                ' A rejected entry shows a message and then asks again by calling this handler
                ' again, until the answer is valid or empty.
                Call SetStartNumberToolStripMenuItem_Click(sender, e)
            End If
        Catch ex As ArgumentException
            MsgBox("Invalid entry, Please try again.")
            Call SetStartNumberToolStripMenuItem_Click(sender, e)
        Catch ex As InvalidCastException
            MsgBox("Invalid entry, Please try again.")
            Call SetStartNumberToolStripMenuItem_Click(sender, e)
        End Try
    End Sub

End Class
