Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
   
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim ListViewItem1 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"項目１", "タイトル１", "タグ１", "Iconnn"}, 0)
        Dim ListViewItem3 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"項目２", "タイトル２", "タグ２", "Iconnn"}, 1)
        Dim ListViewItem4 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"3", "SubItem0"}, 2, System.Drawing.Color.Empty, System.Drawing.Color.Empty, New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte)))
        Dim ListViewItem5 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"4"}, 3, System.Drawing.Color.Empty, System.Drawing.Color.Empty, New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte)))
        Dim ListViewItem6 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"5", "SubItem０００００００００００００００", "1111111111111111111111111111"}, 0, System.Drawing.Color.Empty, System.Drawing.Color.Empty, New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte)))
        Dim ListViewItem7 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("6", 0)
        Dim ListViewItem8 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("7", 1)
        Dim ListViewItem9 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"8"}, 2, System.Drawing.Color.Empty, System.Drawing.Color.Empty, New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte)))
        Dim ListViewItem10 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"9"}, 0, System.Drawing.Color.Empty, System.Drawing.Color.Empty, New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte)))
        Dim ListViewItem2 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"10"}, 3, System.Drawing.Color.Empty, System.Drawing.Color.Empty, New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte)))
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.mmenuFile = New System.Windows.Forms.ToolStripMenuItem
        Me.menuAddMemo = New System.Windows.Forms.ToolStripMenuItem
        Me.menuImportMemo = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator
        Me.menuSaveAsMemo = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator
        Me.menuSetPrintPage = New System.Windows.Forms.ToolStripMenuItem
        Me.menuPrintPreview = New System.Windows.Forms.ToolStripMenuItem
        Me.menuPrint = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.menuRecentOpen = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator
        Me.menuExit = New System.Windows.Forms.ToolStripMenuItem
        Me.mmenuEdit = New System.Windows.Forms.ToolStripMenuItem
        Me.menuOpenMemo = New System.Windows.Forms.ToolStripMenuItem
        Me.menuSearch = New System.Windows.Forms.ToolStripMenuItem
        Me.menuSearchMemo = New System.Windows.Forms.ToolStripMenuItem
        Me.menuDelMemo = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator
        Me.menuAddCateg = New System.Windows.Forms.ToolStripMenuItem
        Me.menuRenameCateg = New System.Windows.Forms.ToolStripMenuItem
        Me.menuDelCateg = New System.Windows.Forms.ToolStripMenuItem
        Me.mmenuSet = New System.Windows.Forms.ToolStripMenuItem
        Me.menuSetFolder = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.menuEncryptMemo = New System.Windows.Forms.ToolStripMenuItem
        Me.menuOption = New System.Windows.Forms.ToolStripMenuItem
        Me.mmenuHelp = New System.Windows.Forms.ToolStripMenuItem
        Me.menuHelp = New System.Windows.Forms.ToolStripMenuItem
        Me.menuMyHP = New System.Windows.Forms.ToolStripMenuItem
        Me.menuLicense = New System.Windows.Forms.ToolStripMenuItem
        Me.menuVersion = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.tsbtnAddMemo = New System.Windows.Forms.ToolStripButton
        Me.tsbtnSearchMemo = New System.Windows.Forms.ToolStripButton
        Me.tsbtnSearch = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.tsbtnImportMemo = New System.Windows.Forms.ToolStripButton
        Me.tsbtnAddCateg = New System.Windows.Forms.ToolStripButton
        Me.tsbtnRenameCateg = New System.Windows.Forms.ToolStripButton
        Me.tsbtnDelCateg = New System.Windows.Forms.ToolStripButton
        Me.tsbtnDelMemo = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.tsbtnOption = New System.Windows.Forms.ToolStripButton
        Me.tsbtnTest = New System.Windows.Forms.ToolStripButton
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
        Me.tsStat1 = New System.Windows.Forms.ToolStripStatusLabel
        Me.tsStat2 = New System.Windows.Forms.ToolStripStatusLabel
        Me.slblMess = New System.Windows.Forms.ToolStripStatusLabel
        Me.cmenuCateg = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.cmenuSearch = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator
        Me.cmenuAddCateg = New System.Windows.Forms.ToolStripMenuItem
        Me.cmenuRenameCateg = New System.Windows.Forms.ToolStripMenuItem
        Me.cmenuDelCateg = New System.Windows.Forms.ToolStripMenuItem
        Me.cmenuLV = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.cmenuOpenMemo = New System.Windows.Forms.ToolStripMenuItem
        Me.cmenuAddMemo = New System.Windows.Forms.ToolStripMenuItem
        Me.cmenuDelMemo = New System.Windows.Forms.ToolStripMenuItem
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog
        Me.pnlTop = New System.Windows.Forms.Panel
        Me.lvLargeImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.lvSmallImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.splitTop = New System.Windows.Forms.Splitter
        Me.pnlCenter = New System.Windows.Forms.Panel
        Me.lblTitle = New System.Windows.Forms.Label
        Me.lblTags = New System.Windows.Forms.Label
        Me.splitMemo = New System.Windows.Forms.Splitter
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog
        Me.FontDialog1 = New System.Windows.Forms.FontDialog
        Me.WaitForTimer = New System.Windows.Forms.Timer(Me.components)
        Me.FirstTimer = New System.Windows.Forms.Timer(Me.components)
        Me.lvAttachFiles = New System.Windows.Forms.ListView
        Me.cmenuAttachFiles = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.cmenuSaveAsAF = New System.Windows.Forms.ToolStripMenuItem
        Me.cmenuOpenAF = New System.Windows.Forms.ToolStripMenuItem
        Me.lvAttachImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.lvStateImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog
        Me.PageSetupDialog1 = New System.Windows.Forms.PageSetupDialog
        Me.rtboxMain = New RichTextBoxPrintCtrl.RichTextBoxPrintCtrl.RichTextBoxPrintCtrl
        Me.ExitTimer = New System.Windows.Forms.Timer(Me.components)
        Me.TabConMain = New TabControlDnD
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.lvMain = New System.Windows.Forms.ListView
        Me.chTitle = New System.Windows.Forms.ColumnHeader
        Me.chTag = New System.Windows.Forms.ColumnHeader
        Me.chAccess = New System.Windows.Forms.ColumnHeader
        Me.chUpdate = New System.Windows.Forms.ColumnHeader
        Me.chCreate = New System.Windows.Forms.ColumnHeader
        Me.MenuStrip1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.cmenuCateg.SuspendLayout()
        Me.cmenuLV.SuspendLayout()
        Me.pnlTop.SuspendLayout()
        Me.pnlCenter.SuspendLayout()
        Me.cmenuAttachFiles.SuspendLayout()
        Me.TabConMain.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mmenuFile, Me.mmenuEdit, Me.mmenuSet, Me.mmenuHelp})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(589, 24)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'mmenuFile
        '
        Me.mmenuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuAddMemo, Me.menuImportMemo, Me.ToolStripSeparator8, Me.menuSaveAsMemo, Me.ToolStripSeparator9, Me.menuSetPrintPage, Me.menuPrintPreview, Me.menuPrint, Me.ToolStripSeparator3, Me.menuRecentOpen, Me.ToolStripSeparator6, Me.menuExit})
        Me.mmenuFile.Name = "mmenuFile"
        Me.mmenuFile.Size = New System.Drawing.Size(66, 20)
        Me.mmenuFile.Text = "ファイル(&F)"
        '
        'menuAddMemo
        '
        Me.menuAddMemo.Image = My.Resources.Resources._New
        Me.menuAddMemo.Name = "menuAddMemo"
        Me.menuAddMemo.Size = New System.Drawing.Size(206, 22)
        Me.menuAddMemo.Text = "メモの新規作成(&N)..."
        '
        'menuImportMemo
        '
        Me.menuImportMemo.Image = My.Resources.Resources.OPENFOLD
        Me.menuImportMemo.Name = "menuImportMemo"
        Me.menuImportMemo.Size = New System.Drawing.Size(206, 22)
        Me.menuImportMemo.Text = "ファイルをメモに取り込む(&I)..."
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(203, 6)
        '
        'menuSaveAsMemo
        '
        Me.menuSaveAsMemo.Image = My.Resources.Resources.Fllopy2
        Me.menuSaveAsMemo.Name = "menuSaveAsMemo"
        Me.menuSaveAsMemo.Size = New System.Drawing.Size(206, 22)
        Me.menuSaveAsMemo.Text = "名前を付けてメモを保存(&A)..."
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(203, 6)
        '
        'menuSetPrintPage
        '
        Me.menuSetPrintPage.Image = My.Resources.Resources.memo3
        Me.menuSetPrintPage.Name = "menuSetPrintPage"
        Me.menuSetPrintPage.Size = New System.Drawing.Size(206, 22)
        Me.menuSetPrintPage.Text = "印刷ページ設定(&S)..."
        '
        'menuPrintPreview
        '
        Me.menuPrintPreview.Image = My.Resources.Resources.Preview
        Me.menuPrintPreview.Name = "menuPrintPreview"
        Me.menuPrintPreview.Size = New System.Drawing.Size(206, 22)
        Me.menuPrintPreview.Text = "印刷プレビュー(&V)..."
        '
        'menuPrint
        '
        Me.menuPrint.Image = My.Resources.Resources.Print
        Me.menuPrint.Name = "menuPrint"
        Me.menuPrint.Size = New System.Drawing.Size(206, 22)
        Me.menuPrint.Text = "印刷(&P)..."
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(203, 6)
        '
        'menuRecentOpen
        '
        Me.menuRecentOpen.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.menuRecentOpen.Image = My.Resources.Resources.NEW3
        Me.menuRecentOpen.Name = "menuRecentOpen"
        Me.menuRecentOpen.Size = New System.Drawing.Size(206, 22)
        Me.menuRecentOpen.Text = "最近、開いたメモ"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(203, 6)
        '
        'menuExit
        '
        Me.menuExit.Image = My.Resources.Resources.Exit2
        Me.menuExit.Name = "menuExit"
        Me.menuExit.Size = New System.Drawing.Size(206, 22)
        Me.menuExit.Text = "終了(&X)"
        '
        'mmenuEdit
        '
        Me.mmenuEdit.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuOpenMemo, Me.menuSearch, Me.menuSearchMemo, Me.menuDelMemo, Me.ToolStripSeparator10, Me.menuAddCateg, Me.menuRenameCateg, Me.menuDelCateg})
        Me.mmenuEdit.Name = "mmenuEdit"
        Me.mmenuEdit.Size = New System.Drawing.Size(56, 20)
        Me.mmenuEdit.Text = "編集(&E)"
        '
        'menuOpenMemo
        '
        Me.menuOpenMemo.Name = "menuOpenMemo"
        Me.menuOpenMemo.Size = New System.Drawing.Size(201, 22)
        Me.menuOpenMemo.Text = "選択されているメモを開く(&O)"
        Me.menuOpenMemo.ToolTipText = "選択されているメモを開く"
        '
        'menuSearch
        '
        Me.menuSearch.Image = My.Resources.Resources.FindHS
        Me.menuSearch.Name = "menuSearch"
        Me.menuSearch.Size = New System.Drawing.Size(201, 22)
        Me.menuSearch.Text = "メモ内の検索(&S)..."
        Me.menuSearch.ToolTipText = "メモ内の検索"
        '
        'menuSearchMemo
        '
        Me.menuSearchMemo.Image = My.Resources.Resources.search4files
        Me.menuSearchMemo.Name = "menuSearchMemo"
        Me.menuSearchMemo.Size = New System.Drawing.Size(201, 22)
        Me.menuSearchMemo.Text = "メモの検索(&T)..."
        '
        'menuDelMemo
        '
        Me.menuDelMemo.Image = My.Resources.Resources.DeleteNEW3
        Me.menuDelMemo.Name = "menuDelMemo"
        Me.menuDelMemo.Size = New System.Drawing.Size(201, 22)
        Me.menuDelMemo.Text = "メモの削除(&D)..."
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(198, 6)
        '
        'menuAddCateg
        '
        Me.menuAddCateg.Image = My.Resources.Resources.NEWFOLD3
        Me.menuAddCateg.Name = "menuAddCateg"
        Me.menuAddCateg.Size = New System.Drawing.Size(201, 22)
        Me.menuAddCateg.Text = "分類の新規作成(&C)..."
        '
        'menuRenameCateg
        '
        Me.menuRenameCateg.Image = My.Resources.Resources.RenFOLD2
        Me.menuRenameCateg.Name = "menuRenameCateg"
        Me.menuRenameCateg.Size = New System.Drawing.Size(201, 22)
        Me.menuRenameCateg.Text = "分類名の変更(&R)..."
        '
        'menuDelCateg
        '
        Me.menuDelCateg.Image = My.Resources.Resources.DeleteFolder2
        Me.menuDelCateg.Name = "menuDelCateg"
        Me.menuDelCateg.Size = New System.Drawing.Size(201, 22)
        Me.menuDelCateg.Text = "分類の削除(&E)..."
        '
        'mmenuSet
        '
        Me.mmenuSet.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuSetFolder, Me.ToolStripSeparator2, Me.menuEncryptMemo, Me.menuOption})
        Me.mmenuSet.Name = "mmenuSet"
        Me.mmenuSet.Size = New System.Drawing.Size(56, 20)
        Me.mmenuSet.Text = "設定(&S)"
        '
        'menuSetFolder
        '
        Me.menuSetFolder.Image = My.Resources.Resources.CLSDFOLD
        Me.menuSetFolder.Name = "menuSetFolder"
        Me.menuSetFolder.Size = New System.Drawing.Size(189, 22)
        Me.menuSetFolder.Text = "データフォルダの設定(&D)..."
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(186, 6)
        '
        'menuEncryptMemo
        '
        Me.menuEncryptMemo.Image = My.Resources.Resources.SECUR05
        Me.menuEncryptMemo.Name = "menuEncryptMemo"
        Me.menuEncryptMemo.Size = New System.Drawing.Size(189, 22)
        Me.menuEncryptMemo.Text = "選択メモの暗号化(&E)..."
        '
        'menuOption
        '
        Me.menuOption.Image = My.Resources.Resources._Option
        Me.menuOption.Name = "menuOption"
        Me.menuOption.Size = New System.Drawing.Size(189, 22)
        Me.menuOption.Text = "オプション(&O)..."
        '
        'mmenuHelp
        '
        Me.mmenuHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuHelp, Me.menuMyHP, Me.menuLicense, Me.menuVersion})
        Me.mmenuHelp.Name = "mmenuHelp"
        Me.mmenuHelp.Size = New System.Drawing.Size(62, 20)
        Me.mmenuHelp.Text = "ヘルプ(&H)"
        '
        'menuHelp
        '
        Me.menuHelp.Image = My.Resources.Resources.Dic
        Me.menuHelp.Name = "menuHelp"
        Me.menuHelp.Size = New System.Drawing.Size(163, 22)
        Me.menuHelp.Text = "ヘルプ(&H)..."
        '
        'menuMyHP
        '
        Me.menuMyHP.Name = "menuMyHP"
        Me.menuMyHP.Size = New System.Drawing.Size(163, 22)
        Me.menuMyHP.Text = "最新版のチェック(&U)"
        Me.menuMyHP.ToolTipText = "最新版のチェック"
        '
        'menuLicense
        '
        Me.menuLicense.Image = My.Resources.Resources.Key01
        Me.menuLicense.Name = "menuLicense"
        Me.menuLicense.Size = New System.Drawing.Size(163, 22)
        Me.menuLicense.Text = "ライセンス(&L)..."
        '
        'menuVersion
        '
        Me.menuVersion.Name = "menuVersion"
        Me.menuVersion.Size = New System.Drawing.Size(163, 22)
        Me.menuVersion.Text = "バージョン(&V)..."
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbtnAddMemo, Me.tsbtnSearchMemo, Me.tsbtnSearch, Me.ToolStripSeparator1, Me.tsbtnImportMemo, Me.tsbtnAddCateg, Me.tsbtnRenameCateg, Me.tsbtnDelCateg, Me.tsbtnDelMemo, Me.ToolStripSeparator4, Me.tsbtnOption, Me.tsbtnTest})
        Me.ToolStrip1.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 24)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(589, 25)
        Me.ToolStrip1.TabIndex = 1
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'tsbtnAddMemo
        '
        Me.tsbtnAddMemo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbtnAddMemo.Image = My.Resources.Resources._New
        Me.tsbtnAddMemo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtnAddMemo.Name = "tsbtnAddMemo"
        Me.tsbtnAddMemo.Size = New System.Drawing.Size(23, 22)
        Me.tsbtnAddMemo.Text = "メモの新規作成"
        '
        'tsbtnSearchMemo
        '
        Me.tsbtnSearchMemo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbtnSearchMemo.Image = My.Resources.Resources.search4files
        Me.tsbtnSearchMemo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtnSearchMemo.Name = "tsbtnSearchMemo"
        Me.tsbtnSearchMemo.Size = New System.Drawing.Size(23, 22)
        Me.tsbtnSearchMemo.Text = "メモ検索"
        '
        'tsbtnSearch
        '
        Me.tsbtnSearch.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbtnSearch.Image = My.Resources.Resources.FindHS
        Me.tsbtnSearch.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtnSearch.Name = "tsbtnSearch"
        Me.tsbtnSearch.Size = New System.Drawing.Size(23, 22)
        Me.tsbtnSearch.Text = "メモ内の検索"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'tsbtnImportMemo
        '
        Me.tsbtnImportMemo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbtnImportMemo.Image = My.Resources.Resources.OPENFOLD
        Me.tsbtnImportMemo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtnImportMemo.Name = "tsbtnImportMemo"
        Me.tsbtnImportMemo.Size = New System.Drawing.Size(23, 22)
        Me.tsbtnImportMemo.Text = "ファイルをメモに取り込む"
        '
        'tsbtnAddCateg
        '
        Me.tsbtnAddCateg.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbtnAddCateg.Image = My.Resources.Resources.NEWFOLD3
        Me.tsbtnAddCateg.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtnAddCateg.Name = "tsbtnAddCateg"
        Me.tsbtnAddCateg.Size = New System.Drawing.Size(23, 22)
        Me.tsbtnAddCateg.Text = "分類の新規作成"
        '
        'tsbtnRenameCateg
        '
        Me.tsbtnRenameCateg.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbtnRenameCateg.Image = My.Resources.Resources.RenFOLD2
        Me.tsbtnRenameCateg.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtnRenameCateg.Name = "tsbtnRenameCateg"
        Me.tsbtnRenameCateg.Size = New System.Drawing.Size(23, 22)
        Me.tsbtnRenameCateg.Text = "分類名の変更"
        '
        'tsbtnDelCateg
        '
        Me.tsbtnDelCateg.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbtnDelCateg.Image = My.Resources.Resources.DeleteFolder2
        Me.tsbtnDelCateg.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtnDelCateg.Name = "tsbtnDelCateg"
        Me.tsbtnDelCateg.Size = New System.Drawing.Size(23, 22)
        Me.tsbtnDelCateg.Text = "分類の削除"
        '
        'tsbtnDelMemo
        '
        Me.tsbtnDelMemo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbtnDelMemo.Image = My.Resources.Resources.DeleteNEW3
        Me.tsbtnDelMemo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtnDelMemo.Name = "tsbtnDelMemo"
        Me.tsbtnDelMemo.Size = New System.Drawing.Size(23, 22)
        Me.tsbtnDelMemo.Text = "メモの削除"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 25)
        '
        'tsbtnOption
        '
        Me.tsbtnOption.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbtnOption.Image = My.Resources.Resources._Option
        Me.tsbtnOption.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtnOption.Name = "tsbtnOption"
        Me.tsbtnOption.Size = New System.Drawing.Size(23, 22)
        Me.tsbtnOption.Text = "オプション"
        '
        'tsbtnTest
        '
        Me.tsbtnTest.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbtnTest.Image = CType(resources.GetObject("tsbtnTest.Image"), System.Drawing.Image)
        Me.tsbtnTest.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtnTest.Name = "tsbtnTest"
        Me.tsbtnTest.Size = New System.Drawing.Size(32, 22)
        Me.tsbtnTest.Text = "Test"
        Me.tsbtnTest.Visible = False
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsStat1, Me.tsStat2, Me.slblMess})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 528)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(589, 22)
        Me.StatusStrip1.TabIndex = 2
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'tsStat1
        '
        Me.tsStat1.Name = "tsStat1"
        Me.tsStat1.Size = New System.Drawing.Size(0, 17)
        '
        'tsStat2
        '
        Me.tsStat2.Name = "tsStat2"
        Me.tsStat2.Size = New System.Drawing.Size(0, 17)
        '
        'slblMess
        '
        Me.slblMess.Name = "slblMess"
        Me.slblMess.Size = New System.Drawing.Size(50, 17)
        Me.slblMess.Text = "slblMess"
        '
        'cmenuCateg
        '
        Me.cmenuCateg.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmenuSearch, Me.ToolStripSeparator7, Me.cmenuAddCateg, Me.cmenuRenameCateg, Me.cmenuDelCateg})
        Me.cmenuCateg.Name = "cmenuCat"
        Me.cmenuCateg.Size = New System.Drawing.Size(175, 98)
        '
        'cmenuSearch
        '
        Me.cmenuSearch.Image = My.Resources.Resources.FindHS
        Me.cmenuSearch.Name = "cmenuSearch"
        Me.cmenuSearch.Size = New System.Drawing.Size(174, 22)
        Me.cmenuSearch.Text = "検索(&S)..."
        Me.cmenuSearch.ToolTipText = "検索"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(171, 6)
        '
        'cmenuAddCateg
        '
        Me.cmenuAddCateg.Image = My.Resources.Resources.NEWFOLD3
        Me.cmenuAddCateg.Name = "cmenuAddCateg"
        Me.cmenuAddCateg.Size = New System.Drawing.Size(174, 22)
        Me.cmenuAddCateg.Text = "分類の新規作成(&N)..."
        '
        'cmenuRenameCateg
        '
        Me.cmenuRenameCateg.Image = My.Resources.Resources.RenFOLD2
        Me.cmenuRenameCateg.Name = "cmenuRenameCateg"
        Me.cmenuRenameCateg.Size = New System.Drawing.Size(174, 22)
        Me.cmenuRenameCateg.Text = "分類名の変更(&R)..."
        '
        'cmenuDelCateg
        '
        Me.cmenuDelCateg.Image = My.Resources.Resources.DeleteFolder2
        Me.cmenuDelCateg.Name = "cmenuDelCateg"
        Me.cmenuDelCateg.Size = New System.Drawing.Size(174, 22)
        Me.cmenuDelCateg.Text = "分類の削除(&D)..."
        '
        'cmenuLV
        '
        Me.cmenuLV.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmenuOpenMemo, Me.cmenuAddMemo, Me.cmenuDelMemo})
        Me.cmenuLV.Name = "cmenuLV"
        Me.cmenuLV.Size = New System.Drawing.Size(168, 70)
        '
        'cmenuOpenMemo
        '
        Me.cmenuOpenMemo.Image = My.Resources.Resources.OPENFOLD
        Me.cmenuOpenMemo.Name = "cmenuOpenMemo"
        Me.cmenuOpenMemo.Size = New System.Drawing.Size(167, 22)
        Me.cmenuOpenMemo.Text = "メモを開く(&O)"
        Me.cmenuOpenMemo.ToolTipText = "メモを開く"
        '
        'cmenuAddMemo
        '
        Me.cmenuAddMemo.Image = My.Resources.Resources._New
        Me.cmenuAddMemo.Name = "cmenuAddMemo"
        Me.cmenuAddMemo.Size = New System.Drawing.Size(167, 22)
        Me.cmenuAddMemo.Text = "メモの新規作成(&N)..."
        '
        'cmenuDelMemo
        '
        Me.cmenuDelMemo.Image = My.Resources.Resources.DeleteNEW3
        Me.cmenuDelMemo.Name = "cmenuDelMemo"
        Me.cmenuDelMemo.Size = New System.Drawing.Size(167, 22)
        Me.cmenuDelMemo.Text = "メモの削除(&D)..."
        '
        'pnlTop
        '
        Me.pnlTop.Controls.Add(Me.TabConMain)
        Me.pnlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTop.Location = New System.Drawing.Point(0, 49)
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Size = New System.Drawing.Size(589, 200)
        Me.pnlTop.TabIndex = 4
        '
        'lvLargeImageList
        '
        Me.lvLargeImageList.ImageStream = CType(resources.GetObject("lvLargeImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.lvLargeImageList.TransparentColor = System.Drawing.Color.Transparent
        Me.lvLargeImageList.Images.SetKeyName(0, "TextL_C.ico")
        Me.lvLargeImageList.Images.SetKeyName(1, "TextL_CA.ico")
        Me.lvLargeImageList.Images.SetKeyName(2, "TextL_O.ico")
        Me.lvLargeImageList.Images.SetKeyName(3, "TextL_OA.ico")
        '
        'lvSmallImageList
        '
        Me.lvSmallImageList.ImageStream = CType(resources.GetObject("lvSmallImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.lvSmallImageList.TransparentColor = System.Drawing.Color.Transparent
        Me.lvSmallImageList.Images.SetKeyName(0, "TextS_C.ico")
        Me.lvSmallImageList.Images.SetKeyName(1, "TextS_CA.ico")
        Me.lvSmallImageList.Images.SetKeyName(2, "TextS_O.ico")
        Me.lvSmallImageList.Images.SetKeyName(3, "TextS_OA.ico")
        '
        'splitTop
        '
        Me.splitTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.splitTop.Location = New System.Drawing.Point(0, 249)
        Me.splitTop.Name = "splitTop"
        Me.splitTop.Size = New System.Drawing.Size(589, 4)
        Me.splitTop.TabIndex = 5
        Me.splitTop.TabStop = False
        '
        'pnlCenter
        '
        Me.pnlCenter.Controls.Add(Me.lblTitle)
        Me.pnlCenter.Controls.Add(Me.lblTags)
        Me.pnlCenter.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlCenter.Location = New System.Drawing.Point(0, 253)
        Me.pnlCenter.Name = "pnlCenter"
        Me.pnlCenter.Size = New System.Drawing.Size(589, 18)
        Me.pnlCenter.TabIndex = 6
        '
        'lblTitle
        '
        Me.lblTitle.AutoSize = True
        Me.lblTitle.Location = New System.Drawing.Point(9, 3)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(46, 12)
        Me.lblTitle.TabIndex = 5
        Me.lblTitle.Text = "タイトル："
        '
        'lblTags
        '
        Me.lblTags.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTags.AutoSize = True
        Me.lblTags.Location = New System.Drawing.Point(441, 3)
        Me.lblTags.Name = "lblTags"
        Me.lblTags.Size = New System.Drawing.Size(28, 12)
        Me.lblTags.TabIndex = 6
        Me.lblTags.Text = "タグ："
        '
        'splitMemo
        '
        Me.splitMemo.Dock = System.Windows.Forms.DockStyle.Top
        Me.splitMemo.Location = New System.Drawing.Point(0, 271)
        Me.splitMemo.Name = "splitMemo"
        Me.splitMemo.Size = New System.Drawing.Size(589, 3)
        Me.splitMemo.TabIndex = 7
        Me.splitMemo.TabStop = False
        '
        'lvAttachFiles
        '
        Me.lvAttachFiles.AllowDrop = True
        Me.lvAttachFiles.ContextMenuStrip = Me.cmenuAttachFiles
        Me.lvAttachFiles.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lvAttachFiles.HideSelection = False
        Me.lvAttachFiles.Location = New System.Drawing.Point(0, 500)
        Me.lvAttachFiles.MinimumSize = New System.Drawing.Size(4, 28)
        Me.lvAttachFiles.Name = "lvAttachFiles"
        Me.lvAttachFiles.ShowGroups = False
        Me.lvAttachFiles.Size = New System.Drawing.Size(589, 28)
        Me.lvAttachFiles.SmallImageList = Me.lvAttachImageList
        Me.lvAttachFiles.StateImageList = Me.lvAttachImageList
        Me.lvAttachFiles.TabIndex = 11
        Me.lvAttachFiles.UseCompatibleStateImageBehavior = False
        Me.lvAttachFiles.View = System.Windows.Forms.View.SmallIcon
        Me.lvAttachFiles.Visible = False
        '
        'cmenuAttachFiles
        '
        Me.cmenuAttachFiles.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmenuSaveAsAF, Me.cmenuOpenAF})
        Me.cmenuAttachFiles.Name = "cmenuAppendFiles"
        Me.cmenuAttachFiles.Size = New System.Drawing.Size(180, 48)
        '
        'cmenuSaveAsAF
        '
        Me.cmenuSaveAsAF.Image = My.Resources.Resources.Fllopy2
        Me.cmenuSaveAsAF.Name = "cmenuSaveAsAF"
        Me.cmenuSaveAsAF.Size = New System.Drawing.Size(179, 22)
        Me.cmenuSaveAsAF.Text = "名前を付けて保存(&S)..."
        '
        'cmenuOpenAF
        '
        Me.cmenuOpenAF.Image = My.Resources.Resources.OPENFOLD
        Me.cmenuOpenAF.Name = "cmenuOpenAF"
        Me.cmenuOpenAF.Size = New System.Drawing.Size(179, 22)
        Me.cmenuOpenAF.Text = "開く(&O)"
        '
        'lvAttachImageList
        '
        Me.lvAttachImageList.ImageStream = CType(resources.GetObject("lvAttachImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.lvAttachImageList.TransparentColor = System.Drawing.Color.Transparent
        Me.lvAttachImageList.Images.SetKeyName(0, "Image.gif")
        Me.lvAttachImageList.Images.SetKeyName(1, "Adobe.ico")
        Me.lvAttachImageList.Images.SetKeyName(2, "Excel.ico")
        Me.lvAttachImageList.Images.SetKeyName(3, "Word.ico")
        Me.lvAttachImageList.Images.SetKeyName(4, "memo3.gif")
        '
        'lvStateImageList
        '
        Me.lvStateImageList.ImageStream = CType(resources.GetObject("lvStateImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.lvStateImageList.TransparentColor = System.Drawing.Color.Transparent
        Me.lvStateImageList.Images.SetKeyName(0, "clips.png")
        '
        'PrintDialog1
        '
        Me.PrintDialog1.Document = Me.PrintDocument1
        Me.PrintDialog1.UseEXDialog = True
        '
        'PrintPreviewDialog1
        '
        Me.PrintPreviewDialog1.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.ClientSize = New System.Drawing.Size(400, 300)
        Me.PrintPreviewDialog1.Document = Me.PrintDocument1
        Me.PrintPreviewDialog1.Enabled = True
        Me.PrintPreviewDialog1.Icon = CType(resources.GetObject("PrintPreviewDialog1.Icon"), System.Drawing.Icon)
        Me.PrintPreviewDialog1.Name = "PrintPreviewDialog1"
        Me.PrintPreviewDialog1.Visible = False
        '
        'PageSetupDialog1
        '
        Me.PageSetupDialog1.Document = Me.PrintDocument1
        '
        'rtboxMain
        '
        Me.rtboxMain.ContextMenuStrip = Me.cmenuCateg
        Me.rtboxMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.rtboxMain.HideSelection = False
        Me.rtboxMain.Location = New System.Drawing.Point(0, 274)
        Me.rtboxMain.Name = "rtboxMain"
        Me.rtboxMain.Size = New System.Drawing.Size(589, 226)
        Me.rtboxMain.TabIndex = 8
        Me.rtboxMain.Text = ""
        '
        'ExitTimer
        '
        Me.ExitTimer.Interval = 1000
        '
        'TabConMain
        '
        Me.TabConMain.AllowDrop = True
        Me.TabConMain.ContextMenuStrip = Me.cmenuCateg
        Me.TabConMain.Controls.Add(Me.TabPage1)
        Me.TabConMain.Cursor = System.Windows.Forms.Cursors.Default
        Me.TabConMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabConMain.Location = New System.Drawing.Point(0, 0)
        Me.TabConMain.Name = "TabConMain"
        Me.TabConMain.SelectedIndex = 0
        Me.TabConMain.Size = New System.Drawing.Size(589, 200)
        Me.TabConMain.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.lvMain)
        Me.TabPage1.ForeColor = System.Drawing.Color.Black
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(581, 174)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Tag = "0"
        Me.TabPage1.Text = "未整理"
        '
        'lvMain
        '
        Me.lvMain.AllowDrop = True
        Me.lvMain.AutoArrange = False
        Me.lvMain.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.chTitle, Me.chTag, Me.chAccess, Me.chUpdate, Me.chCreate})
        Me.lvMain.Dock = System.Windows.Forms.DockStyle.Fill
        ListViewItem1.StateImageIndex = 0
        ListViewItem3.StateImageIndex = 0
        Me.lvMain.Items.AddRange(New System.Windows.Forms.ListViewItem() {ListViewItem1, ListViewItem3, ListViewItem4, ListViewItem5, ListViewItem6, ListViewItem7, ListViewItem8, ListViewItem9, ListViewItem10, ListViewItem2})
        Me.lvMain.LargeImageList = Me.lvLargeImageList
        Me.lvMain.Location = New System.Drawing.Point(3, 3)
        Me.lvMain.Name = "lvMain"
        Me.lvMain.Size = New System.Drawing.Size(575, 168)
        Me.lvMain.SmallImageList = Me.lvSmallImageList
        Me.lvMain.TabIndex = 0
        Me.lvMain.UseCompatibleStateImageBehavior = False
        Me.lvMain.View = System.Windows.Forms.View.Details
        '
        'chTitle
        '
        Me.chTitle.Text = "タイトル"
        Me.chTitle.Width = 200
        '
        'chTag
        '
        Me.chTag.Text = "分類:タグ"
        '
        'chAccess
        '
        Me.chAccess.Text = "アクセス時刻"
        Me.chAccess.Width = 100
        '
        'chUpdate
        '
        Me.chUpdate.Text = "更新時刻"
        Me.chUpdate.Width = 100
        '
        'chCreate
        '
        Me.chCreate.Text = "作成時刻"
        Me.chCreate.Width = 100
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(589, 550)
        Me.Controls.Add(Me.rtboxMain)
        Me.Controls.Add(Me.lvAttachFiles)
        Me.Controls.Add(Me.splitMemo)
        Me.Controls.Add(Me.pnlCenter)
        Me.Controls.Add(Me.splitTop)
        Me.Controls.Add(Me.pnlTop)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MinimumSize = New System.Drawing.Size(450, 46)
        Me.Name = "frmMain"
        Me.Text = "メモっちゃお"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.cmenuCateg.ResumeLayout(False)
        Me.cmenuLV.ResumeLayout(False)
        Me.pnlTop.ResumeLayout(False)
        Me.pnlCenter.ResumeLayout(False)
        Me.pnlCenter.PerformLayout()
        Me.cmenuAttachFiles.ResumeLayout(False)
        Me.TabConMain.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
