<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSearch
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSearch))
        Me.comboxFindText = New System.Windows.Forms.ComboBox
        Me.btnSearchUp = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.lblMess = New System.Windows.Forms.Label
        Me.btnSearchDown = New System.Windows.Forms.Button
        Me.comboxFindText2 = New System.Windows.Forms.ComboBox
        Me.rbtnRegSearch = New System.Windows.Forms.RadioButton
        Me.rbtnStdSearch = New System.Windows.Forms.RadioButton
        Me.cboxWholeWord = New System.Windows.Forms.CheckBox
        Me.cboxMatchCase = New System.Windows.Forms.CheckBox
        Me.SuspendLayout()
        '
        'comboxFindText
        '
        Me.comboxFindText.FormattingEnabled = True
        Me.comboxFindText.Location = New System.Drawing.Point(85, 12)
        Me.comboxFindText.Name = "comboxFindText"
        Me.comboxFindText.Size = New System.Drawing.Size(225, 20)
        Me.comboxFindText.TabIndex = 0
        '
        'btnSearchUp
        '
        Me.btnSearchUp.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSearchUp.Location = New System.Drawing.Point(316, 9)
        Me.btnSearchUp.Name = "btnSearchUp"
        Me.btnSearchUp.Size = New System.Drawing.Size(88, 25)
        Me.btnSearchUp.TabIndex = 22
        Me.btnSearchUp.Text = "上へ検索(↑)"
        Me.btnSearchUp.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.Location = New System.Drawing.Point(316, 113)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(88, 25)
        Me.btnClose.TabIndex = 22
        Me.btnClose.Text = "閉じる"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'lblMess
        '
        Me.lblMess.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblMess.AutoSize = True
        Me.lblMess.Location = New System.Drawing.Point(12, 121)
        Me.lblMess.Name = "lblMess"
        Me.lblMess.Size = New System.Drawing.Size(44, 12)
        Me.lblMess.TabIndex = 25
        Me.lblMess.Text = "lblMess"
        '
        'btnSearchDown
        '
        Me.btnSearchDown.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSearchDown.Location = New System.Drawing.Point(316, 37)
        Me.btnSearchDown.Name = "btnSearchDown"
        Me.btnSearchDown.Size = New System.Drawing.Size(88, 25)
        Me.btnSearchDown.TabIndex = 22
        Me.btnSearchDown.Text = "下へ検索(↓)"
        Me.btnSearchDown.UseVisualStyleBackColor = True
        '
        'comboxFindText2
        '
        Me.comboxFindText2.FormattingEnabled = True
        Me.comboxFindText2.Location = New System.Drawing.Point(85, 40)
        Me.comboxFindText2.Name = "comboxFindText2"
        Me.comboxFindText2.Size = New System.Drawing.Size(225, 20)
        Me.comboxFindText2.TabIndex = 0
        '
        'rbtnRegSearch
        '
        Me.rbtnRegSearch.AutoSize = True
        Me.rbtnRegSearch.Checked = True
        Me.rbtnRegSearch.Location = New System.Drawing.Point(12, 13)
        Me.rbtnRegSearch.Name = "rbtnRegSearch"
        Me.rbtnRegSearch.Size = New System.Drawing.Size(77, 16)
        Me.rbtnRegSearch.TabIndex = 26
        Me.rbtnRegSearch.TabStop = True
        Me.rbtnRegSearch.Text = "通常検索："
        Me.rbtnRegSearch.UseVisualStyleBackColor = True
        '
        'rbtnStdSearch
        '
        Me.rbtnStdSearch.AutoSize = True
        Me.rbtnStdSearch.Location = New System.Drawing.Point(12, 41)
        Me.rbtnStdSearch.Name = "rbtnStdSearch"
        Me.rbtnStdSearch.Size = New System.Drawing.Size(77, 16)
        Me.rbtnStdSearch.TabIndex = 26
        Me.rbtnStdSearch.Text = "定番検索："
        Me.rbtnStdSearch.UseVisualStyleBackColor = True
        '
        'cboxWholeWord
        '
        Me.cboxWholeWord.AutoSize = True
        Me.cboxWholeWord.Location = New System.Drawing.Point(85, 97)
        Me.cboxWholeWord.Name = "cboxWholeWord"
        Me.cboxWholeWord.Size = New System.Drawing.Size(190, 16)
        Me.cboxWholeWord.TabIndex = 42
        Me.cboxWholeWord.Text = "単語単位 （前後にスペース有など）"
        Me.cboxWholeWord.UseVisualStyleBackColor = True
        '
        'cboxMatchCase
        '
        Me.cboxMatchCase.AutoSize = True
        Me.cboxMatchCase.Location = New System.Drawing.Point(85, 75)
        Me.cboxMatchCase.Name = "cboxMatchCase"
        Me.cboxMatchCase.Size = New System.Drawing.Size(137, 16)
        Me.cboxMatchCase.TabIndex = 41
        Me.cboxMatchCase.Text = "大文字と小文字を区別"
        Me.cboxMatchCase.UseVisualStyleBackColor = True
        '
        'frmSearch
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(416, 150)
        Me.Controls.Add(Me.cboxWholeWord)
        Me.Controls.Add(Me.cboxMatchCase)
        Me.Controls.Add(Me.comboxFindText)
        Me.Controls.Add(Me.comboxFindText2)
        Me.Controls.Add(Me.rbtnStdSearch)
        Me.Controls.Add(Me.rbtnRegSearch)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnSearchDown)
        Me.Controls.Add(Me.btnSearchUp)
        Me.Controls.Add(Me.lblMess)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSearch"
        Me.Text = "文字の検索"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents comboxFindText As System.Windows.Forms.ComboBox
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents lblMess As System.Windows.Forms.Label
    Friend WithEvents btnSearchUp As System.Windows.Forms.Button
    Friend WithEvents btnSearchDown As System.Windows.Forms.Button
    Friend WithEvents comboxFindText2 As System.Windows.Forms.ComboBox
    Friend WithEvents rbtnRegSearch As System.Windows.Forms.RadioButton
    Friend WithEvents rbtnStdSearch As System.Windows.Forms.RadioButton
    Friend WithEvents cboxWholeWord As System.Windows.Forms.CheckBox
    Friend WithEvents cboxMatchCase As System.Windows.Forms.CheckBox
End Class
