''' <summary>
''' Removes every double-quote character from a string.
''' </summary>
Public Class clsText

    Public Function StripDblQuotes(ByVal Text As String) As String
        Return Text.Replace("""", "")
    End Function

End Class
