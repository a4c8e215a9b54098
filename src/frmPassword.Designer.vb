<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPassword
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents tboxPass As System.Windows.Forms.TextBox
    Friend WithEvents btnOK As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label
        Me.tboxPass = New System.Windows.Forms.TextBox
        Me.btnOK = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "起動パスワードを入力してください。"
        '
        'tboxPass
        '
        Me.tboxPass.Location = New System.Drawing.Point(14, 34)
        Me.tboxPass.Name = "tboxPass"
        Me.tboxPass.PasswordChar = "*"c
        Me.tboxPass.Size = New System.Drawing.Size(200, 19)
        Me.tboxPass.TabIndex = 0
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(222, 32)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(60, 24)
        Me.btnOK.TabIndex = 1
        Me.btnOK.Text = "OK"
        '
        'frmPassword
        '
        Me.AcceptButton = Me.btnOK
        Me.ClientSize = New System.Drawing.Size(294, 68)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.tboxPass)
        Me.Controls.Add(Me.btnOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPassword"
        Me.Text = "起動パスワード"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
