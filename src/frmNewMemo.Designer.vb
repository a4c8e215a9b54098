<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNewMemo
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNewMemo))
        Me.tboxTitle = New System.Windows.Forms.TextBox()
        Me.lblTags = New System.Windows.Forms.Label()
        Me.rtboxContents = New System.Windows.Forms.RichTextBox()
        Me.cmenuContents = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.cmenuCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmenuPaste = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.cmenuInsertTemplate1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmenuInsertTemplate2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmenuInsertDate = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmenuInsertImage = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.cmenuFont = New System.Windows.Forms.ToolStripMenuItem()
        Me.pnlTop = New System.Windows.Forms.Panel()
        Me.comboxTags = New System.Windows.Forms.ComboBox()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.mmenuFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuApendMemo = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuFileSep1 = New System.Windows.Forms.ToolStripSeparator()
        Me.menuOpenAttachedFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuSaveAttachedFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuDelAttachedFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuFileSep2 = New System.Windows.Forms.ToolStripSeparator()
        Me.menuExit = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuUnDo = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuReDo = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.menuCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuPaste = New System.Windows.Forms.ToolStripMenuItem()
        Me.menutSelectionFont = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.menuSearch = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuReplace = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.menuInsertTemplate1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuInsertTemplate2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuInsertDate = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuInsertImage = New System.Windows.Forms.ToolStripMenuItem()
        Me.mmenuSetting = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuEditTags = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuFontAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuTopMost = New System.Windows.Forms.ToolStripMenuItem()
        Me.mmenuTool = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuInsertFileLink = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuAttachFiles = New System.Windows.Forms.ToolStripMenuItem()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.tsbtnExit = New System.Windows.Forms.ToolStripButton()
        Me.tsbtnUndo = New System.Windows.Forms.ToolStripButton()
        Me.tsbtnReDo = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbtnCopy = New System.Windows.Forms.ToolStripButton()
        Me.tsbtnPaste = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbtnSearch = New System.Windows.Forms.ToolStripButton()
        Me.tsbtnReplace = New System.Windows.Forms.ToolStripButton()
        Me.tsbtnSelectionFont = New System.Windows.Forms.ToolStripButton()
        Me.tsbtnInsertImage = New System.Windows.Forms.ToolStripButton()
        Me.tsbtnEditTags = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbtnInsertDate = New System.Windows.Forms.ToolStripButton()
        Me.tsbtnInsertTemplate1 = New System.Windows.Forms.ToolStripButton()
        Me.tsbtnInsertTemplate2 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.tsbtnTopMost = New System.Windows.Forms.ToolStripButton()
        Me.FontDialog1 = New System.Windows.Forms.FontDialog()
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.WatchClosing = New System.Windows.Forms.Timer(Me.components)
        Me.lvAttachFiles = New System.Windows.Forms.ListView()
        Me.cmenuContents.SuspendLayout()
        Me.pnlTop.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'tboxTitle
        '
        Me.tboxTitle.Location = New System.Drawing.Point(0, 0)
        Me.tboxTitle.Name = "tboxTitle"
        Me.tboxTitle.Size = New System.Drawing.Size(356, 19)
        Me.tboxTitle.TabIndex = 1
        '
        'lblTags
        '
        Me.lblTags.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTags.AutoSize = True
        Me.lblTags.Location = New System.Drawing.Point(362, 5)
        Me.lblTags.Name = "lblTags"
        Me.lblTags.Size = New System.Drawing.Size(28, 12)
        Me.lblTags.TabIndex = 0
        Me.lblTags.Text = "タグ："
        '
        'rtboxContents
        '
        Me.rtboxContents.AcceptsTab = True
        Me.rtboxContents.AutoWordSelection = True
        Me.rtboxContents.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.rtboxContents.BulletIndent = 8
        Me.rtboxContents.ContextMenuStrip = Me.cmenuContents
        Me.rtboxContents.Dock = System.Windows.Forms.DockStyle.Fill
        Me.rtboxContents.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rtboxContents.HideSelection = False
        Me.rtboxContents.Location = New System.Drawing.Point(0, 71)
        Me.rtboxContents.Name = "rtboxContents"
        Me.rtboxContents.Size = New System.Drawing.Size(545, 181)
        Me.rtboxContents.TabIndex = 3
        Me.rtboxContents.Text = ""
        '
        'cmenuContents
        '
        Me.cmenuContents.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmenuCopy, Me.cmenuPaste, Me.ToolStripSeparator7, Me.cmenuInsertTemplate1, Me.cmenuInsertTemplate2, Me.cmenuInsertDate, Me.cmenuInsertImage, Me.ToolStripSeparator10, Me.cmenuFont})
        Me.cmenuContents.Name = "cmenuContents"
        Me.cmenuContents.Size = New System.Drawing.Size(183, 170)
        '
        'cmenuCopy
        '
        Me.cmenuCopy.Image = My.Resources.COPYL
        Me.cmenuCopy.Name = "cmenuCopy"
        Me.cmenuCopy.Size = New System.Drawing.Size(182, 22)
        Me.cmenuCopy.Text = "コピー(&C)"
        '
        'cmenuPaste
        '
        Me.cmenuPaste.Image = My.Resources.Pastel
        Me.cmenuPaste.Name = "cmenuPaste"
        Me.cmenuPaste.Size = New System.Drawing.Size(182, 22)
        Me.cmenuPaste.Text = "貼付け(&P)"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(179, 6)
        '
        'cmenuInsertTemplate1
        '
        Me.cmenuInsertTemplate1.Image = My.Resources.Template
        Me.cmenuInsertTemplate1.Name = "cmenuInsertTemplate1"
        Me.cmenuInsertTemplate1.Size = New System.Drawing.Size(182, 22)
        Me.cmenuInsertTemplate1.Text = "定型文(1)の挿入(&L)"
        '
        'cmenuInsertTemplate2
        '
        Me.cmenuInsertTemplate2.Image = My.Resources.Template2
        Me.cmenuInsertTemplate2.Name = "cmenuInsertTemplate2"
        Me.cmenuInsertTemplate2.Size = New System.Drawing.Size(182, 22)
        Me.cmenuInsertTemplate2.Text = "定型文(2)の挿入(&M)"
        '
        'cmenuInsertDate
        '
        Me.cmenuInsertDate.Image = My.Resources.clock1
        Me.cmenuInsertDate.Name = "cmenuInsertDate"
        Me.cmenuInsertDate.Size = New System.Drawing.Size(182, 22)
        Me.cmenuInsertDate.Text = "現在時刻の挿入(&T)"
        '
        'cmenuInsertImage
        '
        Me.cmenuInsertImage.Image = My.Resources.Image1
        Me.cmenuInsertImage.Name = "cmenuInsertImage"
        Me.cmenuInsertImage.Size = New System.Drawing.Size(182, 22)
        Me.cmenuInsertImage.Text = "画像の挿入(&I)..."
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(179, 6)
        '
        'cmenuFont
        '
        Me.cmenuFont.Image = My.Resources.Forecolor
        Me.cmenuFont.Name = "cmenuFont"
        Me.cmenuFont.Size = New System.Drawing.Size(182, 22)
        Me.cmenuFont.Text = "選択文字のフォント(&F)..."
        '
        'pnlTop
        '
        Me.pnlTop.Controls.Add(Me.comboxTags)
        Me.pnlTop.Controls.Add(Me.tboxTitle)
        Me.pnlTop.Controls.Add(Me.lblTags)
        Me.pnlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTop.Location = New System.Drawing.Point(0, 49)
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Size = New System.Drawing.Size(545, 22)
        Me.pnlTop.TabIndex = 5
        '
        'comboxTags
        '
        Me.comboxTags.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.comboxTags.FormattingEnabled = True
        Me.comboxTags.Location = New System.Drawing.Point(388, 2)
        Me.comboxTags.Name = "comboxTags"
        Me.comboxTags.Size = New System.Drawing.Size(156, 20)
        Me.comboxTags.TabIndex = 2
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mmenuFile, Me.menuEdit, Me.mmenuSetting, Me.mmenuTool})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(545, 24)
        Me.MenuStrip1.TabIndex = 7
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'mmenuFile
        '
        Me.mmenuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuApendMemo, Me.menuFileSep1, Me.menuOpenAttachedFile, Me.menuSaveAttachedFile, Me.menuDelAttachedFile, Me.menuFileSep2, Me.menuExit})
        Me.mmenuFile.Name = "mmenuFile"
        Me.mmenuFile.Size = New System.Drawing.Size(66, 20)
        Me.mmenuFile.Text = "ファイル(&F)"
        '
        'menuApendMemo
        '
        Me.menuApendMemo.Image = My.Resources.Append
        Me.menuApendMemo.Name = "menuApendMemo"
        Me.menuApendMemo.Size = New System.Drawing.Size(235, 22)
        Me.menuApendMemo.Text = "他のメモを後に連結(&C)..."
        '
        'menuFileSep1
        '
        Me.menuFileSep1.Name = "menuFileSep1"
        Me.menuFileSep1.Size = New System.Drawing.Size(232, 6)
        '
        'menuOpenAttachedFile
        '
        Me.menuOpenAttachedFile.Name = "menuOpenAttachedFile"
        Me.menuOpenAttachedFile.Size = New System.Drawing.Size(235, 22)
        Me.menuOpenAttachedFile.Text = "選択された添付ファイルを開く(&A)"
        '
        'menuSaveAttachedFile
        '
        Me.menuSaveAttachedFile.Name = "menuSaveAttachedFile"
        Me.menuSaveAttachedFile.Size = New System.Drawing.Size(235, 22)
        Me.menuSaveAttachedFile.Text = "選択された添付ファイルを保存(&S)..."
        '
        'menuDelAttachedFile
        '
        Me.menuDelAttachedFile.Image = My.Resources.DelB
        Me.menuDelAttachedFile.Name = "menuDelAttachedFile"
        Me.menuDelAttachedFile.Size = New System.Drawing.Size(235, 22)
        Me.menuDelAttachedFile.Text = "選択された添付ファイルを削除(&D)..."
        '
        'menuFileSep2
        '
        Me.menuFileSep2.Name = "menuFileSep2"
        Me.menuFileSep2.Size = New System.Drawing.Size(232, 6)
        '
        'menuExit
        '
        Me.menuExit.Image = My.Resources.Exit2
        Me.menuExit.Name = "menuExit"
        Me.menuExit.Size = New System.Drawing.Size(235, 22)
        Me.menuExit.Text = "閉じる(&E)"
        '
        'menuEdit
        '
        Me.menuEdit.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuUnDo, Me.menuReDo, Me.ToolStripSeparator3, Me.menuCopy, Me.menuPaste, Me.menutSelectionFont, Me.ToolStripSeparator2, Me.menuSearch, Me.menuReplace, Me.ToolStripSeparator6, Me.menuInsertTemplate1, Me.menuInsertTemplate2, Me.menuInsertDate, Me.menuInsertImage})
        Me.menuEdit.Name = "menuEdit"
        Me.menuEdit.Size = New System.Drawing.Size(56, 20)
        Me.menuEdit.Text = "編集(&E)"
        '
        'menuUnDo
        '
        Me.menuUnDo.Enabled = False
        Me.menuUnDo.Image = My.Resources.UnDo10
        Me.menuUnDo.Name = "menuUnDo"
        Me.menuUnDo.Size = New System.Drawing.Size(182, 22)
        Me.menuUnDo.Text = "元に戻す(&D)"
        '
        'menuReDo
        '
        Me.menuReDo.Enabled = False
        Me.menuReDo.Image = My.Resources.ReDo10
        Me.menuReDo.Name = "menuReDo"
        Me.menuReDo.Size = New System.Drawing.Size(182, 22)
        Me.menuReDo.Text = "繰返す(&E)"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(179, 6)
        '
        'menuCopy
        '
        Me.menuCopy.Image = My.Resources.COPYL
        Me.menuCopy.Name = "menuCopy"
        Me.menuCopy.Size = New System.Drawing.Size(182, 22)
        Me.menuCopy.Text = "コピー(&C)"
        '
        'menuPaste
        '
        Me.menuPaste.Image = My.Resources.Pastel
        Me.menuPaste.Name = "menuPaste"
        Me.menuPaste.Size = New System.Drawing.Size(182, 22)
        Me.menuPaste.Text = "貼付け(&P)"
        '
        'menutSelectionFont
        '
        Me.menutSelectionFont.Image = My.Resources.Forecolor
        Me.menutSelectionFont.Name = "menutSelectionFont"
        Me.menutSelectionFont.Size = New System.Drawing.Size(182, 22)
        Me.menutSelectionFont.Text = "選択文字のフォント(&F)..."
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(179, 6)
        '
        'menuSearch
        '
        Me.menuSearch.Image = My.Resources.FindHS
        Me.menuSearch.Name = "menuSearch"
        Me.menuSearch.Size = New System.Drawing.Size(182, 22)
        Me.menuSearch.Text = "検索(&S)..."
        '
        'menuReplace
        '
        Me.menuReplace.Image = My.Resources.replace
        Me.menuReplace.Name = "menuReplace"
        Me.menuReplace.Size = New System.Drawing.Size(182, 22)
        Me.menuReplace.Text = "置換(&R)..."
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(179, 6)
        '
        'menuInsertTemplate1
        '
        Me.menuInsertTemplate1.Image = My.Resources.Template
        Me.menuInsertTemplate1.Name = "menuInsertTemplate1"
        Me.menuInsertTemplate1.Size = New System.Drawing.Size(182, 22)
        Me.menuInsertTemplate1.Text = "定型文(1)の挿入(&L)"
        '
        'menuInsertTemplate2
        '
        Me.menuInsertTemplate2.Image = My.Resources.Template2
        Me.menuInsertTemplate2.Name = "menuInsertTemplate2"
        Me.menuInsertTemplate2.Size = New System.Drawing.Size(182, 22)
        Me.menuInsertTemplate2.Text = "定型文(2)の挿入(&M)"
        '
        'menuInsertDate
        '
        Me.menuInsertDate.Image = My.Resources.clock1
        Me.menuInsertDate.Name = "menuInsertDate"
        Me.menuInsertDate.Size = New System.Drawing.Size(182, 22)
        Me.menuInsertDate.Text = "現在時刻の挿入(&T)"
        '
        'menuInsertImage
        '
        Me.menuInsertImage.Image = My.Resources.Image1
        Me.menuInsertImage.Name = "menuInsertImage"
        Me.menuInsertImage.Size = New System.Drawing.Size(182, 22)
        Me.menuInsertImage.Text = "画像の挿入(&I)..."
        '
        'mmenuSetting
        '
        Me.mmenuSetting.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuEditTags, Me.menuFontAll, Me.menuTopMost})
        Me.mmenuSetting.Name = "mmenuSetting"
        Me.mmenuSetting.Size = New System.Drawing.Size(56, 20)
        Me.mmenuSetting.Text = "設定(&S)"
        '
        'menuEditTags
        '
        Me.menuEditTags.Image = My.Resources.tag01_024
        Me.menuEditTags.Name = "menuEditTags"
        Me.menuEditTags.Size = New System.Drawing.Size(158, 22)
        Me.menuEditTags.Text = "タグの編集(&T)..."
        '
        'menuFontAll
        '
        Me.menuFontAll.Image = My.Resources.Font
        Me.menuFontAll.Name = "menuFontAll"
        Me.menuFontAll.Size = New System.Drawing.Size(158, 22)
        Me.menuFontAll.Text = "全体のフォント(&F)..."
        '
        'menuTopMost
        '
        Me.menuTopMost.CheckOnClick = True
        Me.menuTopMost.Name = "menuTopMost"
        Me.menuTopMost.Size = New System.Drawing.Size(158, 22)
        Me.menuTopMost.Text = "最前面に表示(&M)"
        '
        'mmenuTool
        '
        Me.mmenuTool.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuInsertFileLink, Me.menuAttachFiles})
        Me.mmenuTool.Name = "mmenuTool"
        Me.mmenuTool.Size = New System.Drawing.Size(61, 20)
        Me.mmenuTool.Text = "ツール(&T)"
        Me.mmenuTool.ToolTipText = "ツール"
        '
        'menuInsertFileLink
        '
        Me.menuInsertFileLink.Name = "menuInsertFileLink"
        Me.menuInsertFileLink.Size = New System.Drawing.Size(183, 22)
        Me.menuInsertFileLink.Text = "ファイルリンクの挿入(&F)..."
        Me.menuInsertFileLink.ToolTipText = "ファイルリンクの挿入"
        '
        'menuAttachFiles
        '
        Me.menuAttachFiles.Image = My.Resources.clip
        Me.menuAttachFiles.Name = "menuAttachFiles"
        Me.menuAttachFiles.Size = New System.Drawing.Size(183, 22)
        Me.menuAttachFiles.Text = "ファイルの添付(&A)..."
        Me.menuAttachFiles.ToolTipText = "ファイルの添付"
        '
        'StatusStrip1
        '
        Me.StatusStrip1.AllowDrop = True
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 284)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(545, 22)
        Me.StatusStrip1.TabIndex = 8
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbtnExit, Me.tsbtnUndo, Me.tsbtnReDo, Me.ToolStripSeparator4, Me.tsbtnCopy, Me.tsbtnPaste, Me.ToolStripSeparator5, Me.tsbtnSearch, Me.tsbtnReplace, Me.tsbtnSelectionFont, Me.tsbtnInsertImage, Me.tsbtnEditTags, Me.ToolStripSeparator1, Me.tsbtnInsertDate, Me.tsbtnInsertTemplate1, Me.tsbtnInsertTemplate2, Me.ToolStripLabel1, Me.tsbtnTopMost})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 24)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(545, 25)
        Me.ToolStrip1.TabIndex = 9
        Me.ToolStrip1.Text = "タグの編集"
        '
        'tsbtnExit
        '
        Me.tsbtnExit.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbtnExit.Image = My.Resources.Exit2
        Me.tsbtnExit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtnExit.Name = "tsbtnExit"
        Me.tsbtnExit.Size = New System.Drawing.Size(23, 22)
        Me.tsbtnExit.Text = "閉じる"
        '
        'tsbtnUndo
        '
        Me.tsbtnUndo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbtnUndo.Enabled = False
        Me.tsbtnUndo.Image = My.Resources.UnDo10
        Me.tsbtnUndo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtnUndo.Name = "tsbtnUndo"
        Me.tsbtnUndo.Size = New System.Drawing.Size(23, 22)
        Me.tsbtnUndo.Text = "元に戻す"
        '
        'tsbtnReDo
        '
        Me.tsbtnReDo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbtnReDo.Enabled = False
        Me.tsbtnReDo.Image = My.Resources.ReDo10
        Me.tsbtnReDo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtnReDo.Name = "tsbtnReDo"
        Me.tsbtnReDo.Size = New System.Drawing.Size(23, 22)
        Me.tsbtnReDo.Text = "繰返す"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 25)
        '
        'tsbtnCopy
        '
        Me.tsbtnCopy.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbtnCopy.Image = My.Resources.COPYL
        Me.tsbtnCopy.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtnCopy.Name = "tsbtnCopy"
        Me.tsbtnCopy.Size = New System.Drawing.Size(23, 22)
        Me.tsbtnCopy.Text = "コピー"
        '
        'tsbtnPaste
        '
        Me.tsbtnPaste.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbtnPaste.Image = My.Resources.Pastel
        Me.tsbtnPaste.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtnPaste.Name = "tsbtnPaste"
        Me.tsbtnPaste.Size = New System.Drawing.Size(23, 22)
        Me.tsbtnPaste.Text = "貼付け"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 25)
        '
        'tsbtnSearch
        '
        Me.tsbtnSearch.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbtnSearch.Image = My.Resources.FindHS
        Me.tsbtnSearch.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtnSearch.Name = "tsbtnSearch"
        Me.tsbtnSearch.Size = New System.Drawing.Size(23, 22)
        Me.tsbtnSearch.Text = "検索"
        '
        'tsbtnReplace
        '
        Me.tsbtnReplace.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbtnReplace.Image = My.Resources.replace
        Me.tsbtnReplace.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtnReplace.Name = "tsbtnReplace"
        Me.tsbtnReplace.Size = New System.Drawing.Size(23, 22)
        Me.tsbtnReplace.Text = "置換"
        '
        'tsbtnSelectionFont
        '
        Me.tsbtnSelectionFont.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbtnSelectionFont.Image = My.Resources.Forecolor
        Me.tsbtnSelectionFont.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtnSelectionFont.Name = "tsbtnSelectionFont"
        Me.tsbtnSelectionFont.Size = New System.Drawing.Size(23, 22)
        Me.tsbtnSelectionFont.Text = "選択文字のフォント"
        '
        'tsbtnInsertImage
        '
        Me.tsbtnInsertImage.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbtnInsertImage.Image = My.Resources.Image1
        Me.tsbtnInsertImage.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtnInsertImage.Name = "tsbtnInsertImage"
        Me.tsbtnInsertImage.Size = New System.Drawing.Size(23, 22)
        Me.tsbtnInsertImage.Text = "画像の挿入"
        '
        'tsbtnEditTags
        '
        Me.tsbtnEditTags.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbtnEditTags.Image = My.Resources.tag01_024
        Me.tsbtnEditTags.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtnEditTags.Name = "tsbtnEditTags"
        Me.tsbtnEditTags.Size = New System.Drawing.Size(23, 22)
        Me.tsbtnEditTags.Text = "タグの編集"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'tsbtnInsertDate
        '
        Me.tsbtnInsertDate.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbtnInsertDate.Image = My.Resources.clock1
        Me.tsbtnInsertDate.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtnInsertDate.Name = "tsbtnInsertDate"
        Me.tsbtnInsertDate.Size = New System.Drawing.Size(23, 22)
        Me.tsbtnInsertDate.Text = "現在時刻の挿入"
        '
        'tsbtnInsertTemplate1
        '
        Me.tsbtnInsertTemplate1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbtnInsertTemplate1.Image = My.Resources.Template
        Me.tsbtnInsertTemplate1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtnInsertTemplate1.Name = "tsbtnInsertTemplate1"
        Me.tsbtnInsertTemplate1.Size = New System.Drawing.Size(23, 22)
        Me.tsbtnInsertTemplate1.Text = "定型文(1)の挿入"
        Me.tsbtnInsertTemplate1.ToolTipText = "定型文(1)の挿入"
        '
        'tsbtnInsertTemplate2
        '
        Me.tsbtnInsertTemplate2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbtnInsertTemplate2.Image = My.Resources.Template2
        Me.tsbtnInsertTemplate2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtnInsertTemplate2.Name = "tsbtnInsertTemplate2"
        Me.tsbtnInsertTemplate2.Size = New System.Drawing.Size(23, 22)
        Me.tsbtnInsertTemplate2.Text = "定型文(2)の挿入"
        Me.tsbtnInsertTemplate2.ToolTipText = "定型文(2)の挿入"
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(13, 22)
        Me.ToolStripLabel1.Text = "　"
        '
        'tsbtnTopMost
        '
        Me.tsbtnTopMost.CheckOnClick = True
        Me.tsbtnTopMost.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbtnTopMost.Image = My.Resources.TopMost3
        Me.tsbtnTopMost.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtnTopMost.Name = "tsbtnTopMost"
        Me.tsbtnTopMost.Size = New System.Drawing.Size(23, 22)
        Me.tsbtnTopMost.Text = "最前面に表示"
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'WatchClosing
        '
        Me.WatchClosing.Interval = 500
        '
        'lvAttachFiles
        '
        Me.lvAttachFiles.AllowDrop = True
        Me.lvAttachFiles.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lvAttachFiles.HideSelection = False
        Me.lvAttachFiles.Location = New System.Drawing.Point(0, 252)
        Me.lvAttachFiles.Name = "lvAttachFiles"
        Me.lvAttachFiles.ShowGroups = False
        Me.lvAttachFiles.Size = New System.Drawing.Size(545, 32)
        Me.lvAttachFiles.TabIndex = 10
        Me.lvAttachFiles.UseCompatibleStateImageBehavior = False
        Me.lvAttachFiles.View = System.Windows.Forms.View.SmallIcon
        Me.lvAttachFiles.Visible = False
        '
        'frmNewMemo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(545, 306)
        Me.Controls.Add(Me.rtboxContents)
        Me.Controls.Add(Me.lvAttachFiles)
        Me.Controls.Add(Me.pnlTop)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(553, 200)
        Me.Name = "frmNewMemo"
        Me.Text = "メモの新規作成"
        Me.cmenuContents.ResumeLayout(False)
        Me.pnlTop.ResumeLayout(False)
        Me.pnlTop.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents tboxTitle As System.Windows.Forms.TextBox
    Friend WithEvents lblTags As System.Windows.Forms.Label
    Friend WithEvents pnlTop As System.Windows.Forms.Panel
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents mmenuFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuExit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuEdit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menutSelectionFont As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmenuSetting As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuFontAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents tsbtnExit As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbtnSelectionFont As System.Windows.Forms.ToolStripButton
    Friend WithEvents FontDialog1 As System.Windows.Forms.FontDialog
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents cmenuContents As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents cmenuFont As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmenuInsertImage As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuInsertImage As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuEditTags As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsbtnEditTags As System.Windows.Forms.ToolStripButton
    Friend WithEvents comboxTags As System.Windows.Forms.ComboBox
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents tsbtnInsertImage As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents menuCopy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuPaste As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents menuSearch As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuReplace As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuUnDo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuReDo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsbtnUndo As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbtnReDo As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbtnSearch As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbtnReplace As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbtnCopy As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbtnPaste As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cmenuCopy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmenuPaste As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmenuInsertDate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsbtnInsertTemplate1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents menuInsertDate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsbtnInsertDate As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cmenuInsertTemplate1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuInsertTemplate1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WatchClosing As System.Windows.Forms.Timer
    Friend WithEvents mmenuTool As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuAttachFiles As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lvAttachFiles As System.Windows.Forms.ListView
    Friend WithEvents menuOpenAttachedFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuSaveAttachedFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuDelAttachedFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuInsertFileLink As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuApendMemo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuFileSep1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents menuFileSep2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbtnInsertTemplate2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmenuInsertTemplate2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents menuInsertTemplate2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuTopMost As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents tsbtnTopMost As System.Windows.Forms.ToolStripButton
    Private WithEvents rtboxContents As System.Windows.Forms.RichTextBox
End Class
