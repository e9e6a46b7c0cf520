Imports LightingConsole.Tests.Harness

''' <summary>
''' The console's jobs (form Main), each driven through the on-screen keys, the faders or the
''' keyboard, then the rules they rest on.
''' </summary>
Public Class ConsoleTest

    ''' <summary>
    ''' Three cues in show order. The number after the cue is its fade time in tenths of a second:
    ''' the time test stores 45 for 4.5 seconds, and cue 3's 4 shows as 0.4. The strings after the
    ''' name are levels for channels 1, 2 and so on. Cue 1 sets channel 1 to 80 and channel 2 to 20,
    ''' cue 2 sets channel 1 to full, and cue 3 sets channel 1 to 40.
    ''' </summary>
    Private Shared ReadOnly Cues As String = Cue("1", 2, "Opening", "80", "20") & Cue("2", 2, "Middle", "FL") & Cue("3", 4, "Finale", "40")

    ''' <summary>
    ''' A fade is over once Timer1 has stopped. The tests assert on what WaitFor returns, so they
    ''' carry on only after the levels have settled.
    ''' </summary>
    Private Shared Function Faded(ByVal Main As LightingConsole.Main) As Boolean
        Return WaitFor(Function() Not Main.Timer1.Enabled)
    End Function

    <Fact>
    Public Sub MasterFaderScalesTheLevels()
        ' Cue 1 is current at startup. Dragging the master to 522 reads 50, and the cue's levels
        ' are scaled by it: channel 1 shows 80 × 0.5 = 40 and channel 2 shows 20 × 0.5 = 10.
        Run(Settings(), Cues, Sub()
                                  Dim Main = Ready()
                                  Drag(Main.MasterFader, 522)
                                  Assert.Equal("50", Main.StatusM.Text)
                                  Assert.Equal("40", Main.Status1.Text)
                                  Assert.Equal("10", Main.Status2.Text)
                                  ' Near the top counts as full: the levels are not scaled.
                                  Drag(Main.MasterFader, 415)
                                  Assert.Equal("80", Main.Status1.Text)
                                  ' Past either end the levels follow the master as well.
                                  Drag(Main.MasterFader, 700)
                                  Assert.Equal("00", Main.StatusM.Text)
                                  Assert.Equal("00", Main.Status1.Text)
                                  ' Frame holds the DMX levels with DMX channel n at index n − 1,
                                  ' so index 0 is slot 1. With the master at zero, that slot sends
                                  ' 0.
                                  Assert.True(WaitFor(Function() Frame()(0) = 0))
                                  Drag(Main.MasterFader, 300)
                                  Assert.Equal("FL", Main.StatusM.Text)
                                  Assert.Equal("80", Main.Status1.Text)
                                  ' Back at full, channel 1's 80 goes out as 80% of 255, which is
                                  ' 204.
                                  Assert.True(WaitFor(Function() Frame()(0) = 204))
                              End Sub)
    End Sub

    <Fact>
    Public Sub ChannelFaderSetsItsLevel()
        ' The channel faders use the same position scale as the master. 522 reads 50, and 300 and
        ' 700 lie beyond the two ends, reading FL and 00.
        Run(Settings(), Cues, Sub()
                                  Dim Main = Ready()
                                  Drag(Main.Fader3, 522)
                                  Assert.Equal("50", Main.Status3.Text)
                                  Drag(Main.Fader3, 300)
                                  Assert.Equal("FL", Main.Status3.Text)
                                  Drag(Main.Fader3, 700)
                                  Assert.Equal("00", Main.Status3.Text)
                              End Sub)
    End Sub

    <Fact>
    Public Sub LevelsGoOutAsDmxAtTheirPatchLevel()
        ' Submaster 1 drives DMX channels 5 and 6, the first at half patch level and the second at
        ' full. Channel 6 lands at index 5 of Frame and channel 5 at index 4.
        Dim Patch As String = "[Submaster1]" & vbLf & "Channel0=5" & vbLf & "Percent0=0.5" & vbLf & "Channel1=6" & vbLf & "Percent1=1" & vbLf
        Run(Patch, Cues, Sub()
                             Dim Main = Ready()
                             ' Channel 1 at 80: 204 at full patch, 102 at half.
                             Assert.True(WaitFor(Function() Frame()(5) = 204))
                             Assert.Equal(102, Frame()(4))
                             ' Slot 1 is patched to nothing here, so it stays at 0 even though
                             ' channel 1 is at 80.
                             Assert.Equal(0, Frame()(0))
                         End Sub)
    End Sub

    <Fact>
    Public Sub HighestLevelWinsOnAChannelPatchedToTwoSubmasters()
        ' Submasters 1 and 2 both drive DMX channel 20 at full. The [ChannelsUsed], [Doubles] and
        ' [DBLCount] sections list that shared channel. DBLCount is 1 here with two submasters,
        ' and 2 below with three.
        Dim Patch As String = "[Submaster1]" & vbLf & "Channel0=20" & vbLf & "Percent0=1" & vbLf & "[Submaster2]" & vbLf & "Channel0=20" & vbLf & "Percent0=1" & vbLf &
                              "[ChannelsUsed]" & vbLf & "0=20" & vbLf & "[Doubles]" & vbLf & "0=20" & vbLf & "[DBLCount]" & vbLf & "0=1" & vbLf
        Run(Patch, Cue("1", 2, "", "40", "80"), Sub()
                                                    Dim Main = Ready()
                                                    ' Cue 1 puts submaster 1 at 40 and submaster 2 at
                                                    ' 80. The higher one wins, giving 80% of 255 = 204
                                                    ' at index 19.
                                                    Assert.Equal(204, Frame()(19))
                                                    ' The higher submaster goes to zero: the other one's level takes over.
                                                    Drag(Main.Fader2, 700)
                                                    ' With submaster 2 at zero, submaster 1's 40% of 255
                                                    ' = 102 remains.
                                                    Assert.Equal(102, Frame()(19))
                                                    Drag(Main.Fader1, 700)
                                                    Assert.Equal(0, Frame()(19))
                                                End Sub)
        ' Three submasters faded up by a cue, each higher than the one before; a cue that takes the two higher ones
        ' down leaves the first one's level.
        Dim Three As String = String.Concat({1, 2, 3}.Select(Function(N) "[Submaster" & N & "]" & vbLf & "Channel0=20" & vbLf & "Percent0=1" & vbLf)) &
                              "[ChannelsUsed]" & vbLf & "0=20" & vbLf & "[Doubles]" & vbLf & "0=20" & vbLf & "[DBLCount]" & vbLf & "0=2" & vbLf
        ' Cue 1 sets no levels. Cue 2 sets the three submasters to 50, 80 and full. Cue 3 sets
        ' only the first, to 50.
        Run(Three, Cue("1", 2, "") & Cue("2", 2, "", "50", "80", "FL") & Cue("3", 2, "", "50"), Sub()
                                                                                              Dim Main = Ready()
                                                                                              Click(Main.KeyRecall, Main.Key2, Main.KeyEnter)
                                                                                              Assert.True(Faded(Main))
                                                                                              ' Cue 2's full submaster is the highest, so 255 goes
                                                                                              ' out.
                                                                                              Assert.Equal(255, Frame()(19))
                                                                                              Click(Main.KeyRecall, Main.Key3, Main.KeyEnter)
                                                                                              Assert.True(Faded(Main))
                                                                                              ' Only the 50 is left. 50% of 255 is 127.5, which
                                                                                              ' goes out as 128.
                                                                                              Assert.Equal(128, Frame()(19))
                                                                                          End Sub)
    End Sub

    <Fact>
    Public Sub SaveStoresTheLevelsAndAsksBeforeOverwriting()
        Run(Settings(), Cues, Sub()
                                  Dim Main = Ready()
                                  ' Saving cue 4 from the startup state copies cue 1's time, name
                                  ' and levels, so the expected text uses cue 1's values. Line
                                  ' endings are turned into LF before comparing.
                                  Click(Main.KeySave, Main.Key4, Main.KeyEnter)
                                  Assert.Equal("4", Main.StatusCQ.Text)
                                  Assert.Contains(Cue("4", 2, "Opening", "80", "20"), Read("CueList.cue").Replace(vbCrLf, vbLf))
                                  ' Channel 1 is changed to 50 so that an overwrite can be seen in
                                  ' the file.
                                  Drag(Main.Fader1, 522)
                                  Click(Main.KeySave, Main.Key4, Main.KeyEnter)
                                  Assert.StartsWith("Cue already exist", Main.StatusWindow.Text)
                                  ' After Yes, Ch1 in section 4 holds the new level, not the 80
                                  ' from the first save.
                                  Click(Main.KeyYes)
                                  Assert.Equal("50", INIAccess.INIRead(Folder & "CueList.cue", "4", "Ch1"))
                              End Sub)
    End Sub

    <Fact>
    Public Sub CueNumbersOutsideOneTo999AreRefused()
        Run(Settings(), Cues, Sub()
                                  Dim Main = Ready()
                                  ' Save is tried with three entries: 0, 1000 and nothing typed.
                                  ' Each must give Invalid Entry, which covers both ends of the 1
                                  ' to 999 range as well as the empty entry.
                                  For Each Keys As Control() In New Control()() {New Control() {Main.Key0}, New Control() {Main.Key1, Main.Key0, Main.Key0, Main.Key0}, New Control() {}}
                                      Click(Main.KeySave)
                                      Click(Keys)
                                      Click(Main.KeyEnter)
                                      Assert.Equal("Invalid Entry", Main.StatusWindow.Text)
                                  Next
                                  ' The refused 1000 must leave no section behind in the cue file.
                                  Assert.DoesNotContain("[1000]", Read("CueList.cue"))
                                  ' Cue 9 is not among the three cues. Recall and Delete report a
                                  ' missing cue with different texts.
                                  Click(Main.KeyRecall, Main.Key9, Main.KeyEnter)
                                  Assert.Equal("Invalid Entry:" & vbCrLf & "Cue does not exist", Main.StatusWindow.Text)
                                  Click(Main.KeyDelete, Main.Key9, Main.KeyEnter)
                                  Assert.Equal("Cue does not exist, please try again", Main.StatusWindow.Text)
                              End Sub)
    End Sub

    <Fact>
    Public Sub RecallFadesToTheCue()
        Run(Settings(), Cues, Sub()
                                  Dim Main = Ready()
                                  ' Cue 2 sets only channel 1, so channel 2 fades from 20 to 00.
                                  Click(Main.KeyRecall, Main.Key2, Main.KeyEnter)
                                  Assert.True(Faded(Main))
                                  Assert.Equal("FL", Main.Status1.Text)
                                  Assert.Equal("00", Main.Status2.Text)
                                  Assert.Equal("2", Main.StatusCQ.Text)
                              End Sub)
    End Sub

    <Fact>
    Public Sub FadeStepsEvenlyOverTheCueTime()
        Run(Settings(), Cues, Sub()
                                  Dim Main = Ready()
                                  Dim Steps As New List(Of String)
                                  AddHandler Main.Status1.TextChanged, Sub() Steps.Add(Main.Status1.Text)
                                  ' From cue 1, channel 1 fades from 80 to 40 over cue 3's time of
                                  ' 4 tenths. That is four steps of (80 − 40) / 4 = 10, giving 70,
                                  ' 60, 50, 40.
                                  Click(Main.KeyRecall, Main.Key3, Main.KeyEnter)
                                  Assert.True(Faded(Main))
                                  Assert.Equal({"70", "60", "50", "40"}, Steps.Take(4))
                                  Assert.Equal("0.4", Main.StatusTime.Text)
                                  ' Under the master at 50 the fade steps towards the cue's level under it, never past.
                                  Drag(Main.MasterFader, 522)
                                  ' After the drag, channel 1 reads 40 × 0.5 = 20. Clearing here
                                  ' keeps that change out of the recorded steps.
                                  Steps.Clear()
                                  ' Cue 2's full level under a master of 50 is 50. Its time of 2
                                  ' gives two steps of (50 − 20) / 2 = 15, so 35 and then 50.
                                  Click(Main.KeyRecall, Main.Key2, Main.KeyEnter)
                                  Assert.True(Faded(Main))
                                  Assert.Equal({"35", "50"}, Steps)
                              End Sub)
    End Sub

    <Fact>
    Public Sub NextAndPrevStepThroughTheShow()
        Run(Settings(), Cues, Sub()
                                  Dim Main = Ready()
                                  ' With cue 1 current at startup, the sequence text begins with
                                  ' the start marker.
                                  Assert.StartsWith("  -Start of Show-", Main.StatusSeq.Text)
                                  Click(Main.KeyNext)
                                  Assert.Equal("2", Main.StatusCQ.Text)
                                  Click(Main.KeyNext)
                                  ' At the last cue, the end marker is listed after it.
                                  Assert.Contains("3  Finale", Main.StatusSeq.Text)
                                  Assert.Contains("-End of Show-", Main.StatusSeq.Text)
                                  Click(Main.KeyPrev)
                                  Assert.Equal("2", Main.StatusCQ.Text)
                                  ' StatusPQ shows the cue before the current one.
                                  Assert.Equal("1", Main.StatusPQ.Text)
                              End Sub)
    End Sub

    <Fact>
    Public Sub DeleteRemovesTheCueAndMovesToANeighbour()
        Run(Settings(), Cues, Sub()
                                  Dim Main = Ready()
                                  Click(Main.KeyNext)
                                  ' Next first makes cue 2 current, so the cue being deleted is
                                  ' the current one.
                                  Click(Main.KeyDelete, Main.Key2, Main.KeyEnter)
                                  Assert.Equal("Are you sure you want to delete cue: 2", Main.StatusWindow.Text)
                                  Click(Main.KeyYes)
                                  ' An empty Ch1 for cue 2 is taken as the cue being gone.
                                  Assert.Equal("", INIAccess.INIRead(Folder & "CueList.cue", "2", "Ch1"))
                                  ' The current cue moves back to cue 1, and cue 3 becomes the
                                  ' next cue.
                                  Assert.Equal("1", Main.StatusCQ.Text)
                                  Assert.Equal("3", Main.StatusNQ.Text)
                              End Sub)
    End Sub

    <Fact>
    Public Sub TimeIsStoredOnTheCurrentCueWithAMinimum()
        Run(Settings(), Cues, Sub()
                                  Dim Main = Ready()
                                  ' Typed digits are tenths of a second: 4 then 5 is stored as 45
                                  ' and shown as 4.5 seconds.
                                  Click(Main.KeyTime, Main.Key4, Main.Key5, Main.KeyEnter)
                                  Assert.Equal("Time for cue: 1 set to 4.5 seconds", Main.StatusWindow.Text)
                                  Assert.Equal("45", INIAccess.INIRead(Folder & "CueList.cue", "1", "Time"))
                                  ' 1, that is 0.1 seconds, is below the minimum, so 2 (0.2
                                  ' seconds) is stored.
                                  Click(Main.KeyTime, Main.Key1, Main.KeyEnter)
                                  Assert.Equal("Time for cue: 1 set to the minimum of 0.2 seconds", Main.StatusWindow.Text)
                                  Assert.Equal("2", INIAccess.INIRead(Folder & "CueList.cue", "1", "Time"))
                                  ' Setting 0.4 first lets the next check prove that an empty
                                  ' entry writes 2 again, rather than the earlier value just
                                  ' staying in place.
                                  Click(Main.KeyTime, Main.Key4, Main.KeyEnter)
                                  ' Nothing typed gets the minimum too.
                                  Click(Main.KeyTime, Main.KeyEnter)
                                  Assert.Equal("Time for cue: 1 set to the minimum of 0.2 seconds", Main.StatusWindow.Text)
                                  Assert.Equal("2", INIAccess.INIRead(Folder & "CueList.cue", "1", "Time"))
                              End Sub)
    End Sub

    <Fact>
    Public Sub LabelNamesTheCurrentCue()
        Run(Settings(), Cues, Sub()
                                  Dim Main = Ready()
                                  ' Label starts name entry for the current cue, cue 1. Shift is
                                  ' held between KeyDown and KeyUp, so the typed i comes out as a
                                  ' capital.
                                  Click(Main.KeyLabel)
                                  Raise(Main, "KeyDown", New KeyEventArgs(Keys.ShiftKey))
                                  Raise(Main, "KeyPress", New KeyPressEventArgs("i"c))
                                  Raise(Main, "KeyUp", New KeyEventArgs(Keys.ShiftKey))
                                  ' ChrW(8) is Backspace and removes the x. ChrW(13) is Enter and
                                  ' ends the entry, leaving the name Intro.
                                  For Each Typed As Char In "ntrx" & ChrW(8) & "o" & ChrW(13)
                                      Raise(Main, "KeyPress", New KeyPressEventArgs(Typed))
                                  Next
                                  Assert.Equal("Intro", INIAccess.INIRead(Folder & "CueList.cue", "1", "Name"))
                                  ' The > marks the current cue in the sequence text.
                                  Assert.Contains(">1  Intro", Main.StatusSeq.Text)
                              End Sub)
    End Sub

    <Fact>
    Public Sub BlackoutTogglesTheBlackCue()
        Run(Settings(), Cues, Sub()
                                  Dim Main = Ready()
                                  ' From cue 1, Black fades every channel to 00 and shows Black as
                                  ' the current cue.
                                  Click(Main.KeyBlack)
                                  Assert.True(Faded(Main))
                                  Assert.Equal("Black", Main.StatusCQ.Text)
                                  Assert.Equal("00", Main.Status1.Text)
                                  Assert.EndsWith(vbCrLf & "  3  Finale" & vbCrLf & "  -End of Show-  ", Main.StatusSeq.Text)
                                  ' A second press returns to the cue that was current before,
                                  ' here cue 1 with channel 1 at 80.
                                  Click(Main.KeyBlack)
                                  Assert.True(Faded(Main))
                                  Assert.Equal("1", Main.StatusCQ.Text)
                                  Assert.Equal("80", Main.Status1.Text)
                                  ' From the last cue too.
                                  Click(Main.KeyRecall, Main.Key3, Main.KeyEnter)
                                  Click(Main.KeyBlack)
                                  Assert.True(Faded(Main))
                                  Click(Main.KeyBlack)
                                  Assert.True(Faded(Main))
                                  Assert.Equal("3", Main.StatusCQ.Text)
                                  Assert.Equal("40", Main.Status1.Text)
                              End Sub)
        ' With no cue current (the only cue deleted), Black blacks out and, pressed again, stays on Black.
        Run(Settings(), Cue("1", 2, "", "80"), Sub()
                                                  Dim Main = Ready()
                                                  ' Deleting cue 1 leaves no cue at all, so Black has
                                                  ' no cue to return to.
                                                  Click(Main.KeyDelete, Main.Key1, Main.KeyEnter, Main.KeyYes)
                                                  Click(Main.KeyBlack)
                                                  Assert.True(Faded(Main))
                                                  Assert.Equal("00", Main.Status1.Text)
                                                  Assert.True(WaitFor(Function() Frame()(0) = 0))
                                                  ' The sequence shows only the two markers and Black,
                                                  ' marked as current.
                                                  Assert.StartsWith("  -Start of Show-  " & vbCrLf & ">Black  " & vbCrLf & "  -End of Show-  " & vbCrLf, Main.StatusSeq.Text)
                                                  ' With nothing to go back to, a second press leaves
                                                  ' Black current.
                                                  Click(Main.KeyBlack)
                                                  Assert.Equal("Black", Main.StatusCQ.Text)
                                              End Sub)
    End Sub

    <Fact>
    Public Sub ExitCloses()
        Run(Settings(), Cues, Sub()
                                  Dim Main = Ready()
                                  ' Exit only asks a question; the form stays open until Yes is
                                  ' pressed.
                                  Click(Main.KeyExit)
                                  Assert.Equal("Are you sure you want to exit ?", Main.StatusWindow.Text)
                                  Click(Main.KeyYes)
                                  Assert.True(Main.IsDisposed)
                              End Sub)
    End Sub

    <Fact>
    Public Sub ExitWithTheFadeToBlackPrompt()
        ' FadeToBlack=1 is the value chkBlack in Patch writes when it is checked. It adds a second
        ' question after the exit is confirmed.
        Dim Prompt As String = Settings("[Settings]" & vbLf & "FadeToBlack=1" & vbLf)
        Run(Prompt, Cues, Sub()
                              Dim Main = Ready()
                              Click(Main.KeyExit, Main.KeyYes)
                              Assert.Equal("Would you like to fade to black?", Main.StatusWindow.Text)
                              Click(Main.KeyYes)
                              ' With Yes, the form fades first, so it is still open right after
                              ' the click and closes only once the fade ends. Slot 1 then sends 0.
                              Assert.False(Main.IsDisposed)
                              Assert.True(WaitFor(Function() Main.IsDisposed))
                              Assert.Equal(0, Frame()(0))
                          End Sub)
        Run(Prompt, Cues, Sub()
                              Dim Main = Ready()
                              ' No closes the form at once without a fade, so slot 1 still carries
                              ' cue 1's 80, which is 204.
                              Click(Main.KeyExit, Main.KeyYes, Main.KeyNo)
                              Assert.True(Main.IsDisposed)
                              Assert.Equal(204, Frame()(0))
                          End Sub)
    End Sub

    <Fact>
    Public Sub KeyboardShortcutsFireTheirKeys()
        Run(Settings(), Cues, Sub()
                                  Dim Main = Ready()
                                  ' R, Return and F1 are the keys btnKeyboardDefault in Patch
                                  ' gives to Recall, Enter and Bump1. Commands fire on KeyUp,
                                  ' matching how Patch captures them, and the cue number is typed
                                  ' through KeyPress.
                                  Raise(Main, "KeyUp", New KeyEventArgs(Keys.R))
                                  ' The 9 is typed and then removed by Backspace, leaving cue 3.
                                  For Each Typed As Char In "39" & ChrW(8)
                                      Raise(Main, "KeyPress", New KeyPressEventArgs(Typed))
                                  Next
                                  ' The status shows the number typed so far. Nothing is recalled
                                  ' until Enter is pressed.
                                  Assert.Equal("Recall Cue: 3", Main.StatusWindow.Text)
                                  Raise(Main, "KeyUp", New KeyEventArgs(Keys.Return))
                                  Assert.True(Faded(Main))
                                  Assert.Equal("3", Main.StatusCQ.Text)
                                  ' Bump1 holds channel 1 at full only while F1 is down. On KeyUp,
                                  ' channel 1 goes back to cue 3's 40.
                                  Raise(Main, "KeyDown", New KeyEventArgs(Keys.F1))
                                  Assert.Equal("FL", Main.Status1.Text)
                                  Raise(Main, "KeyUp", New KeyEventArgs(Keys.F1))
                                  Assert.Equal("40", Main.Status1.Text)
                              End Sub)
    End Sub

    <Fact>
    Public Sub BumpReleasesToTheLevelTheChannelFadedTo()
        Run(Settings(), Cues, Sub()
                                  Dim Main = Ready()
                                  ' F1 is held before the recall, and the handler is added
                                  ' afterwards, so the bump's own jump to FL is not recorded.
                                  Raise(Main, "KeyDown", New KeyEventArgs(Keys.F1))
                                  Dim Shown As New List(Of String)
                                  AddHandler Main.Status1.TextChanged, Sub() Shown.Add(Main.Status1.Text)
                                  Click(Main.KeyRecall, Main.Key3, Main.KeyEnter)
                                  Assert.True(Faded(Main))
                                  ' The fade's steps are kept for the release, not shown while the bump is held.
                                  Assert.Equal({"40"}, Shown)
                                  ' Releasing shows the level the fade reached, cue 3's 40, not
                                  ' the 80 that was current when the bump began.
                                  Raise(Main, "KeyUp", New KeyEventArgs(Keys.F1))
                                  Assert.Equal("40", Main.Status1.Text)
                              End Sub)
    End Sub

    <Fact>
    Public Sub FaderLabelIsShownAndStored()
        Run(Settings(), Cues, Sub()
                                  Dim Main = Ready()
                                  ' The label text comes from the reply set by Answer before the
                                  ' click.
                                  Answer("Front wash")
                                  Click(Main.CHLabel1)
                                  Assert.Equal("Front wash", Main.CHLabel1.Text)
                                  Assert.Contains("Fader1=Front wash", Read("Settings.ini"))
                                  ' Patch writes to both Settings.ini and settings.ini. This
                                  ' checks that they end up as a single file.
                                  Assert.Single(Directory.GetFiles(Folder).Where(Function(Name) Path.GetFileName(Name).ToLower() = "settings.ini"))
                              End Sub)
    End Sub

    <Fact>
    Public Sub MenuOpensTheControlPanel()
        Run(Settings(), Cues, Sub()
                                  Dim Main = Ready()
                                  Click(Main.KeyMenu)
                                  ' Single fails if no Patch form is open, or if more than one is.
                                  Assert.True(Application.OpenForms.OfType(Of LightingConsole.Patch)().Single().Visible)
                              End Sub)
    End Sub

End Class
