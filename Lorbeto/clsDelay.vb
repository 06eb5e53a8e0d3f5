''' <summary>
''' Helpers that let waiting code keep the program's forms answering.
''' </summary>
Public Class clsDelay

    Public Sub DoEvents()
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Waits, keeping the forms answering.
    ''' </summary>
    Public Sub Delay(ByVal Seconds As Double)
        Dim Until As Date = Now.AddSeconds(Seconds)
        Do While Now < Until
            Application.DoEvents()
            ' The 50 ms sleep between pumps stops the wait from spinning the processor.
            Threading.Thread.Sleep(50)
        Loop
    End Sub

End Class
