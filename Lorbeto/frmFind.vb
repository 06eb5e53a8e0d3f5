''' <summary>
''' The modeless Find window: its buttons ask the owner to find the next or the previous match.
''' </summary>
Public Class frmFind

    Public Event DoFind(ByVal SearchString As String, ByVal Sensitive As Boolean)
    Public Event DoPrevious(ByVal SearchString As String, ByVal Sensitive As Boolean)

    Private cLog As clsLog
    Private cLang As clsLang

    Public Sub New(ByVal Log As clsLog, ByVal Lang As clsLang)
        InitializeComponent()
        cLog = Log
        cLang = Lang
    End Sub

    Private Sub cmdNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNext.Click
        RaiseEvent DoFind(txtFind.Text, chkCase.Checked)
    End Sub

    Private Sub cmdPrevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrevious.Click
        RaiseEvent DoPrevious(txtFind.Text, chkCase.Checked)
    End Sub

End Class
