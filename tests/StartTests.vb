Imports yEdit2
Imports yEdit2.modGlobals
Imports yEdit2.modSJ

Public Class StartTests

    <Fact>
    Public Sub Start_ShowsTheTargetWritesTheLogAndRestoresTheWindow()
        RunMain(Sub(Main)
                    ' With no settings, the target is 500, the count is 0, and "To do" is the
                    ' target minus the count.
                    Assert.Equal({"Target: 500", "Count: 0", "To do: 500"}, {Main.tsl1.Text, Main.tsl2.Text, Main.tsl3.Text})
                    Assert.Equal(DataFolder(), DATAPATH)
                    Assert.Contains("yEdit2 startup", File.ReadAllText(Path.Combine(DATAPATH, "log.txt")))
                    ' The bounds come from the MainLeft, MainTop, MainWidth and MainHeight keys of
                    ' the settings file.
                    Assert.Equal(New Drawing.Rectangle(30, 40, 520, 410), Main.Bounds)
                End Sub, Ini:="MainLeft=30" & vbLf & "MainTop=40" & vbLf & "MainWidth=520" & vbLf & "MainHeight=410")
    End Sub

    <Fact>
    Public Sub CommandLine_OpensATextOrRtfFileWithItsWordCount()
        Dim Folder As String = NewFolder()
        File.WriteAllText(Path.Combine(Folder, "notes.txt"), "three" & vbLf & "plain words")
        File.WriteAllText(Path.Combine(Folder, "story.rtf"), "{\rtf1\ansi Once upon \b a\b0  time\par}")
        RunMain(Sub(Main)
                    Assert.Equal("three" & vbLf & "plain words", Main.RichTextBox1.Text)
                    Assert.Equal("yEdit - notes.txt", Main.Text)
                    Assert.Equal("Count: 3", Main.tsl2.Text)
                End Sub, Args:={"""" & Path.Combine(Folder, "notes.txt") & """"})
        RunMain(Sub(Main)
                    ' The RTF control words are dropped. Trim removes what the closing \par adds.
                    Assert.Equal("Once upon a time", Main.RichTextBox1.Text.Trim)
                    Assert.Equal("yEdit - story.rtf", Main.Text)
                    ' "Once upon a time" is 4 words, so 500 - 4 = 496.
                    Assert.Equal("To do: 496", Main.tsl3.Text)
                End Sub, Args:={Path.Combine(Folder, "story.rtf")})
    End Sub

    <Fact>
    Public Sub Words_TargetCanBeEnteredRaisedAndSetFromTheCount()
        RunMain(Sub(Main)
                    Answer(Enter("OK", "800"))
                    Main.SetTargetToolStripMenuItem.PerformClick()
                    Assert.Equal("Target: 800", Main.tsl1.Text)
                    ' "lots" is not a number, so it is rejected and the target stays 800.
                    Answer(Enter("OK", "lots"))
                    Main.SetTargetToolStripMenuItem.PerformClick()
                    Assert.Equal("Target: 800", Main.tsl1.Text)
                    Main.Add250ToolStripMenuItem.PerformClick()
                    Main.Add500ToolStripMenuItem.PerformClick()
                    Main.Add1000ToolStripMenuItem.PerformClick()
                    ' 800 + 250 + 500 + 1000 = 2550.
                    Assert.Equal("Target: 2550", Main.tsl1.Text)
                    Main.RichTextBox1.Text = "one two three four"
                    ' The count updates some time after the text changes, so it is polled rather
                    ' than read at once.
                    Assert.True(Pump(15, Function() Main.tsl2.Text = "Count: 4"))
                    Main.Count250ToolStripMenuItem.PerformClick()
                    ' The Count items set the target to the current count plus the amount: 4 + 250
                    ' = 254, leaving 250 to do.
                    Assert.Equal({"Target: 254", "To do: 250"}, {Main.tsl1.Text, Main.tsl3.Text})
                    Main.Count500ToolStripMenuItem.PerformClick()
                    Main.Count1000ToolStripMenuItem.PerformClick()
                    ' Each Count item replaces the target instead of adding to it, so the last one
                    ' gives 4 + 1000 = 1004.
                    Assert.Equal("Target: 1004", Main.tsl1.Text)
                End Sub)
    End Sub

    <Fact>
    Public Sub Settings_AreKeptAndUsedAtTheNextStart_SecondsAtLeast60()
        RunMain(Sub(Main)
                    ' The dialog asks for seconds, then words. The 30 seconds entered is raised to
                    ' the minimum of 60.
                    Answer(Enter("OK", "30", "900"))
                    Main.SettingsToolStripMenuItem.PerformClick()
                    ' The main form is usable again once the dialog closes.
                    Assert.True(Main.Enabled)
                    cSettings.SaveSettings(SETTINGS_FILE)
                    Dim Ini As String = File.ReadAllText(SETTINGS_FILE)
                    Assert.Contains("Seconds=60", Ini)
                    Assert.Contains("Words=900", Ini)
                    ' A second form built after the save takes its target from the stored Words
                    ' value.
                    Dim NextStart As New frmMain
                    NextStart.Show()
                    Assert.Equal("Target: 900", NextStart.tsl1.Text)
                End Sub)
    End Sub

    <Fact>
    Public Sub Autobackup_WritesTheTextAndSaysSo()
        RunMain(Sub(Main)
                    Main.RichTextBox1.Text = "a backed up line"
                    ' With Seconds=1 the backup runs soon after the edit, and the status label
                    ' reports it.
                    Assert.True(Pump(20, Function() Main.tsl4.Text.StartsWith("Backed up ")))
                    ' Single requires exactly one backup file for today, named by date, a space
                    ' and more, ending in .txt.
                    Dim Backup As String = Directory.GetFiles(Path.Combine(DATAPATH, "Autobackups"), "AutoBackup-" & Format(Now, "yyyy-MM-dd") & " *.txt").Single
                    Assert.Equal("a backed up line", File.ReadAllText(Backup))
                End Sub, Ini:="Seconds=1")
    End Sub

    <Fact>
    Public Sub AutobackupsFolderLogAndWebLinks_ReachTheOpener()
        RunMain(Sub(Main)
                    Assert.Contains(Path.Combine(DATAPATH, "Autobackups"), Opened(Sub() Main.OpenAutobackupsFolderToolStripMenuItem.PerformClick()))
                    Assert.Contains(Path.Combine(DATAPATH, "log.txt"), Opened(Sub() Main.tsmViewLogFile.PerformClick()))
                    Dim Log As String = File.ReadAllText(Path.Combine(DATAPATH, "log.txt"))
                    ' The log records which settings file is in use.
                    Assert.Contains("Current settings file: " & SETTINGS_FILE, Log)
                    Main.RichTextBox1.Text = "see http://www.example.com/page"
                    ' OnLinkClicked is protected, so it is called through reflection to act as a
                    ' click on the detected link.
                    Dim Link = Sub() GetType(RichTextBox).GetMethod("OnLinkClicked", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Main.RichTextBox1, {New LinkClickedEventArgs("http://www.example.com/page")})
                    Assert.Contains("http://www.example.com/page", Opened(Link))
                End Sub)
    End Sub

    <Fact>
    Public Sub About_ShowsTheProductNameAndVersion()
        Dim Shown As String = ""
        RunMain(Sub(Main)
                    Answer(Sub(Dialog)
                               ' The text of every control in the About dialog is collected before
                               ' it is closed with OK.
                               Shown = String.Join(" ", Controls(Dialog).Select(Function(C) C.Text))
                               Press("OK")(Dialog)
                           End Sub)
                    Main.AboutToolStripMenuItem.PerformClick()
                End Sub)
        ' The version shown must be the running assembly's own.
        Assert.Contains("yEdit2 " & GetType(frmMain).Assembly.GetName.Version.ToString, Shown)
    End Sub

End Class
