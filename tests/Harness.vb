Imports System.Collections.ObjectModel
Imports System.Reflection
Imports System.Threading
Imports System.Diagnostics
Imports yEdit2

''' <summary>
''' Runs yEdit2's main form as the program does, on a thread of its own, with a new data folder and
''' the command line given; answers its dialogs and reads what it left behind.
''' </summary>
Friend Module Harness

    Private Pending As New Queue(Of Action(Of Form))
    Private AnswerFailure As Exception

    ''' <summary>
    ''' Makes a new empty folder for the test's data.
    ''' </summary>
    Function NewFolder() As String
        Dim Folder As String = Path.Combine(Path.GetTempPath(), "yEdit2-tests", Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(Folder)
        Return Folder
    End Function

    ''' <summary>
    ''' The data folder the program picks when there is no yEdit2.ini beside it.
    ''' </summary>
    Function DataFolder() As String
        Return New Lorbeto.clsSpecialFolders(Nothing).LocalAppFolderNoVersion()
    End Function

    ''' <summary>
    ''' Starts frmMain with Args as its command line and Ini as the yEdit2.ini it finds, then runs Body.
    ''' </summary>
    Sub RunMain(ByVal Body As Action(Of frmMain), Optional ByVal Ini As String = Nothing, Optional ByVal Args() As String = Nothing, Optional ByVal Answers() As Action(Of Form) = Nothing)
        Dim Failure As Exception = Nothing
        Dim UI As New Thread(
            Sub()
                Dim Main As frmMain = Nothing
                Try
                    Environment.SetEnvironmentVariable("XDG_DATA_HOME", NewFolder())
                    If Ini IsNot Nothing Then
                        Directory.CreateDirectory(DataFolder())
                        File.WriteAllText(Path.Combine(DataFolder(), "yEdit2.ini"), Ini)
                    End If
                    GetType(ApplicationServices.ConsoleApplicationBase).GetProperty("InternalCommandLine", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(yEdit2.My.Application, New ReadOnlyCollection(Of String)(If(Args, New String() {})))
                    AnswerFailure = Nothing
                    If Answers IsNot Nothing Then Answer(Answers)
                    Main = New frmMain
                    Main.Show()
                    Pump(0.3)
                    Body(Main)
                    If AnswerFailure IsNot Nothing Then Throw AnswerFailure
                Catch ex As Exception
                    Failure = ex
                Finally
                    Pending.Clear()
                    For Each Open As Form In Application.OpenForms.Cast(Of Form).ToList()
                        Open.Dispose()
                    Next
                End Try
            End Sub)
        UI.SetApartmentState(ApartmentState.STA)
        UI.IsBackground = True
        UI.Start()
        If Not UI.Join(TimeSpan.FromMinutes(2)) Then Throw New TimeoutException("yEdit2 did not answer: a dialog waits for an answer")
        If Failure IsNot Nothing Then Throw New Exception(Failure.Message, Failure)
    End Sub

    ''' <summary>
    ''' Keeps the forms answering for a while, or until Done.
    ''' </summary>
    Function Pump(ByVal Seconds As Double, Optional ByVal Done As Func(Of Boolean) = Nothing) As Boolean
        Dim Until As Date = Now.AddSeconds(Seconds)
        Do
            Application.DoEvents()
            If Done IsNot Nothing AndAlso Done() Then Return True
            Thread.Sleep(20)
        Loop While Now < Until
        Return False
    End Function

    ''' <summary>
    ''' Answers the next modal dialogs that open, one Answer each, in order. Call it before the
    ''' click that opens them: they hold the thread until they close.
    ''' </summary>
    Sub Answer(ByVal ParamArray Answers() As Action(Of Form))
        Dim Idle As Boolean = Pending.Count = 0
        For Each A As Action(Of Form) In Answers
            Pending.Enqueue(A)
        Next
        If Idle Then Watch()
    End Sub

    ''' <summary>
    ''' A timer does not tick again while its own tick runs, so each answer gets a new one: the next
    ''' dialog may open inside the answer to this one.
    ''' </summary>
    Private Sub Watch()
        Dim Watcher As New System.Windows.Forms.Timer With {.Interval = 150}
        AddHandler Watcher.Tick,
            Sub()
                If Pending.Count = 0 Then Watcher.Dispose() : Exit Sub
                Dim Dialog As Form = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(F) F.Modal AndAlso F.Visible)
                If Dialog Is Nothing Then Exit Sub
                Watcher.Dispose()
                Dim NextAnswer As Action(Of Form) = Pending.Dequeue()
                If Pending.Count > 0 Then Watch()
                Try
                    NextAnswer(Dialog)
                Catch ex As Exception
                    AnswerFailure = ex
                    Dialog.Close()
                End Try
            End Sub
        Watcher.Start()
    End Sub

    ''' <summary>
    ''' Every control of a form, depth first.
    ''' </summary>
    Function Controls(ByVal Parent As Control) As List(Of Control)
        Dim All As New List(Of Control)
        For Each Child As Control In Parent.Controls
            All.Add(Child)
            All.AddRange(Controls(Child))
        Next
        Return All
    End Function

    Function Press(ByVal ButtonText As String) As Action(Of Form)
        Return Sub(Dialog) Controls(Dialog).OfType(Of Button).First(Function(B) B.Text = ButtonText).PerformClick()
    End Function

    ''' <summary>
    ''' Fills the dialog's visible text boxes in their order on screen, then presses its button.
    ''' </summary>
    Function Enter(ByVal ButtonText As String, ByVal ParamArray Texts() As String) As Action(Of Form)
        Return Sub(Dialog)
                   Dim Boxes = Controls(Dialog).OfType(Of TextBox).Where(Function(T) T.Visible).OrderBy(Function(T) T.Top).ToList()
                   For i As Integer = 0 To Texts.Length - 1
                       Boxes(i).Text = Texts(i)
                   Next
                   Press(ButtonText)(Dialog)
               End Sub
    End Function

    ''' <summary>
    ''' Picks a file in an open or save dialog: the file name box is the second combo box.
    ''' </summary>
    Function Choose(ByVal Filename As String, ByVal ButtonText As String) As Action(Of Form)
        Return Sub(Dialog)
                   Controls(Dialog).OfType(Of ComboBox).ElementAt(1).Text = Filename
                   Press(ButtonText)(Dialog)
               End Sub
    End Function

    ''' <summary>
    ''' Lines the stand-in opener (stubs/xdg-open) was handed, from the file it names in XDG_OPEN_LOG.
    ''' </summary>
    Function Opened(ByVal Action As Action) As String
        Dim Log As String = Path.Combine(NewFolder(), "opened.txt")
        Environment.SetEnvironmentVariable("XDG_OPEN_LOG", Log)
        Action()
        Pump(5, Function() File.Exists(Log))
        Return If(File.Exists(Log), File.ReadAllText(Log), "")
    End Function

    ''' <summary>
    ''' Starts the update server stand-in on the port of http_proxy, serving Folder (by default
    ''' stubs/updates); the caller kills it.
    ''' </summary>
    Function StartUpdateServer(Optional ByVal Folder As String = Nothing) As Process
        Dim Repo As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", ".."))
        Dim Start As New ProcessStartInfo("mono", """" & Path.Combine(Repo, "stubs", "UpdateServer", "bin", "Debug", "net48", "UpdateServer.exe") & """ " & New Uri(Environment.GetEnvironmentVariable("http_proxy")).Port & " """ & If(Folder, Path.Combine(Repo, "stubs", "updates")) & """") With {.UseShellExecute = False, .RedirectStandardOutput = True}
        Dim Server As Process = Process.Start(Start)
        Server.StandardOutput.ReadLine()
        Return Server
    End Function

End Module
