<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOption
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmOption))
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.tpBase = New System.Windows.Forms.TabPage
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.cboxAutoIndent = New System.Windows.Forms.CheckBox
        Me.tboxTabNum = New System.Windows.Forms.TextBox
        Me.cboxTabToSpace = New System.Windows.Forms.CheckBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.comboxLVView = New System.Windows.Forms.ComboBox
        Me.lblLVView = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.cboxFold = New System.Windows.Forms.CheckBox
        Me.cboxOpenLastMemo = New System.Windows.Forms.CheckBox
        Me.cboxAutoPos = New System.Windows.Forms.CheckBox
        Me.tpSecurity = New System.Windows.Forms.TabPage
        Me.btnSetStartPass = New System.Windows.Forms.Button
        Me.lblSecMess = New System.Windows.Forms.Label
        Me.cboxStartPass = New System.Windows.Forms.CheckBox
        Me.tpTemplate1 = New System.Windows.Forms.TabPage
        Me.tboxTemplate2 = New System.Windows.Forms.TextBox
        Me.tboxTemplate1 = New System.Windows.Forms.TextBox
        Me.cboxAutoInsertTemp = New System.Windows.Forms.CheckBox
        Me.tboxAutoInsertTemp = New System.Windows.Forms.TextBox
        Me.comboxDateFormat = New System.Windows.Forms.ComboBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.tpEncode = New System.Windows.Forms.TabPage
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.comboxEncOut = New System.Windows.Forms.ComboBox
        Me.comboxEncIn = New System.Windows.Forms.ComboBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.tpCustomize = New System.Windows.Forms.TabPage
        Me.btnMemoBackColor = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.btnTabTextColor = New System.Windows.Forms.Button
        Me.TabCon1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.btnTabBackColor = New System.Windows.Forms.Button
        Me.TabControl1.SuspendLayout()
        Me.tpBase.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.tpSecurity.SuspendLayout()
        Me.tpTemplate1.SuspendLayout()
        Me.tpEncode.SuspendLayout()
        Me.tpCustomize.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TabCon1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.Location = New System.Drawing.Point(333, 300)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(65, 25)
        Me.btnCancel.TabIndex = 21
        Me.btnCancel.Text = "ｷｬﾝｾﾙ"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.Location = New System.Drawing.Point(261, 300)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(65, 25)
        Me.btnOK.TabIndex = 20
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.tpBase)
        Me.TabControl1.Controls.Add(Me.tpSecurity)
        Me.TabControl1.Controls.Add(Me.tpTemplate1)
        Me.TabControl1.Controls.Add(Me.tpEncode)
        Me.TabControl1.Controls.Add(Me.tpCustomize)
        Me.TabControl1.Location = New System.Drawing.Point(3, 8)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(404, 280)
        Me.TabControl1.TabIndex = 22
        '
        'tpBase
        '
        Me.tpBase.Controls.Add(Me.GroupBox4)
        Me.tpBase.Controls.Add(Me.comboxLVView)
        Me.tpBase.Controls.Add(Me.lblLVView)
        Me.tpBase.Controls.Add(Me.GroupBox2)
        Me.tpBase.Location = New System.Drawing.Point(4, 22)
        Me.tpBase.Name = "tpBase"
        Me.tpBase.Padding = New System.Windows.Forms.Padding(3)
        Me.tpBase.Size = New System.Drawing.Size(396, 254)
        Me.tpBase.TabIndex = 0
        Me.tpBase.Text = "基本"
        Me.tpBase.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.cboxAutoIndent)
        Me.GroupBox4.Controls.Add(Me.tboxTabNum)
        Me.GroupBox4.Controls.Add(Me.cboxTabToSpace)
        Me.GroupBox4.Controls.Add(Me.Label8)
        Me.GroupBox4.Location = New System.Drawing.Point(20, 144)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(360, 100)
        Me.GroupBox4.TabIndex = 25
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "インデント（字下げ）"
        '
        'cboxAutoIndent
        '
        Me.cboxAutoIndent.AutoSize = True
        Me.cboxAutoIndent.Checked = True
        Me.cboxAutoIndent.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cboxAutoIndent.Location = New System.Drawing.Point(15, 22)
        Me.cboxAutoIndent.Name = "cboxAutoIndent"
        Me.cboxAutoIndent.Size = New System.Drawing.Size(96, 16)
        Me.cboxAutoIndent.TabIndex = 24
        Me.cboxAutoIndent.Text = "オートインデント"
        Me.cboxAutoIndent.UseVisualStyleBackColor = True
        '
        'tboxTabNum
        '
        Me.tboxTabNum.Location = New System.Drawing.Point(126, 69)
        Me.tboxTabNum.Name = "tboxTabNum"
        Me.tboxTabNum.Size = New System.Drawing.Size(33, 19)
        Me.tboxTabNum.TabIndex = 25
        Me.tboxTabNum.Text = "4"
        Me.tboxTabNum.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cboxTabToSpace
        '
        Me.cboxTabToSpace.AutoSize = True
        Me.cboxTabToSpace.Checked = True
        Me.cboxTabToSpace.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cboxTabToSpace.Location = New System.Drawing.Point(15, 44)
        Me.cboxTabToSpace.Name = "cboxTabToSpace"
        Me.cboxTabToSpace.Size = New System.Drawing.Size(121, 16)
        Me.cboxTabToSpace.TabIndex = 23
        Me.cboxTabToSpace.Text = "タブをスペースに置換"
        Me.cboxTabToSpace.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(13, 72)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(117, 12)
        Me.Label8.TabIndex = 26
        Me.Label8.Text = "タブでのインデント桁数："
        '
        'comboxLVView
        '
        Me.comboxLVView.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboxLVView.FormattingEnabled = True
        Me.comboxLVView.Items.AddRange(New Object() {"大きなアイコン", "小さなアイコン", "詳細", "リスト", "タイル"})
        Me.comboxLVView.Location = New System.Drawing.Point(124, 15)
        Me.comboxLVView.Name = "comboxLVView"
        Me.comboxLVView.Size = New System.Drawing.Size(170, 20)
        Me.comboxLVView.TabIndex = 24
        '
        'lblLVView
        '
        Me.lblLVView.AutoSize = True
        Me.lblLVView.Location = New System.Drawing.Point(18, 18)
        Me.lblLVView.Name = "lblLVView"
        Me.lblLVView.Size = New System.Drawing.Size(110, 12)
        Me.lblLVView.TabIndex = 23
        Me.lblLVView.Text = "メモ一覧の表示形式："
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.cboxFold)
        Me.GroupBox2.Controls.Add(Me.cboxOpenLastMemo)
        Me.GroupBox2.Controls.Add(Me.cboxAutoPos)
        Me.GroupBox2.Location = New System.Drawing.Point(20, 43)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(360, 90)
        Me.GroupBox2.TabIndex = 23
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "メモの内容表示"
        '
        'cboxFold
        '
        Me.cboxFold.AutoSize = True
        Me.cboxFold.Checked = True
        Me.cboxFold.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cboxFold.Location = New System.Drawing.Point(15, 18)
        Me.cboxFold.Name = "cboxFold"
        Me.cboxFold.Size = New System.Drawing.Size(144, 16)
        Me.cboxFold.TabIndex = 11
        Me.cboxFold.Text = "長い行は右端で折り返す"
        Me.cboxFold.UseVisualStyleBackColor = True
        '
        'cboxOpenLastMemo
        '
        Me.cboxOpenLastMemo.AutoSize = True
        Me.cboxOpenLastMemo.Location = New System.Drawing.Point(15, 62)
        Me.cboxOpenLastMemo.Name = "cboxOpenLastMemo"
        Me.cboxOpenLastMemo.Size = New System.Drawing.Size(195, 16)
        Me.cboxOpenLastMemo.TabIndex = 12
        Me.cboxOpenLastMemo.Text = "起動時、最後に開いていたメモを開く"
        Me.cboxOpenLastMemo.UseVisualStyleBackColor = True
        '
        'cboxAutoPos
        '
        Me.cboxAutoPos.AutoSize = True
        Me.cboxAutoPos.Checked = True
        Me.cboxAutoPos.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cboxAutoPos.Location = New System.Drawing.Point(15, 40)
        Me.cboxAutoPos.Name = "cboxAutoPos"
        Me.cboxAutoPos.Size = New System.Drawing.Size(153, 16)
        Me.cboxAutoPos.TabIndex = 12
        Me.cboxAutoPos.Text = "以前のカーソル位置を再現"
        Me.cboxAutoPos.UseVisualStyleBackColor = True
        '
        'tpSecurity
        '
        Me.tpSecurity.Controls.Add(Me.btnSetStartPass)
        Me.tpSecurity.Controls.Add(Me.lblSecMess)
        Me.tpSecurity.Controls.Add(Me.cboxStartPass)
        Me.tpSecurity.Location = New System.Drawing.Point(4, 22)
        Me.tpSecurity.Name = "tpSecurity"
        Me.tpSecurity.Size = New System.Drawing.Size(396, 254)
        Me.tpSecurity.TabIndex = 5
        Me.tpSecurity.Text = "セキュリティ"
        Me.tpSecurity.UseVisualStyleBackColor = True
        '
        'btnSetStartPass
        '
        Me.btnSetStartPass.Location = New System.Drawing.Point(174, 19)
        Me.btnSetStartPass.Name = "btnSetStartPass"
        Me.btnSetStartPass.Size = New System.Drawing.Size(109, 22)
        Me.btnSetStartPass.TabIndex = 5
        Me.btnSetStartPass.Text = "パスワード設定..."
        Me.btnSetStartPass.UseVisualStyleBackColor = True
        '
        'lblSecMess
        '
        Me.lblSecMess.AutoSize = True
        Me.lblSecMess.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSecMess.Location = New System.Drawing.Point(27, 66)
        Me.lblSecMess.Name = "lblSecMess"
        Me.lblSecMess.Size = New System.Drawing.Size(268, 12)
        Me.lblSecMess.TabIndex = 2
        Me.lblSecMess.Text = "個々のメモには、暗号化用のパスワードが設定できます。"
        Me.lblSecMess.Visible = False
        '
        'cboxStartPass
        '
        Me.cboxStartPass.AutoSize = True
        Me.cboxStartPass.Location = New System.Drawing.Point(29, 22)
        Me.cboxStartPass.Name = "cboxStartPass"
        Me.cboxStartPass.Size = New System.Drawing.Size(128, 16)
        Me.cboxStartPass.TabIndex = 4
        Me.cboxStartPass.Text = "起動パスワードを使用"
        Me.cboxStartPass.UseVisualStyleBackColor = True
        '
        'tpTemplate1
        '
        Me.tpTemplate1.Controls.Add(Me.tboxTemplate2)
        Me.tpTemplate1.Controls.Add(Me.tboxTemplate1)
        Me.tpTemplate1.Controls.Add(Me.cboxAutoInsertTemp)
        Me.tpTemplate1.Controls.Add(Me.tboxAutoInsertTemp)
        Me.tpTemplate1.Controls.Add(Me.comboxDateFormat)
        Me.tpTemplate1.Controls.Add(Me.Label9)
        Me.tpTemplate1.Controls.Add(Me.Label6)
        Me.tpTemplate1.Controls.Add(Me.Label7)
        Me.tpTemplate1.Location = New System.Drawing.Point(4, 22)
        Me.tpTemplate1.Name = "tpTemplate1"
        Me.tpTemplate1.Size = New System.Drawing.Size(396, 254)
        Me.tpTemplate1.TabIndex = 4
        Me.tpTemplate1.Text = "定型文挿入"
        Me.tpTemplate1.UseVisualStyleBackColor = True
        '
        'tboxTemplate2
        '
        Me.tboxTemplate2.AcceptsReturn = True
        Me.tboxTemplate2.AcceptsTab = True
        Me.tboxTemplate2.Location = New System.Drawing.Point(9, 162)
        Me.tboxTemplate2.Multiline = True
        Me.tboxTemplate2.Name = "tboxTemplate2"
        Me.tboxTemplate2.Size = New System.Drawing.Size(382, 60)
        Me.tboxTemplate2.TabIndex = 1
        Me.tboxTemplate2.WordWrap = False
        '
        'tboxTemplate1
        '
        Me.tboxTemplate1.AcceptsReturn = True
        Me.tboxTemplate1.AcceptsTab = True
        Me.tboxTemplate1.Location = New System.Drawing.Point(9, 90)
        Me.tboxTemplate1.Multiline = True
        Me.tboxTemplate1.Name = "tboxTemplate1"
        Me.tboxTemplate1.Size = New System.Drawing.Size(382, 44)
        Me.tboxTemplate1.TabIndex = 1
        Me.tboxTemplate1.WordWrap = False
        '
        'cboxAutoInsertTemp
        '
        Me.cboxAutoInsertTemp.AutoSize = True
        Me.cboxAutoInsertTemp.Checked = True
        Me.cboxAutoInsertTemp.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cboxAutoInsertTemp.Location = New System.Drawing.Point(9, 3)
        Me.cboxAutoInsertTemp.Name = "cboxAutoInsertTemp"
        Me.cboxAutoInsertTemp.Size = New System.Drawing.Size(158, 16)
        Me.cboxAutoInsertTemp.TabIndex = 6
        Me.cboxAutoInsertTemp.Text = "新規メモ作成時に自動挿入"
        Me.cboxAutoInsertTemp.UseVisualStyleBackColor = True
        '
        'tboxAutoInsertTemp
        '
        Me.tboxAutoInsertTemp.AcceptsReturn = True
        Me.tboxAutoInsertTemp.AcceptsTab = True
        Me.tboxAutoInsertTemp.Location = New System.Drawing.Point(9, 20)
        Me.tboxAutoInsertTemp.Multiline = True
        Me.tboxAutoInsertTemp.Name = "tboxAutoInsertTemp"
        Me.tboxAutoInsertTemp.Size = New System.Drawing.Size(382, 44)
        Me.tboxAutoInsertTemp.TabIndex = 1
        Me.tboxAutoInsertTemp.WordWrap = False
        '
        'comboxDateFormat
        '
        Me.comboxDateFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboxDateFormat.FormattingEnabled = True
        Me.comboxDateFormat.Location = New System.Drawing.Point(151, 228)
        Me.comboxDateFormat.Name = "comboxDateFormat"
        Me.comboxDateFormat.Size = New System.Drawing.Size(240, 20)
        Me.comboxDateFormat.TabIndex = 5
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(7, 147)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(55, 12)
        Me.Label9.TabIndex = 4
        Me.Label9.Text = "定型文(2)"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(7, 75)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(55, 12)
        Me.Label6.TabIndex = 4
        Me.Label6.Text = "定型文(1)"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(7, 231)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(147, 12)
        Me.Label7.TabIndex = 4
        Me.Label7.Text = "挿入日付フォーマット($Date)："
        '
        'tpEncode
        '
        Me.tpEncode.Controls.Add(Me.Label1)
        Me.tpEncode.Controls.Add(Me.Label2)
        Me.tpEncode.Controls.Add(Me.comboxEncOut)
        Me.tpEncode.Controls.Add(Me.comboxEncIn)
        Me.tpEncode.Controls.Add(Me.Label5)
        Me.tpEncode.Controls.Add(Me.Label4)
        Me.tpEncode.Controls.Add(Me.Label3)
        Me.tpEncode.Location = New System.Drawing.Point(4, 22)
        Me.tpEncode.Name = "tpEncode"
        Me.tpEncode.Padding = New System.Windows.Forms.Padding(3)
        Me.tpEncode.Size = New System.Drawing.Size(396, 254)
        Me.tpEncode.TabIndex = 1
        Me.tpEncode.Text = "エンコード"
        Me.tpEncode.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(6, 33)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(365, 16)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "中国語など、他の言語を使う場合の文字化けに対応できます。"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(6, 12)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(384, 21)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "テキストファイルをメモに取り込む、メモからファイルを保存する場合に設定します。"
        '
        'comboxEncOut
        '
        Me.comboxEncOut.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboxEncOut.FormattingEnabled = True
        Me.comboxEncOut.Items.AddRange(New Object() {"Shift-JIS", "UTF-8", "GB2312"})
        Me.comboxEncOut.Location = New System.Drawing.Point(139, 105)
        Me.comboxEncOut.Name = "comboxEncOut"
        Me.comboxEncOut.Size = New System.Drawing.Size(79, 20)
        Me.comboxEncOut.TabIndex = 2
        '
        'comboxEncIn
        '
        Me.comboxEncIn.FormattingEnabled = True
        Me.comboxEncIn.Items.AddRange(New Object() {"Shift-JIS", "UTF-8", "GB2312"})
        Me.comboxEncIn.Location = New System.Drawing.Point(139, 79)
        Me.comboxEncIn.Name = "comboxEncIn"
        Me.comboxEncIn.Size = New System.Drawing.Size(79, 20)
        Me.comboxEncIn.TabIndex = 2
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(73, 108)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(69, 12)
        Me.Label5.TabIndex = 1
        Me.Label5.Text = "ファイル出力："
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(73, 82)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(69, 12)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "ファイル入力："
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(47, 66)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(84, 12)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "現在のエンコード"
        '
        'tpCustomize
        '
        Me.tpCustomize.Controls.Add(Me.btnMemoBackColor)
        Me.tpCustomize.Controls.Add(Me.GroupBox1)
        Me.tpCustomize.Location = New System.Drawing.Point(4, 22)
        Me.tpCustomize.Name = "tpCustomize"
        Me.tpCustomize.Size = New System.Drawing.Size(396, 254)
        Me.tpCustomize.TabIndex = 6
        Me.tpCustomize.Text = "カスタマイズ"
        Me.tpCustomize.UseVisualStyleBackColor = True
        '
        'btnMemoBackColor
        '
        Me.btnMemoBackColor.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.btnMemoBackColor.Location = New System.Drawing.Point(29, 23)
        Me.btnMemoBackColor.Name = "btnMemoBackColor"
        Me.btnMemoBackColor.Size = New System.Drawing.Size(330, 52)
        Me.btnMemoBackColor.TabIndex = 14
        Me.btnMemoBackColor.Text = "メモの背景色"
        Me.btnMemoBackColor.UseVisualStyleBackColor = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.btnTabTextColor)
        Me.GroupBox1.Controls.Add(Me.TabCon1)
        Me.GroupBox1.Controls.Add(Me.btnTabBackColor)
        Me.GroupBox1.Location = New System.Drawing.Point(29, 105)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(330, 119)
        Me.GroupBox1.TabIndex = 13
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "分類タブ"
        '
        'btnTabTextColor
        '
        Me.btnTabTextColor.ForeColor = System.Drawing.Color.Black
        Me.btnTabTextColor.Location = New System.Drawing.Point(160, 70)
        Me.btnTabTextColor.Name = "btnTabTextColor"
        Me.btnTabTextColor.Size = New System.Drawing.Size(107, 23)
        Me.btnTabTextColor.TabIndex = 10
        Me.btnTabTextColor.Text = "選択タブの文字色"
        Me.btnTabTextColor.UseVisualStyleBackColor = True
        '
        'TabCon1
        '
        Me.TabCon1.Controls.Add(Me.TabPage1)
        Me.TabCon1.Controls.Add(Me.TabPage2)
        Me.TabCon1.Location = New System.Drawing.Point(22, 24)
        Me.TabCon1.Name = "TabCon1"
        Me.TabCon1.SelectedIndex = 0
        Me.TabCon1.Size = New System.Drawing.Size(249, 26)
        Me.TabCon1.TabIndex = 12
        '
        'TabPage1
        '
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(241, 0)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "分類1"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(241, 0)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "分類2"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'btnTabBackColor
        '
        Me.btnTabBackColor.Location = New System.Drawing.Point(36, 70)
        Me.btnTabBackColor.Name = "btnTabBackColor"
        Me.btnTabBackColor.Size = New System.Drawing.Size(107, 23)
        Me.btnTabBackColor.TabIndex = 10
        Me.btnTabBackColor.Text = "選択タブの背景色"
        Me.btnTabBackColor.UseVisualStyleBackColor = True
        '
        'frmOption
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(410, 337)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmOption"
        Me.Text = "オプション設定"
        Me.TabControl1.ResumeLayout(False)
        Me.tpBase.ResumeLayout(False)
        Me.tpBase.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.tpSecurity.ResumeLayout(False)
        Me.tpSecurity.PerformLayout()
        Me.tpTemplate1.ResumeLayout(False)
        Me.tpTemplate1.PerformLayout()
        Me.tpEncode.ResumeLayout(False)
        Me.tpEncode.PerformLayout()
        Me.tpCustomize.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.TabCon1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents tpBase As System.Windows.Forms.TabPage
    Friend WithEvents tpEncode As System.Windows.Forms.TabPage
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents comboxEncOut As System.Windows.Forms.ComboBox
    Friend WithEvents comboxEncIn As System.Windows.Forms.ComboBox
    Friend WithEvents cboxAutoPos As System.Windows.Forms.CheckBox
    Friend WithEvents cboxFold As System.Windows.Forms.CheckBox
    Friend WithEvents cboxOpenLastMemo As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents comboxLVView As System.Windows.Forms.ComboBox
    Friend WithEvents lblLVView As System.Windows.Forms.Label
    Friend WithEvents tpTemplate1 As System.Windows.Forms.TabPage
    Friend WithEvents comboxDateFormat As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents tboxAutoInsertTemp As System.Windows.Forms.TextBox
    Friend WithEvents cboxAutoInsertTemp As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents cboxAutoIndent As System.Windows.Forms.CheckBox
    Friend WithEvents tboxTabNum As System.Windows.Forms.TextBox
    Friend WithEvents cboxTabToSpace As System.Windows.Forms.CheckBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents tboxTemplate2 As System.Windows.Forms.TextBox
    Friend WithEvents tboxTemplate1 As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents tpSecurity As System.Windows.Forms.TabPage
    Friend WithEvents cboxStartPass As System.Windows.Forms.CheckBox
    Friend WithEvents btnSetStartPass As System.Windows.Forms.Button
    Friend WithEvents lblSecMess As System.Windows.Forms.Label
    Friend WithEvents tpCustomize As System.Windows.Forms.TabPage
    Friend WithEvents btnTabBackColor As System.Windows.Forms.Button
    Friend WithEvents btnTabTextColor As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents TabCon1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents btnMemoBackColor As System.Windows.Forms.Button
End Class
