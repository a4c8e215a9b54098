<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSelLicense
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

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSelLicense))
        Me.btnReg = New System.Windows.Forms.Button
        Me.lblStat = New System.Windows.Forms.Label
        Me.btnDel = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'btnReg
        '
        Me.btnReg.ForeColor = System.Drawing.Color.Blue
        Me.btnReg.Location = New System.Drawing.Point(12, 53)
        Me.btnReg.Name = "btnReg"
        Me.btnReg.Size = New System.Drawing.Size(268, 24)
        Me.btnReg.TabIndex = 0
        Me.btnReg.Text = "ライセンスキー登録してシェアウェアにアップグレードする"
        Me.btnReg.UseVisualStyleBackColor = True
        '
        'lblStat
        '
        Me.lblStat.AutoSize = True
        Me.lblStat.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStat.ForeColor = System.Drawing.Color.Black
        Me.lblStat.Location = New System.Drawing.Point(21, 20)
        Me.lblStat.Name = "lblStat"
        Me.lblStat.Size = New System.Drawing.Size(221, 15)
        Me.lblStat.TabIndex = 1
        Me.lblStat.Text = "現在、フリーウェアライセンスで使用中"
        '
        'btnDel
        '
        Me.btnDel.Location = New System.Drawing.Point(12, 83)
        Me.btnDel.Name = "btnDel"
        Me.btnDel.Size = New System.Drawing.Size(268, 24)
        Me.btnDel.TabIndex = 0
        Me.btnDel.Text = "現在のライセンスキーを解除する"
        Me.btnDel.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(113, 113)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(64, 24)
        Me.btnCancel.TabIndex = 0
        Me.btnCancel.Text = "閉じる"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'frmSelLicense
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(292, 144)
        Me.Controls.Add(Me.lblStat)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnDel)
        Me.Controls.Add(Me.btnReg)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSelLicense"
        Me.Text = "ライセンス管理"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnReg As System.Windows.Forms.Button
    Friend WithEvents lblStat As System.Windows.Forms.Label
    Friend WithEvents btnDel As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
