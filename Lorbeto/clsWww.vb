Public Class clsWww

    Private cFile As clsFile

    Public Sub New(ByVal Log As clsLog)
        cFile = New clsFile(Log)
    End Sub

    ''' <summary>
    ''' Opens the address in the browser, through the same opener as files.
    ''' </summary>
    Public Sub WebSiteVisit(ByVal Url As String)
        cFile.RunFile(Url)
    End Sub

End Class
