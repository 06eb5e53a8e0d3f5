Public Class clsApp

    ''' <summary>
    ''' The program's folder.
    ''' </summary>
    Public ReadOnly Property Path() As String
        Get
            Return AppDomain.CurrentDomain.BaseDirectory
        End Get
    End Property

End Class
