<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAppendMemo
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
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAppendMemo))
        Me.btnOK = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.comboxCateg = New System.Windows.Forms.ComboBox()
        Me.lvMemos = New System.Windows.Forms.ListView()
        Me.ch_Title = New System.Windows.Forms.ColumnHeader()
        Me.ch_Categ = New System.Windows.Forms.ColumnHeader()
        Me.ch_UpdateDate = New System.Windows.Forms.ColumnHeader()
        Me.ch_CreateDate = New System.Windows.Forms.ColumnHeader()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.pnlTop = New System.Windows.Forms.Panel()
        Me.ch_filePath = New System.Windows.Forms.ColumnHeader()
        Me.pnlTop.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(279, 31)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(65, 25)
        Me.btnOK.TabIndex = 5
        Me.btnOK.Text = "OK"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(14, 37)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(35, 12)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "分類："
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(166, 12)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "連結したいメモを選択してください。"
        '
        'comboxCateg
        '
        Me.comboxCateg.FormattingEnabled = True
        Me.comboxCateg.Location = New System.Drawing.Point(46, 34)
        Me.comboxCateg.Name = "comboxCateg"
        Me.comboxCateg.Size = New System.Drawing.Size(226, 20)
        Me.comboxCateg.TabIndex = 7
        '
        'lvMemos
        '
        Me.lvMemos.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ch_Title, Me.ch_Categ, Me.ch_UpdateDate, Me.ch_CreateDate, Me.ch_filePath})
        Me.lvMemos.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvMemos.FullRowSelect = True
        Me.lvMemos.Location = New System.Drawing.Point(0, 82)
        Me.lvMemos.MultiSelect = False
        Me.lvMemos.Name = "lvMemos"
        Me.lvMemos.Size = New System.Drawing.Size(427, 156)
        Me.lvMemos.TabIndex = 8
        Me.lvMemos.UseCompatibleStateImageBehavior = False
        Me.lvMemos.View = System.Windows.Forms.View.Details
        '
        'ch_Title
        '
        Me.ch_Title.Text = "タイトル"
        Me.ch_Title.Width = 120
        '
        'ch_Categ
        '
        Me.ch_Categ.Text = "分類：タグ"
        Me.ch_Categ.Width = 130
        '
        'ch_UpdateDate
        '
        Me.ch_UpdateDate.Text = "更新日"
        Me.ch_UpdateDate.Width = 73
        '
        'ch_CreateDate
        '
        Me.ch_CreateDate.Text = "作成日"
        Me.ch_CreateDate.Width = 73
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(15, 65)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(52, 12)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "メモ一覧："
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(350, 31)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(65, 25)
        Me.btnCancel.TabIndex = 5
        Me.btnCancel.Text = "ｷｬﾝｾﾙ"
        '
        'pnlTop
        '
        Me.pnlTop.Controls.Add(Me.comboxCateg)
        Me.pnlTop.Controls.Add(Me.Label3)
        Me.pnlTop.Controls.Add(Me.btnCancel)
        Me.pnlTop.Controls.Add(Me.btnOK)
        Me.pnlTop.Controls.Add(Me.Label2)
        Me.pnlTop.Controls.Add(Me.Label1)
        Me.pnlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTop.Location = New System.Drawing.Point(0, 0)
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Size = New System.Drawing.Size(427, 82)
        Me.pnlTop.TabIndex = 9
        '
        'ch_filePath
        '
        Me.ch_filePath.Text = "ファイルパス"
        '
        'frmAppendMemo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(427, 238)
        Me.Controls.Add(Me.lvMemos)
        Me.Controls.Add(Me.pnlTop)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(435, 265)
        Me.Name = "frmAppendMemo"
        Me.Text = "他のメモを後に連結"
        Me.pnlTop.ResumeLayout(False)
        Me.pnlTop.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents comboxCateg As System.Windows.Forms.ComboBox
    Friend WithEvents lvMemos As System.Windows.Forms.ListView
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents ch_Title As System.Windows.Forms.ColumnHeader
    Friend WithEvents ch_Categ As System.Windows.Forms.ColumnHeader
    Friend WithEvents ch_UpdateDate As System.Windows.Forms.ColumnHeader
    Friend WithEvents ch_CreateDate As System.Windows.Forms.ColumnHeader
    Friend WithEvents pnlTop As System.Windows.Forms.Panel
    Friend WithEvents ch_filePath As System.Windows.Forms.ColumnHeader
End Class
