<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmReplace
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmReplace))
        Me.lblMess = New System.Windows.Forms.Label
        Me.comboxReplace = New System.Windows.Forms.ComboBox
        Me.btnSearchUp = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.btnReplaceAll = New System.Windows.Forms.Button
        Me.btnReplace = New System.Windows.Forms.Button
        Me.Label3 = New System.Windows.Forms.Label
        Me.comboxSearch = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.btnSearchDown = New System.Windows.Forms.Button
        Me.cboxMatchCase = New System.Windows.Forms.CheckBox
        Me.cboxWholeWord = New System.Windows.Forms.CheckBox
        Me.SuspendLayout()
        '
        'lblMess
        '
        Me.lblMess.AutoSize = True
        Me.lblMess.Location = New System.Drawing.Point(11, 138)
        Me.lblMess.Name = "lblMess"
        Me.lblMess.Size = New System.Drawing.Size(44, 12)
        Me.lblMess.TabIndex = 39
        Me.lblMess.Text = "lblMess"
        '
        'comboxReplace
        '
        Me.comboxReplace.FormattingEnabled = True
        Me.comboxReplace.Location = New System.Drawing.Point(67, 37)
        Me.comboxReplace.Name = "comboxReplace"
        Me.comboxReplace.Size = New System.Drawing.Size(225, 20)
        Me.comboxReplace.TabIndex = 31
        '
        'btnSearchUp
        '
        Me.btnSearchUp.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSearchUp.Location = New System.Drawing.Point(304, 9)
        Me.btnSearchUp.Name = "btnSearchUp"
        Me.btnSearchUp.Size = New System.Drawing.Size(88, 25)
        Me.btnSearchUp.TabIndex = 33
        Me.btnSearchUp.Text = "上へ検索(↑)"
        Me.btnSearchUp.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.Location = New System.Drawing.Point(304, 132)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(88, 25)
        Me.btnClose.TabIndex = 35
        Me.btnClose.Text = "閉じる"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'btnReplaceAll
        '
        Me.btnReplaceAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnReplaceAll.Location = New System.Drawing.Point(304, 96)
        Me.btnReplaceAll.Name = "btnReplaceAll"
        Me.btnReplaceAll.Size = New System.Drawing.Size(88, 25)
        Me.btnReplaceAll.TabIndex = 36
        Me.btnReplaceAll.Text = "すべて置換"
        Me.btnReplaceAll.UseVisualStyleBackColor = True
        '
        'btnReplace
        '
        Me.btnReplace.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnReplace.Location = New System.Drawing.Point(304, 68)
        Me.btnReplace.Name = "btnReplace"
        Me.btnReplace.Size = New System.Drawing.Size(88, 25)
        Me.btnReplace.TabIndex = 34
        Me.btnReplace.Text = "置換"
        Me.btnReplace.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(11, 40)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(59, 12)
        Me.Label3.TabIndex = 37
        Me.Label3.Text = "置換文字："
        '
        'comboxSearch
        '
        Me.comboxSearch.FormattingEnabled = True
        Me.comboxSearch.Location = New System.Drawing.Point(67, 12)
        Me.comboxSearch.Name = "comboxSearch"
        Me.comboxSearch.Size = New System.Drawing.Size(225, 20)
        Me.comboxSearch.TabIndex = 30
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(11, 15)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(59, 12)
        Me.Label2.TabIndex = 38
        Me.Label2.Text = "検索文字："
        '
        'btnSearchDown
        '
        Me.btnSearchDown.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSearchDown.Location = New System.Drawing.Point(304, 37)
        Me.btnSearchDown.Name = "btnSearchDown"
        Me.btnSearchDown.Size = New System.Drawing.Size(88, 25)
        Me.btnSearchDown.TabIndex = 33
        Me.btnSearchDown.Text = "下へ検索(↓)"
        Me.btnSearchDown.UseVisualStyleBackColor = True
        '
        'cboxMatchCase
        '
        Me.cboxMatchCase.AutoSize = True
        Me.cboxMatchCase.Location = New System.Drawing.Point(37, 77)
        Me.cboxMatchCase.Name = "cboxMatchCase"
        Me.cboxMatchCase.Size = New System.Drawing.Size(137, 16)
        Me.cboxMatchCase.TabIndex = 40
        Me.cboxMatchCase.Text = "大文字と小文字を区別"
        Me.cboxMatchCase.UseVisualStyleBackColor = True
        '
        'cboxWholeWord
        '
        Me.cboxWholeWord.AutoSize = True
        Me.cboxWholeWord.Location = New System.Drawing.Point(37, 99)
        Me.cboxWholeWord.Name = "cboxWholeWord"
        Me.cboxWholeWord.Size = New System.Drawing.Size(190, 16)
        Me.cboxWholeWord.TabIndex = 40
        Me.cboxWholeWord.Text = "単語単位 （前後にスペース有など）"
        Me.cboxWholeWord.UseVisualStyleBackColor = True
        '
        'frmReplace
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(402, 169)
        Me.Controls.Add(Me.cboxWholeWord)
        Me.Controls.Add(Me.cboxMatchCase)
        Me.Controls.Add(Me.lblMess)
        Me.Controls.Add(Me.comboxReplace)
        Me.Controls.Add(Me.btnSearchDown)
        Me.Controls.Add(Me.btnSearchUp)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnReplaceAll)
        Me.Controls.Add(Me.btnReplace)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.comboxSearch)
        Me.Controls.Add(Me.Label2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmReplace"
        Me.Text = "文字の置換"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblMess As System.Windows.Forms.Label
    Friend WithEvents comboxReplace As System.Windows.Forms.ComboBox
    Friend WithEvents btnSearchUp As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnReplaceAll As System.Windows.Forms.Button
    Friend WithEvents btnReplace As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents comboxSearch As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnSearchDown As System.Windows.Forms.Button
    Friend WithEvents cboxMatchCase As System.Windows.Forms.CheckBox
    Friend WithEvents cboxWholeWord As System.Windows.Forms.CheckBox
End Class
