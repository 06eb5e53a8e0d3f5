<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUpdater
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblVersion = New System.Windows.Forms.Label
        Me.txtDetails = New System.Windows.Forms.TextBox
        Me.cmdDownload = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lblVersion
        '
        Me.lblVersion.Location = New System.Drawing.Point(12, 12)
        Me.lblVersion.Size = New System.Drawing.Size(400, 20)
        '
        'txtDetails
        '
        Me.txtDetails.Location = New System.Drawing.Point(12, 40)
        Me.txtDetails.Multiline = True
        Me.txtDetails.ReadOnly = True
        Me.txtDetails.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtDetails.Size = New System.Drawing.Size(400, 180)
        '
        'cmdDownload
        '
        Me.cmdDownload.Location = New System.Drawing.Point(302, 230)
        Me.cmdDownload.Size = New System.Drawing.Size(110, 28)
        Me.cmdDownload.TabIndex = 0
        Me.cmdDownload.Text = "Download"
        '
        'frmUpdater
        '
        Me.ClientSize = New System.Drawing.Size(424, 270)
        Me.Controls.Add(Me.lblVersion)
        Me.Controls.Add(Me.txtDetails)
        Me.Controls.Add(Me.cmdDownload)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Update"
        Me.ResumeLayout(False)
    End Sub
    Friend WithEvents lblVersion As System.Windows.Forms.Label
    Friend WithEvents txtDetails As System.Windows.Forms.TextBox
    Friend WithEvents cmdDownload As System.Windows.Forms.Button
End Class
