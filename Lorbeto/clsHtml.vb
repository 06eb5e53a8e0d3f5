Public Class clsHtml

    Private cLog As clsLog

    Public Sub New(ByVal Log As clsLog)
        cLog = Log
    End Sub

    ''' <summary>
    ''' Words are runs of characters between white space.
    ''' </summary>
    Public Function CalcWordCount(ByVal Text As String) As Long
        Return Text.Split(CType(Nothing, Char()), StringSplitOptions.RemoveEmptyEntries).Length
    End Function

End Class
