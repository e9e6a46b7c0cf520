' A form that, as it loads, fills its key-mapping boxes from the map strings held on Main and
' reads up to fifteen submasters' channel and percent lists from Settings.ini. While reading, it
' tallies every channel that appears more than once across all submasters, using three shared
' lists. Each duplicated channel then gets zeroed slots in Main's Values and RankChange lists, and
' the duplicate list is handed to Main. Last, it reads the print, font and start-cue settings and
' fills ListBox1 from CueList.cue.
Partial Public Class Patch
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs on the form's Load event, so every box and list below is filled before the form is
    ''' first shown.
    ''' </summary>
    Private Sub Patch_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Selecting index 0 needs lstSubmasters to hold at least one item; an empty list box makes
        ' this assignment throw.
        lstSubmasters.SelectedIndex = 0
        Dim n As Integer
        ' The duplicate tally starts empty on each load. DoubleCheck holds each channel seen at
        ' least once, DoubleList each channel seen again, and DoubleCount sits in parallel with
        ' DoubleList, holding that channel's extra sightings.
        DoubleCheck.Clear()
        DoubleCount.Clear()
        DoubleList.Clear()
        ' Temp is a Double so that fractional percent values read from the file keep their
        ' decimals.
        Dim Temp As Double
        ' Each key-map text box shows the mapping string Main currently holds for that action.
        txtRecall.Text = Main.RecallMap
        txtSave.Text = Main.SaveMap
        txtDelete.Text = Main.DeleteMap
        txtTime.Text = Main.TimeMap
        txtLabel.Text = Main.LabelMap
        txtBlack.Text = Main.BlackMap
        txtExit.Text = Main.ExitMap
        txtYes.Text = Main.YesMap
        txtNo.Text = Main.NoMap
        txtEnter.Text = Main.EnterMap
        txtNext.Text = Main.NextMap
        txtPrev.Text = Main.PrevMap
        txtMenu.Text = Main.MenuMap
        txtBump1.Text = Main.Bump1Map
        txtBump2.Text = Main.Bump2Map
        txtBump3.Text = Main.Bump3Map
        txtBump4.Text = Main.Bump4Map
        txtBump5.Text = Main.Bump5Map
        txtBump6.Text = Main.Bump6Map
        txtBump7.Text = Main.Bump7Map
        txtBump8.Text = Main.Bump8Map
        txtBump9.Text = Main.Bump9Map
        txtBump10.Text = Main.Bump10Map
        txtBump11.Text = Main.Bump11Map
        txtBump12.Text = Main.Bump12Map
        txtBump13.Text = Main.Bump13Map
        txtBump14.Text = Main.Bump14Map
        txtBump15.Text = Main.Bump15Map
        ' Mono gives each text box an edit menu of its own, shown instead of KeyMapMenuStrip.
        For Each Box As Control In GroupBox1.Controls
            ' The test compares references, so only the text boxes whose strip is KeyMapMenuStrip
            ' lose their ContextMenu; their ContextMenuStrip stays assigned.
            If Box.ContextMenuStrip Is KeyMapMenuStrip Then Box.ContextMenu = Nothing
        Next

        ' *** Submaster 1 ***
        For i As Integer = 0 To 512 Step 1
            ' Keys Channel0, Channel1 and on are read in order, with 513 passed as the default, so
            ' the first missing key ends this submaster. A gap in numbering hides all later
            ' entries, and at most 513 entries (0 to 512) are read.
            n = INIRead(App_Path() & "Settings.ini", "Submaster1", "Channel" & i, 513)
            If n = 513 Then Exit For
            ' The channel is stored before its percent is read. If ChannelN exists but PercentN is
            ' missing, SubArr1 ends with one more entry than SubPerc1.
            SubArr1.Add(n)
            ' Example: channel 5 found in submaster 1, again in submaster 1, then in submaster 3.
            ' The first sighting adds it to DoubleCheck. The second adds it to DoubleList with a
            ' count of 1. The third raises that count to 2. So the count is the total number of
            ' sightings minus one.
            If DoubleCheck.Contains(n) = True And DoubleList.Contains(n) = False Then
                DoubleList.Add(n)
                DoubleCount.Add(1)
            ElseIf DoubleCheck.Contains(n) = True And DoubleList.Contains(n) = True Then
                ' IndexOf finds the channel's slot in DoubleList, and the same index addresses its
                ' count, because both lists are only ever appended to together.
                DoubleCount(DoubleList.IndexOf(n)) += 1
            ElseIf DoubleCheck.Contains(n) = False Then
                ' A channel's first sighting only marks it in DoubleCheck, so a channel used once
                ' never reaches DoubleList.
                DoubleCheck.Add(n)
            End If
            ' The percent uses the same 513 default as an end marker, so a stored percent of
            ' exactly 513 would also stop this submaster's loop.
            Temp = INIRead(App_Path() & "Settings.ini", "Submaster1", "Percent" & i, 513)
            If Temp = 513 Then Exit For
            SubPerc1.Add(Temp)
        Next
        ' *** Submaster 2 ***
        For i As Integer = 0 To 512 Step 1
            ' Same pattern as submaster 1, but the tally lists are shared and not cleared between
            ' submasters. A channel used once here and once in submaster 1 therefore counts as a
            ' duplicate.
            n = INIRead(App_Path() & "Settings.ini", "Submaster2", "Channel" & i, 513)
            If n = 513 Then Exit For
            SubArr2.Add(n)
            If DoubleCheck.Contains(n) = True And DoubleList.Contains(n) = False Then
                DoubleList.Add(n)
                DoubleCount.Add(1)
            ElseIf DoubleCheck.Contains(n) = True And DoubleList.Contains(n) = True Then
                DoubleCount(DoubleList.IndexOf(n)) += 1
            ElseIf DoubleCheck.Contains(n) = False Then
                DoubleCheck.Add(n)
            End If
            Temp = INIRead(App_Path() & "Settings.ini", "Submaster2", "Percent" & i, 513)
            If Temp = 513 Then Exit For
            SubPerc2.Add(Temp)
        Next
        ' *** Submaster 3 ***
        For i As Integer = 0 To 512 Step 1
            n = INIRead(App_Path() & "Settings.ini", "Submaster3", "Channel" & i, 513)
            If n = 513 Then Exit For
            SubArr3.Add(n)
            If DoubleCheck.Contains(n) = True And DoubleList.Contains(n) = False Then
                DoubleList.Add(n)
                DoubleCount.Add(1)
            ElseIf DoubleCheck.Contains(n) = True And DoubleList.Contains(n) = True Then
                DoubleCount(DoubleList.IndexOf(n)) += 1
            ElseIf DoubleCheck.Contains(n) = False Then
                DoubleCheck.Add(n)
            End If
            Temp = INIRead(App_Path() & "Settings.ini", "Submaster3", "Percent" & i, 513)
            If Temp = 513 Then Exit For
            SubPerc3.Add(Temp)
        Next
        '*** Submaster 4 ***
        For i As Integer = 0 To 512 Step 1
            ' Submaster 4 reads its own section and appends to SubArr4 and SubPerc4, while still
            ' feeding the same shared duplicate tally.
            n = INIRead(App_Path() & "Settings.ini", "Submaster4", "Channel" & i, 513)
            If n = 513 Then Exit For
            SubArr4.Add(n)
            If DoubleCheck.Contains(n) = True And DoubleList.Contains(n) = False Then
                DoubleList.Add(n)
                DoubleCount.Add(1)
            ElseIf DoubleCheck.Contains(n) = True And DoubleList.Contains(n) = True Then
                DoubleCount(DoubleList.IndexOf(n)) += 1
            ElseIf DoubleCheck.Contains(n) = False Then
                DoubleCheck.Add(n)
            End If
            Temp = INIRead(App_Path() & "Settings.ini", "Submaster4", "Percent" & i, 513)
            If Temp = 513 Then Exit For
            SubPerc4.Add(Temp)
        Next
        '*** Submaster 5 ***
        For i As Integer = 0 To 512 Step 1
            n = INIRead(App_Path() & "Settings.ini", "Submaster5", "Channel" & i, 513)
            If n = 513 Then Exit For
            SubArr5.Add(n)
            If DoubleCheck.Contains(n) = True And DoubleList.Contains(n) = False Then
                DoubleList.Add(n)
                DoubleCount.Add(1)
            ElseIf DoubleCheck.Contains(n) = True And DoubleList.Contains(n) = True Then
                DoubleCount(DoubleList.IndexOf(n)) += 1
            ElseIf DoubleCheck.Contains(n) = False Then
                DoubleCheck.Add(n)
            End If
            Temp = INIRead(App_Path() & "Settings.ini", "Submaster5", "Percent" & i, 513)
            If Temp = 513 Then Exit For
            SubPerc5.Add(Temp)
        Next
        '*** Submaster 6 ***
        For i As Integer = 0 To 512 Step 1
            n = INIRead(App_Path() & "Settings.ini", "Submaster6", "Channel" & i, 513)
            If n = 513 Then Exit For
            SubArr6.Add(n)
            If DoubleCheck.Contains(n) = True And DoubleList.Contains(n) = False Then
                DoubleList.Add(n)
                DoubleCount.Add(1)
            ElseIf DoubleCheck.Contains(n) = True And DoubleList.Contains(n) = True Then
                DoubleCount(DoubleList.IndexOf(n)) += 1
            ElseIf DoubleCheck.Contains(n) = False Then
                DoubleCheck.Add(n)
            End If
            Temp = INIRead(App_Path() & "Settings.ini", "Submaster6", "Percent" & i, 513)
            If Temp = 513 Then Exit For
            SubPerc6.Add(Temp)
        Next
        '*** Submaster 7 ***
        For i As Integer = 0 To 512 Step 1
            ' As above, a missing Channel or Percent key ends this submaster's loop without
            ' affecting the later submasters.
            n = INIRead(App_Path() & "Settings.ini", "Submaster7", "Channel" & i, 513)
            If n = 513 Then Exit For
            SubArr7.Add(n)
            If DoubleCheck.Contains(n) = True And DoubleList.Contains(n) = False Then
                DoubleList.Add(n)
                DoubleCount.Add(1)
            ElseIf DoubleCheck.Contains(n) = True And DoubleList.Contains(n) = True Then
                DoubleCount(DoubleList.IndexOf(n)) += 1
            ElseIf DoubleCheck.Contains(n) = False Then
                DoubleCheck.Add(n)
            End If
            Temp = INIRead(App_Path() & "Settings.ini", "Submaster7", "Percent" & i, 513)
            If Temp = 513 Then Exit For
            SubPerc7.Add(Temp)
        Next
        '*** Submaster 8 ***
        For i As Integer = 0 To 512 Step 1
            n = INIRead(App_Path() & "Settings.ini", "Submaster8", "Channel" & i, 513)
            If n = 513 Then Exit For
            SubArr8.Add(n)
            If DoubleCheck.Contains(n) = True And DoubleList.Contains(n) = False Then
                DoubleList.Add(n)
                DoubleCount.Add(1)
            ElseIf DoubleCheck.Contains(n) = True And DoubleList.Contains(n) = True Then
                DoubleCount(DoubleList.IndexOf(n)) += 1
            ElseIf DoubleCheck.Contains(n) = False Then
                DoubleCheck.Add(n)
            End If
            Temp = INIRead(App_Path() & "Settings.ini", "Submaster8", "Percent" & i, 513)
            If Temp = 513 Then Exit For
            SubPerc8.Add(Temp)
        Next
        '*** Submaster 9 ***
        For i As Integer = 0 To 512 Step 1
            n = INIRead(App_Path() & "Settings.ini", "Submaster9", "Channel" & i, 513)
            If n = 513 Then Exit For
            SubArr9.Add(n)
            If DoubleCheck.Contains(n) = True And DoubleList.Contains(n) = False Then
                DoubleList.Add(n)
                DoubleCount.Add(1)
            ElseIf DoubleCheck.Contains(n) = True And DoubleList.Contains(n) = True Then
                DoubleCount(DoubleList.IndexOf(n)) += 1
            ElseIf DoubleCheck.Contains(n) = False Then
                DoubleCheck.Add(n)
            End If
            Temp = INIRead(App_Path() & "Settings.ini", "Submaster9", "Percent" & i, 513)
            If Temp = 513 Then Exit For
            SubPerc9.Add(Temp)
        Next
        '*** Submaster 10 ***
        For i As Integer = 0 To 512 Step 1
            ' Submasters 10 to 15 follow the same scheme. Only the INI section name and the target
            ' SubArr/SubPerc lists change.
            n = INIRead(App_Path() & "Settings.ini", "Submaster10", "Channel" & i, 513)
            If n = 513 Then Exit For
            SubArr10.Add(n)
            If DoubleCheck.Contains(n) = True And DoubleList.Contains(n) = False Then
                DoubleList.Add(n)
                DoubleCount.Add(1)
            ElseIf DoubleCheck.Contains(n) = True And DoubleList.Contains(n) = True Then
                DoubleCount(DoubleList.IndexOf(n)) += 1
            ElseIf DoubleCheck.Contains(n) = False Then
                DoubleCheck.Add(n)
            End If
            Temp = INIRead(App_Path() & "Settings.ini", "Submaster10", "Percent" & i, 513)
            If Temp = 513 Then Exit For
            SubPerc10.Add(Temp)
        Next
        '*** Submaster 11 ***
        For i As Integer = 0 To 512 Step 1
            n = INIRead(App_Path() & "Settings.ini", "Submaster11", "Channel" & i, 513)
            If n = 513 Then Exit For
            SubArr11.Add(n)
            If DoubleCheck.Contains(n) = True And DoubleList.Contains(n) = False Then
                DoubleList.Add(n)
                DoubleCount.Add(1)
            ElseIf DoubleCheck.Contains(n) = True And DoubleList.Contains(n) = True Then
                DoubleCount(DoubleList.IndexOf(n)) += 1
            ElseIf DoubleCheck.Contains(n) = False Then
                DoubleCheck.Add(n)
            End If
            Temp = INIRead(App_Path() & "Settings.ini", "Submaster11", "Percent" & i, 513)
            If Temp = 513 Then Exit For
            SubPerc11.Add(Temp)
        Next
        '*** Submaster 12 ***
        For i As Integer = 0 To 512 Step 1
            n = INIRead(App_Path() & "Settings.ini", "Submaster12", "Channel" & i, 513)
            If n = 513 Then Exit For
            SubArr12.Add(n)
            If DoubleCheck.Contains(n) = True And DoubleList.Contains(n) = False Then
                DoubleList.Add(n)
                DoubleCount.Add(1)
            ElseIf DoubleCheck.Contains(n) = True And DoubleList.Contains(n) = True Then
                DoubleCount(DoubleList.IndexOf(n)) += 1
            ElseIf DoubleCheck.Contains(n) = False Then
                DoubleCheck.Add(n)
            End If
            Temp = INIRead(App_Path() & "Settings.ini", "Submaster12", "Percent" & i, 513)
            If Temp = 513 Then Exit For
            SubPerc12.Add(Temp)
        Next
        '*** Submaster 13 ***
        For i As Integer = 0 To 512 Step 1
            n = INIRead(App_Path() & "Settings.ini", "Submaster13", "Channel" & i, 513)
            If n = 513 Then Exit For
            SubArr13.Add(n)
            If DoubleCheck.Contains(n) = True And DoubleList.Contains(n) = False Then
                DoubleList.Add(n)
                DoubleCount.Add(1)
            ElseIf DoubleCheck.Contains(n) = True And DoubleList.Contains(n) = True Then
                DoubleCount(DoubleList.IndexOf(n)) += 1
            ElseIf DoubleCheck.Contains(n) = False Then
                DoubleCheck.Add(n)
            End If
            Temp = INIRead(App_Path() & "Settings.ini", "Submaster13", "Percent" & i, 513)
            If Temp = 513 Then Exit For
            SubPerc13.Add(Temp)
        Next
        '*** Submaster 14 ***
        For i As Integer = 0 To 512 Step 1
            n = INIRead(App_Path() & "Settings.ini", "Submaster14", "Channel" & i, 513)
            If n = 513 Then Exit For
            SubArr14.Add(n)
            If DoubleCheck.Contains(n) = True And DoubleList.Contains(n) = False Then
                DoubleList.Add(n)
                DoubleCount.Add(1)
            ElseIf DoubleCheck.Contains(n) = True And DoubleList.Contains(n) = True Then
                DoubleCount(DoubleList.IndexOf(n)) += 1
            ElseIf DoubleCheck.Contains(n) = False Then
                DoubleCheck.Add(n)
            End If
            Temp = INIRead(App_Path() & "Settings.ini", "Submaster14", "Percent" & i, 513)
            If Temp = 513 Then Exit For
            SubPerc14.Add(Temp)
        Next
        '*** Submaster 15 ***
        For i As Integer = 0 To 512 Step 1
            ' This is the last submaster read, so after this loop DoubleList holds every channel
            ' found in more than one slot across all fifteen.
            n = INIRead(App_Path() & "Settings.ini", "Submaster15", "Channel" & i, 513)
            If n = 513 Then Exit For
            SubArr15.Add(n)
            If DoubleCheck.Contains(n) = True And DoubleList.Contains(n) = False Then
                DoubleList.Add(n)
                DoubleCount.Add(1)
            ElseIf DoubleCheck.Contains(n) = True And DoubleList.Contains(n) = True Then
                DoubleCount(DoubleList.IndexOf(n)) += 1
            ElseIf DoubleCheck.Contains(n) = False Then
                DoubleCheck.Add(n)
            End If
            Temp = INIRead(App_Path() & "Settings.ini", "Submaster15", "Percent" & i, 513)
            If Temp = 513 Then Exit For
            SubPerc15.Add(Temp)
        Next

        ' The Values lists are emptied and refilled with one zero per entry in DoubleList, so
        ' index i in each of them lines up with DoubleList(i).
        Main.Values2.Clear()
        Main.Values1.Clear()
        Main.Values3.Clear()
        ' With no duplicates the loop body never runs and the three Values lists stay empty.
        ' RankChange1 to 3 are appended to here without being cleared first.
        For i As Integer = 0 To DoubleList.Count - 1
            Main.Values2.Add(0)
            Main.Values1.Add(0)
            Main.Values3.Add(0)
            Main.RankChange1.Add(0)
            Main.RankChange2.Add(0)
            Main.RankChange3.Add(0)
        Next
        ' Main reads the duplicated channels through ArrDoubleChannels, in the same order as the
        ' zeroed Values slots just built.
        Main.ArrDoubleChannels = DoubleList
        ' Called only after all submasters are read and Main's lists are set up.
        UpdateStatus()
        ' Each setting falls back to its default when the key is absent: print range 1 to 999,
        ' font size 12, start cue 200.
        PrintStart = INIRead(App_Path() & "settings.ini", "Settings", "PrintStart", 1)
        PrintStop = INIRead(App_Path() & "settings.ini", "Settings", "PrintStop", 999)
        FontSize = INIRead(App_Path() & "settings.ini", "Settings", "FontSize", 12)
        StartNum = INIRead(App_Path() & "settings.ini", "Settings", "StartCue", 200)
        ' The numbers read above are shown in the text boxes and combo box through implicit
        ' conversion to string.
        txtFirstCue.Text = PrintStart
        txtLastCue.Text = PrintStop
        cmbFont.Text = FontSize

        txtStartup.Text = Main.DefaultCue
        ' A missing FadeToBlack key reads as 0, which CBool turns into False, leaving the box
        ' unchecked.
        chkBlack.Checked = CBool(INIRead(App_Path() & "settings.ini", "Settings", "FadeToBlack", 0))
        ' The fade-to-black time comes from the Black section of CueList.cue rather than from
        ' settings.ini, defaulting to 30.
        txtFTBTime.Text = (INIRead(App_Path() & "CueList.cue", "Black", "Time", 30))
        ToolStripTxtStartNum.Text = StartNum
        Dim name As String
        Dim ReadStatus As String
        ' Cue numbers 1 to 999 are used as section names in CueList.cue. A cue is listed only when
        ' its Ch1 key reads back as a non-empty string, whatever its Name holds.
        For i As Integer = 1 To 999 Step 1
            name = INIRead(App_Path() & "CueList.cue", i, "Name")
            ReadStatus = INIRead(App_Path() & "CueList.cue", i, "Ch1")
            If ReadStatus <> "" Then
                ' Str puts a leading space before a non-negative number, so Len is 2 for one-digit
                ' cues and 3 for two-digit cues. For example, cue 7 is listed as "007 name", cue
                ' 42 as "042 name" and cue 305 as "305 name", which keeps every entry three digits
                ' wide.
                If Len(Str(i)) = 2 Then
                    ListBox1.Items.Add("00" & i & " " & name)
                ElseIf Len(Str(i)) = 3 Then
                    ListBox1.Items.Add("0" & i & " " & name)
                Else
                    ListBox1.Items.Add(i & " " & name)
                End If
            End If
        Next
    End Sub
End Class
