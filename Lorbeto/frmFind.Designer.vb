<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFind
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.txtFind = New System.Windows.Forms.TextBox
        Me.chkCase = New System.Windows.Forms.CheckBox
        Me.cmdNext = New System.Windows.Forms.Button
        Me.cmdPrevious = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'txtFind
        '
        Me.txtFind.Location = New System.Drawing.Point(12, 12)
        Me.txtFind.Size = New System.Drawing.Size(260, 22)
        Me.txtFind.TabIndex = 0
        '
        'chkCase
        '
        Me.chkCase.Location = New System.Drawing.Point(12, 44)
        Me.chkCase.Size = New System.Drawing.Size(120, 24)
        Me.chkCase.TabIndex = 1
        Me.chkCase.Text = "Match case"
        '
        'cmdNext
        '
        Me.cmdNext.Location = New System.Drawing.Point(12, 76)
        Me.cmdNext.Size = New System.Drawing.Size(125, 28)
        Me.cmdNext.TabIndex = 2
        Me.cmdNext.Text = "Find Next"
        '
        'cmdPrevious
        '
        Me.cmdPrevious.Location = New System.Drawing.Point(147, 76)
        Me.cmdPrevious.Size = New System.Drawing.Size(125, 28)
        Me.cmdPrevious.TabIndex = 3
        Me.cmdPrevious.Text = "Find Previous"
        '
        'frmFind
        '
        Me.AcceptButton = Me.cmdNext
        Me.ClientSize = New System.Drawing.Size(284, 116)
        Me.Controls.Add(Me.txtFind)
        Me.Controls.Add(Me.chkCase)
        Me.Controls.Add(Me.cmdNext)
        Me.Controls.Add(Me.cmdPrevious)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.ShowInTaskbar = False
        Me.Text = "Find"
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
    Friend WithEvents txtFind As System.Windows.Forms.TextBox
    Friend WithEvents chkCase As System.Windows.Forms.CheckBox
    Friend WithEvents cmdNext As System.Windows.Forms.Button
    Friend WithEvents cmdPrevious As System.Windows.Forms.Button
End Class
