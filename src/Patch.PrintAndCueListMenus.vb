' Handles the Patch form's menu and toolbar commands for printing, deleting, reverting and
' relabelling cues kept in the CueList.cue file beside the application. The print and preview
' handlers build strPrint from the ListBox1 entries whose three-digit prefix falls in PrintStart
' to PrintStop, and PrintDocument1_PrintPage pages through that text, using FCharsPrinted as a
' cursor shared across calls. The delete and revert handlers change the cue file through INIAccess
' and rebuild ListBox1 from cues 1 to 999. They then have Main repopulate its array and reload the
' nearest cue at or below the one shown in Main.StatusCQ. The rename and toolbar delete handlers
' keep ListBox2 and ListBox3 in step index for index, and TopMost is dropped around dialogs and
' restored after them.
Partial Public Class Patch
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds the cue list text and then shows the print dialog; printing starts only on OK, with
    ''' the pages produced by PrintDocument1_PrintPage.
    ''' </summary>
    Private Sub PrintToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        MyPrintDialog.Document = PrintDocument1
        ' strPrint starts with a title and an underline, and then gets one line for each matching
        ' ListBox1 entry.
        strPrint = "Lighting Cue List" & vbNewLine & "___________________________" & vbNewLine
        ' The outer loop over cue numbers sets the printed order. Each entry whose first four
        ' characters, such as "005 ", compare equal to x is appended, so PrintStart 5 and
        ' PrintStop 7 print only cues 5, 6 and 7.
        For x As Integer = PrintStart To PrintStop
            For y = 0 To ListBox1.Items.Count - 1
                If ListBox1.Items(y).ToString.Remove(4, ListBox1.Items(y).ToString.Length - 4) = x Then
                    strPrint = strPrint & ListBox1.Items(y) & vbNewLine
                End If
            Next y
        Next x
        ' TopMost is cleared so the modal dialog can appear above this form, and it is set back
        ' afterward.
        TopMost = False
        If MyPrintDialog.ShowDialog = System.Windows.Forms.DialogResult.OK Then
            PrintDocument1.Print()
        End If
        TopMost = True
    End Sub

    ''' <summary>
    ''' This is a cursor into strPrint that survives between PrintPage calls. It is reset to 0 once
    ''' the last page is drawn, so a later preview or print starts from the top.
    ''' </summary>
    Private FCharsPrinted As Integer    'The # of chars printed on prev. pages'
    ''' <summary>
    ''' Each call draws as much of the remaining strPrint as fits inside the margins, then tells the
    ''' print system whether another page follows.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        'this uses strPrint & FCharsPrinted in which to print'
        Dim Font As New Font("Verdana", FontSize)
        Dim CharsFit, LSize As Integer
        With PrintDocument1.DefaultPageSettings
            ' The printable height and width are the paper size less the margins on each side.
            Dim LSpace = .PaperSize.Height - .Margins.Top - .Margins.Bottom
            Dim RSpace = .PaperSize.Width - .Margins.Left - .Margins.Right
            Dim Left = .Margins.Left, Top = .Margins.Top

            'make up for flipping at rotation'
            If PrintDocument1.DefaultPageSettings.Landscape Then
                Dim Temp = LSpace
                LSpace = RSpace
                RSpace = Temp
            End If

            ' This is only a starting value; MeasureString below overwrites CharsFit with the
            ' number of characters that actually fit.
            CharsFit = LSpace / Font.Height
            Dim RectPrint As New RectangleF(Left, Top, RSpace, LSpace)
            ' LineLimit lays out only whole lines, so the count from MeasureString stops before
            ' any line that would be cut at the bottom edge. Because DrawString uses the same
            ' format, it draws exactly those lines.
            Dim Format As New StringFormat(StringFormatFlags.LineLimit)

            ' Mid is 1-based, so FCharsPrinted + 1 is the first character not yet printed;
            ' CharsFit receives the characters that fit and LSize the lines filled.
            e.Graphics.MeasureString(Mid(strPrint, FCharsPrinted + 1), Font, New SizeF(RSpace, LSpace), Format, CharsFit, LSize)
            e.Graphics.DrawString(Mid(strPrint, FCharsPrinted + 1), Font, Brushes.Black, RectPrint, Format)
            ' Example: with 5000 characters and 3000 fitting on page one, FCharsPrinted becomes
            ' 3000 and another page is requested. Page two fits the last 2000, the cursor reaches
            ' 5000, HasMorePages is set to False and the cursor goes back to 0.
            FCharsPrinted = FCharsPrinted + CharsFit
            Format.Dispose() : Font.Dispose()
            'determine if we have more to print on another page'
            If FCharsPrinted < strPrint.Length Then e.HasMorePages = True Else e.HasMorePages = False : FCharsPrinted = 0
        End With
    End Sub

    ''' <summary>
    ''' Cancel leaves the form open, Yes saves through SaveToolStripMenuItem_Click before closing,
    ''' and No closes without saving.
    ''' </summary>
    Private Sub ExitToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Select Case MsgBox("Would you like to save these cues ?", MsgBoxStyle.YesNoCancel)
            Case MsgBoxResult.Cancel
                Exit Sub
            Case MsgBoxResult.Yes
                SaveToolStripMenuItem_Click(sender, e)
        End Select
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Deletes cue sections from CueList.cue by single number, list or range and rebuilds ListBox1.
    ''' It then refreshes Main's current cue whether or not anything was deleted.
    ''' </summary>
    Private Sub DeleteCuesToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim i1 As Integer
        TopMost = False
        Dim delcue As String = InputBox("Please enter the cues you would like to delete. To delete a range of cues, separate the first and last cue with a dash (E.G. 9-15). To delete multiple separate cues, separate the cues by a comma (E.G. 9,7,15)")
        ' Empty input, which is also what InputBox returns on Cancel, skips straight to the
        ' refresh below.
        If Not delcue = "" Then
            ' Any answer other than Yes jumps to the cancel label, which skips the deletion and
            ' the list rebuild but still runs the refresh after it.
            If Not MsgBox("Are you sure you want to delete these cues ?", MsgBoxStyle.YesNoCancel) = MsgBoxResult.Yes Then
                GoTo cancel
            End If
            Dim bNum As Boolean
            ' InStr returns a position, or zero when the character is absent, so this branch runs
            ' only when the text holds both a dash and a comma; for example, "3,9-12" deletes cue
            ' 3 and cues 9 through 12.
            If InStr(delcue, "-") AndAlso InStr(delcue, ",") Then
                Dim cue2 As String() = delcue.Split(",")
                For i1 = 0 To cue2.GetUpperBound(0)
                    If InStr(cue2(i1), "-") Then
                        Dim cue1 As String() = cue2(i1).Split("-")
                        For i = 0 To cue1.GetUpperBound(0)
                            If Not IsNumeric(cue1(i)) Then
                                MsgBox("Invalid entry, please ensure that the entry is a numeric value.")
                                Exit Sub
                            End If
                        Next
                        cue2(i1) = ""
                        ' The range runs from the first to the last dash-separated number, so
                        ' "9-12-15" deletes cues 9 through 15, and a reversed range such as "15-9"
                        ' deletes nothing.
                        For zz = CInt(cue1(0)) To CInt(cue1(cue1.GetUpperBound(0)))
                            INIAccess.INIDelete(App_Path() & "CueList.cue", zz)
                        Next
                    Else
                        If Not IsNumeric(cue2(i1)) Then
                            MsgBox("Invalid entry, please ensure that the entry is a numeric value.")
                            Exit Sub
                        End If
                        INIAccess.INIDelete(App_Path() & "CueList.cue", cue2(i1))
                    End If

                Next
                bNum = True
            Else
                ' Without both separators, a dash range and a comma list are each handled on their
                ' own, and bNum records that one of them matched.
                If InStr(delcue, "-") Then
                    Dim cue1 As String() = delcue.Split("-")
                    For i = 0 To cue1.GetUpperBound(0)
                        If Not IsNumeric(cue1(i)) Then
                            MsgBox("Invalid entry, please ensure that the entry is a numeric value.")
                            Exit Sub
                        End If
                    Next
                    For zz = CInt(cue1(0)) To CInt(cue1(cue1.GetUpperBound(0)))
                        INIAccess.INIDelete(App_Path() & "CueList.cue", zz)
                    Next
                    bNum = True
                End If
                ' Every comma-separated part is checked as numeric before any is deleted, so "4,x"
                ' deletes nothing.
                If InStr(delcue, ",") Then
                    Dim cue2 As String() = delcue.Split(",")
                    For i = 0 To cue2.GetUpperBound(0)
                        If Not IsNumeric(cue2(i)) Then
                            MsgBox("Invalid entry, please ensure that the entry is a numeric value.")
                            Exit Sub
                        End If
                    Next
                    For i = 0 To cue2.GetUpperBound(0)
                        INIAccess.INIDelete(App_Path() & "CueList.cue", cue2(i))
                    Next
                    bNum = True
                End If
                ' With no separator, the whole entry must be a single cue number.
                If Not bNum Then
                    If IsNumeric(delcue) Then
                        INIAccess.INIDelete(App_Path() & "CueList.cue", delcue)
                    Else
                        MsgBox("Invalid entry, please ensure that the entry is a numeric value.")
                    End If

                End If
            End If


            ' Removing from the end keeps the remaining indexes valid while items are taken out.
            For i2 = ListBox1.Items.Count - 1 To 0 Step -1
                ListBox1.Items.RemoveAt(i2)
            Next
            Dim strread As String
            ' Cue sections 1 to 999 that have a non-empty Name become entries. Str adds a leading
            ' space to positive numbers, so Len(Str(5)) is 2 and gives "005 Name", Len(Str(42)) is
            ' 3 and gives "042 Name", and 123 is used as is. This makes the four-character prefix
            ' that the print handlers compare.
            For i1 = 1 To 999
                strread = INIAccess.INIRead(App_Path() & "CueList.cue", i1, "Name")
                If strread <> "" Then
                    If Len(Str(i1)) = 2 Then
                        ListBox1.Items.Add("00" & i1 & " " & strread)
                    ElseIf Len(Str(i1)) = 3 Then
                        ListBox1.Items.Add("0" & i1 & " " & strread)
                    Else
                        ListBox1.Items.Add(i1 & " " & strread)
                    End If
                End If
            Next
cancel:
        End If
        TopMost = True
        ' Main rebuilds its data from the file, and the cue shown in StatusCQ is then reloaded,
        ' since it may have just been deleted.
        Main.PopulateArray()
        If Main.StatusCQ.Text = "Black" Then
            Main.LoadCue("Black")
        ElseIf Main.StatusCQ.Text = "" Then
            'Nothing'
        Else
            ' Steps down from the current cue to the nearest one that still has a Ch1 value. For
            ' example, at cue 12 with cue 12 deleted, cue 11 absent and cue 10 present, cue 10 is
            ' loaded; reaching zero or below loads "Black".
            For x = 0 To 999
                If Main.StatusCQ.Text - x <= 0 Then
                    Main.LoadCue("Black")
                    Exit For
                Else
                    Dim loadvalue As String = INIAccess.INIRead(App_Path() & "CueList.cue", Main.StatusCQ.Text - x, "Ch1")
                    If Not loadvalue = "" Then
                        Main.LoadCue(Main.StatusCQ.Text - x)
                        Exit For
                    End If
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Builds strPrint the same way as the print handler but shows it in the preview dialog, with
    ''' PrintPage still supplying the pages.
    ''' </summary>
    Private Sub PrintPreviewToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        TopMost = False
        PrintPreviewDialog1.Document = PrintDocument1
        strPrint = "Lighting Cue List" & vbNewLine & "___________________________" & vbNewLine
        For x As Integer = PrintStart To PrintStop
            For y = 0 To ListBox1.Items.Count - 1
                If ListBox1.Items(y).ToString.Remove(4, ListBox1.Items(y).ToString.Length - 4) = x Then
                    strPrint = strPrint & ListBox1.Items(y) & vbNewLine
                End If
            Next y
        Next x
        PrintPreviewDialog1.ShowDialog()
        TopMost = True
    End Sub

    Private Sub PrintSettingsToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        'Empty'
    End Sub

    ''' <summary>
    ''' Replaces CueList.cue with a chosen backup after saving the current file into Backup under a
    ''' timestamped name, then rebuilds ListBox1 and refreshes Main's current cue.
    ''' </summary>
    Private Sub RevertToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        OpenFileDialog1.InitialDirectory = App_Path() & "Backup"
        OpenFileDialog1.FileName = ""
        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
            Dim strLoc As String = OpenFileDialog1.FileName
            If MsgBox("Do you want to replace the current cue list with this file? " & strLoc, MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                ' Date.Now is turned into culture-dependent text, and slashes and colons are
                ' replaced because Windows file names cannot contain them.
                Dim strSavelocation As String = Date.Now
                strSavelocation = strSavelocation.Replace("/", "-")
                strSavelocation = strSavelocation.Replace(":", ".")
                strSavelocation = App_Path() & "Backup\" & strSavelocation & ".cue"
                ' The current file is copied out before it is deleted, so the list being replaced
                ' can still be recovered from Backup.
                My.Computer.FileSystem.CopyFile(App_Path() & "CueList.cue", strSavelocation)
                My.Computer.FileSystem.DeleteFile(App_Path() & "CueList.cue")
                My.Computer.FileSystem.CopyFile(strLoc, App_Path() & "CueList.cue")
                Dim strread As String
                Dim strcue As String
                For i2 = ListBox1.Items.Count - 1 To 0 Step -1
                    ListBox1.Items.RemoveAt(i2)
                Next
                ' Unlike the rebuild after deleting, entries here need a Ch1 value rather than a
                ' Name, so a cue with an empty Name still shows as its number followed by a space.
                For i1 = 1 To 999
                    strread = INIAccess.INIRead(App_Path() & "CueList.cue", i1, "Name")
                    strcue = INIAccess.INIRead(App_Path() & "CueList.cue", i1, "Ch1")
                    If Not strcue = "" Then
                        If Len(Str(i1)) = 2 Then
                            ListBox1.Items.Add("00" & i1 & " " & strread)
                        ElseIf Len(Str(i1)) = 3 Then
                            ListBox1.Items.Add("0" & i1 & " " & strread)
                        Else
                            ListBox1.Items.Add(i1 & " " & strread)
                        End If
                    End If
                Next
                MsgBox("Cue list reverted to " & strLoc)
            End If
        End If
        ' This runs even when the file dialog or the confirmation is declined.
        Main.PopulateArray()
        If Main.StatusCQ.Text = "Black" Then
            Main.LoadCue("Black")
        ElseIf Main.StatusCQ.Text = "" Then
            'Nothing'
        Else
            Dim loadvalue As String
            For x = 0 To 999
                If Main.StatusCQ.Text - x <= 0 Then
                    Main.LoadCue("Black")
                    Exit For
                Else
                    loadvalue = INIAccess.INIRead(App_Path() & "CueList.cue", Main.StatusCQ.Text - x, "Ch1")
                    If Not loadvalue = "" Then
                        Main.LoadCue(Main.StatusCQ.Text - x)
                        Exit For
                    End If
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Stores a startup cue number in Settings.ini under Settings and DefaultCue, after checking
    ''' that the cue exists in CueList.cue.
    ''' </summary>
    Private Sub SetDefaultCueToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        TopMost = False
        Dim CueNo As String = InputBox("Please enter the cue you would like to set as the startup cue." & vbNewLine & vbNewLine & Main.DefaultCue & " is the current startup cue.")
        TopMost = True
        ' And evaluates both sides; accepted entries are non-empty and shorter than four
        ' characters, which covers cue numbers up to 999.
        If Not CueNo = "" And CueNo.Length < 4 Then

            Dim strLoadValue As String = INIAccess.INIRead(App_Path() & "CueList.cue", CueNo, "Ch1")
            ' A cue counts as existing when its section has a Ch1 value.
            If Not strLoadValue = "" Then
                INIAccess.INIWrite(App_Path() & "Settings.ini", "Settings", "DefaultCue", CueNo)
            Else
                MsgBox("Invalid entry, specified cue does not exist.")
            End If
        Else
            MsgBox("Invalid entry")
        End If
    End Sub

    ''' <summary>
    ''' ListBox2 and ListBox3 hold paired entries at the same index. ListBox3 is removed first
    ''' because removing the ListBox2 item changes SelectedIndex, and ReOrder is called once both
    ''' lists have shrunk.
    ''' </summary>
    Private Sub ToolStripDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripDelete.Click
        If Not ListBox2.SelectedIndex = -1 Then
            ListBox3.Items.RemoveAt(ListBox2.SelectedIndex)
            ListBox2.Items.RemoveAt(ListBox2.SelectedIndex)
            ReOrder()
        End If
    End Sub

    ''' <summary>
    ''' Needs a selected ListBox2 item; each entry is a four-character number prefix followed by the
    ''' label.
    ''' </summary>
    Private Sub RenameToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RenameToolStripMenuItem.Click
        TopMost = False
        ' Remove(4, ...) keeps the first four characters, which are the prefix, and Remove(0, 4)
        ' keeps the rest, which is the label.
        Dim strLabelNo As String = ListBox2.SelectedItem.ToString.Remove(4, ListBox2.SelectedItem.ToString.Length - 4)
        Dim strLabel As String = ListBox2.SelectedItem.ToString.Remove(0, 4)
        Dim strCueNo As String = ListBox3.Items(ListBox2.SelectedIndex).ToString.Remove(4, ListBox2.SelectedItem.ToString.Length - 4)

        Dim strNewLabel As String = InputBox("Please enter the new label for this cue.", "", strLabel)
        ' Labels of up to 40 characters are accepted; an empty result, including Cancel, leaves
        ' both entries unchanged.
        If strNewLabel.Length <= 40 Then
            If Not strNewLabel = "" Then
                ' Each list keeps its own prefix and gets the same new label, so the two stay
                ' paired by index.
                ListBox2.Items.Item(ListBox2.SelectedIndex) = strLabelNo & strNewLabel
                ListBox3.Items.Item(ListBox2.SelectedIndex) = strCueNo & strNewLabel
            End If
        Else
            MsgBox("Labels must be less than 40 characters long.")
        End If
        TopMost = True
    End Sub

    ''' <summary>
    ''' Toolbar version of the revert menu item, with the same backup, replace and rebuild steps but
    ''' no confirmation message at the end.
    ''' </summary>
    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        OpenFileDialog1.InitialDirectory = App_Path() & "Backup"
        OpenFileDialog1.FileName = ""
        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
            Dim strLoc As String = OpenFileDialog1.FileName
            If MsgBox("Do you want to replace the current cue list with this file? " & strLoc, MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                Dim strSavelocation As String = Date.Now
                strSavelocation = strSavelocation.Replace("/", "-")
                strSavelocation = strSavelocation.Replace(":", ".")
                strSavelocation = App_Path() & "Backup\" & strSavelocation & ".cue"
                My.Computer.FileSystem.CopyFile(App_Path() & "CueList.cue", strSavelocation)
                My.Computer.FileSystem.DeleteFile(App_Path() & "CueList.cue")
                My.Computer.FileSystem.CopyFile(strLoc, App_Path() & "CueList.cue")
                Dim strread As String
                Dim strcue As String
                For i2 = ListBox1.Items.Count - 1 To 0 Step -1
                    ListBox1.Items.RemoveAt(i2)
                Next
                For i1 = 1 To 999
                    strread = INIAccess.INIRead(App_Path() & "CueList.cue", i1, "Name")
                    strcue = INIAccess.INIRead(App_Path() & "CueList.cue", i1, "Ch1")
                    If Not strcue = "" Then
                        If Len(Str(i1)) = 2 Then
                            ListBox1.Items.Add("00" & i1 & " " & strread)
                        ElseIf Len(Str(i1)) = 3 Then
                            ListBox1.Items.Add("0" & i1 & " " & strread)
                        Else
                            ListBox1.Items.Add(i1 & " " & strread)
                        End If
                    End If
                Next
            End If
        End If
        Main.PopulateArray()
        If Main.StatusCQ.Text = "Black" Then
            ' When the status reads "Black", this handler loads "Clear", whereas the menu version
            ' loads "Black".
            Main.LoadCue("Clear")
        ElseIf Main.StatusCQ.Text = "" Then
            'Nothing'
        Else
            Dim loadvalue As String
            For x = 0 To 999
                If Main.StatusCQ.Text - x <= 0 Then
                    Main.LoadCue("Black")
                    Exit For
                Else
                    loadvalue = INIAccess.INIRead(App_Path() & "CueList.cue", Main.StatusCQ.Text - x, "Ch1")
                    If Not loadvalue = "" Then
                        Main.LoadCue(Main.StatusCQ.Text - x)
                        Exit For
                    End If
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Toolbar preview, which builds strPrint the same way as the menu preview.
    ''' </summary>
    Private Sub ToolStripButton5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton5.Click
        TopMost = False
        PrintPreviewDialog1.Document = PrintDocument1
        strPrint = "Lighting Cue List" & vbNewLine & "___________________________" & vbNewLine
        For x As Integer = PrintStart To PrintStop
            For y = 0 To ListBox1.Items.Count - 1
                If ListBox1.Items(y).ToString.Remove(4, ListBox1.Items(y).ToString.Length - 4) = x Then
                    strPrint = strPrint & ListBox1.Items(y) & vbNewLine
                End If
            Next y
        Next x
        ' A print dialog or an earlier preview may have left its own controller on the document
        ' (Mono keeps them there), so each preview and print starts from the standard one.
        PrintDocument1.PrintController = New System.Drawing.Printing.StandardPrintController
        PrintPreviewDialog1.ShowDialog()
        TopMost = True
    End Sub

    ''' <summary>
    ''' Toolbar print, which builds strPrint the same way as the menu print handler.
    ''' </summary>
    Private Sub ToolStripButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton4.Click
        MyPrintDialog.Document = PrintDocument1
        strPrint = "Lighting Cue List" & vbNewLine & "___________________________" & vbNewLine
        For x As Integer = PrintStart To PrintStop
            For y = 0 To ListBox1.Items.Count - 1
                If ListBox1.Items(y).ToString.Remove(4, ListBox1.Items(y).ToString.Length - 4) = x Then
                    strPrint = strPrint & ListBox1.Items(y) & vbNewLine
                End If
            Next y
        Next x
        TopMost = False
        ' Set before the dialog so that Print runs through the standard controller, as in the
        ' toolbar preview above.
        PrintDocument1.PrintController = New System.Drawing.Printing.StandardPrintController
        If MyPrintDialog.ShowDialog = System.Windows.Forms.DialogResult.OK Then
            PrintDocument1.Print()
        End If
        TopMost = True
    End Sub

End Class
