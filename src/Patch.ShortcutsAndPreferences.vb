' Lets the user edit keyboard shortcuts and a few numeric and checkbox preferences, and saves each
' change to the settings INI file as soon as it is made. Shortcut boxes capture a key on KeyUp. A
' refused key beeps; otherwise CheckValues removes the same key string from every box, and the new
' string goes into the box, the [Shortcuts] section and a matching Main field. Numeric boxes
' filter typed characters on KeyPress and save on LostFocus, after putting a default into an empty
' box. The default buttons set values and then call those LostFocus handlers directly, because
' assigning Text raises no focus event.
Partial Public Class Patch
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Captures a shortcut on key release. Digits are refused, as are PrintScreen and a bare Shift,
    ''' Ctrl or Alt, whose own release ends a combination such as Ctrl+R.
    ''' Any other key is taken from every other box, then saved to the INI and to Main.DeleteMap.
    ''' </summary>
    Private Sub txtDelete_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDelete.KeyUp
        ' KeyCode carries no modifier flags, so Ctrl+5 or Shift+5 (KeyCode D5) is refused here
        ' too. The box is set back to Main.DeleteMap, so it shows the stored shortcut again rather
        ' than the rejected key.
        If e.KeyCode >= Keys.D0 And e.KeyCode <= Keys.D9 Then
            System.Media.SystemSounds.Beep.Play()
            txtDelete.Text = Main.DeleteMap
            Exit Sub
        End If
        ' Keypad digits have their own codes, NumPad0 to NumPad9, separate from D0 to D9, so they
        ' need a second range test with the same reset.
        If e.KeyCode >= Keys.NumPad0 And e.KeyCode <= Keys.NumPad9 Then
            System.Media.SystemSounds.Beep.Play()
            txtDelete.Text = Main.DeleteMap
            Exit Sub
        End If
        ' This compares the whole KeyData, so it matches only the bare key with no modifier flag
        ' set. Unlike the digit branches, it leaves the box text as it stands.
        If e.KeyData = Keys.PrintScreen Or e.KeyData = Keys.ShiftKey Or e.KeyData = Keys.ControlKey Or e.KeyData = Keys.Menu Then
            System.Media.SystemSounds.Beep.Play()
            Exit Sub
        End If
        ' CheckValues runs before this box gets its new text, so the box's own old value is tested
        ' along with the others. If it ran afterwards, it would empty the key just written.
        ' Example: if Next holds "Right" and Right is released in this box, txtNext is emptied and
        ' txtDelete then gets "Right".
        CheckValues(e.KeyData.ToString)
        ' KeyData.ToString gives the enum names joined by commas, for example "R, Control" when R
        ' is released with Ctrl held. The same string goes to the box, the INI and Main, so later
        ' exact-text matches agree.
        txtDelete.Text = e.KeyData.ToString
        INIAccess.INIWrite(App_Path() & "Settings.ini", "Shortcuts", "Delete", e.KeyData.ToString)
        ' Main.DeleteMap is the value the digit branches restore, so it is updated last, to the
        ' string just saved.
        Main.DeleteMap = e.KeyData.ToString
    End Sub

    ''' <summary>
    ''' Follows the same steps as txtDelete_KeyUp, with Main.EnterMap as the restore value and
    ''' "Enter" as the INI key. A change to the key filtering has to be repeated in each of these
    ''' handlers to keep them alike.
    ''' </summary>
    Private Sub txtEnter_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtEnter.KeyUp
        If e.KeyCode >= Keys.D0 And e.KeyCode <= Keys.D9 Then
            System.Media.SystemSounds.Beep.Play()
            txtEnter.Text = Main.EnterMap
            Exit Sub
        End If
        If e.KeyCode >= Keys.NumPad0 And e.KeyCode <= Keys.NumPad9 Then
            System.Media.SystemSounds.Beep.Play()
            txtEnter.Text = Main.EnterMap
            Exit Sub
        End If
        If e.KeyData = Keys.PrintScreen Or e.KeyData = Keys.ShiftKey Or e.KeyData = Keys.ControlKey Or e.KeyData = Keys.Menu Then
            System.Media.SystemSounds.Beep.Play()
            Exit Sub
        End If
        CheckValues(e.KeyData.ToString)
        txtEnter.Text = e.KeyData.ToString
        INIAccess.INIWrite(App_Path() & "Settings.ini", "Shortcuts", "Enter", e.KeyData.ToString)
        Main.EnterMap = e.KeyData.ToString
    End Sub

    ''' <summary>
    ''' Same flow for the exit shortcut: refused digits restore Main.ExitMap, and an accepted key is
    ''' saved under the INI key "Exit".
    ''' </summary>
    Private Sub txtExit_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtExit.KeyUp
        If e.KeyCode >= Keys.D0 And e.KeyCode <= Keys.D9 Then
            System.Media.SystemSounds.Beep.Play()
            txtExit.Text = Main.ExitMap
            Exit Sub
        End If
        If e.KeyCode >= Keys.NumPad0 And e.KeyCode <= Keys.NumPad9 Then
            System.Media.SystemSounds.Beep.Play()
            txtExit.Text = Main.ExitMap
            Exit Sub
        End If
        If e.KeyData = Keys.PrintScreen Or e.KeyData = Keys.ShiftKey Or e.KeyData = Keys.ControlKey Or e.KeyData = Keys.Menu Then
            System.Media.SystemSounds.Beep.Play()
            Exit Sub
        End If
        CheckValues(e.KeyData.ToString)
        txtExit.Text = e.KeyData.ToString
        INIAccess.INIWrite(App_Path() & "Settings.ini", "Shortcuts", "Exit", e.KeyData.ToString)
        Main.ExitMap = e.KeyData.ToString
    End Sub

    ''' <summary>
    ''' Same flow for the label shortcut, restoring and storing Main.LabelMap under the INI key
    ''' "Label".
    ''' </summary>
    Private Sub txtLabel_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtLabel.KeyUp
        If e.KeyCode >= Keys.D0 And e.KeyCode <= Keys.D9 Then
            System.Media.SystemSounds.Beep.Play()
            txtLabel.Text = Main.LabelMap
            Exit Sub
        End If
        If e.KeyCode >= Keys.NumPad0 And e.KeyCode <= Keys.NumPad9 Then
            System.Media.SystemSounds.Beep.Play()
            txtLabel.Text = Main.LabelMap
            Exit Sub
        End If
        If e.KeyData = Keys.PrintScreen Or e.KeyData = Keys.ShiftKey Or e.KeyData = Keys.ControlKey Or e.KeyData = Keys.Menu Then
            System.Media.SystemSounds.Beep.Play()
            Exit Sub
        End If
        CheckValues(e.KeyData.ToString)
        txtLabel.Text = e.KeyData.ToString
        INIAccess.INIWrite(App_Path() & "Settings.ini", "Shortcuts", "Label", e.KeyData.ToString)
        Main.LabelMap = e.KeyData.ToString
    End Sub

    ''' <summary>
    ''' Same flow for the next shortcut, restoring and storing Main.NextMap under the INI key
    ''' "Next".
    ''' </summary>
    Private Sub txtNext_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNext.KeyUp
        If e.KeyCode >= Keys.D0 And e.KeyCode <= Keys.D9 Then
            System.Media.SystemSounds.Beep.Play()
            txtNext.Text = Main.NextMap
            Exit Sub
        End If
        If e.KeyCode >= Keys.NumPad0 And e.KeyCode <= Keys.NumPad9 Then
            System.Media.SystemSounds.Beep.Play()
            txtNext.Text = Main.NextMap
            Exit Sub
        End If
        If e.KeyData = Keys.PrintScreen Or e.KeyData = Keys.ShiftKey Or e.KeyData = Keys.ControlKey Or e.KeyData = Keys.Menu Then
            System.Media.SystemSounds.Beep.Play()
            Exit Sub
        End If
        CheckValues(e.KeyData.ToString)
        txtNext.Text = e.KeyData.ToString
        INIAccess.INIWrite(App_Path() & "Settings.ini", "Shortcuts", "Next", e.KeyData.ToString)
        Main.NextMap = e.KeyData.ToString
    End Sub

    ''' <summary>
    ''' Same flow for the no shortcut, restoring and storing Main.NoMap under the INI key "No".
    ''' </summary>
    Private Sub txtNo_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNo.KeyUp
        If e.KeyCode >= Keys.D0 And e.KeyCode <= Keys.D9 Then
            System.Media.SystemSounds.Beep.Play()
            txtNo.Text = Main.NoMap
            Exit Sub
        End If
        If e.KeyCode >= Keys.NumPad0 And e.KeyCode <= Keys.NumPad9 Then
            System.Media.SystemSounds.Beep.Play()
            txtNo.Text = Main.NoMap
            Exit Sub
        End If
        If e.KeyData = Keys.PrintScreen Or e.KeyData = Keys.ShiftKey Or e.KeyData = Keys.ControlKey Or e.KeyData = Keys.Menu Then
            System.Media.SystemSounds.Beep.Play()
            Exit Sub
        End If
        CheckValues(e.KeyData.ToString)
        txtNo.Text = e.KeyData.ToString
        INIAccess.INIWrite(App_Path() & "Settings.ini", "Shortcuts", "No", e.KeyData.ToString)
        Main.NoMap = e.KeyData.ToString
    End Sub

    ''' <summary>
    ''' Same flow for the previous shortcut, restoring and storing Main.PrevMap under the INI key
    ''' "Prev".
    ''' </summary>
    Private Sub txtPrev_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPrev.KeyUp
        If e.KeyCode >= Keys.D0 And e.KeyCode <= Keys.D9 Then
            System.Media.SystemSounds.Beep.Play()
            txtPrev.Text = Main.PrevMap
            Exit Sub
        End If
        If e.KeyCode >= Keys.NumPad0 And e.KeyCode <= Keys.NumPad9 Then
            System.Media.SystemSounds.Beep.Play()
            txtPrev.Text = Main.PrevMap
            Exit Sub
        End If
        If e.KeyData = Keys.PrintScreen Or e.KeyData = Keys.ShiftKey Or e.KeyData = Keys.ControlKey Or e.KeyData = Keys.Menu Then
            System.Media.SystemSounds.Beep.Play()
            Exit Sub
        End If
        CheckValues(e.KeyData.ToString)
        txtPrev.Text = e.KeyData.ToString
        INIAccess.INIWrite(App_Path() & "Settings.ini", "Shortcuts", "Prev", e.KeyData.ToString)
        Main.PrevMap = e.KeyData.ToString
    End Sub

    ''' <summary>
    ''' Same flow for the save shortcut, restoring and storing Main.SaveMap under the INI key
    ''' "Save".
    ''' </summary>
    Private Sub txtSave_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSave.KeyUp
        If e.KeyCode >= Keys.D0 And e.KeyCode <= Keys.D9 Then
            System.Media.SystemSounds.Beep.Play()
            txtSave.Text = Main.SaveMap
            Exit Sub
        End If
        If e.KeyCode >= Keys.NumPad0 And e.KeyCode <= Keys.NumPad9 Then
            System.Media.SystemSounds.Beep.Play()
            txtSave.Text = Main.SaveMap
            Exit Sub
        End If
        If e.KeyData = Keys.PrintScreen Or e.KeyData = Keys.ShiftKey Or e.KeyData = Keys.ControlKey Or e.KeyData = Keys.Menu Then
            System.Media.SystemSounds.Beep.Play()
            Exit Sub
        End If
        CheckValues(e.KeyData.ToString)
        txtSave.Text = e.KeyData.ToString
        INIAccess.INIWrite(App_Path() & "Settings.ini", "Shortcuts", "Save", e.KeyData.ToString)
        Main.SaveMap = e.KeyData.ToString
    End Sub

    ''' <summary>
    ''' Same flow for the time shortcut, restoring and storing Main.TimeMap under the INI key
    ''' "Time".
    ''' </summary>
    Private Sub txtTime_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTime.KeyUp
        If e.KeyCode >= Keys.D0 And e.KeyCode <= Keys.D9 Then
            System.Media.SystemSounds.Beep.Play()
            txtTime.Text = Main.TimeMap
            Exit Sub
        End If
        If e.KeyCode >= Keys.NumPad0 And e.KeyCode <= Keys.NumPad9 Then
            System.Media.SystemSounds.Beep.Play()
            txtTime.Text = Main.TimeMap
            Exit Sub
        End If
        If e.KeyData = Keys.PrintScreen Or e.KeyData = Keys.ShiftKey Or e.KeyData = Keys.ControlKey Or e.KeyData = Keys.Menu Then
            System.Media.SystemSounds.Beep.Play()
            Exit Sub
        End If
        CheckValues(e.KeyData.ToString)
        txtTime.Text = e.KeyData.ToString
        INIAccess.INIWrite(App_Path() & "Settings.ini", "Shortcuts", "Time", e.KeyData.ToString)
        Main.TimeMap = e.KeyData.ToString
    End Sub

    ''' <summary>
    ''' Same flow for the yes shortcut, restoring and storing Main.YesMap under the INI key "Yes".
    ''' </summary>
    Private Sub txtYes_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtYes.KeyUp
        If e.KeyCode >= Keys.D0 And e.KeyCode <= Keys.D9 Then
            System.Media.SystemSounds.Beep.Play()
            txtYes.Text = Main.YesMap
            Exit Sub
        End If
        If e.KeyCode >= Keys.NumPad0 And e.KeyCode <= Keys.NumPad9 Then
            System.Media.SystemSounds.Beep.Play()
            txtYes.Text = Main.YesMap
            Exit Sub
        End If
        If e.KeyData = Keys.PrintScreen Or e.KeyData = Keys.ShiftKey Or e.KeyData = Keys.ControlKey Or e.KeyData = Keys.Menu Then
            System.Media.SystemSounds.Beep.Play()
            Exit Sub
        End If
        CheckValues(e.KeyData.ToString)
        txtYes.Text = e.KeyData.ToString
        INIAccess.INIWrite(App_Path() & "Settings.ini", "Shortcuts", "Yes", e.KeyData.ToString)
        Main.YesMap = e.KeyData.ToString
    End Sub

    ''' <summary>
    ''' Same flow for the menu shortcut, saved under the INI key "Menu".
    ''' </summary>
    Private Sub txtMenu_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtMenu.KeyUp
        If e.KeyCode >= Keys.D0 And e.KeyCode <= Keys.D9 Then
            System.Media.SystemSounds.Beep.Play()
            txtMenu.Text = Main.MenuMap
            Exit Sub
        End If
        If e.KeyCode >= Keys.NumPad0 And e.KeyCode <= Keys.NumPad9 Then
            System.Media.SystemSounds.Beep.Play()
            txtMenu.Text = Main.MenuMap
            Exit Sub
        End If
        ' Keys.Menu is the Alt key, not the menu command this box sets. Alt+M has KeyData M plus
        ' the Alt flag, so it is not equal to Keys.Menu and is accepted.
        If e.KeyData = Keys.PrintScreen Or e.KeyData = Keys.ShiftKey Or e.KeyData = Keys.ControlKey Or e.KeyData = Keys.Menu Then
            System.Media.SystemSounds.Beep.Play()
            Exit Sub
        End If
        CheckValues(e.KeyData.ToString)
        txtMenu.Text = e.KeyData.ToString
        INIAccess.INIWrite(App_Path() & "Settings.ini", "Shortcuts", "Menu", e.KeyData.ToString)
        Main.MenuMap = e.KeyData.ToString
    End Sub

    ''' <summary>
    ''' Frees a key before it is given to a command. Every shortcut box whose text equals key is
    ''' emptied, so a key string appears in at most one box. The boxes are then saved and copied
    ''' to Main as Clear does, so the command that lost the key keeps it nowhere. Matching is on
    ''' exact text, so "R" and "R, Shift" count as different keys.
    ''' </summary>
    Private Sub CheckValues(ByVal key As String)
        ' The calling box is tested as well. If it already held key it is emptied, then refilled
        ' by the caller straight after this method returns.
        If txtRecall.Text = key Then
            txtRecall.Text = ""
        End If

        If txtSave.Text = key Then
            txtSave.Text = ""
        End If

        If txtTime.Text = key Then
            txtTime.Text = ""
        End If

        If txtDelete.Text = key Then
            txtDelete.Text = ""
        End If

        If txtLabel.Text = key Then
            txtLabel.Text = ""
        End If

        If txtBlack.Text = key Then
            txtBlack.Text = ""
        End If

        If txtEnter.Text = key Then
            txtEnter.Text = ""
        End If

        If txtYes.Text = key Then
            txtYes.Text = ""
        End If

        If txtNo.Text = key Then
            txtNo.Text = ""
        End If

        If txtNext.Text = key Then
            txtNext.Text = ""
        End If

        If txtPrev.Text = key Then
            txtPrev.Text = ""
        End If

        If txtExit.Text = key Then
            txtExit.Text = ""
        End If

        If txtMenu.Text = key Then
            txtMenu.Text = ""
        End If

        ' The fifteen bump boxes share one key space with the command boxes. After the keyboard
        ' defaults, pressing F1 in the save box empties txtBump1.
        If txtBump1.Text = key Then
            txtBump1.Text = ""
        End If
        If txtBump2.Text = key Then
            txtBump2.Text = ""
        End If
        If txtBump3.Text = key Then
            txtBump3.Text = ""
        End If
        If txtBump4.Text = key Then
            txtBump4.Text = ""
        End If
        If txtBump5.Text = key Then
            txtBump5.Text = ""
        End If
        If txtBump6.Text = key Then
            txtBump6.Text = ""
        End If
        If txtBump7.Text = key Then
            txtBump7.Text = ""
        End If
        If txtBump8.Text = key Then
            txtBump8.Text = ""
        End If
        If txtBump9.Text = key Then
            txtBump9.Text = ""
        End If
        If txtBump10.Text = key Then
            txtBump10.Text = ""
        End If
        If txtBump11.Text = key Then
            txtBump11.Text = ""
        End If
        If txtBump12.Text = key Then
            txtBump12.Text = ""
        End If
        If txtBump13.Text = key Then
            txtBump13.Text = ""
        End If
        If txtBump14.Text = key Then
            txtBump14.Text = ""
        End If
        If txtBump15.Text = key Then
            txtBump15.Text = ""
        End If
        ' Called after every matching box is emptied and before the caller writes its new key, so
        ' the handler sees the freed boxes but not the new assignment. Nothing and EventArgs.Empty
        ' are passed because there is no real click.
        ClearToolStripMenuItem_Click(Nothing, EventArgs.Empty)

    End Sub

    ''' <summary>
    ''' Lets through only characters IsNumeric accepts and Backspace. Any other character is
    ''' replaced with the null character, so the box does not insert it.
    ''' </summary>
    Private Sub txtFirstCue_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtFirstCue.KeyPress
        ' Keys.Back is 8, the same code Backspace produces as a character, so the Asc comparison
        ' lets deletion keep working.
        If Not IsNumeric(e.KeyChar) And Not Asc(e.KeyChar) = Keys.Back Then
            e.KeyChar = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Same digit filter as the first-cue box, for the last-cue box.
    ''' </summary>
    Private Sub txtLastCue_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtLastCue.KeyPress
        If Not IsNumeric(e.KeyChar) And Not Asc(e.KeyChar) = Keys.Back Then
            e.KeyChar = Nothing
        End If
    End Sub

    ''' <summary>
    ''' The font size combo uses the same filter for typed input. Choosing an item from its list
    ''' raises no KeyPress, so list values are not filtered here.
    ''' </summary>
    Private Sub cmbFont_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbFont.KeyPress
        If Not IsNumeric(e.KeyChar) And Not Asc(e.KeyChar) = Keys.Back Then
            e.KeyChar = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Same digit filter for the startup cue box.
    ''' </summary>
    Private Sub txtStartup_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtStartup.KeyPress
        If Not IsNumeric(e.KeyChar) And Not Asc(e.KeyChar) = Keys.Back Then
            e.KeyChar = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Saves when focus leaves the box. An empty box is first set to 1, so this handler never
    ''' writes an empty PrintStart.
    ''' </summary>
    Private Sub txtFirstCue_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFirstCue.LostFocus
        If txtFirstCue.Text = "" Then
            txtFirstCue.Text = 1
        End If
        INIAccess.INIWrite(App_Path() & "settings.ini", "Settings", "PrintStart", txtFirstCue.Text)
        ' The INI is written before PrintStart is updated, and both get the same text.
        PrintStart = txtFirstCue.Text
    End Sub

    ''' <summary>
    ''' An empty box falls back to 999, the same value btnPrintDefault uses, so clearing the box
    ''' gives the default last cue.
    ''' </summary>
    Private Sub txtLastCue_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLastCue.LostFocus
        If txtLastCue.Text = "" Then
            txtLastCue.Text = 999
        End If
        INIAccess.INIWrite(App_Path() & "settings.ini", "Settings", "PrintStop", txtLastCue.Text)
        PrintStop = txtLastCue.Text
    End Sub

    ''' <summary>
    ''' An empty box falls back to font size 12, matching btnPrintDefault, before the size is
    ''' written under FontSize and copied to FontSize.
    ''' </summary>
    Private Sub cmbFont_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbFont.LostFocus
        If cmbFont.Text = "" Then
            cmbFont.Text = 12
        End If
        INIAccess.INIWrite(App_Path() & "settings.ini", "Settings", "FontSize", cmbFont.Text)
        FontSize = cmbFont.Text
    End Sub

    ''' <summary>
    ''' Unlike the other boxes, an empty box falls back to the current Main.DefaultCue, so clearing
    ''' it keeps the previous start cue rather than a fixed number.
    ''' </summary>
    Private Sub txtStartup_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtStartup.LostFocus
        If txtStartup.Text = "" Then
            txtStartup.Text = Main.DefaultCue
        End If
        INIAccess.INIWrite(App_Path() & "settings.ini", "Settings", "DefaultCue", txtStartup.Text)
        Main.DefaultCue = txtStartup.Text
    End Sub

    ''' <summary>
    ''' Writes 1 when checked and 0 when not. Only the INI is updated here; no field in Main is set.
    ''' </summary>
    Private Sub chkBlack_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkBlack.CheckedChanged
        If chkBlack.Checked = True Then
            INIAccess.INIWrite(App_Path() & "settings.ini", "Settings", "FadeToBlack", 1)
        Else
            INIAccess.INIWrite(App_Path() & "settings.ini", "Settings", "FadeToBlack", 0)
        End If
    End Sub

    ''' <summary>
    ''' Assigning Checked raises CheckedChanged only when the value actually changes. If the box is
    ''' already checked, nothing is written for it.
    ''' </summary>
    Private Sub btnOtherDefault_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOtherDefault.Click
        chkBlack.Checked = True
        txtStartup.Text = 1
        ' Setting Text raises no LostFocus, so the handler is called directly. It writes
        ' DefaultCue and copies it to Main.DefaultCue.
        txtStartup_LostFocus(sender, e)

    End Sub

    ''' <summary>
    ''' Each box is set and its LostFocus handler is called straight away, because that handler is
    ''' what writes the INI and updates the variable. Setting Text alone would change only the
    ''' display.
    ''' </summary>
    Private Sub btnPrintDefault_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrintDefault.Click
        txtFirstCue.Text = 1
        txtFirstCue_LostFocus(sender, e)
        txtLastCue.Text = 999
        txtLastCue_LostFocus(sender, e)
        cmbFont.Text = 12
        cmbFont_LostFocus(sender, e)
    End Sub

    ''' <summary>
    ''' Resets every command and bump shortcut to fixed keys, writing each one to [Shortcuts]. The
    ''' strings are Keys names ("Escape"; Return and PageUp as KeyData.ToString names them here), the
    ''' same form the KeyUp handlers store, so CheckValues can match them later.
    ''' </summary>
    Private Sub btnKeyboardDefault_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnKeyboardDefault.Click
        ' These defaults do not go through CheckValues. Every value differs from the others, so no
        ' two boxes end up sharing a key.
        txtRecall.Text = "R"
        INIAccess.INIWrite(App_Path() & "Settings.ini", "Shortcuts", "Recall", "R")
        txtSave.Text = "S"
        INIAccess.INIWrite(App_Path() & "Settings.ini", "Shortcuts", "Save", "S")
        txtDelete.Text = "Delete"
        INIAccess.INIWrite(App_Path() & "Settings.ini", "Shortcuts", "Delete", "Delete")
        txtTime.Text = "T"
        INIAccess.INIWrite(App_Path() & "Settings.ini", "Shortcuts", "Time", "T")
        txtLabel.Text = "L"
        INIAccess.INIWrite(App_Path() & "Settings.ini", "Shortcuts", "Label", "L")
        txtBlack.Text = "B"
        INIAccess.INIWrite(App_Path() & "Settings.ini", "Shortcuts", "Black", "B")
        txtExit.Text = "Escape"
        INIAccess.INIWrite(App_Path() & "Settings.ini", "Shortcuts", "Exit", "Escape")
        txtYes.Text = "Y"
        INIAccess.INIWrite(App_Path() & "Settings.ini", "Shortcuts", "Yes", "Y")
        txtNo.Text = "N"
        INIAccess.INIWrite(App_Path() & "Settings.ini", "Shortcuts", "No", "N")
        txtEnter.Text = Keys.Return.ToString()
        INIAccess.INIWrite(App_Path() & "Settings.ini", "Shortcuts", "Enter", txtEnter.Text)
        txtNext.Text = "Right"
        INIAccess.INIWrite(App_Path() & "Settings.ini", "Shortcuts", "Next", "Right")
        txtPrev.Text = "Left"
        INIAccess.INIWrite(App_Path() & "Settings.ini", "Shortcuts", "Prev", "Left")
        txtMenu.Text = "M"
        INIAccess.INIWrite(App_Path() & "Settings.ini", "Shortcuts", "Menu", "M")
        ' The bump boxes are filled first and written to the INI in a separate block below. The
        ' boxes and the INI have to be kept in step by hand whenever a default changes.
        txtBump1.Text = "F1"
        txtBump2.Text = "F2"
        txtBump3.Text = "F3"
        txtBump4.Text = "F4"
        txtBump5.Text = "F5"
        txtBump6.Text = "F6"
        txtBump7.Text = "F7"
        txtBump8.Text = "F8"
        txtBump9.Text = "F9"
        txtBump10.Text = "F10"
        txtBump11.Text = "F11"
        txtBump12.Text = "F12"
        txtBump13.Text = "Insert"
        txtBump14.Text = "Home"
        txtBump15.Text = Keys.PageUp.ToString()

        ' Bump15 is written from its box rather than a literal, so the INI gets exactly the name
        ' Keys.PageUp.ToString produced for the box.
        INIAccess.INIWrite(App_Path() & "Settings.ini", "Shortcuts", "Bump1", "F1")
        INIAccess.INIWrite(App_Path() & "Settings.ini", "Shortcuts", "Bump2", "F2")
        INIAccess.INIWrite(App_Path() & "Settings.ini", "Shortcuts", "Bump3", "F3")
        INIAccess.INIWrite(App_Path() & "Settings.ini", "Shortcuts", "Bump4", "F4")
        INIAccess.INIWrite(App_Path() & "Settings.ini", "Shortcuts", "Bump5", "F5")
        INIAccess.INIWrite(App_Path() & "Settings.ini", "Shortcuts", "Bump6", "F6")
        INIAccess.INIWrite(App_Path() & "Settings.ini", "Shortcuts", "Bump7", "F7")
        INIAccess.INIWrite(App_Path() & "Settings.ini", "Shortcuts", "Bump8", "F8")
        INIAccess.INIWrite(App_Path() & "Settings.ini", "Shortcuts", "Bump9", "F9")
        INIAccess.INIWrite(App_Path() & "Settings.ini", "Shortcuts", "Bump10", "F10")
        INIAccess.INIWrite(App_Path() & "Settings.ini", "Shortcuts", "Bump11", "F11")
        INIAccess.INIWrite(App_Path() & "Settings.ini", "Shortcuts", "Bump12", "F12")
        INIAccess.INIWrite(App_Path() & "Settings.ini", "Shortcuts", "Bump13", "Insert")
        INIAccess.INIWrite(App_Path() & "Settings.ini", "Shortcuts", "Bump14", "Home")
        INIAccess.INIWrite(App_Path() & "Settings.ini", "Shortcuts", "Bump15", txtBump15.Text)

        ' Main is updated from the box texts only after every INI write, so the in-memory maps
        ' hold the same strings the KeyUp handlers would have stored.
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


        ' The bump maps are copied the same way. Afterwards the boxes, the [Shortcuts] entries and
        ' the Main fields all hold the same key names.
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
End Class
