''' <summary>
''' The open and save dialogs; each returns "" when cancelled.
''' </summary>
Public Class clsFileSel

    Private cLog As clsLog

    Public Sub New(ByVal Log As clsLog)
        cLog = Log
    End Sub

    Public Function GetFile(ByVal Folder As String, ByVal Patterns As String) As String
        Using dlg As New OpenFileDialog
            ' The Using block disposes the dialog once ShowFileDialog has returned its result.
            Return ShowFileDialog(dlg, Folder, Patterns)
        End Using
    End Function

    Public Function GetOutputFilename(ByVal Title As String, ByVal Folder As String, ByVal DefaultName As String, ByVal Pattern As String) As String
        Using dlg As New SaveFileDialog
            dlg.Title = Title
            dlg.FileName = DefaultName
            Return ShowFileDialog(dlg, Folder, Pattern)
        End Using
    End Function

    Private Function ShowFileDialog(ByVal dlg As FileDialog, ByVal Folder As String, ByVal Patterns As String) As String
        dlg.InitialDirectory = Folder
        ' Patterns serves as both the shown description and the match pattern, so "*.rtf" becomes
        ' the filter "*.rtf|*.rtf".
        dlg.Filter = Patterns & "|" & Patterns
        ' Any result other than OK, such as cancelling or closing the dialog, returns "" and logs
        ' nothing.
        If dlg.ShowDialog() <> DialogResult.OK Then Return ""
        cLog.AddAction("File chosen: " & dlg.FileName, "", "")
        Return dlg.FileName
    End Function

End Class
