''' <summary>
''' Shows the stored seconds and word-count settings for editing, and corrects out-of-range entries
''' both on load and before saving, so only corrected values are written to cSettings.
''' </summary>
Public Class frmSettings

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        MakeSaneValues()
        cSettings.sSet("Seconds", Val(txtSeconds.Text))
        cSettings.sSet("Words", Val(txtWords.Text))
        Me.Close()
        cDelay.DoEvents()
    End Sub

    Private Sub frmSettings_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtSeconds.Text = Format(cSettings.sGet("Seconds", DefaultSeconds))
        txtWords.Text = Format(cSettings.sGet("Words", DefaultWords))

        MakeSaneValues()
    End Sub

    Private Sub MakeSaneValues()
        If Val(txtSeconds.Text) < MinSeconds Then txtSeconds.Text = Format(MinSeconds)
        ' Val returns 0 for non-numeric text, so an entry such as "abc" resets the word count to
        ' 500.
        If Val(txtWords.Text) <= 0 Then txtWords.Text = Format(DefaultWords)
    End Sub
End Class
