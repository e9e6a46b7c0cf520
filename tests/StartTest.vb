Public Class StartTest

    <Fact>
    Public Sub ConsoleOpensOnTheStartupCue()
        Harness.Run("[Settings]" & vbLf & "DefaultCue=2" & vbLf & "[Labels]" & vbLf & "Fader1=Wash" & vbLf,
                    Harness.Cue("1", 2, "One", "10") & Harness.Cue("2", 2, "Two", "50", "FL") & Harness.Cue("3", 2, "Three"),
                    Sub()
                        Dim Main = Harness.Console()
                        Assert.True(Harness.WaitFor(Function() Main.Status2.Text = "FL"))
                        Assert.Equal("50", Main.Status1.Text)
                        Assert.Equal("Wash", Main.CHLabel1.Text)
                        Assert.Equal("2", Main.StatusCQ.Text)
                        Assert.Contains(">2  Two", Main.StatusSeq.Text)
                        Assert.Contains("1  One", Main.StatusSeq.Text)
                        Assert.Contains("-End of Show-", Main.StatusSeq.Text)
                        Assert.Contains("[Black]", Harness.Read("CueList.cue"))
                        Assert.True(Harness.WaitFor(Function() Main.StatusDMX.Text = "SENDING DMX"))
                    End Sub)
    End Sub

End Class
