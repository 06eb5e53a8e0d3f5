''' <summary>
''' The program's log: lines are kept as pending actions and appended to the log file when written.
''' </summary>
Public Class clsLog

    Private mvarLogFilename As String = Path.Combine(Path.GetTempPath(), "log.txt")
    Private PendingActions As New List(Of String)

    ''' <summary>
    ''' Adds a line; WriteNow writes it and every pending line to the log file at once.
    ''' </summary>
    Public Sub LogEvent(ByVal EventText As String, ByVal WriteNow As Boolean)
        AddAction(EventText, "", "")
        If WriteNow Then WriteActionsToLog()
    End Sub

    Public Sub AddAction(ByVal ActionText As String, ByVal Source As String, ByVal Detail As String)
        Dim Line As String = Format(Now, "yyyy-MM-dd HH:mm:ss") & " " & ActionText
        If Source <> "" Then Line &= " [" & Source & "]"
        If Detail <> "" Then Line &= " " & Detail
        PendingActions.Add(Line)
    End Sub

    Public Sub AddAction(ByVal ErrorObject As ErrObject, ByVal Method As System.Reflection.MethodBase)
        AddAction("Error " & ErrorObject.Number & ": " & ErrorObject.Description, Method.DeclaringType.Name & "." & Method.Name, "")
    End Sub

    Public Sub OverrideLogFilename(ByVal NewFilename As String)
        mvarLogFilename = NewFilename
    End Sub

    Public Function CurrentLogFilename() As String
        Return mvarLogFilename
    End Function

    Public Sub WriteActionsToLog()
        If PendingActions.Count = 0 Then Exit Sub
        Try
            File.AppendAllLines(mvarLogFilename, PendingActions)
            PendingActions.Clear()
        Catch ex As Exception
            ' The lines stay pending and are tried again with the next write.
        End Try
    End Sub

End Class
