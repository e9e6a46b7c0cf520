Imports LightingConsole.Tests.Harness

''' <summary>
''' The Control Panel's jobs (form Patch), opened with the console's Menu key, then the rules they
''' rest on.
''' </summary>
Public Class PatchTest

    ''' <summary>
    ''' Cue 1 sets levels 80 and 20 for submasters 1 and 2. With the patch that Settings() starts
    ''' from, where submaster n drives channel n, channel 1 reads 204 (80% of 255) and channel 2
    ''' reads 51. Tests below rely on those numbers and on cues 1, 2 and 5 existing, with no cue 3
    ''' or 4.
    ''' </summary>
    Private Shared ReadOnly Cues As String = Cue("1", 2, "Opening", "80", "20") & Cue("2", 2, "Middle", "FL") & Cue("5", 4, "Finale", "40")

    ''' <summary>
    ''' The console on cue 1 with its Control Panel open, as the Menu key opens it.
    ''' </summary>
    Private Shared Function Panel(Optional ByRef Main As LightingConsole.Main = Nothing) As LightingConsole.Patch
        ' Single throws unless exactly one Patch form is open, so a panel left over, or none
        ' opened by the Menu key, fails here. Main is handed back through ByRef for tests that
        ' inspect the console.
        Main = Ready()
        Click(Main.KeyMenu)
        Return Application.OpenForms.OfType(Of LightingConsole.Patch)().Single()
    End Function

    ''' <summary>
    ''' Clicks into a toolbar text box with the real pointer, a little way in from its left edge as
    ''' a person does, and types Typed over its text.
    ''' </summary>
    Private Shared Sub TypeInto(ByVal Box As ToolStripTextBox, ByVal Typed As String)
        ' ToolStripTextBox is not a control, so the click goes to its owning ToolStrip at a point
        ' taken from Bounds, which is in the owner's coordinates. End followed by three BackSpaces
        ' erases at most three characters, so the box must hold three or fewer for Typed to
        ' replace it fully.
        MouseClick(Box.Owner, New Drawing.Point(Box.Bounds.Left + 20, Box.Bounds.Top + Box.Bounds.Height \ 2), 1, "key End BackSpace BackSpace BackSpace type " & Typed)
    End Sub

    Private Shared Function Listed(ByVal List As ListBox) As String()
        ' CStr on each item gives the row text, such as "001 Opening", so whole lists can be
        ' compared in order.
        Return List.Items.Cast(Of Object)().Select(Function(Item) CStr(Item)).ToArray()
    End Function

    Private Shared Function Setting(ByVal Section As String, ByVal Key As String) As String
        ' No default is passed, so a key that is missing and a key whose value was cleared both
        ' read as the empty string.
        Return INIAccess.INIRead(Folder & "Settings.ini", Section, Key)
    End Function

    <Fact>
    Public Sub PatchPanelPatchesChannelsAndTheConsoleFollows()
        ' Every test here starts from the same Settings() patch and the same three cues, so the
        ' frame values asserted below can be worked out from cue 1.
        Run(Settings(), Cues, Sub()
                                  Dim P = Panel()
                                  P.TabControl1.SelectedTab = P.TabPage1
                                  P.lstSubmasters.SelectedItem = "Submaster 2"
                                  ' The track bar's 50 is stored as the fraction 0.5 in Percent1
                                  ' and shown as 50% in the status line.
                                  P.trkValue.Value = 50
                                  P.txtChannel.Text = "7"
                                  Click(P.btnAdd)
                                  Assert.Contains("Submaster 2: [2 100%]  [7 50%]", P.txtStatus.Text)
                                  ' The new entry is stored at index 1 because Channel0 already
                                  ' holds submaster 2's own channel 2.
                                  Assert.Equal("7", Setting("Submaster2", "Channel1"))
                                  Assert.Equal("0.5", Setting("Submaster2", "Percent1"))
                                  ' Submaster 2 stands at 20, 51 of 255: channel 7 gets half of it.
                                  Assert.Equal(26, Frame()(6))
                                  ' The channel number is entered again before Remove. Afterwards
                                  ' Channel1 reads empty and the channel drops to 0 straight away,
                                  ' with the panel still open.
                                  P.txtChannel.Text = "7"
                                  Click(P.btnRemove)
                                  Assert.DoesNotContain("[7 50%]", P.txtStatus.Text)
                                  Assert.Equal("", Setting("Submaster2", "Channel1"))
                                  Assert.Equal(0, Frame()(6))
                                  ' The reply is queued before the click that raises the message
                                  ' box. Said then holds the one text shown, so a non-number is
                                  ' refused with exactly this message and nothing is added.
                                  Answer("OK")
                                  P.txtChannel.Text = "a"
                                  Click(P.btnAdd)
                                  Assert.Equal({"Invalid entry, please ensure that the entry is a numeric value."}, Said)
                              End Sub)
    End Sub

    <Fact>
    Public Sub ChannelEntriesAddRangesAndListsWithinOneTo512()
        Run(Settings(), Cues, Sub()
                                  Dim P = Panel()
                                  P.lstSubmasters.SelectedItem = "Submaster 3"
                                  ' Each entry is a comma list of numbers and low-high ranges.
                                  ' 1-3,7 adds 1, 2 and 7 beside the 3 already there without
                                  ' repeating it. 9-3 adds nothing because the range runs
                                  ' backward, and 600 adds nothing because it lies past 512.
                                  For Each Entry As String In {"1-3,7", "9-3", "600", "12,14"}
                                      P.txtChannel.Text = Entry
                                      Click(P.btnAdd)
                                  Next
                                  ' The trailing space and line break pin the end of submaster 3's
                                  ' line, so no channel beyond 14 slipped in.
                                  Assert.Contains("Submaster 3: [3 100%]  [1 100%]  [2 100%]  [7 100%]  [12 100%]  [14 100%] " & vbCrLf, P.txtStatus.Text)
                                  ' Remove takes the same syntax: 1 and 2 from the range and 12
                                  ' from the list go, while 3, 7 and 14 stay in their order.
                                  P.txtChannel.Text = "1-2,12"
                                  Click(P.btnRemove)
                                  Assert.Contains("Submaster 3: [3 100%]  [7 100%]  [14 100%] " & vbCrLf, P.txtStatus.Text)
                              End Sub)
    End Sub

    <Fact>
    Public Sub AChannelOnTwoSubmastersGoesIntoTheDoubleTables()
        Run(Settings(), Cues, Sub()
                                  Dim Main As LightingConsole.Main = Nothing
                                  Dim P = Panel(Main)
                                  P.lstSubmasters.SelectedItem = "Submaster 2"
                                  ' Removing it from a submaster that does not hold it changes nothing.
                                  P.txtChannel.Text = "1"
                                  Click(P.btnRemove)
                                  ' Channel 1 already belongs to submaster 1, so adding it to
                                  ' submaster 2 records it in the Doubles and DBLCount sections
                                  ' and in the console's ArrDoubleChannels at once, without
                                  ' closing the panel.
                                  P.txtChannel.Text = "1"
                                  Click(P.btnAdd)
                                  Assert.Equal("1", Setting("Doubles", "0"))
                                  Assert.Equal("1", Setting("DBLCount", "0"))
                                  ' On the shared channel, submaster 1's 80 gives 204 and
                                  ' submaster 2's 20 gives 51, and the frame keeps the higher
                                  ' value.
                                  Assert.Equal({1}, Main.ArrDoubleChannels.Cast(Of Integer)())
                                  ' Submaster 1 at 80 beats submaster 2 at 20 on the shared channel.
                                  Assert.Equal(204, Frame()(0))
                              End Sub)
    End Sub

    <Fact>
    Public Sub ClearAllAndOneToOneRewriteThePatch()
        Run(Settings(), Cues, Sub()
                                  Dim P = Panel()
                                  ' No leaves the patch as it was. Only Yes clears every
                                  ' submaster: each key is emptied in Settings.ini and channel 1
                                  ' goes to 0.
                                  Answer("No")
                                  Click(P.btnClear)
                                  Assert.Contains("Submaster 1: [1 100%]", P.txtStatus.Text)
                                  Answer("Yes")
                                  Click(P.btnClear)
                                  Assert.DoesNotContain("[", P.txtStatus.Text)
                                  Assert.Equal("", Setting("Submaster1", "Channel0"))
                                  Assert.Equal(0, Frame()(0))
                                  Answer("Yes")
                                  ' One-to-one gives each submaster its own channel, for example
                                  ' submaster 15 to channel 15. That one is stored under
                                  ' ChannelsUsed key 14, since those keys count from zero, and
                                  ' channel 1 is lit again at 204 from cue 1.
                                  Click(P.btn1to1)
                                  Assert.Contains("Submaster 15: [15 100%]", P.txtStatus.Text)
                                  Assert.Equal("15", Setting("ChannelsUsed", "14"))
                                  Assert.Equal(204, Frame()(0))
                                  ' An address patched before goes dark.
                                  P.lstSubmasters.SelectedItem = "Submaster 1"
                                  ' Index 19 is channel 20. Patched to submaster 1, it takes cue
                                  ' 1's 80 and gives 204, until the second one-to-one rewrite
                                  ' drops it.
                                  P.txtChannel.Text = "20"
                                  Click(P.btnAdd)
                                  Assert.Equal(204, Frame()(19))
                                  Answer("Yes")
                                  Click(P.btn1to1)
                                  Assert.Equal(0, Frame()(19))
                              End Sub)
    End Sub

    <Fact>
    Public Sub CueListEditorRenumbersAndSaves()
        Run(Settings(), Cues, Sub()
                                  Dim Main As LightingConsole.Main = Nothing
                                  Dim P = Panel(Main)
                                  ' Rows show the cue number padded to three digits, then the
                                  ' name, in cue order.
                                  Assert.Equal({"001 Opening", "002 Middle", "005 Finale"}, Listed(P.ListBox1))
                                  ' Typing 10 makes it the first number of the new list built in
                                  ' ListBox2.
                                  TypeInto(P.ToolStripTxtStartNum, "10")
                                  ' Finale is dropped first and Opening lower down, so the new
                                  ' list follows drop order, not source order: Finale becomes 10
                                  ' and Opening becomes 11.
                                  MouseDrag(P.ListBox1, Row(P.ListBox1, 2), P.ListBox2, New Drawing.Point(30, 20))
                                  MouseDrag(P.ListBox1, Row(P.ListBox1, 0), P.ListBox2, New Drawing.Point(30, 80))
                                  Assert.Equal({"010 Finale", "011 Opening"}, Listed(P.ListBox2))
                                  ' This snapshot of the cue list before saving is compared with
                                  ' the backup file below.
                                  Dim Before As String = Read("CueList.cue")
                                  Answer("Yes")
                                  ' After Yes, the new cues are added after the old ones, which
                                  ' stay, and ListBox2 empties. The old file is copied as the only
                                  ' file in Backup, cue 10 carries Finale's channel value 40, and
                                  ' the console's ArrCues holds all five numbers.
                                  Click(P.SaveButton)
                                  Assert.Equal({"001 Opening", "002 Middle", "005 Finale", "010 Finale", "011 Opening"}, Listed(P.ListBox1))
                                  Assert.Empty(P.ListBox2.Items)
                                  Assert.Equal(Before, File.ReadAllText(Directory.GetFiles(Folder & "Backup").Single()))
                                  Assert.Equal("40", INIAccess.INIRead(Folder & "CueList.cue", "10", "Ch1"))
                                  Assert.Equal({1, 2, 5, 10, 11}, Main.ArrCues.Cast(Of Integer)())
                              End Sub)
    End Sub

    <Fact>
    Public Sub NewListIsRearrangedRemovedFromAndRenamed()
        Run(Settings(), Cues, Sub()
                                  Dim P = Panel()
                                  ' Setting Text directly, without typing, is enough to set the
                                  ' start number.
                                  P.ToolStripTxtStartNum.Text = "10"
                                  For Index As Integer = 0 To 2
                                      ' Each drop below the last row appends, so the new list
                                      ' keeps the source order, numbered 10, 11 and 12.
                                      MouseDrag(P.ListBox1, Row(P.ListBox1, Index), P.ListBox2, New Drawing.Point(30, 100))
                                  Next
                                  Assert.Equal({"010 Opening", "011 Middle", "012 Finale"}, Listed(P.ListBox2))
                                  ' Dragging row 2 onto row 0 moves Finale to the top and
                                  ' renumbers every row, so numbers follow position rather than
                                  ' staying with a cue.
                                  MouseDrag(P.ListBox2, Row(P.ListBox2, 2), P.ListBox2, Row(P.ListBox2, 0))
                                  Assert.Equal({"010 Finale", "011 Opening", "012 Middle"}, Listed(P.ListBox2))
                                  ' A plain click only selects the row.
                                  MouseClick(P.ListBox2, Row(P.ListBox2, 1))
                                  Assert.Equal({"010 Finale", "011 Opening", "012 Middle"}, Listed(P.ListBox2))
                                  ' Delete takes the row that the arrow keys moved to.
                                  MouseClick(P.ListBox2, Row(P.ListBox2, 0), 1, "key Down sleep 0.3 key Delete")
                                  Assert.Equal({"010 Finale", "011 Middle"}, Listed(P.ListBox2))
                                  ' Row 0 is selected before Rename so that it is the row renamed,
                                  ' and Answer supplies the name the prompt asks for.
                                  MouseClick(P.ListBox2, Row(P.ListBox2, 0))
                                  Answer("Prologue")
                                  Click(P.RenameToolStripMenuItem)
                                  Assert.Equal({"010 Prologue", "011 Middle"}, Listed(P.ListBox2))
                                  ' ListBox3 keeps the source cue number, 5 for Finale, beside the
                                  ' new name.
                                  Assert.Equal("005 Prologue", P.ListBox3.Items(0))
                                  ' The toolbar's delete removes the selected row and renumbers
                                  ' the rest from 10.
                                  Click(P.ToolStripDelete)
                                  Assert.Equal({"010 Middle"}, Listed(P.ListBox2))
                              End Sub)
    End Sub

    <Fact>
    Public Sub StartCueStaysWithinOneTo999()
        Run(Settings(), Cues, Sub()
                                  Dim P = Panel()
                                  MouseDrag(P.ListBox1, Row(P.ListBox1, 0), P.ListBox2, New Drawing.Point(30, 20))
                                  ' 998 lies within 1 to 999, so it renumbers the new list and is
                                  ' stored as StartCue in Settings.ini.
                                  P.ToolStripTxtStartNum.Text = "998"
                                  Assert.Equal({"998 Opening"}, Listed(P.ListBox2))
                                  Assert.Equal("998", Setting("Settings", "StartCue"))
                                  ' 1000 and 0 fall outside the range and x is not a number. Each
                                  ' is ignored, leaving both the list and the setting at 998.
                                  P.ToolStripTxtStartNum.Text = "1000"
                                  P.ToolStripTxtStartNum.Text = "0"
                                  P.ToolStripTxtStartNum.Text = "x"
                                  Assert.Equal({"998 Opening"}, Listed(P.ListBox2))
                                  Assert.Equal("998", Setting("Settings", "StartCue"))
                              End Sub)
    End Sub

    <Fact>
    Public Sub DeleteCuesBoxDeletesAfterConfirmation()
        Run(Settings(), Cues, Sub()
                                  Dim Main As LightingConsole.Main = Nothing
                                  Dim P = Panel(Main)
                                  TypeInto(P.ToolStriptxtDelete, "2")
                                  Answer("Yes")
                                  ' The deletion happens only after Yes. It removes cue 2 both
                                  ' from the list and from the console's ArrCues.
                                  Click(P.ToolStripButton1)
                                  Assert.Equal({"001 Opening", "005 Finale"}, Listed(P.ListBox1))
                                  Assert.Equal({1, 5}, Main.ArrCues.Cast(Of Integer)())
                              End Sub)
    End Sub

    <Fact>
    Public Sub DeleteCuesBoxTakesNumbersRangesAndLists()
        ' These are ten cues with empty names. The gaps at 4, 6, 8, 11, 13 and 14 let ranges span
        ' numbers that do not exist.
        Dim Many As String = String.Concat({1, 2, 3, 5, 7, 9, 10, 12, 15, 16}.Select(Function(Number) Cue(CStr(Number), 2, "")))
        Run(Settings(), Many, Sub()
                                  Dim P = Panel()
                                  ' Each pair holds the entry typed and the cue numbers expected
                                  ' to remain afterwards. 10-12 removes 10 and 12 and passes over
                                  ' the absent 11 without complaint.
                                  For Each Entry As String() In {New String() {"1-3,7", "005|009|010|012|015|016"}, New String() {"9,15", "005|010|012|016"},
                                                                 New String() {"10-12", "005|016"}, New String() {"16", "005"}}
                                      ' Each entry is set straight into Text, and every round
                                      ' needs its own Yes. Rows are trimmed before joining so that
                                      ' only the numbers are compared.
                                      P.ToolStriptxtDelete.Text = Entry(0)
                                      Answer("Yes")
                                      Click(P.ToolStripButton1)
                                      Assert.Equal(Entry(1), String.Join("|", Listed(P.ListBox1).Select(Function(Item) Item.Trim())))
                                  Next
                              End Sub)
    End Sub

    <Fact>
    Public Sub OpenReplacesTheCueListWithABackup()
        Run(Settings(), Cues, Sub()
                                  Dim Main As LightingConsole.Main = Nothing
                                  Dim P = Panel(Main)
                                  ' A backup file holding only cue 7 is placed in Backup, the
                                  ' folder the open dialog starts in.
                                  Directory.CreateDirectory(Folder & "Backup")
                                  File.WriteAllText(Folder & "Backup/Old.cue", Cue("7", 2, "Old"))
                                  Dim Before As String = Read("CueList.cue")
                                  ' The dialog opens in Backup, so the file's name is enough.
                                  Answer("Old.cue", "Yes")
                                  ' Two replies are queued: the file name for the open dialog,
                                  ' then Yes for the question that follows. The cue list takes the
                                  ' backup's text, its former text is kept as a file in Backup,
                                  ' and ArrCues becomes {7}. Contains is used because Old.cue sits
                                  ' in that folder too.
                                  Click(P.ToolStripButton2)
                                  Assert.Equal({"007 Old"}, Listed(P.ListBox1))
                                  Assert.Equal(Cue("7", 2, "Old"), Read("CueList.cue"))
                                  Assert.Contains(Before, Directory.GetFiles(Folder & "Backup").Select(Function(Name) File.ReadAllText(Name)))
                                  Assert.Equal({7}, Main.ArrCues.Cast(Of Integer)())
                              End Sub)
    End Sub

    <Fact>
    Public Sub SaveAsCopiesTheCueList()
        Run(Settings(), Cues, Sub()
                                  Dim P = Panel()
                                  ' The dialog is given a full path, so the copy lands in the test
                                  ' folder.
                                  Answer(Folder & "Saved.cue")
                                  Click(P.ToolStripSaveAs)
                                  Assert.Equal(Read("CueList.cue"), Read("Saved.cue"))
                                  ' Over an existing file, once the dialog's question is answered.
                                  File.WriteAllText(Folder & "Saved.cue", "")
                                  ' The target was emptied first, so the equality below proves the
                                  ' copy overwrote it. OK answers the dialog's overwrite question.
                                  Answer(Folder & "Saved.cue", "OK")
                                  Click(P.ToolStripSaveAs)
                                  Assert.Equal(Read("CueList.cue"), Read("Saved.cue"))
                              End Sub)
    End Sub

    <Fact>
    Public Sub PrintPreviewShowsTheCueList()
        Run(Settings(), Cues, Sub()
                                  Dim P = Panel()
                                  Dim Pages As Integer
                                  ' Each page the preview renders adds one, and the three cues fit
                                  ' on a single page.
                                  AddHandler P.PrintDocument1.PrintPage, Sub() Pages += 1
                                  ' Close answers the preview window. Said stays empty because no
                                  ' message box appears.
                                  Answer("Close")
                                  Click(P.ToolStripButton5)
                                  Assert.Equal(1, Pages)
                                  Assert.Empty(Said)
                              End Sub)
    End Sub

    <Fact>
    Public Sub PrintSendsTheCuesBetweenFirstAndLastToThePrinter()
        ' New files in the PDF subfolder of the Personal folder are taken as the printer's output.
        ' The list taken beforehand lets Except pick out the one file this test produced.
        Dim Printed As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Personal), "PDF")
        Directory.CreateDirectory(Printed)
        Dim Before As String() = Directory.GetFiles(Printed)
        ' PrintStart 2 and PrintStop 5 bound the cues printed, with both ends included, so cue 1
        ' must be absent while cues 2 and 5 appear.
        Run(Settings("[Settings]" & vbLf & "PrintStart=2" & vbLf & "PrintStop=5" & vbLf), Cues, Sub()
                                                                                                   Dim P = Panel()
                                                                                                   Dim Previewed As New List(Of Boolean)
                                                                                                   ' One entry is recorded per page, noting whether
                                                                                                   ' that page was drawn for the preview or for the
                                                                                                   ' printer.
                                                                                                   AddHandler P.PrintDocument1.PrintPage, Sub() Previewed.Add(P.PrintDocument1.PrintController.IsPreview)
                                                                                                   ' Preview, Print and Preview again in one opening: each goes where it should.
                                                                                                   Answer("Close")
                                                                                                   Click(P.ToolStripButton5)
                                                                                                   Answer("OK")
                                                                                                   Click(P.ToolStripButton4)
                                                                                                   Answer("Close")
                                                                                                   Click(P.ToolStripButton5)
                                                                                                   Assert.Equal({True, False, True}, Previewed)
                                                                                               End Sub)
        ' The output appears some time after Run returns, so the new file is polled for, with a
        ' limit of 30.
        Assert.True(WaitFor(Function() Directory.GetFiles(Printed).Except(Before).Any(), 30))
        Dim Pdf As String = Directory.GetFiles(Printed).Except(Before).Single()
        ' The file can exist before it is fully written, so the wait lasts until it has content
        ' and its text includes the last cue in range.
        Assert.True(WaitFor(Function() New FileInfo(Pdf).Length > 0 AndAlso Text(Pdf).Contains("005 Finale"), 10))
        Assert.Contains("002 Middle", Text(Pdf))
        Assert.DoesNotContain("001 Opening", Text(Pdf))
    End Sub

    Private Shared Function Text(ByVal Pdf As String) As String
        ' pdftotext with - as its output writes the text to standard output. The path is quoted in
        ' case it contains spaces, and shell execution is turned off because redirecting output
        ' requires it.
        Dim Tool As Process = Process.Start(New ProcessStartInfo("pdftotext", """" & Pdf & """ -") With {.UseShellExecute = False, .RedirectStandardOutput = True})
        ' Reading to the end before WaitForExit keeps a full output pipe from stalling the tool.
        Dim Output As String = Tool.StandardOutput.ReadToEnd()
        Tool.WaitForExit()
        Return Output
    End Function

    <Fact>
    Public Sub DmxDiagnosticsListsEveryChannel()
        Run(Settings(), Cues, Sub()
                                  Dim Main As LightingConsole.Main = Nothing
                                  Dim P = Panel(Main)
                                  P.TabControl1.SelectedTab = P.TabPage3
                                  ' Each line gives the channel, its DMX value and its percent,
                                  ' followed by a trailing space, for all 512 channels. 204 is 80%
                                  ' of 255 and 51 is 20%.
                                  Assert.Contains("DMX Channel 1: 204 80% " & vbCrLf & "DMX Channel 2: 51 20% ", P.TextBox1.Text)
                                  Assert.EndsWith("DMX Channel 512: 0 0% " & vbCrLf, P.TextBox1.Text)
                                  ' After the fader is dragged, the listing is read again
                                  ' following OK_Button and shows channel 3 at 255, 100%.
                                  Drag(Main.Fader3, 300)
                                  Click(P.OK_Button)
                                  Assert.Contains("DMX Channel 3: 255 100% ", P.TextBox1.Text)
                              End Sub)
    End Sub

    <Fact>
    Public Sub ShortcutBoxesSetClearAndDefaultTheKeys()
        Run(Settings(), Cues, Sub()
                                  Dim Main As LightingConsole.Main = Nothing
                                  Dim P = Panel(Main)
                                  P.TabControl1.SelectedTab = P.TabPage4
                                  ' A KeyUp in a shortcut box sets the box's text to the key's
                                  ' name and stores it under Shortcuts at once. The same key
                                  ' pressed on the console then starts a save, shown as Save Cue:
                                  ' in the status window.
                                  Raise(P.txtSave, "KeyUp", New KeyEventArgs(Keys.Q))
                                  Assert.Equal("Q", P.txtSave.Text)
                                  Assert.Equal("Q", Setting("Shortcuts", "Save"))
                                  Raise(Main, "KeyUp", New KeyEventArgs(Keys.Q))
                                  Assert.Equal("Save Cue: ", Main.StatusWindow.Text)
                                  ' Clear, the first item of the menu that a right-click on the box opens at the pointer;
                                  ' then a click aside, which would close any other menu.
                                  Dim Aside As Drawing.Point = P.GroupBox1.PointToScreen(New Drawing.Point(2, 2))
                                  ' Button 3 is the right button. The command moves 20 by 10 from
                                  ' the press point onto the menu's first item, clicks it, waits
                                  ' 0.3, then clicks at Aside, which PointToScreen converts to
                                  ' screen coordinates because mousemove takes absolute positions.
                                  MouseClick(P.txtSave, New Drawing.Point(P.txtSave.Width \ 2, P.txtSave.Height \ 2), 3, String.Format("mousemove_relative 20 10 click 1 sleep 0.3 mousemove {0} {1} click 1", Aside.X, Aside.Y))
                                  ' Clearing empties the box, the stored shortcut and the
                                  ' console's SaveMap together.
                                  Assert.Equal("", P.txtSave.Text)
                                  Assert.Equal("", Setting("Shortcuts", "Save"))
                                  Assert.Equal("", Main.SaveMap)
                                  ' Defaults restore S for Save, and the console's Enter shortcut
                                  ' becomes the name of Keys.Return.
                                  Click(P.btnKeyboardDefault)
                                  Assert.Equal("S", P.txtSave.Text)
                                  Assert.Equal("S", Setting("Shortcuts", "Save"))
                                  Assert.Equal(Keys.Return.ToString(), Main.EnterMap)
                              End Sub)
    End Sub

    <Fact>
    Public Sub ShortcutBoxesRefuseDigitsAndTakeTheKeyFromAnotherBox()
        Run(Settings(), Cues, Sub()
                                  Dim Main As LightingConsole.Main = Nothing
                                  Dim P = Panel(Main)
                                  ' Digits, from the number row or the keypad, are refused: the
                                  ' box and the stored key both stay R.
                                  For Each Digit As Keys In {Keys.D5, Keys.NumPad5}
                                      Raise(P.txtRecall, "KeyUp", New KeyEventArgs(Digit))
                                      Assert.Equal("R", P.txtRecall.Text)
                                      Assert.Equal("R", Setting("Shortcuts", "Recall"))
                                  Next
                                  ' Ctrl+W, then the release of Ctrl alone: the combination stays.
                                  For Each Box As TextBox In {P.txtRecall, P.txtSave}
                                      ' ToString on a Keys flag combination reads W, Control. The
                                      ' later KeyUp of Ctrl on its own does not replace that
                                      ' combination.
                                      Raise(Box, "KeyUp", New KeyEventArgs(Keys.W Or Keys.Control))
                                      Raise(Box, "KeyUp", New KeyEventArgs(Keys.ControlKey))
                                      Assert.Equal("W, Control", Box.Text)
                                  Next
                                  ' The combination typed into txtSave reaches the console as
                                  ' SaveMap.
                                  Assert.Equal("W, Control", Main.SaveMap)
                                  Raise(P.txtRecall, "KeyUp", New KeyEventArgs(Keys.R))
                                  ' Giving R to Bump6 takes it away from Recall, which is left
                                  ' empty.
                                  Raise(P.txtBump6, "KeyUp", New KeyEventArgs(Keys.R))
                                  Assert.Equal("", P.txtRecall.Text)
                                  Assert.Equal("R", P.txtBump6.Text)
                                  ' Recall keeps the key nowhere: not in Settings.ini, not on the console.
                                  Assert.Equal("", Setting("Shortcuts", "Recall"))
                                  Assert.Equal("", Main.RecallMap)
                                  Assert.Equal("R", Setting("Shortcuts", "Bump6"))
                                  ' The same rule applies again: Delete takes R from Bump6, and
                                  ' the console's DeleteMap becomes R.
                                  Raise(P.txtDelete, "KeyUp", New KeyEventArgs(Keys.R))
                                  Assert.Equal("", P.txtBump6.Text)
                                  Assert.Equal("R", Main.DeleteMap)
                              End Sub)
    End Sub

    <Fact>
    Public Sub PreferencesStorePrintStartupAndFadeToBlackSettings()
        Run(Settings(), Cues, Sub()
                                  Dim Main As LightingConsole.Main = Nothing
                                  Dim P = Panel(Main)
                                  P.TabControl1.SelectedTab = P.TabPage4
                                  ' Each value is stored when its box raises LostFocus, which the
                                  ' test raises itself. An empty last cue is saved as 999.
                                  P.txtFirstCue.Text = "2"
                                  Raise(P.txtFirstCue, "LostFocus")
                                  P.txtLastCue.Text = ""
                                  Raise(P.txtLastCue, "LostFocus")
                                  P.cmbFont.Text = "14"
                                  Raise(P.cmbFont, "LostFocus")
                                  P.txtStartup.Text = "5"
                                  Raise(P.txtStartup, "LostFocus")
                                  ' With chkBlack checked, a fade time of 1 is stored as
                                  ' FadeToBlack 1, and CueList.cue's Black section is given Time
                                  ' 2.
                                  P.chkBlack.Checked = True
                                  P.txtFTBTime.Text = "1"
                                  Raise(P.txtFTBTime, "LostFocus")
                                  Assert.Equal({"2", "999", "14", "5", "1"}, {"PrintStart", "PrintStop", "FontSize", "DefaultCue", "FadeToBlack"}.Select(Function(Key) Setting("Settings", Key)))
                                  ' The startup cue also reaches the console at once, as the text
                                  ' 5.
                                  Assert.Equal("5", Main.DefaultCue)
                                  Assert.Equal("2", INIAccess.INIRead(Folder & "CueList.cue", "Black", "Time"))
                                  Directory.CreateDirectory(Folder & "Backup")
                                  File.WriteAllText(Folder & "Backup/Old.cue", "")
                                  Answer("Yes")
                                  ' Yes empties the Backup folder.
                                  Click(P.btnClearBackup)
                                  Assert.Empty(Directory.GetFiles(Folder & "Backup"))
                                  ' The two default buttons restore PrintStart 1, PrintStop 999,
                                  ' FontSize 12 and DefaultCue 1. FadeToBlack still reads 1 even
                                  ' with chkBlack unchecked.
                                  Click(P.btnPrintDefault)
                                  P.chkBlack.Checked = False
                                  Click(P.btnOtherDefault)
                                  Assert.Equal({"1", "999", "12", "1", "1"}, {"PrintStart", "PrintStop", "FontSize", "DefaultCue", "FadeToBlack"}.Select(Function(Key) Setting("Settings", Key)))
                              End Sub)
    End Sub

    <Fact>
    Public Sub ClosingThePanelWritesTheDoubleTablesAndReloadsTheConsole()
        Run(Settings(), Cues, Sub()
                                  Dim P = Panel()
                                  P.lstSubmasters.SelectedItem = "Submaster 2"
                                  P.txtChannel.Text = "1"
                                  Click(P.btnAdd)
                                  ' Settings.ini is edited behind the panel's back: Doubles is
                                  ' deleted and submaster 1 is patched to channel 20 in the file.
                                  INIAccess.INIDelete(Folder & "Settings.ini", "Doubles")
                                  INIAccess.INIWrite(Folder & "Settings.ini", "Submaster1", "Channel0", "20")
                                  ' Disposal is polled for after Close. Doubles is then written
                                  ' again from the panel's state, and the console reloads the
                                  ' patch from the file, so index 19 (channel 20) shows cue 1's
                                  ' 204.
                                  P.Close()
                                  Assert.True(WaitFor(Function() P.IsDisposed))
                                  Assert.Equal("1", Setting("Doubles", "0"))
                                  Assert.Equal(204, Frame()(19))
                              End Sub)
    End Sub

End Class
