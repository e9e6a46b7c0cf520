#Region "Imports"

Imports System
Imports System.IO.Ports
Imports System.Drawing
Imports System.Drawing.Drawing2D

#End Region

Partial Public Class Main
    Inherits System.Windows.Forms.Form

    Private Sub MasterFader_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MasterFader.Click

    End Sub

    'MasterFader.MouseDown event signals that the user has clicked the fader and starts the dragging process
    Private Sub MasterFader_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MasterFader.MouseDown
        bclickedMaster = True
        ' YLoc is the grab offset inside the fader, so subtracting it from the cursor's form Y
        ' keeps the same point of the knob under the cursor while dragging. Fader1 shares the same
        ' variable.
        YLoc = MasterFader.PointToClient(MousePosition).Y
    End Sub

    'MasterFader.MouseMove moves the master fader if the user has clicked it
    Private Sub MasterFader_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MasterFader.MouseMove
        Dim pt As Point = New Point
        ' pt is in form client coordinates, the same space as MasterFader.Top.
        pt = Me.PointToClient(MousePosition)

        Dim masterint As Integer
        ' Sixteen elements are allocated, but only indices 0 to 14 are filled, one per channel.
        Dim preline(15) As String

        If bclickedMaster Then
            ' The fader's Top travels between 409 (full) and 635 (zero), a span of 226 pixels. A
            ' drag past either end pins it to that end, and the levels follow it there as well.
            MasterFader.Top = Math.Min(Math.Max(pt.Y - YLoc, 409), 635)
            ' Converts the position to percent. For example, Top 522 gives 100*(113/226) = 50,
            ' so mastervalue is 0.5. Top 409 gives 100 and Top 635 gives 0.
            masterint = Math.Round(100 * ((635 - MasterFader.Top) / (226)), 0)
            mastervalue = masterint / 100

            ' The top 6% of travel counts as full, so Top 420 gives masterint 95 but
            ' mastervalue 1. StatusM still shows 95 in that case.
            If mastervalue > .94 Then
                mastervalue = 1
            End If

            ' Str reserves a leading sign space, so Str(5) has length 2 and becomes "05",
            ' while Str(50) has length 3 and is shown as is. Full is shown as "FL".
            If Len(Str(masterint)) < 3 Then
                StatusM.Text = "0" & masterint
            ElseIf masterint = 100 Then
                StatusM.Text = "FL"
            Else
                StatusM.Text = masterint
            End If

            For i As Integer = 0 To 14
                ' The clamp writes back into PreMaster, so stored preset levels stay within 0
                ' to 100 after any master move.
                If PreMaster(i) > 100 Then
                    PreMaster(i) = 100 'If copying over a value>100
                ElseIf PreMaster(i) < 0 Then
                    PreMaster(i) = 0
                End If
                ' The output level is the preset level scaled by the master. For example, 80
                ' at master 0.5 gives 40. preline holds strings, so the comparisons below
                ' convert back to numbers; this only works because the string is still numeric
                ' at that point.
                preline(i) = Math.Round(PreMaster(i) * mastervalue, 0)
                ' Full is shown as "FL" and single digits are padded, so 7 becomes "07". Every
                ' status window therefore shows two characters.
                If preline(i) = 100 Then
                    preline(i) = "FL"
                ElseIf preline(i) < 10 Then
                    preline(i) = "0" & preline(i)
                End If
            Next

            'Update Status Windows based on master and Preset to be recalled
            Status1.Text = preline(0)
            Status2.Text = preline(1)
            Status3.Text = preline(2)
            Status4.Text = preline(3)
            Status5.Text = preline(4)
            Status6.Text = preline(5)
            Status7.Text = preline(6)
            Status8.Text = preline(7)
            Status9.Text = preline(8)
            Status10.Text = preline(9)
            Status11.Text = preline(10)
            Status12.Text = preline(11)
            Status13.Text = preline(12)
            Status14.Text = preline(13)
            Status15.Text = preline(14)

            ' Update repaints each window immediately, so the levels track the drag instead of
            ' waiting for the message loop.
            Status1.Update()
            Status2.Update()
            Status3.Update()
            Status4.Update()
            Status5.Update()
            Status6.Update()
            Status7.Update()
            Status8.Update()
            Status9.Update()
            Status10.Update()
            Status11.Update()
            Status12.Update()
            Status13.Update()
            Status14.Update()
            Status15.Update()
            StatusM.Update()

        End If
    End Sub

    'MasterFader.MouseUp shows that the user has taken the left-click off of the control and ends the dragging process
    Private Sub MasterFader_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MasterFader.MouseUp
        bclickedMaster = False
    End Sub


    'Fader1.MouseDown event signals that the user has clicked the fader and starts the dragging process
    Private Sub Fader1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Fader1.MouseDown
        bclickedFader1 = True
        YLoc = Fader1.PointToClient(MousePosition).Y
    End Sub

    'Fader1.MouseMove moves the fader if the user has clicked it
    Private Sub Fader1_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Fader1.MouseMove
        Dim pt As Point = New Point
        pt = Me.PointToClient(MousePosition)

        'Check to see if user has clicked on the fader control
        If bclickedFader1 Then
            MoveFader1(pt.Y, YLoc)
        End If
    End Sub

    'Fader1.MouseUp shows that the user has taken the left-click off of the control and ends the dragging process
    Private Sub Fader1_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Fader1.MouseUp
        bclickedFader1 = False
        ' Runs once on release rather than on every move.
        VerifyRank()
    End Sub


    'Closes the dmx interface driver and the splash screen when the form is disposed
    Private Sub Main_Disposed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Disposed
        ' Done_All is also called from FormClosing, so on a normal close it runs twice and must
        ' tolerate a repeated call.
        OpenDmx.Done_All()
        SplashScreen.Dispose()
    End Sub

    'After the form has closed down and the console is officially finished
    Private Sub Main_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

    End Sub

    'Just before the form is closed and the program is shut down
    Private Sub Main_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Runs before Disposed, so the interface is released even before the form's controls are
        ' torn down.
        OpenDmx.Done_All() 'This Module closes the dmx device and goes to bed for the night
    End Sub

    'Handles the keydown events
    Private Sub Main_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.ShiftKey Then
            bShift = True
        End If

        'Channel 1 bump
        If Not bLabel Then
            ' Bumps are ignored in label mode. KeyData.ToString includes modifiers, for example
            ' "A, Shift", so each BumpNMap must be stored in that same text form to match.
            If e.KeyData.ToString = Bump1Map Then
                ' An empty strStatus1 means no level is saved yet. Saving only the first time
                ' keeps auto-repeated KeyDown events from overwriting the real level with "FL".
                If strStatus1 = "" Then
                    strStatus1 = Status1.Text
                End If

                Status1.Text = "FL"

            End If

            'Channel 2 bump
            If e.KeyData.ToString = Bump2Map Then
                If strStatus2 = "" Then
                    strStatus2 = Status2.Text
                End If
                Status2.Text = "FL"

            End If

            'Channel 3 bump
            If e.KeyData.ToString = Bump3Map Then
                If strStatus3 = "" Then
                    strStatus3 = Status3.Text
                End If
                Status3.Text = "FL"

            End If

            'Channel 4 bump
            If e.KeyData.ToString = Bump4Map Then
                If strStatus4 = "" Then
                    strStatus4 = Status4.Text
                End If
                Status4.Text = "FL"

            End If

            'Channel 5 bump
            If e.KeyData.ToString = Bump5Map Then
                If strStatus5 = "" Then
                    strStatus5 = Status5.Text
                End If
                Status5.Text = "FL"

            End If

            'Channel 6 bump
            If e.KeyData.ToString = Bump6Map Then
                If strStatus6 = "" Then
                    strStatus6 = Status6.Text
                End If
                Status6.Text = "FL"

            End If

            'Channel 7 bump
            If e.KeyData.ToString = Bump7Map Then
                If strStatus7 = "" Then
                    strStatus7 = Status7.Text
                End If
                Status7.Text = "FL"

            End If

            'Channel 8 bump
            If e.KeyData.ToString = Bump8Map Then
                If strStatus8 = "" Then
                    strStatus8 = Status8.Text
                End If
                Status8.Text = "FL"

            End If

            'New 5-20-2010 start
            'Channel 9 bump
            If e.KeyData.ToString = Bump9Map Then
                If strStatus9 = "" Then
                    If strStatus9 = "" Then
                        strStatus9 = Status9.Text
                    End If
                End If
                Status9.Text = "FL"

            End If

            'Channel 10 bump
            If e.KeyData.ToString = Bump10Map Then
                If strStatus10 = "" Then
                    If strStatus10 = "" Then
                        strStatus10 = Status10.Text
                    End If
                End If
                Status10.Text = "FL"

            End If

            'Channel 11 bump
            If e.KeyData.ToString = Bump11Map Then
                If strStatus11 = "" Then
                    If strStatus11 = "" Then
                        strStatus11 = Status11.Text
                    End If
                End If
                Status11.Text = "FL"

            End If

            'Channel 12 bump
            If e.KeyData.ToString = Bump12Map Then
                If strStatus12 = "" Then
                    If strStatus12 = "" Then
                        strStatus12 = Status12.Text
                    End If
                End If
                Status12.Text = "FL"

            End If
            'New 5-20-2010 end

            'Channel 13 bump
            If e.KeyData.ToString = Bump13Map Then
                If strStatus13 = "" Then
                    If strStatus13 = "" Then
                        strStatus13 = Status13.Text
                    End If
                End If
                Status13.Text = "FL"

            End If

            'Channel 14 bump
            If e.KeyData.ToString = Bump14Map Then
                If strStatus14 = "" Then
                    If strStatus14 = "" Then
                        strStatus14 = Status14.Text
                    End If
                End If
                Status14.Text = "FL"

            End If

            'Channel 15 bump
            If e.KeyData.ToString = Bump15Map Then
                If strStatus15 = "" Then
                    If strStatus15 = "" Then
                        strStatus15 = Status15.Text
                    End If
                End If
                Status15.Text = "FL"

            End If
        End If
    End Sub

    'All of the text input and shortcut key(s) goes here!
    Private Sub Main_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        'Number input mode
        If Not bLabel Then 'Not grouplabel
            ' Digits are routed to the keypad only while a save, recall, delete or time entry is
            ' open and no confirmation or exit prompt is pending.
            If Not bVerifyDelete And Not bVerifySave And Not bExit Then
                'If recall done { & not saving, deleting, exiting }
                If bSave Or bRecall Or bDelete Or bTime Then
                    If e.KeyChar = "1" Then
                        Key1_Click(sender, System.EventArgs.Empty)
                    ElseIf e.KeyChar = "2" Then
                        Key2_Click(sender, System.EventArgs.Empty)
                    ElseIf e.KeyChar = "3" Then
                        Key3_Click(sender, System.EventArgs.Empty)
                    ElseIf e.KeyChar = "4" Then
                        Key4_Click(sender, System.EventArgs.Empty)
                    ElseIf e.KeyChar = "5" Then
                        Key5_Click(sender, System.EventArgs.Empty)
                    ElseIf e.KeyChar = "6" Then
                        Key6_Click(sender, System.EventArgs.Empty)
                    ElseIf e.KeyChar = "7" Then
                        Key7_Click(sender, System.EventArgs.Empty)
                    ElseIf e.KeyChar = "8" Then
                        Key8_Click(sender, System.EventArgs.Empty)
                    ElseIf e.KeyChar = "9" Then
                        Key9_Click(sender, System.EventArgs.Empty)
                    ElseIf e.KeyChar = "0" Then
                        Key0_Click(sender, System.EventArgs.Empty)
                    End If
                End If
            End If

            ' Backspace trims KeyEntered and StatusWindow together, so both must end with the same
            ' typed characters.
            If Asc(e.KeyChar) = 8 Then 'BackSpace
                If KeyEntered.Length > 0 Then
                    KeyEntered = KeyEntered.Remove(KeyEntered.Length - 1, 1)
                    ' Relies on StatusWindow being at least as long as KeyEntered. Otherwise
                    ' Remove would be called with a negative index.
                    StatusWindow.Text = StatusWindow.Text.Remove(StatusWindow.Text.Length - 1, 1)
                End If
            End If

            'Label input mode
        Else
            If bShift Then 'Shift added for Capital letters
                ' Shift is tracked from KeyDown. Replacing KeyChar here makes the uppercase letter
                ' flow into StrInput and the window below.
                e.KeyChar = e.KeyChar.ToString.ToUpper()
            End If

            ' In label mode Enter submits the label just as the on-screen Enter key does.
            If Asc(e.KeyChar) = 13 Then 'Enter
                KeyEnter_Click(sender, System.EventArgs.Empty)

            ElseIf Asc(e.KeyChar) = 8 Then 'BackSpace
                If StrInput.Length - 1 >= 0 Then

                    StrInput = StrInput.Remove(StrInput.Length - 1, 1)
                    StatusWindow.Text = StatusWindow.Text.Remove(StatusWindow.Text.Length - 1)

                End If
            Else 'If text input
                ' The check runs before appending, so a label can reach 41 characters. At 40
                ' characters, one more is still accepted.
                If StrInput.Length <= 40 Then
                    StrInput += e.KeyChar
                    StatusWindow.Text += e.KeyChar
                End If
            End If

        End If
    End Sub

End Class
