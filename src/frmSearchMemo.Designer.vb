<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSearchMemo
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSearchMemo))
        Me.Label1 = New System.Windows.Forms.Label
        Me.btnSearch = New System.Windows.Forms.Button
        Me.btnReSearch = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.pnlTop = New System.Windows.Forms.Panel
        Me.Label13 = New System.Windows.Forms.Label
        Me.comboxDateTo = New System.Windows.Forms.ComboBox
        Me.comboxDateFrom = New System.Windows.Forms.ComboBox
        Me.comboxTitleSub = New System.Windows.Forms.ComboBox
        Me.comboxAttachFilesAndOr = New System.Windows.Forms.ComboBox
        Me.comboxContentsAndOr = New System.Windows.Forms.ComboBox
        Me.comboxTagAndOr = New System.Windows.Forms.ComboBox
        Me.comboxTitleAndOr = New System.Windows.Forms.ComboBox
        Me.comboxDateTypeFrom = New System.Windows.Forms.ComboBox
        Me.comboxDateTypeTo = New System.Windows.Forms.ComboBox
        Me.comboxAlltags = New System.Windows.Forms.ComboBox
        Me.comboxTags = New System.Windows.Forms.ComboBox
        Me.comboxAttachFiles = New System.Windows.Forms.ComboBox
        Me.comboxContents = New System.Windows.Forms.ComboBox
        Me.comboxTitle = New System.Windows.Forms.ComboBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.lblSettingName = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.btnSaveLoadCond = New System.Windows.Forms.Button
        Me.btnClearCond = New System.Windows.Forms.Button
        Me.lvResult = New System.Windows.Forms.ListView
        Me.chTitle = New System.Windows.Forms.ColumnHeader
        Me.chCategory = New System.Windows.Forms.ColumnHeader
        Me.chCount = New System.Windows.Forms.ColumnHeader
        Me.chTags = New System.Windows.Forms.ColumnHeader
        Me.chUpdateDate = New System.Windows.Forms.ColumnHeader
        Me.chCreateDate = New System.Windows.Forms.ColumnHeader
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
        Me.tslblMess = New System.Windows.Forms.ToolStripStatusLabel
        Me.comboxTargetCateg = New System.Windows.Forms.ComboBox
        Me.pnlTop.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(111, 5)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(53, 12)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "検索文字"
        '
        'btnSearch
        '
        Me.btnSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSearch.Location = New System.Drawing.Point(524, 19)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(65, 25)
        Me.btnSearch.TabIndex = 16
        Me.btnSearch.Text = "検索"
        Me.btnSearch.UseVisualStyleBackColor = True
        '
        'btnReSearch
        '
        Me.btnReSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnReSearch.Location = New System.Drawing.Point(524, 50)
        Me.btnReSearch.Name = "btnReSearch"
        Me.btnReSearch.Size = New System.Drawing.Size(65, 25)
        Me.btnReSearch.TabIndex = 17
        Me.btnReSearch.Text = "絞込み"
        Me.btnReSearch.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.Location = New System.Drawing.Point(524, 143)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(65, 25)
        Me.btnClose.TabIndex = 19
        Me.btnClose.Text = "閉じる"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'pnlTop
        '
        Me.pnlTop.Controls.Add(Me.Label13)
        Me.pnlTop.Controls.Add(Me.comboxDateTo)
        Me.pnlTop.Controls.Add(Me.comboxDateFrom)
        Me.pnlTop.Controls.Add(Me.comboxTargetCateg)
        Me.pnlTop.Controls.Add(Me.comboxTitleSub)
        Me.pnlTop.Controls.Add(Me.comboxAttachFilesAndOr)
        Me.pnlTop.Controls.Add(Me.comboxContentsAndOr)
        Me.pnlTop.Controls.Add(Me.comboxTagAndOr)
        Me.pnlTop.Controls.Add(Me.comboxTitleAndOr)
        Me.pnlTop.Controls.Add(Me.comboxDateTypeFrom)
        Me.pnlTop.Controls.Add(Me.comboxDateTypeTo)
        Me.pnlTop.Controls.Add(Me.comboxAlltags)
        Me.pnlTop.Controls.Add(Me.comboxTags)
        Me.pnlTop.Controls.Add(Me.comboxAttachFiles)
        Me.pnlTop.Controls.Add(Me.comboxContents)
        Me.pnlTop.Controls.Add(Me.comboxTitle)
        Me.pnlTop.Controls.Add(Me.btnSearch)
        Me.pnlTop.Controls.Add(Me.Label12)
        Me.pnlTop.Controls.Add(Me.Label11)
        Me.pnlTop.Controls.Add(Me.lblSettingName)
        Me.pnlTop.Controls.Add(Me.Label7)
        Me.pnlTop.Controls.Add(Me.Label9)
        Me.pnlTop.Controls.Add(Me.Label6)
        Me.pnlTop.Controls.Add(Me.Label5)
        Me.pnlTop.Controls.Add(Me.Label4)
        Me.pnlTop.Controls.Add(Me.Label10)
        Me.pnlTop.Controls.Add(Me.Label2)
        Me.pnlTop.Controls.Add(Me.Label8)
        Me.pnlTop.Controls.Add(Me.Label3)
        Me.pnlTop.Controls.Add(Me.btnSaveLoadCond)
        Me.pnlTop.Controls.Add(Me.btnClearCond)
        Me.pnlTop.Controls.Add(Me.btnClose)
        Me.pnlTop.Controls.Add(Me.Label1)
        Me.pnlTop.Controls.Add(Me.btnReSearch)
        Me.pnlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTop.Location = New System.Drawing.Point(0, 0)
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Size = New System.Drawing.Size(599, 267)
        Me.pnlTop.TabIndex = 22
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(447, 175)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(67, 12)
        Me.Label13.TabIndex = 0
        Me.Label13.Text = "YYYYMMDD"
        '
        'comboxDateTo
        '
        Me.comboxDateTo.FormattingEnabled = True
        Me.comboxDateTo.Location = New System.Drawing.Point(350, 171)
        Me.comboxDateTo.Name = "comboxDateTo"
        Me.comboxDateTo.Size = New System.Drawing.Size(91, 20)
        Me.comboxDateTo.TabIndex = 12
        '
        'comboxDateFrom
        '
        Me.comboxDateFrom.FormattingEnabled = True
        Me.comboxDateFrom.Location = New System.Drawing.Point(169, 171)
        Me.comboxDateFrom.Name = "comboxDateFrom"
        Me.comboxDateFrom.Size = New System.Drawing.Size(91, 20)
        Me.comboxDateFrom.TabIndex = 10
        '
        'comboxTitleSub
        '
        Me.comboxTitleSub.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboxTitleSub.FormattingEnabled = True
        Me.comboxTitleSub.Items.AddRange(New Object() {"タイトル", "サブタイトル"})
        Me.comboxTitleSub.Location = New System.Drawing.Point(26, 19)
        Me.comboxTitleSub.Name = "comboxTitleSub"
        Me.comboxTitleSub.Size = New System.Drawing.Size(80, 20)
        Me.comboxTitleSub.TabIndex = 1
        '
        'comboxAttachFilesAndOr
        '
        Me.comboxAttachFilesAndOr.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboxAttachFilesAndOr.FormattingEnabled = True
        Me.comboxAttachFilesAndOr.Items.AddRange(New Object() {"AND", "OR"})
        Me.comboxAttachFilesAndOr.Location = New System.Drawing.Point(470, 134)
        Me.comboxAttachFilesAndOr.Name = "comboxAttachFilesAndOr"
        Me.comboxAttachFilesAndOr.Size = New System.Drawing.Size(47, 20)
        Me.comboxAttachFilesAndOr.TabIndex = 9
        '
        'comboxContentsAndOr
        '
        Me.comboxContentsAndOr.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboxContentsAndOr.FormattingEnabled = True
        Me.comboxContentsAndOr.Items.AddRange(New Object() {"AND", "OR"})
        Me.comboxContentsAndOr.Location = New System.Drawing.Point(470, 96)
        Me.comboxContentsAndOr.Name = "comboxContentsAndOr"
        Me.comboxContentsAndOr.Size = New System.Drawing.Size(47, 20)
        Me.comboxContentsAndOr.TabIndex = 7
        '
        'comboxTagAndOr
        '
        Me.comboxTagAndOr.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboxTagAndOr.FormattingEnabled = True
        Me.comboxTagAndOr.Items.AddRange(New Object() {"AND", "OR"})
        Me.comboxTagAndOr.Location = New System.Drawing.Point(470, 55)
        Me.comboxTagAndOr.Name = "comboxTagAndOr"
        Me.comboxTagAndOr.Size = New System.Drawing.Size(47, 20)
        Me.comboxTagAndOr.TabIndex = 5
        '
        'comboxTitleAndOr
        '
        Me.comboxTitleAndOr.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboxTitleAndOr.FormattingEnabled = True
        Me.comboxTitleAndOr.Items.AddRange(New Object() {"AND", "OR"})
        Me.comboxTitleAndOr.Location = New System.Drawing.Point(470, 19)
        Me.comboxTitleAndOr.Name = "comboxTitleAndOr"
        Me.comboxTitleAndOr.Size = New System.Drawing.Size(47, 20)
        Me.comboxTitleAndOr.TabIndex = 2
        '
        'comboxDateTypeFrom
        '
        Me.comboxDateTypeFrom.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboxDateTypeFrom.FormattingEnabled = True
        Me.comboxDateTypeFrom.Items.AddRange(New Object() {"更新日", "作成日"})
        Me.comboxDateTypeFrom.Location = New System.Drawing.Point(108, 172)
        Me.comboxDateTypeFrom.Name = "comboxDateTypeFrom"
        Me.comboxDateTypeFrom.Size = New System.Drawing.Size(59, 20)
        Me.comboxDateTypeFrom.TabIndex = 11
        '
        'comboxDateTypeTo
        '
        Me.comboxDateTypeTo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboxDateTypeTo.FormattingEnabled = True
        Me.comboxDateTypeTo.Items.AddRange(New Object() {"更新日", "作成日"})
        Me.comboxDateTypeTo.Location = New System.Drawing.Point(289, 171)
        Me.comboxDateTypeTo.Name = "comboxDateTypeTo"
        Me.comboxDateTypeTo.Size = New System.Drawing.Size(59, 20)
        Me.comboxDateTypeTo.TabIndex = 13
        '
        'comboxAlltags
        '
        Me.comboxAlltags.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboxAlltags.FormattingEnabled = True
        Me.comboxAlltags.Location = New System.Drawing.Point(316, 55)
        Me.comboxAlltags.Name = "comboxAlltags"
        Me.comboxAlltags.Size = New System.Drawing.Size(152, 20)
        Me.comboxAlltags.TabIndex = 4
        '
        'comboxTags
        '
        Me.comboxTags.FormattingEnabled = True
        Me.comboxTags.Location = New System.Drawing.Point(108, 55)
        Me.comboxTags.Name = "comboxTags"
        Me.comboxTags.Size = New System.Drawing.Size(206, 20)
        Me.comboxTags.TabIndex = 3
        '
        'comboxAttachFiles
        '
        Me.comboxAttachFiles.FormattingEnabled = True
        Me.comboxAttachFiles.Location = New System.Drawing.Point(108, 134)
        Me.comboxAttachFiles.Name = "comboxAttachFiles"
        Me.comboxAttachFiles.Size = New System.Drawing.Size(360, 20)
        Me.comboxAttachFiles.TabIndex = 8
        '
        'comboxContents
        '
        Me.comboxContents.FormattingEnabled = True
        Me.comboxContents.Location = New System.Drawing.Point(108, 96)
        Me.comboxContents.Name = "comboxContents"
        Me.comboxContents.Size = New System.Drawing.Size(360, 20)
        Me.comboxContents.TabIndex = 6
        '
        'comboxTitle
        '
        Me.comboxTitle.FormattingEnabled = True
        Me.comboxTitle.Location = New System.Drawing.Point(108, 19)
        Me.comboxTitle.Name = "comboxTitle"
        Me.comboxTitle.Size = New System.Drawing.Size(360, 20)
        Me.comboxTitle.TabIndex = 0
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(193, 157)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(29, 12)
        Me.Label12.TabIndex = 0
        Me.Label12.Text = "AND"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(193, 119)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(29, 12)
        Me.Label11.TabIndex = 0
        Me.Label11.Text = "AND"
        '
        'lblSettingName
        '
        Me.lblSettingName.AutoSize = True
        Me.lblSettingName.Location = New System.Drawing.Point(152, 239)
        Me.lblSettingName.Name = "lblSettingName"
        Me.lblSettingName.Size = New System.Drawing.Size(82, 12)
        Me.lblSettingName.TabIndex = 0
        Me.lblSettingName.Text = "lblSettingName"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(193, 81)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(29, 12)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "AND"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(325, 40)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(58, 12)
        Me.Label9.TabIndex = 0
        Me.Label9.Text = "全タグ一覧"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(193, 40)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(29, 12)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "AND"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(49, 206)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(59, 12)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "検索範囲："
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(73, 175)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(35, 12)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "日付："
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(27, 137)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(81, 12)
        Me.Label10.TabIndex = 0
        Me.Label10.Text = "添付ファイル名："
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(266, 175)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(17, 12)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "～"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(73, 99)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(35, 12)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "内容："
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(80, 58)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(28, 12)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "タグ："
        '
        'btnSaveLoadCond
        '
        Me.btnSaveLoadCond.Location = New System.Drawing.Point(13, 232)
        Me.btnSaveLoadCond.Name = "btnSaveLoadCond"
        Me.btnSaveLoadCond.Size = New System.Drawing.Size(133, 25)
        Me.btnSaveLoadCond.TabIndex = 6
        Me.btnSaveLoadCond.Text = "検索条件の呼出／保存"
        Me.btnSaveLoadCond.UseVisualStyleBackColor = True
        '
        'btnClearCond
        '
        Me.btnClearCond.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClearCond.Location = New System.Drawing.Point(524, 111)
        Me.btnClearCond.Name = "btnClearCond"
        Me.btnClearCond.Size = New System.Drawing.Size(65, 25)
        Me.btnClearCond.TabIndex = 18
        Me.btnClearCond.Text = "条件クリア"
        Me.btnClearCond.UseVisualStyleBackColor = True
        '
        'lvResult
        '
        Me.lvResult.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.chTitle, Me.chCategory, Me.chCount, Me.chTags, Me.chUpdateDate, Me.chCreateDate})
        Me.lvResult.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvResult.FullRowSelect = True
        Me.lvResult.Location = New System.Drawing.Point(0, 267)
        Me.lvResult.MultiSelect = False
        Me.lvResult.Name = "lvResult"
        Me.lvResult.Size = New System.Drawing.Size(599, 206)
        Me.lvResult.TabIndex = 23
        Me.lvResult.UseCompatibleStateImageBehavior = False
        Me.lvResult.View = System.Windows.Forms.View.Details
        '
        'chTitle
        '
        Me.chTitle.Text = "タイトル"
        Me.chTitle.Width = 196
        '
        'chCategory
        '
        Me.chCategory.Text = "分類"
        '
        'chCount
        '
        Me.chCount.Text = "合計"
        Me.chCount.Width = 50
        '
        'chTags
        '
        Me.chTags.Text = "タグ"
        Me.chTags.Width = 77
        '
        'chUpdateDate
        '
        Me.chUpdateDate.Text = "更新日"
        '
        'chCreateDate
        '
        Me.chCreateDate.Text = "作成日"
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tslblMess})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 451)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(599, 22)
        Me.StatusStrip1.TabIndex = 24
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'tslblMess
        '
        Me.tslblMess.Name = "tslblMess"
        Me.tslblMess.Size = New System.Drawing.Size(54, 17)
        Me.tslblMess.Text = "tslblMess"
        '
        'comboxTargetCateg
        '
        Me.comboxTargetCateg.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboxTargetCateg.FormattingEnabled = True
        Me.comboxTargetCateg.Location = New System.Drawing.Point(108, 203)
        Me.comboxTargetCateg.Name = "comboxTargetCateg"
        Me.comboxTargetCateg.Size = New System.Drawing.Size(240, 20)
        Me.comboxTargetCateg.TabIndex = 30
        '
        'frmSearchMemo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(599, 473)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.lvResult)
        Me.Controls.Add(Me.pnlTop)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(606, 500)
        Me.Name = "frmSearchMemo"
        Me.Text = "メモの検索"
        Me.pnlTop.ResumeLayout(False)
        Me.pnlTop.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnSearch As System.Windows.Forms.Button
    Friend WithEvents btnReSearch As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents pnlTop As System.Windows.Forms.Panel
    Friend WithEvents comboxTitle As System.Windows.Forms.ComboBox
    Friend WithEvents lvResult As System.Windows.Forms.ListView
    Friend WithEvents chTitle As System.Windows.Forms.ColumnHeader
    Friend WithEvents chTags As System.Windows.Forms.ColumnHeader
    Friend WithEvents chUpdateDate As System.Windows.Forms.ColumnHeader
    Friend WithEvents chCreateDate As System.Windows.Forms.ColumnHeader
    Friend WithEvents comboxTags As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents tslblMess As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents comboxTitleAndOr As System.Windows.Forms.ComboBox
    Friend WithEvents comboxDateTypeTo As System.Windows.Forms.ComboBox
    Friend WithEvents lblSettingName As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnSaveLoadCond As System.Windows.Forms.Button
    Friend WithEvents btnClearCond As System.Windows.Forms.Button
    Friend WithEvents comboxTitleSub As System.Windows.Forms.ComboBox
    Friend WithEvents comboxContentsAndOr As System.Windows.Forms.ComboBox
    Friend WithEvents comboxContents As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents comboxAttachFilesAndOr As System.Windows.Forms.ComboBox
    Friend WithEvents comboxDateTypeFrom As System.Windows.Forms.ComboBox
    Friend WithEvents comboxAlltags As System.Windows.Forms.ComboBox
    Friend WithEvents comboxAttachFiles As System.Windows.Forms.ComboBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents chCount As System.Windows.Forms.ColumnHeader
    Friend WithEvents comboxDateTo As System.Windows.Forms.ComboBox
    Friend WithEvents comboxDateFrom As System.Windows.Forms.ComboBox
    Friend WithEvents comboxTagAndOr As System.Windows.Forms.ComboBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents chCategory As System.Windows.Forms.ColumnHeader
    Friend WithEvents comboxTargetCateg As System.Windows.Forms.ComboBox
End Class
