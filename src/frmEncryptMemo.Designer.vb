<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEncryptMemo
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEncryptMemo))
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.tboxKeyNew2 = New System.Windows.Forms.TextBox
        Me.tboxKeyNew = New System.Windows.Forms.TextBox
        Me.tboxKeyCur = New System.Windows.Forms.TextBox
        Me.lblKeyNew = New System.Windows.Forms.Label
        Me.lblKeyCur = New System.Windows.Forms.Label
        Me.lblKeyNew2 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.lblTitle = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.Location = New System.Drawing.Point(149, 138)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(65, 25)
        Me.btnOK.TabIndex = 21
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.Location = New System.Drawing.Point(220, 138)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(65, 25)
        Me.btnCancel.TabIndex = 21
        Me.btnCancel.Text = "ｷｬﾝｾﾙ"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'tboxKeyNew2
        '
        Me.tboxKeyNew2.Location = New System.Drawing.Point(141, 89)
        Me.tboxKeyNew2.Name = "tboxKeyNew2"
        Me.tboxKeyNew2.Size = New System.Drawing.Size(133, 19)
        Me.tboxKeyNew2.TabIndex = 28
        Me.tboxKeyNew2.UseSystemPasswordChar = True
        '
        'tboxKeyNew
        '
        Me.tboxKeyNew.Location = New System.Drawing.Point(141, 64)
        Me.tboxKeyNew.Name = "tboxKeyNew"
        Me.tboxKeyNew.Size = New System.Drawing.Size(133, 19)
        Me.tboxKeyNew.TabIndex = 28
        Me.tboxKeyNew.UseSystemPasswordChar = True
        '
        'tboxKeyCur
        '
        Me.tboxKeyCur.Location = New System.Drawing.Point(141, 39)
        Me.tboxKeyCur.Name = "tboxKeyCur"
        Me.tboxKeyCur.Size = New System.Drawing.Size(133, 19)
        Me.tboxKeyCur.TabIndex = 27
        Me.tboxKeyCur.UseSystemPasswordChar = True
        '
        'lblKeyNew
        '
        Me.lblKeyNew.AutoSize = True
        Me.lblKeyNew.Location = New System.Drawing.Point(28, 67)
        Me.lblKeyNew.Name = "lblKeyNew"
        Me.lblKeyNew.Size = New System.Drawing.Size(113, 12)
        Me.lblKeyNew.TabIndex = 30
        Me.lblKeyNew.Text = "新しい起動パスワード："
        '
        'lblKeyCur
        '
        Me.lblKeyCur.AutoSize = True
        Me.lblKeyCur.Location = New System.Drawing.Point(28, 42)
        Me.lblKeyCur.Name = "lblKeyCur"
        Me.lblKeyCur.Size = New System.Drawing.Size(116, 12)
        Me.lblKeyCur.TabIndex = 30
        Me.lblKeyCur.Text = "現在の起動パスワード："
        '
        'lblKeyNew2
        '
        Me.lblKeyNew2.AutoSize = True
        Me.lblKeyNew2.Location = New System.Drawing.Point(28, 92)
        Me.lblKeyNew2.Name = "lblKeyNew2"
        Me.lblKeyNew2.Size = New System.Drawing.Size(47, 12)
        Me.lblKeyNew2.TabIndex = 29
        Me.lblKeyNew2.Text = "再入力："
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label6.Location = New System.Drawing.Point(144, 111)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(130, 11)
        Me.Label6.TabIndex = 31
        Me.Label6.Text = "半角英数記号、４文字以上"
        '
        'lblTitle
        '
        Me.lblTitle.AutoSize = True
        Me.lblTitle.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTitle.Location = New System.Drawing.Point(16, 13)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(95, 12)
        Me.lblTitle.TabIndex = 30
        Me.lblTitle.Text = "暗号化キーの登録"
        '
        'frmEncryptMemo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(297, 175)
        Me.Controls.Add(Me.tboxKeyNew2)
        Me.Controls.Add(Me.tboxKeyNew)
        Me.Controls.Add(Me.tboxKeyCur)
        Me.Controls.Add(Me.lblKeyNew)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.lblKeyCur)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.lblKeyNew2)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.Label6)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmEncryptMemo"
        Me.Text = "メモの暗号化"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents tboxKeyNew2 As System.Windows.Forms.TextBox
    Friend WithEvents tboxKeyNew As System.Windows.Forms.TextBox
    Friend WithEvents tboxKeyCur As System.Windows.Forms.TextBox
    Friend WithEvents lblKeyNew As System.Windows.Forms.Label
    Friend WithEvents lblKeyCur As System.Windows.Forms.Label
    Friend WithEvents lblKeyNew2 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lblTitle As System.Windows.Forms.Label
End Class
