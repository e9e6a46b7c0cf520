' Edits the keyboard shortcut mappings and saves the cue list file. Each shortcut box's text is
' written to the Shortcuts section of Settings.ini and copied into a matching field on Main, so
' the saved settings and the live mapping stay in step. Saving new cues works in this order:
' CueList.cue is copied to a timestamped backup; each cue's data is read from that backup under
' its old number (ListBox3) and written back into CueList.cue under its new number and name
' (ListBox2); ListBox1 is rebuilt from the file; the pending lists are emptied; then Main is asked
' to reload a cue. The other handlers filter keystrokes, empty the backup folder, export a copy of
' the cue file and store the fade-to-black time.
Partial Public Class Patch
    Inherits System.Windows.Forms.Form

    Private Sub ClearToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClearToolStripMenuItem.Click

        ' Only the box that has focus is blanked. The MouseDown handlers below give a box focus
        ' when it is pressed. If no box has focus, nothing is cleared, but every value is still
        ' written out below.
        For i As Integer = 0 To GroupBox1.Controls.Count - 1
            If GroupBox1.Controls(i).Focused = True Then
                GroupBox1.Controls(i).Text = ""
            End If
        Next

        ' All shortcuts are rewritten, not just the cleared one, so each key in the Shortcuts
        ' section always matches its box.
        INIAccess.INIWrite(App_Path() & "Settings.ini", "Shortcuts", "Recall", txtRecall.Text)
        INIAccess.INIWrite(App_Path() & "Settings.ini", "Shortcuts", "Save", txtSave.Text)
        INIAccess.INIWrite(App_Path() & "Settings.ini", "Shortcuts", "Delete", txtDelete.Text)
        INIAccess.INIWrite(App_Path() & "Settings.ini", "Shortcuts", "Time", txtTime.Text)
        INIAccess.INIWrite(App_Path() & "Settings.ini", "Shortcuts", "Label", txtLabel.Text)
        INIAccess.INIWrite(App_Path() & "Settings.ini", "Shortcuts", "Black", txtBlack.Text)
        INIAccess.INIWrite(App_Path() & "Settings.ini", "Shortcuts", "Exit", txtExit.Text)
        INIAccess.INIWrite(App_Path() & "Settings.ini", "Shortcuts", "Yes", txtYes.Text)
        INIAccess.INIWrite(App_Path() & "Settings.ini", "Shortcuts", "No", txtNo.Text)
        INIAccess.INIWrite(App_Path() & "Settings.ini", "Shortcuts", "Enter", txtEnter.Text)
        INIAccess.INIWrite(App_Path() & "Settings.ini", "Shortcuts", "Next", txtNext.Text)
        INIAccess.INIWrite(App_Path() & "Settings.ini", "Shortcuts", "Prev", txtPrev.Text)
        INIAccess.INIWrite(App_Path() & "Settings.ini", "Shortcuts", "Menu", txtMenu.Text)
        INIAccess.INIWrite(App_Path() & "Settings.ini", "Shortcuts", "Bump1", txtBump1.Text)
        INIAccess.INIWrite(App_Path() & "Settings.ini", "Shortcuts", "Bump2", txtBump2.Text)
        INIAccess.INIWrite(App_Path() & "Settings.ini", "Shortcuts", "Bump3", txtBump3.Text)
        INIAccess.INIWrite(App_Path() & "Settings.ini", "Shortcuts", "Bump4", txtBump4.Text)
        INIAccess.INIWrite(App_Path() & "Settings.ini", "Shortcuts", "Bump5", txtBump5.Text)
        INIAccess.INIWrite(App_Path() & "Settings.ini", "Shortcuts", "Bump6", txtBump6.Text)
        INIAccess.INIWrite(App_Path() & "Settings.ini", "Shortcuts", "Bump7", txtBump7.Text)
        INIAccess.INIWrite(App_Path() & "Settings.ini", "Shortcuts", "Bump8", txtBump8.Text)
        INIAccess.INIWrite(App_Path() & "Settings.ini", "Shortcuts", "Bump9", txtBump9.Text)
        INIAccess.INIWrite(App_Path() & "Settings.ini", "Shortcuts", "Bump10", txtBump10.Text)
        INIAccess.INIWrite(App_Path() & "Settings.ini", "Shortcuts", "Bump11", txtBump11.Text)
        INIAccess.INIWrite(App_Path() & "Settings.ini", "Shortcuts", "Bump12", txtBump12.Text)
        INIAccess.INIWrite(App_Path() & "Settings.ini", "Shortcuts", "Bump13", txtBump13.Text)
        INIAccess.INIWrite(App_Path() & "Settings.ini", "Shortcuts", "Bump14", txtBump14.Text)
        INIAccess.INIWrite(App_Path() & "Settings.ini", "Shortcuts", "Bump15", txtBump15.Text)


        ' Main's fields are set directly as well, so the changed mapping applies without reading
        ' Settings.ini again.
        Main.RecallMap = txtRecall.Text
        Main.SaveMap = txtSave.Text
        Main.DeleteMap = txtDelete.Text
        Main.TimeMap = txtTime.Text
        Main.LabelMap = txtLabel.Text
        Main.BlackMap = txtBlack.Text
        Main.ExitMap = txtExit.Text
        Main.YesMap = txtYes.Text
        Main.NoMap = txtNo.Text
        Main.EnterMap = txtEnter.Text
        Main.NextMap = txtNext.Text
        Main.PrevMap = txtPrev.Text
        Main.MenuMap = txtMenu.Text
        Main.Bump1Map = txtBump1.Text
        Main.Bump2Map = txtBump2.Text
        Main.Bump3Map = txtBump3.Text
        Main.Bump4Map = txtBump4.Text
        Main.Bump5Map = txtBump5.Text
        Main.Bump6Map = txtBump6.Text
        Main.Bump7Map = txtBump7.Text
        Main.Bump8Map = txtBump8.Text
        Main.Bump9Map = txtBump9.Text
        Main.Bump10Map = txtBump10.Text
        Main.Bump11Map = txtBump11.Text
        Main.Bump12Map = txtBump12.Text
        Main.Bump13Map = txtBump13.Text
        Main.Bump14Map = txtBump14.Text
        Main.Bump15Map = txtBump15.Text

    End Sub

    Private Sub txtRecall_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtRecall.MouseClick

    End Sub

    ''' <summary>
    ''' Focusing on MouseDown means the box the user last pressed is the one the Clear menu item
    ''' empties.
    ''' </summary>
    Private Sub txtRecall_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtRecall.MouseDown
        txtRecall.Focus()
    End Sub

    Private Sub txtBlack_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtBlack.MouseDown
        txtBlack.Focus()
    End Sub

    Private Sub txtBump1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtBump1.MouseDown
        txtBump1.Focus()
    End Sub

    Private Sub txtBump10_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtBump10.MouseDown
        txtBump10.Focus()
    End Sub

    Private Sub txtBump11_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtBump11.MouseDown
        txtBump11.Focus()
    End Sub

    Private Sub txtBump12_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtBump12.MouseDown
        txtBump12.Focus()
    End Sub

    Private Sub txtBump13_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtBump13.MouseDown
        txtBump13.Focus()
    End Sub

    Private Sub txtBump14_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtBump14.MouseDown
        txtBump14.Focus()
    End Sub

    Private Sub txtBump15_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtBump15.MouseDown
        txtBump15.Focus()
    End Sub

    Private Sub txtBump2_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtBump2.MouseDown
        txtBump2.Focus()
    End Sub

    Private Sub txtBump3_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtBump3.MouseDown
        txtBump3.Focus()
    End Sub

    Private Sub txtBump4_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtBump4.MouseDown
        txtBump4.Focus()
    End Sub

    Private Sub txtBump5_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtBump5.MouseDown
        txtBump5.Focus()
    End Sub

    Private Sub txtBump6_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtBump6.MouseDown
        txtBump6.Focus()
    End Sub

    Private Sub txtBump7_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtBump7.MouseDown
        txtBump7.Focus()
    End Sub

    Private Sub txtBump8_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtBump8.MouseDown
        txtBump8.Focus()
    End Sub

    Private Sub txtBump9_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtBump9.MouseDown
        txtBump9.Focus()
    End Sub

    Private Sub txtDelete_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtDelete.MouseDown
        txtDelete.Focus()
    End Sub

    Private Sub txtEnter_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtEnter.MouseDown
        txtEnter.Focus()
    End Sub

    Private Sub txtExit_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtExit.MouseDown
        txtExit.Focus()
    End Sub

    Private Sub txtLabel_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtLabel.MouseDown
        txtLabel.Focus()
    End Sub

    Private Sub txtMenu_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtMenu.MouseDown
        txtMenu.Focus()
    End Sub

    Private Sub txtNext_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtNext.MouseDown
        txtNext.Focus()
    End Sub

    Private Sub txtNo_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtNo.MouseDown
        txtNo.Focus()
    End Sub

    Private Sub txtPrev_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtPrev.MouseDown
        txtPrev.Focus()
    End Sub

    Private Sub txtSave_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtSave.MouseDown
        txtSave.Focus()
    End Sub

    Private Sub txtTime_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtTime.MouseDown
        txtTime.Focus()
    End Sub

    Private Sub txtYes_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtYes.MouseDown
        txtYes.Focus()
    End Sub

    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged

        ' Switching to the third tab (index 2) runs the OK button's handler with this event's
        ' sender and arguments.
        If TabControl1.SelectedIndex = 2 Then
            OK_Button_Click(sender, e)
        End If

    End Sub


    Private Sub txtStatus_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtStatus.KeyPress

        ' The typed character is replaced with a null character, so no key adds text to this box.
        ' Text can still be set from code.
        e.KeyChar = Nothing
    End Sub

    Private Sub btnClearBackup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearBackup.Click
        ' Only Yes deletes anything.
        If MsgBox("Are you sure you want to delete all of the automatically saved backup cue lists?", MsgBoxStyle.YesNoCancel) = vbYes Then
            ' The whole folder and its contents are deleted and then recreated, so Backup\ still
            ' exists, empty, afterwards.
            My.Computer.FileSystem.DeleteDirectory(App_Path() & "Backup\", Microsoft.VisualBasic.FileIO.DeleteDirectoryOption.DeleteAllContents)
            My.Computer.FileSystem.CreateDirectory(App_Path() & "Backup\")
        End If
    End Sub

    Private Sub SaveButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveButton.Click

        Dim i As Integer
        Dim Name As String
        Dim CueNumber As Integer
        Dim Time As String
        Dim Data As String
        Dim TempPath As String
        Dim Nextcue As Integer
        Dim CueName As String
        Dim FilePathSave As String


        ' ListBox2 holds the pending cues. If it is empty there is nothing to write, and the cue
        ' file is left untouched.
        If ListBox2.Items.Count = 0 Then
            MsgBox("There are currently no new cues to save")
            Exit Sub
        End If

        If MsgBox("Are you sure you want to overwrite the previously saved cues ?", MsgBoxStyle.YesNo) = vbNo Then Return

        ' Now is turned into a string, and the slashes and colons it may contain are replaced
        ' because file names cannot hold them. For example, a time part such as 10:05:07 becomes
        ' 10.05.07.
        FilePathSave = Now
        FilePathSave = FilePathSave.Replace("/", "-")
        FilePathSave = FilePathSave.Replace(":", ".")

        FilePathSave = App_Path() & "Backup\" & FilePathSave & ".cue"
        TempPath = App_Path() & "Temp.ini"

        ' The backup is made before any write. It is also the source that cue data is read from in
        ' the loop below. Reading from this snapshot means a cue whose number is being reused is
        ' not overwritten before its own data has been copied. The copy does not overwrite, so a
        ' backup name that already exists makes this throw.
        My.Computer.FileSystem.CopyFile(App_Path() & "CueList.cue", FilePathSave)


        ' ListBox3 and ListBox2 are parallel by index: item i of ListBox3 gives the old cue number
        ' and item i of ListBox2 gives the new number and name. The loop runs over ListBox3's
        ' count, so ListBox2 needs at least that many items.
        For i = 0 To ListBox3.Items.Count - 1
            ' Remove(3, Length - 3) keeps only the first three characters. For example, "012
            ' Intro" gives "012", which becomes 12. Items shorter than three characters make
            ' Remove throw.
            CueNumber = CInt(ListBox3.Items(i).ToString.Remove(3, ListBox3.Items(i).ToString.Length - 3))

            Nextcue = CInt(ListBox2.Items(i).ToString.Remove(3, ListBox2.Items(i).ToString.Length - 3))

            ' Dropping the first four characters removes the number and the space after it. For
            ' example, "007 Warm wash" gives "Warm wash".
            CueName = ListBox2.Items(i).ToString.Remove(0, 4)

            ' Channels Ch1 to Ch15 are copied one key at a time from the old section in the backup
            ' to the new section in CueList.cue.
            For Ch As Integer = 0 To 14
                Data = INIAccess.INIRead(FilePathSave, CueNumber, "Ch" & Ch + 1)
                INIAccess.INIWrite(App_Path() & "CueList.cue", Nextcue, "Ch" & Ch + 1, Data)
            Next

            Time = INIAccess.INIRead(FilePathSave, CueNumber, "Time")
            Name = CueName

            INIAccess.INIWrite(App_Path() & "CueList.cue", Nextcue, "Time", Time)
            INIAccess.INIWrite(App_Path() & "CueList.cue", Nextcue, "Name", Name)

        Next

        ' Removing items from the end keeps the remaining indexes valid while ListBox1 is emptied
        ' before the rebuild.
        For i = ListBox1.Items.Count - 1 To 0 Step -1
            ListBox1.Items.RemoveAt(i)
        Next i

        ' Sections 1 to 999 are scanned, and a cue counts as present only if its Ch1 value is
        ' non-empty. Str adds a leading space to non-negative numbers. So Len(Str(5)) = 2 gives
        ' "005", and Len(Str(42)) = 3 gives "042". Three-digit numbers are added unpadded. This
        ' yields the three-digit prefix that the parsing above expects.
        For i = 1 To 999
            Name = INIAccess.INIRead(App_Path() & "CueList.cue", i, "Name")
            Data = INIAccess.INIRead(App_Path() & "CueList.cue", i, "Ch1")

            If Data <> "" Then
                If Len(Str(i)) = 2 Then
                    ListBox1.Items.Add("00" & i & " " & Name)
                ElseIf Len(Str(i)) = 3 Then
                    ListBox1.Items.Add("0" & i & " " & Name)
                Else
                    ListBox1.Items.Add(i & " " & Name)
                End If
            End If
        Next i

        For i = ListBox2.Items.Count - 1 To 0 Step -1
            ListBox2.Items.RemoveAt(i)
        Next i

        For i = ListBox3.Items.Count - 1 To 0 Step -1
            ListBox3.Items.RemoveAt(i)
        Next i


        ' PopulateArray is called only after CueList.cue has been fully rewritten and all three
        ' lists have been refreshed.
        Main.PopulateArray()

        ' When the current status is Black, the previous cue is preferred over the next one. That
        ' cue is loaded and Black is then applied again, so the output stays black. If both are
        ' empty, "Clear" is loaded instead.
        If Main.StatusCQ.Text = "Black" Then

            If Main.StatusNQ.Text = "" And Main.StatusPQ.Text = "" Then
                Main.LoadCue("Clear")
            ElseIf Main.StatusPQ.Text <> "" Then
                Main.LoadCue(Main.StatusPQ.Text)
                Main.LoadCue("Black")
            ElseIf Main.StatusNQ.Text <> "" Then
                Main.LoadCue(Main.StatusNQ.Text)
                Main.LoadCue("Black")
            End If
        Else

            ' With no current cue, nothing is reloaded after the save.
            If Main.StatusCQ.Text = "" Then
                Exit Sub
            Else

                ' The current cue text is coerced to a number and stepped downward until a section
                ' with Ch1 data is found, so a renumbered or removed cue falls back to the nearest
                ' lower one. For example, if the current cue is 12, cues 12 and 11 are missing and
                ' cue 10 exists, then i = 2 loads 10. Reaching 0 or below loads Black.
                For i = 0 To 999

                    If Main.StatusCQ.Text - i <= 0 Then
                        Main.LoadCue("Black")
                        Exit For
                    End If

                    Dim Test As String = INIAccess.INIRead(App_Path() & "CueList.cue", Main.StatusCQ.Text - i, "Ch1")

                    If Test <> "" Then
                        Main.LoadCue(Main.StatusCQ.Text - i)
                        Exit For
                    End If
                Next i

            End If
        End If
    End Sub

    Private Sub ToolStripSaveAs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripSaveAs.Click
        ' The dialog opens in the application folder. Passing True to CopyFile lets the copy
        ' replace a file the user picks that already exists.
        SaveAsDialog.InitialDirectory = App_Path()

        If SaveAsDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
            My.Computer.FileSystem.CopyFile(App_Path() & "CueList.cue", SaveAsDialog.FileName, True)
        End If

    End Sub

    Private Sub ToolStriptxtDelete_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ToolStriptxtDelete.KeyPress

        ' Only digits, "-", "," and backspace (code 8) are let through. Every other character is
        ' replaced by a null character, so it adds nothing to the box.
        If e.KeyChar = "0" Or e.KeyChar = "1" Or e.KeyChar = "2" Or e.KeyChar = "3" Or e.KeyChar = "4" _
           Or e.KeyChar = "5" Or e.KeyChar = "6" Or e.KeyChar = "7" Or e.KeyChar = "8" Or e.KeyChar = "9" Or e.KeyChar = "-" Or e.KeyChar = "," Or Asc(e.KeyChar) = 8 Then
        Else
            e.KeyChar = Nothing
        End If

    End Sub

    Private Sub txtFTBTime_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtFTBTime.KeyPress
        ' Characters that IsNumeric rejects, other than backspace, are replaced with an empty
        ' value, so the box takes digit keys and backspace.
        If Not IsNumeric(e.KeyChar) And Not Asc(e.KeyChar) = 8 Then
            e.KeyChar = ""
        End If
    End Sub

    Private Sub txtFTBTime_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFTBTime.LostFocus

        ' An empty box falls back to 30. The text is then compared as a number, and anything below
        ' 2 is raised to 2, so "1" becomes 2 and "" becomes 30. The value is written to the Black
        ' section's Time key on every loss of focus, even when unchanged.
        If txtFTBTime.Text = "" Then
            txtFTBTime.Text = 30
        End If

        If txtFTBTime.Text < 2 Then
            txtFTBTime.Text = 2
        End If

        INIAccess.INIWrite(App_Path() & "CueList.cue", "Black", "Time", txtFTBTime.Text)
    End Sub

    Private Sub ToolStriptxtDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStriptxtDelete.Click


    End Sub

    Private Sub ListBox2_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ListBox2.SelectedIndexChanged

    End Sub
End Class
