Imports LightingConsole.Tests.Harness

Public Class StartTest

    <Fact>
    Public Sub ConsoleOpensOnTheStartupCue()
        ' The settings ask for cue 2 at startup and label fader 1 Wash. Cue 2 holds 50 and FL.
        Run("[Settings]" & vbLf & "DefaultCue=2" & vbLf & "[Labels]" & vbLf & "Fader1=Wash" & vbLf,
            Cue("1", 2, "One", "10") & Cue("2", 2, "Two", "50", "FL") & Cue("3", 2, "Three"),
            Sub()
                Dim Main = Console()
                ' The console fills its status fields after it opens, so the test waits on Status2
                ' before reading the rest.
                Assert.True(WaitFor(Function() Main.Status2.Text = "FL"))
                Assert.Equal("50", Main.Status1.Text)
                Assert.Equal("Wash", Main.CHLabel1.Text)
                Assert.Equal("2", Main.StatusCQ.Text)
                ' The sequence list marks the current cue with >, and also shows cue 1 and the
                ' end-of-show marker.
                Assert.Contains(">2  Two", Main.StatusSeq.Text)
                Assert.Contains("1  One", Main.StatusSeq.Text)
                Assert.Contains("-End of Show-", Main.StatusSeq.Text)
                ' Starting the console writes Time 30 into CueList.cue's Black section.
                Assert.Equal("30", INIAccess.INIRead(Folder & "CueList.cue", "Black", "Time"))
                Assert.True(WaitFor(Function() Main.StatusDMX.Text = "SENDING DMX"))
            End Sub)
    End Sub

    <Fact>
    Public Sub WithoutItsStartupCueTheFirstCueBecomesTheDefault()
        ' DefaultCue 9 names no cue in this list.
        Run("[Settings]" & vbLf & "DefaultCue=9" & vbLf, Cue("4", 2, "Four", "30") & Cue("6", 2, "Six"),
            Sub()
                Dim Main = Console()
                ' The console falls back to the first cue, 4, and writes 4 back to Settings.ini as
                ' DefaultCue.
                Assert.True(WaitFor(Function() Main.Status1.Text = "30"))
                Assert.Equal("4", Main.StatusCQ.Text)
                Assert.Equal("4", INIAccess.INIRead(Folder & "Settings.ini", "Settings", "DefaultCue"))
            End Sub)
    End Sub

    <Fact>
    Public Sub DmxInterfaceIsOpenedAgainWhenItStopsSending()
        Run(Nothing, Nothing, Sub()
                                  Dim Main = Console()
                                  Assert.True(WaitFor(Function() Main.StatusDMX.Text = "SENDING DMX"))
                                  ' Done_All stops the interface. After the next Tick of Timer2,
                                  ' both the status and the first error string read SENDING DMX
                                  ' again.
                                  LightingConsole.DMXLibrary.OpenDmx.Done_All()
                                  Dim Ticked As Boolean
                                  ' The handler is added after Done_All, so only a tick that comes
                                  ' after the stop sets the flag.
                                  AddHandler Main.Timer2.Tick, Sub() Ticked = True
                                  Assert.True(WaitFor(Function() Ticked))
                                  Assert.Equal("SENDING DMX", Main.StatusDMX.Text)
                                  Assert.Equal("SENDING DMX", LightingConsole.DMXLibrary.OpenDmx.Error_String(0))
                              End Sub)
    End Sub

End Class
