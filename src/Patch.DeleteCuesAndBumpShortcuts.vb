' Handles three edits on the Patch form: deleting cues from CueList.cue, setting the starting cue
' number in settings.ini, and capturing keyboard shortcuts into Settings.ini. Deletion parses a
' cue list typed into the toolbar and removes the matching INI sections. It then rebuilds ListBox1
' from the file and asks Main to load the nearest cue at or below the one shown in Main.StatusCQ.
' Each shortcut box reacts on KeyUp: digit keys are refused and the old mapping from Main is shown
' again, bare modifier and PrintScreen keys are ignored, and any other key is stored both in the
' INI file and in the matching Main field.
Imports System.Media
Imports LightingConsole.DMXLibrary
Partial Public Class Patch
    Inherits System.Windows.Forms.Form

#Region "Settings.ini INI Integration"
    ''' <summary>
    ''' Accepts a single cue (7), a range (3-5), a comma list (2,4,9) or a mix (1-3,8). Every named
    ''' cue number is removed as a whole section from CueList.cue.
    ''' </summary>
    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        ' TopMost is dropped so the confirmation and error message boxes are not hidden behind the
        ' form; it is set again after the deletion block.
        Me.TopMost = False
        Dim i As Integer
        Dim d As Integer
        Dim s As String
        Dim x() As String
        Dim ss() As String
        Dim RangeFound As Boolean
        Dim s2 As String
        ' Empty text, or any answer other than Yes, skips deletion but still runs the TopMost
        ' restore and the cue reload below.
        If ToolStriptxtDelete.Text = "" Then
        ElseIf MsgBox("Are you sure you want to delete these cues ?", MsgBoxStyle.YesNoCancel) = MsgBoxResult.Yes Then
            s = ToolStriptxtDelete.Text
            ' Only input holding both a dash and a comma takes this branch, and each
            ' comma-separated part is then treated as either a range or a single number. Parts are
            ' validated and deleted one at a time, so when a later part is not numeric, earlier
            ' parts are already gone from the file.
            If InStr(s, "-") AndAlso InStr(s, ",") Then
                x = s.Split(",")
                For d = 0 To x.GetUpperBound(0)
                    If InStr(x(d), "-") Then
                        ss = x(d).Split("-")
                        For i = 0 To ss.GetUpperBound(0)
                            If Not IsNumeric(ss(i)) Then
                                MsgBox("Invalid entry, please ensure that the entry is a numeric value.")
                                ToolStriptxtDelete.Text = ""
                                ' Exit Sub here skips the list rebuild, the TopMost restore and
                                ' the cue reload that follow.
                                Exit Sub
                            End If
                        Next
                        x(d) = ""
                        ' The range runs from the first to the last dash-separated value: 3-5
                        ' deletes 3, 4 and 5. In 1-3-5 the middle value is only validated, giving
                        ' 1 to 5. A descending range such as 5-3 deletes nothing because the loop
                        ' counts upward.
                        For i = CInt(ss(0)) To CInt(ss(ss.GetUpperBound(0)))
                            INIAccess.INIDelete(App_Path() + "CueList.cue", CStr(i))
                        Next
                    Else
                        If Not IsNumeric(x(d)) Then
                            MsgBox("Invalid entry, please ensure that the entry is a numeric value.")
                            ToolStriptxtDelete.Text = ""
                            Exit Sub
                        End If
                        INIAccess.INIDelete(App_Path() + "CueList.cue", x(d))
                    End If
                    RangeFound = True
                Next
            Else
                ' Reached when the text holds a dash or a comma but not both, or neither, so at
                ' most one of the two blocks below runs.
                If InStr(s, "-") Then
                    ss = s.Split("-")
                    ' A leading or trailing dash, as in -5, leaves an empty piece that fails
                    ' IsNumeric, so the entry is refused before anything is deleted.
                    For i = 0 To ss.GetUpperBound(0)
                        If Not IsNumeric(ss(i)) Then
                            MsgBox("Invalid entry, please ensure that the entry is a numeric value.")
                            ToolStriptxtDelete.Text = ""
                            Exit Sub
                        End If
                    Next
                    For i = CInt(ss(0)) To CInt(ss(ss.GetUpperBound(0)))
                        INIAccess.INIDelete(App_Path() + "CueList.cue", CStr(i))
                    Next
                    RangeFound = True
                End If
                If InStr(s, ",") Then
                    x = s.Split(",")
                    ' Every item is validated before any deletion, so a bad item here leaves the
                    ' file untouched.
                    For i = 0 To x.GetUpperBound(0)
                        If Not IsNumeric(x(i)) Then
                            MsgBox("Invalid entry, please ensure that the entry is a numeric value.")
                            ToolStriptxtDelete.Text = ""
                            Exit Sub
                        End If
                    Next
                    For i = 0 To x.GetUpperBound(0)
                        INIAccess.INIDelete(App_Path() + "CueList.cue", x(i))
                    Next
                    RangeFound = True
                End If
                ' Plain single-number entry. An invalid entry only shows the message; execution
                ' continues, so the list is still rebuilt and the cue reloaded.
                If RangeFound = False Then
                    If IsNumeric(s) Then
                        INIAccess.INIDelete(App_Path() + "CueList.cue", s)
                        ToolStriptxtDelete.Text = ""
                    Else
                        MsgBox("Invalid entry, please ensure that the entry is a numeric value.")
                    End If
                End If
            End If
            ToolStriptxtDelete.Text = ""
            'update listbox1 to delete the removed cues
            i = ListBox1.Items.Count - 1
            ' Items are removed from the last index down so the remaining indices stay valid while
            ' removing.
            For d = i To 0 Step -1
                ListBox1.Items.RemoveAt(d)
            Next
            ' Cue numbers 1 to 999 are read in order, so the list comes out sorted by number. Only
            ' cues whose Ch1 reads non-empty are listed.
            For d = 1 To 999
                s2 = INIAccess.INIRead(App_Path() + "CueList.cue", d, "Name")
                If Not INIAccess.INIRead(App_Path() + "CueList.cue", d, "Ch1") = "" Then

                    ' Str puts a leading space before positive numbers, so its length is one more
                    ' than the digit count. Cue 5 gives length 2 and shows as 005, cue 42 gives
                    ' length 3 and shows as 042, and cue 123 is left unpadded.
                    If Len(Str(d)) = 2 Then
                        ListBox1.Items.Add("00" + CStr(d) + " " + s2)
                    ElseIf Len(Str(d)) = 3 Then
                        ListBox1.Items.Add("0" + CStr(d) + " " + s2)
                    Else
                        ListBox1.Items.Add(CStr(d) + " " + s2)
                    End If
                End If
            Next
        End If
        Me.TopMost = True


        ' After a deletion the cue in Main.StatusCQ may no longer exist, so Main is refreshed and
        ' a cue is chosen again from that status text.
        Main.PopulateArray()
        If Main.StatusCQ.Text = "Black" Then
            Main.LoadCue("Clear")
        ElseIf Main.StatusCQ.Text = "" Then
            Exit Sub
        Else
            ' Walks downward from the current cue number one whole step at a time and loads the
            ' first number whose Ch1 entry is non-empty. Example: status 7 with cue 7 deleted and
            ' cue 6 present loads 6. If 1 to 7 are all empty, d reaches 7, 7 - 7 = 0, and Clear is
            ' loaded instead. A fractional status such as 7.5 checks 7.5, 6.5 and so on, never
            ' whole numbers.
            For d = 0 To 999
                If CDbl(Main.StatusCQ.Text) - d <= 0 Then
                    Main.LoadCue("Clear")
                    Exit For
                Else
                    s = INIAccess.INIRead(App_Path() + "CueList.cue", CDbl(Main.StatusCQ.Text) - d, "Ch1")
                    If s <> "" Then
                        Main.LoadCue(CDbl(Main.StatusCQ.Text) - d)
                        Exit For
                    End If
                End If
            Next
        End If
        ToolStriptxtDelete.Text = ""
    End Sub

    Private Sub ToolStripTxtStartNum_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripTxtStartNum.Click
    End Sub
    ''' <summary>
    ''' Validates the start number as it is typed. An accepted value is stored in StartNum and in
    ''' settings.ini under Settings/StartCue, and then ReOrder is called.
    ''' </summary>
    Private Sub ToolStripTxtStartNum_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripTxtStartNum.TextChanged
        Dim value As String
        value = ToolStripTxtStartNum.Text
        If value = "" Then Exit Sub

        '======================================================
        'Prevents adding cues before cue #1, or adding cues that may exceed 999.
        '======================================================
        Try

            ' Rejected values beep and Undo the last edit, returning the box to its previous text.
            If CInt(value) <= 0 Then
                System.Media.SystemSounds.Beep.Play()
                ToolStripTxtStartNum.Undo()
                Exit Sub
            ElseIf CInt(value) + ListBox2.Items.Count > 1000 Then
                System.Media.SystemSounds.Beep.Play()
                ToolStripTxtStartNum.Undo()
                Exit Sub
            ElseIf value.Length <= 3 And CDbl(value) < 1000 Then
                Me.StartNum = value
                INIAccess.INIWrite(App_Path() + "settings.ini", "Settings", "StartCue", CInt(value))
                ReOrder()
            End If
        Catch ex As ArgumentException
            ToolStripTxtStartNum.Text = ""
        Catch exe As InvalidCastException
            ToolStripTxtStartNum.Text = ""
        End Try
    End Sub

    ''' <summary>
    ''' Key codes 48 to 57 are the top-row digits and 96 to 105 are the keypad digits; both are
    ''' refused and the box is reset to the mapping Main already holds. Bare Shift, Control, Alt
    ''' (Keys.Menu) and PrintScreen only beep and leave the box as it was. Any other key is saved as
    ''' its KeyData name, which includes held modifiers, for example F5 or "A, Control".
    ''' </summary>
    Private Sub txtRecall_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtRecall.KeyUp
        ' KeyCode ignores modifiers, so Ctrl+1 is refused like a plain 1.
        If (e.KeyCode >= 48 And e.KeyCode <= 57) Then
            SystemSounds.Beep.Play()
            txtRecall.Text = Main.RecallMap

        ElseIf (e.KeyCode >= 96 And e.KeyCode <= 105) Then
            SystemSounds.Beep.Play()
            txtRecall.Text = Main.RecallMap

        ElseIf e.KeyData = Keys.Snapshot Or e.KeyData = Keys.ShiftKey Or e.KeyData = Keys.ControlKey Or e.KeyData = Keys.Menu Then
            SystemSounds.Beep.Play()

            Return

        Else
            ' CheckValues receives the new key name first. The name is then displayed, saved under
            ' Shortcuts/Recall in Settings.ini and copied to Main.RecallMap.
            Me.CheckValues(e.KeyData.ToString())
            txtRecall.Text = e.KeyData.ToString()
            INIAccess.INIWrite(App_Path() + "Settings.ini", "Shortcuts", "Recall", e.KeyData.ToString())
            Main.RecallMap = e.KeyData.ToString()
        End If
    End Sub

    ''' <summary>
    ''' Same rules as the Recall box; an accepted key goes to Shortcuts/Bump1 and Main.Bump1Map.
    ''' </summary>
    Private Sub txtBump1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtBump1.KeyUp
        If (e.KeyCode >= 48 And e.KeyCode <= 57) Then
            SystemSounds.Beep.Play()
            txtBump1.Text = Main.Bump1Map

        ElseIf (e.KeyCode >= 96 And e.KeyCode <= 105) Then
            SystemSounds.Beep.Play()
            txtBump1.Text = Main.Bump1Map
        ElseIf e.KeyData = Keys.Snapshot Or e.KeyData = Keys.ShiftKey Or e.KeyData = Keys.ControlKey Or e.KeyData = Keys.Menu Then
            SystemSounds.Beep.Play()

            Return
        Else
            Me.CheckValues(e.KeyData.ToString())
            txtBump1.Text = e.KeyData.ToString()
            INIAccess.INIWrite(App_Path() + "Settings.ini", "Shortcuts", "Bump1", e.KeyData.ToString())
            Main.Bump1Map = e.KeyData.ToString()
        End If
    End Sub

    ''' <summary>
    ''' Same rules as the Recall box; an accepted key goes to Shortcuts/Black and Main.BlackMap.
    ''' </summary>
    Private Sub txtBlack_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtBlack.KeyUp
        If (e.KeyCode >= 48 And e.KeyCode <= 57) Then
            SystemSounds.Beep.Play()
            txtBlack.Text = Main.BlackMap
        ElseIf (e.KeyCode >= 96 And e.KeyCode <= 105) Then
            SystemSounds.Beep.Play()
            txtBlack.Text = Main.BlackMap
        ElseIf e.KeyData = Keys.Snapshot Or e.KeyData = Keys.ShiftKey Or e.KeyData = Keys.ControlKey Or e.KeyData = Keys.Menu Then
            SystemSounds.Beep.Play()

            Return
        Else
            Me.CheckValues(e.KeyData.ToString())
            txtBlack.Text = e.KeyData.ToString()
            INIAccess.INIWrite(App_Path() + "Settings.ini", "Shortcuts", "Black", e.KeyData.ToString())
            Main.BlackMap = e.KeyData.ToString()
        End If

    End Sub

    ''' <summary>
    ''' Same rules as the Recall box; an accepted key goes to Shortcuts/Bump10 and Main.Bump10Map.
    ''' </summary>
    Private Sub txtBump10_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtBump10.KeyUp

        If (e.KeyCode >= 48 And e.KeyCode <= 57) Then
            SystemSounds.Beep.Play()
            txtBump10.Text = Main.Bump10Map
        ElseIf (e.KeyCode >= 96 And e.KeyCode <= 105) Then
            SystemSounds.Beep.Play()
            txtBump10.Text = Main.Bump10Map
        ElseIf e.KeyData = Keys.Snapshot Or e.KeyData = Keys.ShiftKey Or e.KeyData = Keys.ControlKey Or e.KeyData = Keys.Menu Then
            SystemSounds.Beep.Play()

            Return
        Else
            Me.CheckValues(e.KeyData.ToString())
            txtBump10.Text = e.KeyData.ToString()
            INIAccess.INIWrite(App_Path() + "Settings.ini", "Shortcuts", "Bump10", e.KeyData.ToString())
            Main.Bump10Map = e.KeyData.ToString()
        End If
    End Sub

    ''' <summary>
    ''' Same rules as the Recall box; an accepted key goes to Shortcuts/Bump11 and Main.Bump11Map.
    ''' </summary>
    Private Sub txtBump11_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtBump11.KeyUp
        If (e.KeyCode >= 48 And e.KeyCode <= 57) Then
            SystemSounds.Beep.Play()
            txtBump11.Text = Main.Bump11Map
        ElseIf (e.KeyCode >= 96 And e.KeyCode <= 105) Then
            SystemSounds.Beep.Play()
            txtBump11.Text = Main.Bump11Map
        ElseIf e.KeyData = Keys.Snapshot Or e.KeyData = Keys.ShiftKey Or e.KeyData = Keys.ControlKey Or e.KeyData = Keys.Menu Then
            SystemSounds.Beep.Play()

            Return
        Else
            Me.CheckValues(e.KeyData.ToString())
            txtBump11.Text = e.KeyData.ToString()
            INIAccess.INIWrite(App_Path() + "Settings.ini", "Shortcuts", "Bump11", e.KeyData.ToString())
            Main.Bump11Map = e.KeyData.ToString()
        End If
    End Sub

    ''' <summary>
    ''' Same rules as the Recall box; an accepted key goes to Shortcuts/Bump12 and Main.Bump12Map.
    ''' </summary>
    Private Sub txtBump12_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtBump12.KeyUp
        If (e.KeyCode >= 48 And e.KeyCode <= 57) Then
            SystemSounds.Beep.Play()
            txtBump12.Text = Main.Bump12Map
        ElseIf (e.KeyCode >= 96 And e.KeyCode <= 105) Then
            SystemSounds.Beep.Play()
            txtBump12.Text = Main.Bump12Map
        ElseIf e.KeyData = Keys.Snapshot Or e.KeyData = Keys.ShiftKey Or e.KeyData = Keys.ControlKey Or e.KeyData = Keys.Menu Then
            SystemSounds.Beep.Play()

            Return
        Else
            Me.CheckValues(e.KeyData.ToString())
            txtBump12.Text = e.KeyData.ToString()
            INIAccess.INIWrite(App_Path() + "Settings.ini", "Shortcuts", "Bump12", e.KeyData.ToString())
            Main.Bump12Map = e.KeyData.ToString()
        End If
    End Sub

    ''' <summary>
    ''' Same rules as the Recall box; an accepted key goes to Shortcuts/Bump13 and Main.Bump13Map.
    ''' </summary>
    Private Sub txtBump13_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtBump13.KeyUp
        If (e.KeyCode >= 48 And e.KeyCode <= 57) Then
            SystemSounds.Beep.Play()
            txtBump13.Text = Main.Bump13Map
        ElseIf (e.KeyCode >= 96 And e.KeyCode <= 105) Then
            SystemSounds.Beep.Play()
            txtBump13.Text = Main.Bump13Map
        ElseIf e.KeyData = Keys.Snapshot Or e.KeyData = Keys.ShiftKey Or e.KeyData = Keys.ControlKey Or e.KeyData = Keys.Menu Then
            SystemSounds.Beep.Play()

            Return
        Else
            Me.CheckValues(e.KeyData.ToString())
            txtBump13.Text = e.KeyData.ToString()
            INIAccess.INIWrite(App_Path() + "Settings.ini", "Shortcuts", "Bump13", e.KeyData.ToString())
            Main.Bump13Map = e.KeyData.ToString()
        End If
    End Sub

    ''' <summary>
    ''' Same rules as the Recall box; an accepted key goes to Shortcuts/Bump14 and Main.Bump14Map.
    ''' </summary>
    Private Sub txtBump14_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtBump14.KeyUp
        If (e.KeyCode >= 48 And e.KeyCode <= 57) Then
            SystemSounds.Beep.Play()
            txtBump14.Text = Main.Bump14Map
        ElseIf (e.KeyCode >= 96 And e.KeyCode <= 105) Then
            SystemSounds.Beep.Play()
            txtBump14.Text = Main.Bump14Map
        ElseIf e.KeyData = Keys.Snapshot Or e.KeyData = Keys.ShiftKey Or e.KeyData = Keys.ControlKey Or e.KeyData = Keys.Menu Then
            SystemSounds.Beep.Play()

            Return
        Else
            Me.CheckValues(e.KeyData.ToString())
            txtBump14.Text = e.KeyData.ToString()
            INIAccess.INIWrite(App_Path() + "Settings.ini", "Shortcuts", "Bump14", e.KeyData.ToString())
            Main.Bump14Map = e.KeyData.ToString()
        End If
    End Sub

    ''' <summary>
    ''' Same rules as the Recall box; an accepted key goes to Shortcuts/Bump15 and Main.Bump15Map.
    ''' </summary>
    Private Sub txtBump15_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtBump15.KeyUp
        If (e.KeyCode >= 48 And e.KeyCode <= 57) Then
            SystemSounds.Beep.Play()
            txtBump15.Text = Main.Bump15Map
        ElseIf (e.KeyCode >= 96 And e.KeyCode <= 105) Then
            SystemSounds.Beep.Play()
            txtBump15.Text = Main.Bump15Map
        ElseIf e.KeyData = Keys.Snapshot Or e.KeyData = Keys.ShiftKey Or e.KeyData = Keys.ControlKey Or e.KeyData = Keys.Menu Then
            SystemSounds.Beep.Play()

            Return
        Else
            Me.CheckValues(e.KeyData.ToString())
            txtBump15.Text = e.KeyData.ToString()
            INIAccess.INIWrite(App_Path() + "Settings.ini", "Shortcuts", "Bump15", e.KeyData.ToString())
            Main.Bump15Map = e.KeyData.ToString()
        End If
    End Sub

    ''' <summary>
    ''' Same rules as the Recall box; an accepted key goes to Shortcuts/Bump2 and Main.Bump2Map.
    ''' </summary>
    Private Sub txtBump2_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtBump2.KeyUp
        If (e.KeyCode >= 48 And e.KeyCode <= 57) Then
            SystemSounds.Beep.Play()
            txtBump2.Text = Main.Bump2Map
        ElseIf (e.KeyCode >= 96 And e.KeyCode <= 105) Then
            SystemSounds.Beep.Play()
            txtBump2.Text = Main.Bump2Map
        ElseIf e.KeyData = Keys.Snapshot Or e.KeyData = Keys.ShiftKey Or e.KeyData = Keys.ControlKey Or e.KeyData = Keys.Menu Then
            SystemSounds.Beep.Play()

            Return
        Else
            Me.CheckValues(e.KeyData.ToString())
            txtBump2.Text = e.KeyData.ToString()
            INIAccess.INIWrite(App_Path() + "Settings.ini", "Shortcuts", "Bump2", e.KeyData.ToString())
            Main.Bump2Map = e.KeyData.ToString()
        End If
    End Sub

    ''' <summary>
    ''' Same rules as the Recall box; an accepted key goes to Shortcuts/Bump3 and Main.Bump3Map.
    ''' </summary>
    Private Sub txtBump3_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtBump3.KeyUp
        If (e.KeyCode >= 48 And e.KeyCode <= 57) Then
            SystemSounds.Beep.Play()
            txtBump3.Text = Main.Bump3Map

        ElseIf (e.KeyCode >= 96 And e.KeyCode <= 105) Then
            SystemSounds.Beep.Play()
            txtBump3.Text = Main.Bump3Map
        ElseIf e.KeyData = Keys.Snapshot Or e.KeyData = Keys.ShiftKey Or e.KeyData = Keys.ControlKey Or e.KeyData = Keys.Menu Then
            SystemSounds.Beep.Play()

            Return
        Else
            Me.CheckValues(e.KeyData.ToString())
            txtBump3.Text = e.KeyData.ToString()
            INIAccess.INIWrite(App_Path() + "Settings.ini", "Shortcuts", "Bump3", e.KeyData.ToString())
            Main.Bump3Map = e.KeyData.ToString()
        End If

    End Sub

    ''' <summary>
    ''' Same rules as the Recall box; an accepted key goes to Shortcuts/Bump4 and Main.Bump4Map.
    ''' </summary>
    Private Sub txtBump4_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtBump4.KeyUp
        If (e.KeyCode >= 48 And e.KeyCode <= 57) Then
            SystemSounds.Beep.Play()
            txtBump4.Text = Main.Bump4Map
        ElseIf (e.KeyCode >= 96 And e.KeyCode <= 105) Then
            SystemSounds.Beep.Play()
            txtBump4.Text = Main.Bump4Map
        ElseIf e.KeyData = Keys.Snapshot Or e.KeyData = Keys.ShiftKey Or e.KeyData = Keys.ControlKey Or e.KeyData = Keys.Menu Then
            SystemSounds.Beep.Play()

            Return
        Else
            Me.CheckValues(e.KeyData.ToString())
            txtBump4.Text = e.KeyData.ToString()
            INIAccess.INIWrite(App_Path() + "Settings.ini", "Shortcuts", "Bump4", e.KeyData.ToString())
            Main.Bump4Map = e.KeyData.ToString()
        End If
    End Sub

    ''' <summary>
    ''' Same rules as the Recall box; an accepted key goes to Shortcuts/Bump5 and Main.Bump5Map.
    ''' </summary>
    Private Sub txtBump5_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtBump5.KeyUp
        If (e.KeyCode >= 48 And e.KeyCode <= 57) Then
            SystemSounds.Beep.Play()
            txtBump5.Text = Main.Bump5Map
        ElseIf (e.KeyCode >= 96 And e.KeyCode <= 105) Then
            SystemSounds.Beep.Play()
            txtBump5.Text = Main.Bump5Map
        ElseIf e.KeyData = Keys.Snapshot Or e.KeyData = Keys.ShiftKey Or e.KeyData = Keys.ControlKey Or e.KeyData = Keys.Menu Then
            SystemSounds.Beep.Play()

            Return
        Else
            Me.CheckValues(e.KeyData.ToString())
            txtBump5.Text = e.KeyData.ToString()
            INIAccess.INIWrite(App_Path() + "Settings.ini", "Shortcuts", "Bump5", e.KeyData.ToString())
            Main.Bump5Map = e.KeyData.ToString()
        End If
    End Sub

    ''' <summary>
    ''' Same rules as the Recall box; an accepted key goes to Shortcuts/Bump6 and Main.Bump6Map.
    ''' </summary>
    Private Sub txtBump6_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtBump6.KeyUp
        If (e.KeyCode >= 48 And e.KeyCode <= 57) Then
            SystemSounds.Beep.Play()
            txtBump6.Text = Main.Bump6Map
        ElseIf (e.KeyCode >= 96 And e.KeyCode <= 105) Then
            SystemSounds.Beep.Play()
            txtBump6.Text = Main.Bump6Map
        ElseIf e.KeyData = Keys.Snapshot Or e.KeyData = Keys.ShiftKey Or e.KeyData = Keys.ControlKey Or e.KeyData = Keys.Menu Then
            SystemSounds.Beep.Play()

            Return
        Else
            Me.CheckValues(e.KeyData.ToString())
            txtBump6.Text = e.KeyData.ToString()
            INIAccess.INIWrite(App_Path() + "Settings.ini", "Shortcuts", "Bump6", e.KeyData.ToString())
            Main.Bump6Map = e.KeyData.ToString()
        End If

    End Sub

    ''' <summary>
    ''' Same rules as the Recall box; an accepted key goes to Shortcuts/Bump7 and Main.Bump7Map.
    ''' </summary>
    Private Sub txtBump7_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtBump7.KeyUp
        If (e.KeyCode >= 48 And e.KeyCode <= 57) Then
            SystemSounds.Beep.Play()
            txtBump7.Text = Main.Bump7Map
        ElseIf (e.KeyCode >= 96 And e.KeyCode <= 105) Then
            SystemSounds.Beep.Play()
            txtBump7.Text = Main.Bump7Map
        ElseIf e.KeyData = Keys.Snapshot Or e.KeyData = Keys.ShiftKey Or e.KeyData = Keys.ControlKey Or e.KeyData = Keys.Menu Then
            SystemSounds.Beep.Play()

            Return
        Else
            Me.CheckValues(e.KeyData.ToString())

            txtBump7.Text = e.KeyData.ToString()
            INIAccess.INIWrite(App_Path() + "Settings.ini", "Shortcuts", "Bump7", e.KeyData.ToString())
            Main.Bump7Map = e.KeyData.ToString()
        End If

    End Sub

    ''' <summary>
    ''' Same rules as the Recall box; an accepted key goes to Shortcuts/Bump8 and Main.Bump8Map.
    ''' </summary>
    Private Sub txtBump8_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtBump8.KeyUp
        If (e.KeyCode >= 48 And e.KeyCode <= 57) Then
            SystemSounds.Beep.Play()
            txtBump8.Text = Main.Bump8Map
        ElseIf (e.KeyCode >= 96 And e.KeyCode <= 105) Then
            SystemSounds.Beep.Play()
            txtBump8.Text = Main.Bump8Map
        ElseIf e.KeyData = Keys.Snapshot Or e.KeyData = Keys.ShiftKey Or e.KeyData = Keys.ControlKey Or e.KeyData = Keys.Menu Then
            SystemSounds.Beep.Play()

            Return
        Else
            Me.CheckValues(e.KeyData.ToString())
            txtBump8.Text = e.KeyData.ToString()
            INIAccess.INIWrite(App_Path() + "Settings.ini", "Shortcuts", "Bump8", e.KeyData.ToString())
            Main.Bump8Map = e.KeyData.ToString()
        End If
    End Sub

    ''' <summary>
    ''' Same rules as the Recall box; an accepted key goes to Shortcuts/Bump9 and Main.Bump9Map.
    ''' </summary>
    Private Sub txtBump9_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtBump9.KeyUp
        If (e.KeyCode >= 48 And e.KeyCode <= 57) Then
            SystemSounds.Beep.Play()
            txtBump9.Text = Main.Bump9Map
        ElseIf (e.KeyCode >= 96 And e.KeyCode <= 105) Then
            SystemSounds.Beep.Play()
            txtBump9.Text = Main.Bump9Map
        ElseIf e.KeyData = Keys.Snapshot Or e.KeyData = Keys.ShiftKey Or e.KeyData = Keys.ControlKey Or e.KeyData = Keys.Menu Then
            SystemSounds.Beep.Play()

            Return
        Else
            Me.CheckValues(e.KeyData.ToString())

            txtBump9.Text = e.KeyData.ToString()
            INIAccess.INIWrite(App_Path() + "Settings.ini", "Shortcuts", "Bump9", e.KeyData.ToString())
            Main.Bump9Map = e.KeyData.ToString()
        End If
    End Sub

#End Region

End Class
