Public Class clsSpecialFolders

    Private cLog As clsLog

    Public Sub New(ByVal Log As clsLog)
        cLog = Log
    End Sub

    ''' <summary>
    ''' The program's folder in the local application data: company, then product, with no version
    ''' folder below them, so settings outlast updates.
    ''' </summary>
    Public Function LocalAppFolderNoVersion() As String
        Return Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), Application.CompanyName, Application.ProductName)
    End Function

    Public ReadOnly Property MyDocsFolder() As String
        Get
            Return Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
        End Get
    End Property

End Class
