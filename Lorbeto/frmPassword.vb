''' <summary>
''' Asks for a password, masked unless ShowPassword; with Confirm it is typed twice and must match.
''' Cancel or closing the window leaves Cancelled set.
''' </summary>
Public Class frmPassword

    Public Cancelled As Boolean = True
    Public Password As String = ""
    Private Confirming As Boolean

    Public Sub New(ByVal ShowPassword As Boolean, ByVal Title As String, Optional ByVal Confirm As Boolean = False)
        InitializeComponent()
        Me.Text = Title
        If Not ShowPassword Then
            txtPassword.PasswordChar = "*"c
            txtConfirm.PasswordChar = "*"c
        End If
        Confirming = Confirm
        lblConfirm.Visible = Confirm
        txtConfirm.Visible = Confirm
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        If Confirming And txtConfirm.Text <> txtPassword.Text Then
            MsgBox("The passwords do not match.", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        Password = txtPassword.Text
        Cancelled = False
        Me.Close()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

End Class
