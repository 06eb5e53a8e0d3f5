Imports yEdit2
Imports yEdit2.modGlobals

Public Class UpdateTests

    ''' <summary>
    ''' Gives the visible update form, or Nothing when there is none. SingleOrDefault throws if two
    ''' are visible.
    ''' </summary>
    Private Shared Function Updater() As Form
        Return Application.OpenForms.OfType(Of Lorbeto.frmUpdater).SingleOrDefault(Function(F) F.Visible)
    End Function

    <Fact>
    Public Sub CheckForUpdate_ShowsTheNewerVersionAndDownloadsIt()
        ' The server process is killed in Finally, so it does not outlive the test when an
        ' assertion fails.
        Dim Server As Process = StartUpdateServer()
        Try
            RunMain(Sub(Main)
                        Main.CheckForUpdateToolStripMenuItem.PerformClick()
                        Dim Shown As String = String.Join(" ", Controls(Updater).Select(Function(C) C.Text))
                        Assert.Contains("1.1.0.0 is available", Shown)
                        Assert.Contains("What is new", Shown)
                        Press("Download")(Updater)
                        ' Download saves the installer into the data folder.
                        Assert.True(File.Exists(Path.Combine(DATAPATH, "yEdit2Update.exe")))
                    End Sub, Ini:="LastUpdateCheck=" & Format(Now, "yyyy-MM-dd"))
        Finally
            Server.Kill()
        End Try
    End Sub

    <Fact>
    Public Sub SilentCheck_ShowsTheFormOnlyWhenNewer_OnceADay_UnlessTurnedOff()
        Dim SameVersion As String = NewFolder()
        ' This folder serves the running version as the current one, so that server never offers
        ' anything newer.
        Directory.CreateDirectory(Path.Combine(SameVersion, "versions"))
        File.WriteAllText(Path.Combine(SameVersion, "versions", "yEdit2_current.txt"), GetType(frmMain).Assembly.GetName.Version.ToString)
        Dim Server As Process = StartUpdateServer()
        Try
            ' With no record of a check, the silent check at start-up opens the update form.
            RunMain(Sub(Main) Assert.True(Pump(10, Function() Updater() IsNot Nothing)))
            ' Already checked today, so no form opens.
            RunMain(Sub(Main) Assert.False(Pump(8, Function() Updater() IsNot Nothing)), Ini:="LastUpdateCheck=" & Format(Now, "yyyy-MM-dd"))
            ' The check is turned off, so no form opens even though a newer version is available.
            RunMain(Sub(Main) Assert.False(Pump(8, Function() Updater() IsNot Nothing)), Ini:="NoAutoUpdateCheck=True")
        Finally
            Server.Kill()
        End Try
        Server = StartUpdateServer(SameVersion)
        Try
            RunMain(Sub(Main)
                        Assert.False(Pump(8, Function() Updater() IsNot Nothing))
                        ' Even when nothing newer is found, today's date is still recorded as the
                        ' last check.
                        Assert.Equal(Format(Now, "yyyy-MM-dd"), modSJ.cSettings.sGet("LastUpdateCheck", ""))
                    End Sub)
        Finally
            Server.Kill()
        End Try
    End Sub

    <Fact>
    Public Sub CheckForUpdate_WithTheServerStopped_SaysItFailedAndGoesOn()
        ' No server is started, so the check fails.
        RunMain(Sub(Main)
                    Dim Told As Boolean = False
                    Answer(Sub(Dialog)
                               Told = True
                               Press("OK")(Dialog)
                           End Sub)
                    Main.CheckForUpdateToolStripMenuItem.PerformClick()
                    ' The failure is reported in a dialog, which is answered with OK.
                    Assert.True(Told)
                    Assert.Null(Updater)
                    Main.Add250ToolStripMenuItem.PerformClick()
                    ' The program keeps working after the failed check: 500 + 250 = 750.
                    Assert.Equal("Target: 750", Main.tsl1.Text)
                End Sub, Ini:="LastUpdateCheck=" & Format(Now, "yyyy-MM-dd"))
    End Sub

End Class
