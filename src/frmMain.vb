Imports System.IO
Imports System.Text
Imports Lorbeto

Public Class frmMain

    ''' <summary>
    ''' File name the updater uses for the downloaded installer. Updater_InstallFile joins it to
    ''' DATAPATH, and ExitProgram runs the result.
    ''' </summary>
    Private Const UpdateFilename As String = "yEdit2Update.exe"
    Private Const UpdateURL As String = "http://www.updates.example/versions/yEdit2_current.txt"
    Private Const DetailsURL As String = "http://www.updates.example/versions/yEdit2_details.txt"

    ''' <summary>
    ''' Full path of a program to launch once settings and the log are written in ExitProgram. An
    ''' empty string means nothing is launched.
    ''' </summary>
    Dim RunOnExit As String = ""

    ''' <summary>
    ''' Set by any keystroke or text change, and cleared after load, save and clear. It decides
    ''' whether quitting, opening or closing asks to save, and whether the idle timer recounts words
    ''' or stores an undo point.
    ''' </summary>
    Private Dirty As Boolean
    Private mvarWordTarget As Long
    Private CurrentFilename As String = ""
    Private MostRecentPath As String = ""
    Private mvarTotalWordCount As Long
    ''' <summary>
    ''' Undo snapshots of the whole plain text, held in a 1-based Collection with the newest item
    ''' last. StoreUndoPoint caps it at 40 entries by dropping item 1.
    ''' </summary>
    Private UndoLevels As New Collection
    ''' <summary>
    ''' Texts replaced by Undo, newest last. Redo pops them back and pushes the current text onto
    ''' UndoLevels.
    ''' </summary>
    Private RedoLevels As New Collection
    ''' <summary>
    ''' Idle seconds counted by Timer1_Tick since the last backup. SaveBackup runs once it passes
    ''' SaveEvery.
    ''' </summary>
    Private AutoSaveTimer As Integer
    Private SaveEvery As Integer
    Private LastAutoBackupContent As String = ""
    ''' <summary>
    ''' Time of the last keystroke or text change. Timer1_Tick does its work only after two quiet
    ''' seconds.
    ''' </summary>
    Private LastActionTimer As Date
    ''' <summary>
    ''' True while the document has a password. Saves then choose the .yedit2 encrypted format and
    ''' automatic backups are skipped.
    ''' </summary>
    Private SecureMode As Boolean
    ''' <summary>
    ''' Set after Undo or Redo so the restored text is not recorded again by the idle timer. The
    ''' next TextChanged clears it.
    ''' </summary>
    Private SkipUndoPoint As Boolean
    Private CurrentPassword As String = ""
    ''' <summary>
    ''' Character index where the next forward search starts and where the previous match was found.
    ''' Find Next and Find Previous share it.
    ''' </summary>
    Private CurrentPos As Integer
    Private CurrentSensitive As Boolean
    Private CurrentSearchString As String = ""

    Private WithEvents fFind As frmFind

    Private WithEvents Updater As frmUpdater

    Private Sub QuitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles QuitToolStripMenuItem.Click

        If TryAndQuit() Then ExitProgram()

    End Sub

    Private Sub frmMain_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        If e.CloseReason = CloseReason.UserClosing Then
            If Not TryAndQuit() Then e.Cancel = True Else ExitProgram()
        End If

    End Sub

    Private Sub frmMain_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        Select Case e.KeyCode
            Case Keys.Delete, Keys.Insert
                StoreUndoPoint(True)
            Case Keys.X
                If e.Control Then StoreUndoPoint(True)
            Case Keys.Back
                StoreUndoPoint(True)
            Case Keys.Enter
                StoreUndoPoint(True)
        End Select

    End Sub

    ''' <summary>
    ''' Looks for yEdit2.ini beside the executable first. If it is found, all data lives in the
    ''' program folder; otherwise a per-user local application folder is used.
    ''' </summary>
    Private Sub frmMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        If cFile.FileExists(Path.Combine(App.Path, "yEdit2.ini")) Then DATAPATH = App.Path Else DATAPATH = cSpecialFolders.LocalAppFolderNoVersion()

        cFile.MkMissingDir(DATAPATH)

        cLog.OverrideLogFilename(Path.Combine(DATAPATH, "log.txt"))

        SETTINGS_FILE = Path.Combine(DATAPATH, "yEdit2.ini")

        cSettings.LoadSettings(SETTINGS_FILE)

        cLog.LogEvent("yEdit2 startup", True)

        cLog.AddAction("Current settings file: " & SETTINGS_FILE, "", "")

        ' The word target, autosave interval and last folder come from settings, with defaults
        ' when a key is missing.
        mvarWordTarget = cSettings.sGet("Words", DefaultWords)
        SaveEvery = cSettings.sGet("Seconds", DefaultSeconds)
        MostRecentPath = cSettings.sGet("RecentPath", DATAPATH)

        mvarTotalWordCount = 0

        ' The first command-line argument is opened as a document after its double quotes are
        ' stripped. Otherwise only the status counts are drawn.
        If My.Application.CommandLineArgs.Count > 0 Then

            LoadNewFile(cText.StripDblQuotes(My.Application.CommandLineArgs(0)))

        Else

            UpdateWordCount()

        End If

        ReformatText()

        ' Loading and reformatting raise TextChanged and set Dirty, so it is cleared here to avoid
        ' a save prompt on an untouched document.
        Dirty = False

        cSettings.ReadWindowSettings("Main", Me)

        fFind = New frmFind(cLog, cLang)

        StartWCTimer()

        Updater = New frmUpdater(cSettings, cLog)

        TimerUpdate.Enabled = True

    End Sub

    ''' <summary>
    ''' Settings and window layout are saved and buffered log actions flushed before any queued
    ''' installer starts. End then terminates the process at once, so nothing after this call runs.
    ''' </summary>
    Private Sub ExitProgram()

        cSettings.StoreWindowSettings("Main", Me)

        cSettings.SaveSettings(SETTINGS_FILE)

        If RunOnExit <> "" Then

            cLog.AddAction("Running " & RunOnExit, "", "")

        End If

        cLog.WriteActionsToLog()

        If RunOnExit <> "" Then

            cFile.RunFile(RunOnExit)

            cDelay.Delay(1)

        End If

        End

    End Sub

    ''' <summary>
    ''' One-shot startup check. The timer disables itself on its first tick, then asks the updater
    ''' whether automatic checks are off or due.
    ''' </summary>
    Private Sub TimerUpdate_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TimerUpdate.Tick

        On Error GoTo ErrHandler

        TimerUpdate.Enabled = False

        If Updater.NoAutoCheck() Then Exit Sub

        If Updater.DoCheckNow() Then CheckForUpdate(True)

        Exit Sub

ErrHandler:

        cLog.AddAction(Err(), System.Reflection.MethodBase.GetCurrentMethod)

        Resume Next

    End Sub

    ''' <summary>
    ''' The busy mouse cursor is shown here and reset by Updater_Finished. SuppressForm is True for
    ''' the silent startup check and False when the user picks the menu item.
    ''' </summary>
    Private Sub CheckForUpdate(ByVal SuppressForm As Boolean)

        On Error GoTo ErrHandler

        cSubs.BusyBGmouse()

        Updater.CheckForUpdate(SuppressForm, UpdateURL, DetailsURL, UpdateFilename, DATAPATH, My.Application.Info.Version.ToString, My.Application.Info.ProductName)

        Exit Sub

ErrHandler:

        cLog.AddAction(Err(), System.Reflection.MethodBase.GetCurrentMethod)

        Resume Next

    End Sub

    Public Sub Updater_Finished() Handles Updater.Finished

        cSubs.NormalMouse()

    End Sub

    Public Sub Updater_FormClosed() Handles Updater.FormClosed

        On Error GoTo ErrHandler


        Exit Sub

ErrHandler:

        cLog.AddAction(Err(), System.Reflection.MethodBase.GetCurrentMethod)

        Resume Next

    End Sub

    Public Sub Updater_Status(ByVal Message As String) Handles Updater.Status

        On Error GoTo ErrHandler


        Exit Sub

ErrHandler:

        cLog.AddAction(Err(), System.Reflection.MethodBase.GetCurrentMethod)

        Resume Next

    End Sub

    ''' <summary>
    ''' Only queues the installer. It is launched by ExitProgram when the user quits.
    ''' </summary>
    Public Sub Updater_InstallFile() Handles Updater.InstallFile

        RunOnExit = Path.Combine(DATAPATH, UpdateFilename)

    End Sub

    Private Sub ViewLogToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        cLog.WriteActionsToLog()

        cFile.RunFile(cLog.CurrentLogFilename)

    End Sub

    ''' <summary>
    ''' Keystrokes and text changes both restart the two-second idle wait in Timer1_Tick.
    ''' </summary>
    Private Sub RichTextBox1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles RichTextBox1.KeyPress

        LastActionTimer = Now
        Dirty = True

    End Sub

    Private Sub RichTextBox1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkClickedEventArgs) Handles RichTextBox1.LinkClicked

        cWWW.WebSiteVisit(e.LinkText)

    End Sub

    Private Sub RichTextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RichTextBox1.TextChanged

        LastActionTimer = Now
        Dirty = True
        SkipUndoPoint = False

    End Sub

    ''' <summary>
    ''' The idle timer is paused while the save prompt and file picker are open, so no undo point or
    ''' backup fires mid-dialog. The file loads only if a name was chosen and it exists.
    ''' </summary>
    Private Sub OpenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenToolStripMenuItem.Click

        StopWCTimer()

        If AllChangesSaved(False) Then

            Dim Tempfile As String = cFileSel.GetFile(MostRecentPath, "*.txt;*.rtf;*.yedit2")

            If Tempfile <> "" And cFile.FileExists(Tempfile) Then LoadNewFile(Tempfile)

        End If

        StartWCTimer()

    End Sub

    Private Sub StopWCTimer()

        Timer1.Stop()

    End Sub

    Private Sub StartWCTimer()

        Timer1.Start()

    End Sub

    ''' <summary>
    ''' Does nothing until the user has been idle for two seconds. It then stops itself, refreshes
    ''' the count, undo point and menus, and restarts. With a 1000 ms interval and SaveEvery of 60,
    ''' a backup is written on the 61st idle tick, because the test is strictly greater.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick

        If Now.Subtract(LastActionTimer).TotalSeconds < 2 Then Exit Sub

        StopWCTimer()

        AutoSaveTimer += Timer1.Interval / 1000

        If Dirty Then UpdateWordCount()

        StoreUndoPoint(False)

        CheckUndoMenus()

        If AutoSaveTimer > SaveEvery Then
            AutoSaveTimer = 0
            SaveBackup()
        End If

        StartWCTimer()

    End Sub

    ''' <summary>
    ''' Returns True when the caller may discard the document. No clears it without saving; Cancel
    ''' returns False. Yes, or SuppressAsk, runs Save As and clears only if a file was chosen;
    ''' otherwise the function keeps its default False.
    ''' </summary>
    Private Function AllChangesSaved(ByVal SuppressAsk As Boolean) As Boolean

        If Dirty Then

            If Not SuppressAsk Then

                Dim Response As MsgBoxResult = MsgBox("Save changes?", MsgBoxStyle.YesNoCancel)

                If Response = vbNo Then

                    AllChangesSaved = True

                    ClearData()

                ElseIf Response = vbCancel Then

                    AllChangesSaved = False

                Else

                    If FileSaveAs(CurrentFilename) Then

                        AllChangesSaved = True

                        ClearData()

                    End If

                End If

            Else

                If FileSaveAs(CurrentFilename) Then

                    AllChangesSaved = True

                    ClearData()

                End If

            End If

        Else

            AllChangesSaved = True

        End If

    End Function

    ''' <summary>
    ''' Returns True only when the user picks an output name. The format follows SecureMode: .yedit2
    ''' when a password is set, .rtf otherwise. A name typed without an extension gets that format's
    ''' extension, so SaveFile picks the matching branch.
    ''' </summary>
    Private Function FileSaveAs(ByVal DefaultFilename As String) As Boolean

        StopWCTimer()

        Dim Patern As String
        Dim DefaultName As String = ""
        Dim OutputFilename As String
        Dim FormatWanted As String = ""

        Patern = ""
        OutputFilename = ""
        FormatWanted = ""

        If SecureMode Then

            DefaultName = "New File.yedit2"
            FormatWanted = "yedit2"

        Else

            DefaultName = "New File.rtf"
            FormatWanted = "rtf"

        End If

        Patern = "*." & FormatWanted

        ' Without a current file the dialog opens in My Documents with "New File" as the suggested
        ' name.
        If DefaultFilename = "" Then DefaultFilename = Path.Combine(cSpecialFolders.MyDocsFolder, DefaultName)
        OutputFilename = cFileSel.GetOutputFilename("Please specify your output file", cFile.PathOnly(DefaultFilename), cFile.FileOnly(DefaultFilename), Patern)

        If OutputFilename <> "" Then

            FileSaveAs = True

            If Trim(cFile.ExtOnly(OutputFilename)) = "" Then OutputFilename = OutputFilename & "." & FormatWanted

            SaveFile(OutputFilename, RichTextBox1.Rtf)

            UpdateWordCount()

        End If

        StartWCTimer()

    End Function

    ''' <summary>
    ''' Resets the editor to an empty, unnamed, unprotected document and empties both undo stacks.
    ''' LastActionTimer is set far in the past so the next timer tick is not held back by the idle
    ''' check.
    ''' </summary>
    Private Sub ClearData()

        CurrentPassword = ""

        SecureMode = False

        LastActionTimer = Date.FromOADate(0)

        AutoSaveTimer = 0

        RichTextBox1.Text = ""

        Dirty = False

        CurrentFilename = ""

        UpdateWordCount()

        ' Status strip items are indexed from zero, hence the i - 1.
        For i As Integer = 1 To StatusStrip1.Items.Count

            StatusStrip1.Items.Item(i - 1).Text = ""

        Next

        UndoLevels.Clear()
        RedoLevels.Clear()

    End Sub

    ''' <summary>
    ''' The file is read before ClearData so its text survives the reset. A .yedit2 file starting
    ''' with the "*PWD*" marker is decrypted with a password asked for here. CryptString is its own
    ''' inverse, so the same call both encrypts and decrypts.
    ''' </summary>
    Private Sub LoadNewFile(ByVal NewFilename As String)

        StopWCTimer()

        Dim MyString As String = ""

        cFile.LoadTextFile(NewFilename, MyString)

        ClearData()

        If cFile.ExtOnly(NewFilename).ToLower = "yedit2" Then

            If MyString.Substring(0, 5) = "*PWD*" Then

                SecureMode = True

                If Not GetPassword(False) Then Exit Sub

                MyString = MyString.Substring(5)

                MyString = CryptString(MyString, CurrentPassword)

            End If

        End If

        ' Content that does not start with an RTF header, such as .txt files, throws into the
        ' Catch and is shown as plain text.
        Try

            If Not MyString.StartsWith("{\rtf") Then Throw New ArgumentException("File format is not valid.")

            RichTextBox1.Rtf = MyString

        Catch ex As Exception

            RichTextBox1.Text = MyString

        End Try

        ReformatText()

        cDelay.DoEvents()

        CurrentFilename = NewFilename

        MostRecentPath = cFile.PathOnly(CurrentFilename)

        MyString = ""

        Dirty = False

        UpdateWordCount()

        ' The freshly loaded text becomes the first undo snapshot, so Undo cannot go back past the
        ' opened file.
        StoreUndoPoint(True)

        StartWCTimer()

    End Sub

    ''' <summary>
    ''' The extension picks the output. .rtf writes the text as passed; .yedit2 encrypts it with
    ''' CurrentPassword and prefixes "*PWD*", which LoadNewFile checks; anything else is written
    ''' unchanged. A name with no extension is treated as .rtf.
    ''' </summary>
    Private Sub SaveFile(ByVal SaveFilename As String, ByVal RTFText As String)

        StopWCTimer()

        If cFile.ExtOnly(SaveFilename) = "" Then SaveFilename = SaveFilename & ".rtf"

        If cFile.ExtOnly(SaveFilename).ToLower = "rtf" Then

            cFile.WriteTextFile(SaveFilename, RTFText)

        ElseIf cFile.ExtOnly(SaveFilename).ToLower = "yedit2" Then

            Dim MyEncString As String = CryptString(RTFText, CurrentPassword)

            MyEncString = "*PWD*" & MyEncString

            cFile.WriteTextFile(SaveFilename, MyEncString)

        Else

            cFile.WriteTextFile(SaveFilename, RTFText)

        End If

        Dirty = False

        CurrentFilename = SaveFilename

        MostRecentPath = cFile.PathOnly(SaveFilename)

        ' The folder is saved to settings so the next Open dialog starts there.
        cSettings.sSet("RecentPath", MostRecentPath)

        cSettings.StoreWindowSettings("Main", Me)

        UpdateWindowTitle()

        StartWCTimer()

    End Sub

    ''' <summary>
    ''' "To do" is the target minus the count and goes negative once the target is passed. For
    ''' example, a target of 1000 with 1200 words shows -200.
    ''' </summary>
    Private Sub UpdateWordCount()

        mvarTotalWordCount = cHTML.CalcWordCount(RichTextBox1.Text)

        tsl1.Text = "Target: " & mvarWordTarget
        tsl2.Text = "Count: " & mvarTotalWordCount
        tsl3.Text = "To do: " & mvarWordTarget - mvarTotalWordCount

        UpdateWindowTitle()

    End Sub

    Private Sub UpdateWindowTitle()

        If CurrentFilename = "" Then

            Me.Text = "yEdit - Unnamed"

        Else

            Me.Text = "yEdit - " & cFile.FileOnly(CurrentFilename)

        End If

    End Sub

    ''' <summary>
    ''' Applies the same indent and hanging indent to the whole text, then collapses the selection
    ''' to the start. The box is hidden meanwhile so the select-all is not drawn.
    ''' </summary>
    Private Sub ReformatText()

        RichTextBox1.Visible = False

        RichTextBox1.SelectionStart = 0
        RichTextBox1.SelectionLength = Len(RichTextBox1.Text)
        RichTextBox1.SelectionIndent = 12
        RichTextBox1.SelectionHangingIndent = -6
        RichTextBox1.SelectionLength = 0

        RichTextBox1.Visible = True

    End Sub

    ''' <summary>
    ''' Same Yes/No/Cancel rules as AllChangesSaved, but nothing is cleared. The idle timer restarts
    ''' only on paths where the program keeps running, since True leads to ExitProgram.
    ''' </summary>
    Private Function TryAndQuit() As Boolean

        StopWCTimer()

        If Dirty Then

            Dim Response As MsgBoxResult = MsgBox("Save changes?", MsgBoxStyle.YesNoCancel)

            If Response = vbNo Then

                TryAndQuit = True

            ElseIf Response = vbCancel Then

                TryAndQuit = False

                StartWCTimer()

            Else

                If FileSaveAs(CurrentFilename) Then

                    TryAndQuit = True

                Else

                    StartWCTimer()

                    TryAndQuit = False

                End If

            End If

        Else

            TryAndQuit = True

        End If

    End Function

    ''' <summary>
    ''' Pops the newest snapshot into the text box after pushing the current text onto the redo
    ''' stack. The caret is restored but clamped to the new length: a caret at 50 over a
    ''' 30-character text lands at 30. Only plain text is kept, so ReformatText reapplies the
    ''' indents.
    ''' </summary>
    Public Sub Undo()

        On Error GoTo ErrHandler

        If UndoLevels.Count = 0 Then Exit Sub

        StopWCTimer()

        Dim Pos As Long = RichTextBox1.SelectionStart

        RedoLevels.Add(RichTextBox1.Text)

        RedoToolStripMenuItem.Enabled = True

        RichTextBox1.Text = UndoLevels.Item(UndoLevels.Count)

        UndoLevels.Remove(UndoLevels.Count)

        ReformatText()

        If Pos > Len(RichTextBox1.Text) Then

            RichTextBox1.SelectionStart = Len(RichTextBox1.Text)

        Else

            RichTextBox1.SelectionStart = Pos

        End If

        RichTextBox1.SelectionLength = 0

        CheckUndoMenus()

        ' Setting the text raised TextChanged and cleared this flag, so it is set again afterwards
        ' to stop the idle timer storing the restored text.
        SkipUndoPoint = True

        cDelay.DoEvents()

        StartWCTimer()

        Exit Sub

ErrHandler:

        cLog.AddAction(Err(), System.Reflection.MethodBase.GetCurrentMethod)

        Resume Next

    End Sub

    ''' <summary>
    ''' Mirror of Undo: the current text goes onto the undo stack and the newest redo text is
    ''' restored with the same caret clamping.
    ''' </summary>
    Private Sub Redo()

        On Error GoTo ErrHandler

        If RedoLevels.Count = 0 Then Exit Sub

        StopWCTimer()

        Dim Pos As Long = RichTextBox1.SelectionStart

        UndoLevels.Add(RichTextBox1.Text)

        RichTextBox1.Text = RedoLevels.Item(RedoLevels.Count)

        RedoLevels.Remove(RedoLevels.Count)

        ReformatText()

        If Pos > Len(RichTextBox1.Text) Then

            RichTextBox1.SelectionStart = Len(RichTextBox1.Text)

        Else

            RichTextBox1.SelectionStart = Pos

        End If

        RichTextBox1.SelectionLength = 0

        CheckUndoMenus()

        SkipUndoPoint = True

        cDelay.DoEvents()

        StartWCTimer()

        Exit Sub

ErrHandler:

        cLog.AddAction(Err(), System.Reflection.MethodBase.GetCurrentMethod)

        Resume Next

    End Sub

    Private Sub CheckUndoMenus()

        If UndoLevels.Count = 0 Then

            UndoToolStripMenuItem.Enabled = False

        Else

            UndoToolStripMenuItem.Enabled = True

        End If

        If RedoLevels.Count = 0 Then

            RedoToolStripMenuItem.Enabled = False

        Else

            RedoToolStripMenuItem.Enabled = True

        End If

    End Sub

    ''' <summary>
    ''' Writes a timestamped plain-text copy under DATAPATH\Autobackups. It only writes when the
    ''' document is unprotected, unsaved and changed since the previous backup, so repeated idle
    ''' ticks do not create duplicate files.
    ''' </summary>
    Private Sub SaveBackup()

        If SecureMode Then

            Exit Sub

        Else

            If Dirty Then

                If LastAutoBackupContent <> RichTextBox1.Text Then

                    Dim BackupPath As String = Path.Combine(DATAPATH, "Autobackups")

                    cFile.MkMissingDir(BackupPath)

                    ' The name is stamped to the second with a 24-hour clock, so two backups a
                    ' second or more apart never collide.
                    Dim OutputFilename As String = Path.Combine(BackupPath, "AutoBackup-" & Format(Now, "yyyy-MM-dd HH-mm-ss") & ".txt")

                    cFile.WriteTextFile(OutputFilename, RichTextBox1.Text)

                    LastAutoBackupContent = RichTextBox1.Text

                    tsl4.Text = "Backed up " & Format(Now, "hh:mm:ss")

                End If

            End If

        End If

    End Sub

    ''' <summary>
    ''' Without a current name this falls back to Save As. An .rtf file receives the formatted RTF;
    ''' any other extension, including .yedit2, receives the plain text, which LoadNewFile later
    ''' reads through its plain-text path.
    ''' </summary>
    Private Sub SaveToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveToolStripMenuItem.Click


        If CurrentFilename <> "" Then

            If LCase(cFile.ExtOnly(CurrentFilename)) = "rtf" Then

                SaveFile(CurrentFilename, RichTextBox1.Rtf)

            Else

                SaveFile(CurrentFilename, RichTextBox1.Text)

            End If

            Dirty = False

        Else

            If FileSaveAs(CurrentFilename) Then Dirty = False

        End If


    End Sub

    Private Sub SaveAsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveAsToolStripMenuItem.Click
        If FileSaveAs(CurrentFilename) Then Dirty = False
    End Sub

    Private Sub CloseToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseToolStripMenuItem.Click

        StopWCTimer()

        If AllChangesSaved(False) Then ClearData()

        StartWCTimer()

    End Sub

    Private Sub UndoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UndoToolStripMenuItem.Click
        Undo()
    End Sub

    Private Sub RedoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RedoToolStripMenuItem.Click
        Redo()
    End Sub

    ''' <summary>
    ''' Val returns 0 for a cancelled or non-numeric reply, so the existing target stays unless a
    ''' positive number is entered.
    ''' </summary>
    Private Sub SetTargetToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetTargetToolStripMenuItem.Click

        StopWCTimer()

        Dim NewWordTarget As Long = Val(InputBox("How many words do you want to write?"))

        If NewWordTarget > 0 Then

            mvarWordTarget = NewWordTarget

        End If

        UpdateWordCount()

        StartWCTimer()

    End Sub

    Private Sub Add250ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Add250ToolStripMenuItem.Click

        mvarWordTarget += 250
        UpdateWordCount()

    End Sub

    Private Sub Add500ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Add500ToolStripMenuItem.Click

        mvarWordTarget += 500
        UpdateWordCount()

    End Sub

    Private Sub Add1000ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Add1000ToolStripMenuItem.Click
        mvarWordTarget += 1000
        UpdateWordCount()

    End Sub

    Private Sub SettingsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SettingsToolStripMenuItem.Click

        Dim dlgSettings As New frmSettings

        dlgSettings.ShowDialog()

        dlgSettings = Nothing

    End Sub

    Private Sub tsmViewLogFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmViewLogFile.Click

        cLog.WriteActionsToLog()

        cFile.RunFile(cLog.CurrentLogFilename())

    End Sub

    Private Sub CheckForUpdateToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckForUpdateToolStripMenuItem.Click

        CheckForUpdate(False)

    End Sub

    Private Sub AboutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutToolStripMenuItem.Click

        Dim dlgAbout As New frmAbout(cLog)

        dlgAbout.ShowDialog()

        dlgAbout = Nothing

    End Sub

    Private Sub OpenAutobackupsFolderToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenAutobackupsFolderToolStripMenuItem.Click

        Dim BackupPath As String = Path.Combine(DATAPATH, "Autobackups")

        cFile.MkMissingDir(BackupPath)

        cFile.RunFile(BackupPath)

    End Sub

    ''' <summary>
    ''' Records the current text as a snapshot when the document changed and no Undo/Redo is
    ''' pending, or whenever Force is set. Key handlers force it so the text before a delete or line
    ''' break is kept. An entry equal to the newest snapshot is not added twice, and a 41st entry
    ''' pushes out the oldest.
    ''' </summary>
    Private Sub StoreUndoPoint(ByVal Force As Boolean)

        On Error GoTo ErrHandler

        If (Dirty And Not SkipUndoPoint) Or (Force = True) Then

            If UndoLevels.Count = 0 Then

                UndoLevels.Add(RichTextBox1.Text)

            ElseIf UndoLevels.Count >= 1 Then

                If UndoLevels.Item(UndoLevels.Count) <> RichTextBox1.Text Then UndoLevels.Add(RichTextBox1.Text)

            End If

            If UndoLevels.Count > 40 Then

                UndoLevels.Remove(1)

            End If

        End If

        Exit Sub

ErrHandler:

        cLog.AddAction(Err(), System.Reflection.MethodBase.GetCurrentMethod)

        Resume Next

    End Sub

    ''' <summary>
    ''' The first UpdateWordCount refreshes the count the target is based on; the second redraws the
    ''' labels. With 1200 words the target becomes 1450 and "To do" shows 250.
    ''' </summary>
    Private Sub Count250ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Count250ToolStripMenuItem.Click

        UpdateWordCount()

        mvarWordTarget = mvarTotalWordCount + 250

        UpdateWordCount()

    End Sub

    Private Sub Count500ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Count500ToolStripMenuItem.Click

        UpdateWordCount()

        mvarWordTarget = mvarTotalWordCount + 500

        UpdateWordCount()

    End Sub

    Private Sub Count1000ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Count1000ToolStripMenuItem.Click

        UpdateWordCount()

        mvarWordTarget = mvarTotalWordCount + 1000

        UpdateWordCount()

    End Sub

    Private Sub FileToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FileToolStripMenuItem.Click


    End Sub

    ''' <summary>
    ''' Change Password is offered only when the document has non-blank text and a file name, since
    ''' the name's extension is rewritten on success.
    ''' </summary>
    Private Sub FileToolStripMenuItem_DropDownOpening(ByVal sender As Object, ByVal e As System.EventArgs) Handles FileToolStripMenuItem.DropDownOpening

        If RichTextBox1.Text.Trim = "" Then

            ChangePasswordToolStripMenuItem.Enabled = False

        Else

            ChangePasswordToolStripMenuItem.Enabled = True

        End If

        If CurrentFilename = "" Then

            ChangePasswordToolStripMenuItem.Enabled = False

        End If

    End Sub

    ''' <summary>
    ''' The one-time warning is remembered in settings. On success the extension becomes .yedit2 so
    ''' the next Save writes the encrypted format, and Dirty is set so quitting prompts for that
    ''' save.
    ''' </summary>
    Private Sub ChangePasswordToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChangePasswordToolStripMenuItem.Click

        If Not cSettings.sGet("WarnedAboutPassword", False) Then

            MsgBox("If you forget your password you will not be able to recover the file contents. There is no backdoor, no admin password, nothing. If you're not sure about this, just cancel out of the next dialog box.", MsgBoxStyle.Exclamation)

            cSettings.sSet("WarnedAboutPassword", True)

        End If

        If GetPassword(True) Then

            If SecureMode Then

                CurrentFilename = cFile.FileWithoutExt(CurrentFilename) & ".yedit2"

            Else

                CurrentFilename = cFile.FileWithoutExt(CurrentFilename) & ".rtf"

            End If

            Dirty = True

        End If

    End Sub

    ''' <summary>
    ''' Returns True only when a non-empty password is entered; that password then becomes current
    ''' and SecureMode is turned on. Cancelling returns False and drops SecureMode only if no
    ''' password was set before. An empty entry returns False and changes nothing.
    ''' </summary>
    Private Function GetPassword(ByVal WithConfirmation As Boolean) As Boolean

        Try

            Dim dlgPass As frmPassword

            If WithConfirmation Then dlgPass = New frmPassword(False, "Password protected file", True) Else dlgPass = New frmPassword(False, "Password protected file")

            dlgPass.ShowDialog()

            If dlgPass.Cancelled Then

                If CurrentPassword = "" Then SecureMode = False

                GetPassword = False

                Exit Function

            End If

            If dlgPass.Password <> "" Then

                GetPassword = True

                CurrentPassword = dlgPass.Password

                SecureMode = True

            End If

        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' XORs each character code with a password character, walking the password from its last
    ''' character backwards and wrapping. With "abc", source characters 0, 1, 2, 3 use c, b, a, c.
    ''' Applying it twice with the same password restores the input.
    ''' </summary>
    Public Function CryptString(ByVal ptSource As String, ByVal ptPassword As String) As String

        Dim i, j As Integer
        Dim sb As New StringBuilder

        For i = 0 To ptSource.Length - 1

            j = j - 1

            If j < 0 Then j = ptPassword.Length - 1

            Dim chByte As Int16 = Asc(ptSource.Substring(i, 1)) Xor Asc(ptPassword.Substring(j, 1))

            sb.Append(Chr(chByte))

        Next

        CryptString = sb.ToString

    End Function

    ''' <summary>
    ''' Each new search starts from the caret, and the remembered search text is reset until the
    ''' find window raises DoFind.
    ''' </summary>
    Private Sub FindToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles FindToolStripMenuItem.Click

        CurrentPos = RichTextBox1.SelectionStart
        CurrentSearchString = ""
        CurrentSensitive = False

        Try

            ' A closed find window throws when shown again, so a new one is created.
            fFind.Show()

        Catch ex As Exception

            fFind = New frmFind(cLog, cLang)

            fFind.Show()

        End Try

    End Sub

    ''' <summary>
    ''' Searches from one past CurrentPos so the current match is skipped. A result of -1, or the
    ''' same position as before, reports that nothing more was found. Find Next reuses the stored
    ''' text and case setting.
    ''' </summary>
    Private Sub fFind_DoFind(ByVal SearchString As String, ByVal Sensitive As Boolean) Handles fFind.DoFind

        Try

            CurrentSearchString = SearchString
            CurrentSensitive = Sensitive

            Dim ExistingPos As Integer = CurrentPos

            If Sensitive Then

                CurrentPos = RichTextBox1.Find(SearchString, CurrentPos + 1, RichTextBoxFinds.MatchCase)

            Else

                CurrentPos = RichTextBox1.Find(SearchString, CurrentPos + 1, RichTextBoxFinds.None)

            End If

            If ExistingPos = CurrentPos Or CurrentPos = -1 Then

                MsgBox("No more matches")

            Else

                RichTextBox1.Select(CurrentPos, SearchString.Length)
                RichTextBox1.ScrollToCaret()

            End If

        Catch ex As Exception

        End Try

    End Sub

    Private Sub fFind_DoPrevious(ByVal SearchString As String, ByVal Sensitive As Boolean) Handles fFind.DoPrevious

        Try

            CurrentSearchString = SearchString
            CurrentSensitive = Sensitive

            Dim ExistingPos As Integer = CurrentPos

            ' A search from position 0 wraps to the last character before searching backwards.
            If CurrentPos = 0 Then

                CurrentPos = RichTextBox1.TextLength - 1

            End If

            ' Reverse search covers characters 0 through CurrentPos and returns the match nearest
            ' the end of that range.
            If Sensitive Then

                CurrentPos = RichTextBox1.Find(SearchString, 0, CurrentPos, RichTextBoxFinds.MatchCase Or RichTextBoxFinds.Reverse)

            Else

                CurrentPos = RichTextBox1.Find(SearchString, 0, CurrentPos, RichTextBoxFinds.Reverse)

            End If

            If ExistingPos = CurrentPos Then

                MsgBox("No more matches")

            Else

                RichTextBox1.Select(CurrentPos, SearchString.Length)

            End If

        Catch ex As Exception

        End Try

    End Sub

    Private Sub FindNextToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FindNextToolStripMenuItem.Click

        fFind_DoFind(CurrentSearchString, CurrentSensitive)

    End Sub

    Private Sub FindPreviousToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FindPreviousToolStripMenuItem.Click

        fFind_DoPrevious(CurrentSearchString, CurrentSensitive)

    End Sub

End Class
