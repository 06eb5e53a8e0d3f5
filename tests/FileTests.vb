Imports System.Diagnostics
Imports yEdit2
Imports yEdit2.modGlobals
Imports yEdit2.modSJ

Public Class FileTests

    ''' <summary>
    ''' A one-font RTF document in which only "a long" is bold, between \b and \b0. It checks that
    ''' formatting survives opening and saving.
    ''' </summary>
    Private Const BoldRtf As String = "{\rtf1\ansi\deff0{\fonttbl{\f0 Arial;}}\f0 Once upon \b a long\b0  time\par}"

    ''' <summary>
    ''' The font is read at the second letter: at the first, Mono gives the font before it.
    ''' </summary>
    Private Shared Function IsBold(ByVal Main As frmMain, ByVal Word As String) As Boolean
        ' If Word is absent, IndexOf gives -1 and the selection starts at 0, the first character.
        Main.RichTextBox1.Select(Main.RichTextBox1.Text.IndexOf(Word) + 1, 1)
        Return Main.RichTextBox1.SelectionFont.Bold
    End Function

    <Fact>
    Public Sub Open_ShowsTheChosenFileWithItsFormatting_CancelChangesNothing()
        Dim Story As String = Path.Combine(NewFolder(), "story.rtf")
        File.WriteAllText(Story, BoldRtf)
        Dim Folder As String = Path.GetDirectoryName(Story)
        RunMain(Sub(Main)
                    Answer(Sub(Dialog)
                               ' The open dialog must start in the RecentPath given through the
                               ' ini. The dialog's folder box shows only the folder's last name.
                               Assert.Equal(Path.GetFileName(Folder), Controls(Dialog).First(Function(C) C.GetType.Name = "DirComboBox").Text)
                               Choose(Story, "Open")(Dialog)
                           End Sub)
                    Main.OpenToolStripMenuItem.PerformClick()
                    ' Trim drops the line break that \par leaves at the end of the text.
                    Assert.Equal("Once upon a long time", Main.RichTextBox1.Text.Trim)
                    Assert.Equal("yEdit - story.rtf", Main.Text)
                    Assert.True(IsBold(Main, "long"))
                    Assert.False(IsBold(Main, "upon"))
                    Answer(Press("Cancel"))
                    ' Cancelling Open must leave the loaded document and its title unchanged.
                    Main.OpenToolStripMenuItem.PerformClick()
                    Assert.Equal("yEdit - story.rtf", Main.Text)
                End Sub, Ini:="RecentPath=" & Folder)
    End Sub

    <Fact>
    Public Sub Save_WritesRtfAsRtfAndOtherNamesAsPlainText()
        Dim Folder As String = NewFolder()
        Dim Story As String = Path.Combine(Folder, "story.rtf")
        Dim Notes As String = Path.Combine(Folder, "notes.txt")
        File.WriteAllText(Story, BoldRtf)
        File.WriteAllText(Notes, "plain")
        RunMain(Sub(Main)
                    Main.RichTextBox1.AppendText(" again")
                    Main.SaveToolStripMenuItem.PerformClick()
                    ' Saving a file that came from the command line records its folder as
                    ' RecentPath.
                    Assert.Equal(Folder, cSettings.sGet("RecentPath", ""))
                End Sub, Args:={Story})
        ' A name ending in .rtf is written as RTF, and the bold run must survive reopening.
        Assert.StartsWith("{\rtf", File.ReadAllText(Story))
        RunMain(Sub(Main)
                    Assert.True(IsBold(Main, "long"))
                    Assert.Contains("again", Main.RichTextBox1.Text)
                End Sub, Args:={Story})
        RunMain(Sub(Main)
                    Main.RichTextBox1.Text = "plain text" & vbLf & "kept"
                    Main.SaveToolStripMenuItem.PerformClick()
                End Sub, Args:={Notes})
        ' A .txt name is written as plain text: the text exactly, with vbLf kept and no RTF codes.
        Assert.Equal("plain text" & vbLf & "kept", File.ReadAllText(Notes))
    End Sub

    <Fact>
    Public Sub SaveAs_OffersNewFileRtfInTheDocumentsFolderAndAddsTheExtension()
        Dim Folder As String = NewFolder()
        RunMain(Sub(Main)
                    Main.RichTextBox1.Text = "a new chapter"
                    Answer(Sub(Dialog)
                               ' The save dialog offers "New File.rtf" in its file name box, the
                               ' second combo box, and starts in the documents folder.
                               Assert.Equal("New File.rtf", Controls(Dialog).OfType(Of ComboBox).ElementAt(1).Text)
                               Assert.Equal(Path.GetFileName(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)), Controls(Dialog).First(Function(C) C.GetType.Name = "DirComboBox").Text)
                               ' The name is typed with no extension. The program adds .rtf, as
                               ' the title and the written file show.
                               Choose(Path.Combine(Folder, "chapter"), "Save")(Dialog)
                           End Sub)
                    Main.SaveAsToolStripMenuItem.PerformClick()
                    Assert.Equal("yEdit - chapter.rtf", Main.Text)
                End Sub)
        Assert.StartsWith("{\rtf", File.ReadAllText(Path.Combine(Folder, "chapter.rtf")))
    End Sub

    <Fact>
    Public Sub UnsavedChanges_AskBeforeOpenAndClose_NoDiscardsCancelKeepsYesSaves()
        Dim Saved As String = Path.Combine(NewFolder(), "draft.rtf")
        RunMain(Sub(Main)
                    Main.RichTextBox1.Text = "draft one"
                    Answer(Press("Cancel"))
                    ' Cancel on the unsaved-changes question stops Close and keeps the text.
                    Main.CloseToolStripMenuItem.PerformClick()
                    Assert.Equal("draft one", Main.RichTextBox1.Text)
                    ' Yes leads to a save dialog, answered second. After saving, the document is
                    ' cleared.
                    Answer(Press("Yes"), Choose(Saved, "Save"))
                    Main.CloseToolStripMenuItem.PerformClick()
                    Assert.Equal("", Main.RichTextBox1.Text)
                    Assert.Contains("draft one", File.ReadAllText(Saved))
                    Main.RichTextBox1.Text = "draft two"
                    ' No discards the changes, even though the open dialog that follows is
                    ' cancelled, so the editor ends up empty.
                    Answer(Press("No"), Press("Cancel"))
                    Main.OpenToolStripMenuItem.PerformClick()
                    Assert.Equal("", Main.RichTextBox1.Text)
                End Sub)
    End Sub

    <Fact>
    Public Sub QuitAndClosingTheWindow_AskFirst_CancelKeepsTheProgramOpen()
        RunMain(Sub(Main)
                    Main.RichTextBox1.Text = "unsaved"
                    Answer(Press("Cancel"))
                    Main.QuitToolStripMenuItem.PerformClick()
                    Answer(Press("Cancel"))
                    Main.Close()
                    ' The pump gives a close that was not cancelled time to take effect before the
                    ' form is checked.
                    Pump(0.5)
                    Assert.True(Main.Visible)
                    Assert.Equal("unsaved", Main.RichTextBox1.Text)
                End Sub)
    End Sub

    <Fact>
    Public Sub ClosingTheProgram_StoresTheWindowAndSettingsAndRunsTheDownloadedUpdate()
        Dim Program As New ApplicationServices.AssemblyInfo(GetType(frmMain).Assembly)
        Dim AppData As String = NewFolder()
        ' XDG_DATA_HOME below points Mono's local application data at AppData, so Data is where
        ' the program reads and writes yEdit2.ini.
        Dim Data As String = Path.Combine(AppData, Program.CompanyName, Program.ProductName)
        Directory.CreateDirectory(Data)
        File.WriteAllText(Path.Combine(Data, "yEdit2.ini"), "RecentPath=" & AppData)
        Dim Opened As String = Path.Combine(NewFolder(), "opened.txt")
        Dim Start As New ProcessStartInfo("mono", """" & Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "yEdit2.exe") & """") With {.UseShellExecute = False}
        Start.EnvironmentVariables("XDG_DATA_HOME") = AppData
        ' The opener the program calls records what it was handed in the file named by
        ' XDG_OPEN_LOG.
        Start.EnvironmentVariables("XDG_OPEN_LOG") = Opened
        Dim Server As Process = StartUpdateServer()
        Dim Running As Process = Process.Start(Start)
        Try
            ' The Update window shows only when the server offers a newer version than the running
            ' one.
            Assert.True(Pump(20, Function() X11.FindWindow("Update") <> IntPtr.Zero))
            X11.Click(X11.FindWindow("Update"), 110, 28)
            ' The click must start the download, which succeeds when yEdit2Update.exe appears in
            ' the data folder within 10 seconds.
            Assert.True(Pump(10, Function() File.Exists(Path.Combine(Data, "yEdit2Update.exe"))))
            ' Closing the main window ends the program, which has 15 seconds to store its settings
            ' and hand the update to the opener.
            X11.CloseWindow(X11.FindWindow("yEdit - Unnamed"))
            Assert.True(Running.WaitForExit(15000))
        Finally
            ' Both processes are killed even when an assertion fails, so neither outlives the
            ' test.
            Server.Kill()
            If Not Running.HasExited Then Running.Kill()
        End Try
        Dim Ini As String = File.ReadAllText(Path.Combine(Data, "yEdit2.ini"))
        ' The ini keeps the earlier RecentPath and gains the main window's bounds, and the opener
        ' log names the downloaded file.
        Assert.Contains("RecentPath=" & AppData, Ini)
        Assert.Contains("MainWidth=", Ini)
        Assert.Contains(Path.Combine(Data, "yEdit2Update.exe"), File.ReadAllText(Opened))
    End Sub

End Class
