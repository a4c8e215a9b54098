<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRegKey
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents tboxKey As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents tboxMail As System.Windows.Forms.TextBox
    Friend WithEvents btnReg As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label
        Me.tboxKey = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.tboxMail = New System.Windows.Forms.TextBox
        Me.btnReg = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "ライセンスキー："
        '
        'tboxKey
        '
        Me.tboxKey.Location = New System.Drawing.Point(110, 9)
        Me.tboxKey.Name = "tboxKey"
        Me.tboxKey.Size = New System.Drawing.Size(240, 19)
        Me.tboxKey.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 38)
        Me.Label2.Name = "Label2"
        Me.Label2.Text = "メールアドレス："
        '
        'tboxMail
        '
        Me.tboxMail.Location = New System.Drawing.Point(110, 35)
        Me.tboxMail.Name = "tboxMail"
        Me.tboxMail.Size = New System.Drawing.Size(240, 19)
        Me.tboxMail.TabIndex = 1
        '
        'btnReg
        '
        Me.btnReg.Location = New System.Drawing.Point(196, 66)
        Me.btnReg.Name = "btnReg"
        Me.btnReg.Size = New System.Drawing.Size(74, 24)
        Me.btnReg.TabIndex = 2
        Me.btnReg.Text = "登録"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(276, 66)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(74, 24)
        Me.btnCancel.TabIndex = 3
        Me.btnCancel.Text = "キャンセル"
        '
        'frmRegKey
        '
        Me.AcceptButton = Me.btnReg
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(362, 102)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.tboxKey)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.tboxMail)
        Me.Controls.Add(Me.btnReg)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmRegKey"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "ライセンスキーの登録"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
