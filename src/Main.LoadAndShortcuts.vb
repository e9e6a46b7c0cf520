' Starts the main form and handles its keyboard shortcuts. On load it reads Settings.ini into the
' double-channel lists and the per-entry value lists that mirror them, the fader labels, a default
' cue and the shortcut strings. It also starts OpenDmx and makes sure a Black cue exists in
' CueList.cue. On key-up, the text of each released key is compared with those shortcut strings,
' and a match runs the matching button handler or shows a pending status line. LoadState goes from
' 0 to 4 as each loading stage is reached.
Imports System.Windows.Forms
Imports System.Collections
Imports System.Math

Partial Public Class Main
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs on key release. Each mapped action is tested separately, so if two map strings are the
    ''' same, both handlers run in the order listed.
    ''' </summary>
    Private Sub Main_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp

        ' Only releasing Shift clears bShift; other keys leave it set.
        If e.KeyCode = Keys.ShiftKey Then bShift = False

        ' While bLabel is True, no shortcut or bump runs. Key releases still reach the Shift check
        ' above.
        If bLabel = False Then
            ' KeyData includes modifier flags, so its text for Shift+M is "M, Shift", not "M". A
            ' map string must include the modifiers in that same form to match. KeyData text is
            ' never empty, so a map left at "" never fires.
            If e.KeyData.ToString = RecallMap Then KeyRecall_Click(sender, EventArgs.Empty)
            If e.KeyData.ToString = SaveMap Then KeySave_Click(sender, EventArgs.Empty)
            If e.KeyData.ToString = DeleteMap Then KeyDelete_Click(sender, EventArgs.Empty)
            If e.KeyData.ToString = MenuMap Then KeyMenu_Click(sender, EventArgs.Empty)
            If e.KeyData.ToString = NextMap Then KeyNext_Click(sender, EventArgs.Empty)
            If e.KeyData.ToString = PrevMap Then KeyPrev_Click(sender, EventArgs.Empty)
            If e.KeyData.ToString = YesMap Then KeyYes_Click(sender, EventArgs.Empty)
            If e.KeyData.ToString = NoMap Then KeyNo_Click(sender, EventArgs.Empty)
            If e.KeyData.ToString = EnterMap Then KeyEnter_Click(sender, EventArgs.Empty)
            If e.KeyData.ToString = BlackMap Then KeyBlack_Click(sender, EventArgs.Empty)
            If e.KeyData.ToString = LabelMap Then KeyLabel_Click(sender, EventArgs.Empty)
            If e.KeyData.ToString = ExitMap Then KeyExit_Click(sender, EventArgs.Empty)
            If e.KeyData.ToString = TimeMap Then KeyTime_Click(sender, EventArgs.Empty)

            ' In a one-line If, both statements after Then run only on a match. The pending
            ' strStatus1 text is shown, then cleared. A second press before new text is stored
            ' blanks Status1.
            If e.KeyData.ToString = Bump1Map Then Status1.Text = strStatus1 : strStatus1 = ""
            If e.KeyData.ToString = Bump2Map Then Status2.Text = strStatus2 : strStatus2 = ""
            If e.KeyData.ToString = Bump3Map Then Status3.Text = strStatus3 : strStatus3 = ""
            If e.KeyData.ToString = Bump4Map Then Status4.Text = strStatus4 : strStatus4 = ""
            If e.KeyData.ToString = Bump5Map Then Status5.Text = strStatus5 : strStatus5 = ""
            If e.KeyData.ToString = Bump6Map Then Status6.Text = strStatus6 : strStatus6 = ""
            If e.KeyData.ToString = Bump7Map Then Status7.Text = strStatus7 : strStatus7 = ""
            If e.KeyData.ToString = Bump8Map Then Status8.Text = strStatus8 : strStatus8 = ""
            If e.KeyData.ToString = Bump9Map Then Status9.Text = strStatus9 : strStatus9 = ""
            If e.KeyData.ToString = Bump10Map Then Status10.Text = strStatus10 : strStatus10 = ""
            If e.KeyData.ToString = Bump11Map Then Status11.Text = strStatus11 : strStatus11 = ""
            If e.KeyData.ToString = Bump12Map Then Status12.Text = strStatus12 : strStatus12 = ""
            If e.KeyData.ToString = Bump13Map Then Status13.Text = strStatus13 : strStatus13 = ""
            If e.KeyData.ToString = Bump14Map Then Status14.Text = strStatus14 : strStatus14 = ""
            If e.KeyData.ToString = Bump15Map Then Status15.Text = strStatus15 : strStatus15 = ""

        End If

    End Sub

    ''' <summary>
    ''' The stages run in a fixed order: arrays and submasters, then labels, then the default cue,
    ''' then DMX start-up, then shortcuts, then the Black cue check.
    ''' </summary>
    Public Sub Main_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' DO NOT TOUCH UNLESS YOU KNOW WHAT YOU ARE DOING!!
        ' MESSING UP ANY OF THIS CODE MAY RESULT IN MALFUNCTION

        LoadState = 0
        ' PopulateArray runs before any INI data is read.
        PopulateArray()

        'Fader resets default positions
        MasterFader.Top = 409

        ' mastervalue starts at 1 each time the form loads.
        mastervalue = 1

        'Load double channels from INI file--------------------------------------------------
        Dim i As Integer
        ' INIRead returns text, and it is converted to Integer when stored in j, so a non-numeric
        ' entry fails here.
        Dim j As Integer
        ' Reads keys "0", "1", … under ChannelsUsed and stops at the first missing key, whose
        ' default is -1. That gives at most 513 entries. If keys 0 to 4 exist and 5 is missing,
        ' five values are added.
        For i = 0 To 512
            j = INIRead(App_Path() & "Settings.ini", "ChannelsUsed", CStr(i), CStr(-1))
            ' A stored value of -1 also ends the list, even if later keys exist.
            If j = -1 Then Exit For
            Patch.DoubleCheck.Add(j)
        Next

        ' DoubleList and DoubleCount are filled in step, one entry each per index, so index i
        ' means the same entry in both. Only the Doubles key decides when to stop, at most 2001
        ' entries.
        For i = 0 To 2000
            j = INIRead(App_Path() & "Settings.ini", "Doubles", CStr(i), CStr(-1))
            If j = -1 Then Exit For
            Patch.DoubleList.Add(j)
            ' A missing DBLCount key still adds -1 to DoubleCount. This keeps the two lists the
            ' same length.
            j = INIRead(App_Path() & "Settings.ini", "DBLCount", CStr(i), CStr(-1))
            Patch.DoubleCount.Add(j)
        Next

        ' Assigned after DoubleList is fully filled from the INI file.
        ArrDoubleChannels = Patch.DoubleList

        ' The six value lists are emptied before refilling, so they are not added to twice.
        Values2.Clear()
        Values1.Clear()
        Values3.Clear()

        RankChange1.Clear()
        RankChange2.Clear()
        RankChange3.Clear()

        ' One zero per DoubleList entry in each of the six lists. Their indices line up with
        ' DoubleList, and if there are no doubles they stay empty.
        For i = 0 To Patch.DoubleList.Count - 1
            Values2.Add(0)
            Values1.Add(0)
            Values3.Add(0)

            RankChange1.Add(0)
            RankChange2.Add(0)
            RankChange3.Add(0)
        Next

        'End Load Double Channels------------------------------------------------------------

        UpdateSubmasters()
        LoadState = 1
        ' Labels are read after UpdateSubmasters and LoadState 1, one key per fader label.
        CHLabelM.Text = INIRead(App_Path() & "Settings.ini", "Labels", "Master")
        CHLabel1.Text = INIRead(App_Path() & "Settings.ini", "Labels", "Fader1")
        CHLabel2.Text = INIRead(App_Path() & "Settings.ini", "Labels", "Fader2")
        CHLabel3.Text = INIRead(App_Path() & "Settings.ini", "Labels", "Fader3")
        CHLabel4.Text = INIRead(App_Path() & "Settings.ini", "Labels", "Fader4")
        CHLabel5.Text = INIRead(App_Path() & "Settings.ini", "Labels", "Fader5")
        CHLabel6.Text = INIRead(App_Path() & "Settings.ini", "Labels", "Fader6")
        CHLabel7.Text = INIRead(App_Path() & "Settings.ini", "Labels", "Fader7")
        CHLabel8.Text = INIRead(App_Path() & "Settings.ini", "Labels", "Fader8")
        CHLabel9.Text = INIRead(App_Path() & "Settings.ini", "Labels", "Fader9")
        CHLabel10.Text = INIRead(App_Path() & "Settings.ini", "Labels", "Fader10")
        CHLabel11.Text = INIRead(App_Path() & "Settings.ini", "Labels", "Fader11")
        CHLabel12.Text = INIRead(App_Path() & "Settings.ini", "Labels", "Fader12")
        CHLabel13.Text = INIRead(App_Path() & "Settings.ini", "Labels", "Fader13")
        CHLabel14.Text = INIRead(App_Path() & "Settings.ini", "Labels", "Fader14")
        CHLabel15.Text = INIRead(App_Path() & "Settings.ini", "Labels", "Fader15")
        LoadState = 2
        ' MAKE SURE *ALL* THE ABOVE LINES ARE PRESENT!!


        'DEFAULT CUE LOAD----------------------------------------------------------------------
        DefaultCue = INIRead(App_Path() & "Settings.ini", "Settings", "DefaultCue")
        ' A cue counts as present only if its section has a Ch1 key in CueList.cue.
        Dim test As String = INIRead(App_Path() & "CueList.cue", DefaultCue, "Ch1")
        If test <> "" Then
            LoadCue(DefaultCue)
        Else
            ' Fallback when the saved default has no Ch1. It scans sections "1" to "999" and loads
            ' the first one that has Ch1, then saves that number as the new DefaultCue. For
            ' example, if DefaultCue is "7" and only sections 3 and 5 exist, cue 3 is loaded and
            ' stored. If none exist, no cue is loaded and DefaultCue keeps the value that was
            ' read.
            For i = 1 To 999
                test = INIRead(App_Path() & "CueList.cue", CStr(i), "Ch1")
                If test <> "" Then
                    LoadCue(CStr(i))
                    INIWrite(App_Path() & "Settings.ini", "Settings", "DefaultCue", CStr(i))
                    DefaultCue = CStr(i)
                    Exit For
                End If
            Next
        End If
        'END DEFAULT CUE LOAD------------------------------------------------------------------

        LoadState = 3

        ' Initialize is called before Init_All, and both run only after the cue has been loaded.
        OpenDmx.Initialize()
        OpenDmx.Init_All()

        LoadState = 4

        ' Every shortcut defaults to "" and so never matches, except Menu, which defaults to "M".
        ' A new Settings.ini therefore starts with only the Menu shortcut working.
        RecallMap = INIRead(App_Path() & "Settings.ini", "Shortcuts", "Recall", "")
        SaveMap = INIRead(App_Path() & "Settings.ini", "Shortcuts", "Save", "")
        DeleteMap = INIRead(App_Path() & "Settings.ini", "Shortcuts", "Delete", "")
        TimeMap = INIRead(App_Path() & "Settings.ini", "Shortcuts", "Time", "")
        LabelMap = INIRead(App_Path() & "Settings.ini", "Shortcuts", "Label", "")
        BlackMap = INIRead(App_Path() & "Settings.ini", "Shortcuts", "Black", "")
        ExitMap = INIRead(App_Path() & "Settings.ini", "Shortcuts", "Exit", "")
        YesMap = INIRead(App_Path() & "Settings.ini", "Shortcuts", "Yes", "")
        NoMap = INIRead(App_Path() & "Settings.ini", "Shortcuts", "No", "")
        EnterMap = INIRead(App_Path() & "Settings.ini", "Shortcuts", "Enter", "")
        NextMap = INIRead(App_Path() & "Settings.ini", "Shortcuts", "Next", "")
        PrevMap = INIRead(App_Path() & "Settings.ini", "Shortcuts", "Prev", "")
        MenuMap = INIRead(App_Path() & "Settings.ini", "Shortcuts", "Menu", "M")

        ' Bump shortcuts follow the same rule. An unset bump key does nothing in Main_KeyUp.
        Bump1Map = INIRead(App_Path() & "Settings.ini", "Shortcuts", "Bump1", "")
        Bump2Map = INIRead(App_Path() & "Settings.ini", "Shortcuts", "Bump2", "")
        Bump3Map = INIRead(App_Path() & "Settings.ini", "Shortcuts", "Bump3", "")
        Bump4Map = INIRead(App_Path() & "Settings.ini", "Shortcuts", "Bump4", "")
        Bump5Map = INIRead(App_Path() & "Settings.ini", "Shortcuts", "Bump5", "")
        Bump6Map = INIRead(App_Path() & "Settings.ini", "Shortcuts", "Bump6", "")
        Bump7Map = INIRead(App_Path() & "Settings.ini", "Shortcuts", "Bump7", "")
        Bump8Map = INIRead(App_Path() & "Settings.ini", "Shortcuts", "Bump8", "")
        Bump9Map = INIRead(App_Path() & "Settings.ini", "Shortcuts", "Bump9", "")
        Bump10Map = INIRead(App_Path() & "Settings.ini", "Shortcuts", "Bump10", "")
        Bump11Map = INIRead(App_Path() & "Settings.ini", "Shortcuts", "Bump11", "")
        Bump12Map = INIRead(App_Path() & "Settings.ini", "Shortcuts", "Bump12", "")
        Bump13Map = INIRead(App_Path() & "Settings.ini", "Shortcuts", "Bump13", "")
        Bump14Map = INIRead(App_Path() & "Settings.ini", "Shortcuts", "Bump14", "")
        Bump15Map = INIRead(App_Path() & "Settings.ini", "Shortcuts", "Bump15", "")

        '-------------------
        'Black Cue
        'The following makes Black.cue finding robust against users deleting it inadvertently:
        test = INIRead(App_Path() & "CueList.cue", "Black", "Ch1")
        ' Only Ch1 is checked. A Black section that has Ch1 but is missing other channels is left
        ' as it is. When Ch1 is missing, Ch1 to Ch15 are all written as 0 and Time is written as
        ' 30.
        If test = "" Then
            INIWrite(App_Path() & "CueList.cue", "Black", "Ch1", CStr(0))
            INIWrite(App_Path() & "CueList.cue", "Black", "Ch2", CStr(0))
            INIWrite(App_Path() & "CueList.cue", "Black", "Ch3", CStr(0))
            INIWrite(App_Path() & "CueList.cue", "Black", "Ch4", CStr(0))
            INIWrite(App_Path() & "CueList.cue", "Black", "Ch5", CStr(0))
            INIWrite(App_Path() & "CueList.cue", "Black", "Ch6", CStr(0))
            INIWrite(App_Path() & "CueList.cue", "Black", "Ch7", CStr(0))
            INIWrite(App_Path() & "CueList.cue", "Black", "Ch8", CStr(0))
            INIWrite(App_Path() & "CueList.cue", "Black", "Ch9", CStr(0))
            INIWrite(App_Path() & "CueList.cue", "Black", "Ch10", CStr(0))
            INIWrite(App_Path() & "CueList.cue", "Black", "Ch11", CStr(0))
            INIWrite(App_Path() & "CueList.cue", "Black", "Ch12", CStr(0))
            INIWrite(App_Path() & "CueList.cue", "Black", "Ch13", CStr(0))
            INIWrite(App_Path() & "CueList.cue", "Black", "Ch14", CStr(0))
            INIWrite(App_Path() & "CueList.cue", "Black", "Ch15", CStr(0))

            'Black Time
            INIWrite(App_Path() & "CueList.cue", "Black", "Time", CStr(30))
        End If
        '-------------------

    End Sub


End Class
