''' <summary>
''' The language of the program's forms: holds the log and the folder the forms' texts come from.
''' </summary>
Public Class clsLang

    Private cLog As clsLog
    Private LangFolder As String

    Public Sub New(ByVal Log As clsLog, ByVal Folder As String)
        cLog = Log
        LangFolder = Folder
    End Sub

End Class
