Imports LightingConsole.Tests.Harness

''' <summary>
''' The INI rules that every setting, the patch and every cue rest on.
''' </summary>
Public Class IniTest

    <Fact>
    Public Sub MissingFileSectionOrKeyGivesTheDefault()
        Run(Nothing, Nothing, Sub()
                                  Dim Ini As String = Folder & "Settings.ini"
                                  ' A read with a missing file returns its default as text, so the
                                  ' integer 513 comes back as "513", and the read does not create
                                  ' the file, as the next line confirms.
                                  Assert.Equal("513", INIAccess.INIRead(Ini, "Submaster1", "Channel0", 513))
                                  Assert.False(File.Exists(Ini))
                                  ' Writing one key here creates Settings.ini, so the reads below
                                  ' run against a file that exists.
                                  INIAccess.INIWrite(Ini, "Settings", "DefaultCue", 5)
                                  ' Once the file exists, a missing section still yields the
                                  ' default, and so does a missing key in a section that is
                                  ' present.
                                  Assert.Equal("-1", INIAccess.INIRead(Ini, "ChannelsUsed", "0", -1))
                                  Assert.Equal("M", INIAccess.INIRead(Ini, "Settings", "Menu", "M"))
                                  ' With no default given, a missing key reads as the empty
                                  ' string.
                                  Assert.Equal("", INIAccess.INIRead(Ini, "Settings", "Default"))
                                  ' Section and key names match whatever their case, so SETTINGS
                                  ' and defaultcue find the value written under Settings and
                                  ' DefaultCue.
                                  Assert.Equal("5", INIAccess.INIRead(Ini, "SETTINGS", "defaultcue"))
                              End Sub)
    End Sub

    <Fact>
    Public Sub WriteRewritesInPlaceAndDeleteTakesAKeyOrAWholeSection()
        ' Run's second argument becomes CueList.cue, as the read-back below shows; the blank line
        ' between the sections shows where new keys land.
        Run(Nothing, "[1]" & vbLf & "Ch1=10" & vbLf & "Time=30" & vbLf & vbLf & "[2]" & vbLf & "Ch1=FL" & vbLf,
            Sub()
                Dim Cues As String = Folder & "CueList.cue"
                ' Sections may be given as numbers. An existing key is rewritten on its own line,
                ' a new key joins the end of its section ahead of the blank line, and a new
                ' section is appended at the end of the file.
                INIAccess.INIWrite(Cues, 1, "Ch1", "20")
                INIAccess.INIWrite(Cues, 1, "Name", "Intro")
                INIAccess.INIWrite(Cues, 3, "Ch1", "00")
                Assert.Equal({"[1]", "Ch1=20", "Time=30", "Name=Intro", "", "[2]", "Ch1=FL", "[3]", "Ch1=00"}, File.ReadAllLines(Cues))
                INIAccess.INIDelete(Cues, "1", "Time")
                ' Deleting with no key removes the section header and all its keys, but the blank
                ' line before it stays.
                INIAccess.INIDelete(Cues, "2")
                Assert.Equal({"[1]", "Ch1=20", "Name=Intro", "", "[3]", "Ch1=00"}, File.ReadAllLines(Cues))
            End Sub)
    End Sub

    <Fact>
    Public Sub BothSpellingsOfSettingsIniReachOneFile()
        Run(Nothing, Nothing, Sub()
                                  INIAccess.INIWrite(Folder & "settings.ini", "Labels", "Master", "House")
                                  INIAccess.INIWrite(Folder & "Settings.ini", "Labels", "Fader1", "Wash")
                                  Assert.Equal("House", INIAccess.INIRead(Folder & "Settings.ini", "Labels", "Master"))
                                  Assert.Equal("Wash", INIAccess.INIRead(Folder & "settings.ini", "Labels", "Fader1"))
                                  ' Writes under either spelling must reach the same file: exactly
                                  ' one name in the folder matches settings.ini when case is
                                  ' ignored, so a case-sensitive file system does not end up with
                                  ' two files.
                                  Assert.Single(Directory.GetFiles(Folder).Where(Function(Name) Path.GetFileName(Name).ToLower() = "settings.ini"))
                              End Sub)
    End Sub

End Class
