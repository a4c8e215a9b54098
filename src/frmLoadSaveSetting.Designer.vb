Partial Public Class frmLoadSaveSetting
    Inherits System.Windows.Forms.Form

#Region " Windows フォーム デザイナで生成されたコード "

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使用しないでください。
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents tboxSetName As System.Windows.Forms.TextBox
    Friend WithEvents lvSetName As System.Windows.Forms.ListView
    Friend WithEvents btnReg As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnLoad As System.Windows.Forms.Button
    Friend WithEvents colFileName As System.Windows.Forms.ColumnHeader
    Friend WithEvents colCreateDate As System.Windows.Forms.ColumnHeader
    Friend WithEvents lblFolder As System.Windows.Forms.Label
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents colUpdateDate As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnSetFolder As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLoadSaveSetting))
        Me.tboxSetName = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.lvSetName = New System.Windows.Forms.ListView
        Me.colFileName = New System.Windows.Forms.ColumnHeader
        Me.colCreateDate = New System.Windows.Forms.ColumnHeader
        Me.btnReg = New System.Windows.Forms.Button
        Me.btnDelete = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.btnLoad = New System.Windows.Forms.Button
        Me.btnSetFolder = New System.Windows.Forms.Button
        Me.lblFolder = New System.Windows.Forms.Label
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog
        Me.colUpdateDate = New System.Windows.Forms.ColumnHeader
        Me.SuspendLayout()
        '
        'tboxSetName
        '
        Me.tboxSetName.Location = New System.Drawing.Point(16, 28)
        Me.tboxSetName.Name = "tboxSetName"
        Me.tboxSetName.Size = New System.Drawing.Size(296, 19)
        Me.tboxSetName.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(48, 16)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "条件名："
        '
        'lvSetName
        '
        Me.lvSetName.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colFileName, Me.colUpdateDate, Me.colCreateDate})
        Me.lvSetName.FullRowSelect = True
        Me.lvSetName.Location = New System.Drawing.Point(16, 52)
        Me.lvSetName.MultiSelect = False
        Me.lvSetName.Name = "lvSetName"
        Me.lvSetName.Size = New System.Drawing.Size(296, 188)
        Me.lvSetName.TabIndex = 2
        Me.lvSetName.UseCompatibleStateImageBehavior = False
        Me.lvSetName.View = System.Windows.Forms.View.Details
        '
        'colFileName
        '
        Me.colFileName.Text = "条件名"
        Me.colFileName.Width = 150
        '
        'colCreateDate
        '
        Me.colCreateDate.Text = "作成日"
        Me.colCreateDate.Width = 72
        '
        'btnReg
        '
        Me.btnReg.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnReg.Location = New System.Drawing.Point(323, 28)
        Me.btnReg.Name = "btnReg"
        Me.btnReg.Size = New System.Drawing.Size(65, 25)
        Me.btnReg.TabIndex = 6
        Me.btnReg.Text = "保存"
        '
        'btnDelete
        '
        Me.btnDelete.Image = CType(resources.GetObject("btnDelete.Image"), System.Drawing.Image)
        Me.btnDelete.Location = New System.Drawing.Point(323, 140)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(65, 25)
        Me.btnDelete.TabIndex = 7
        '
        'btnClose
        '
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnClose.Location = New System.Drawing.Point(323, 236)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(65, 25)
        Me.btnClose.TabIndex = 4
        Me.btnClose.Text = "閉じる"
        '
        'btnLoad
        '
        Me.btnLoad.Location = New System.Drawing.Point(323, 58)
        Me.btnLoad.Name = "btnLoad"
        Me.btnLoad.Size = New System.Drawing.Size(65, 25)
        Me.btnLoad.TabIndex = 5
        Me.btnLoad.Text = "読込"
        '
        'btnSetFolder
        '
        Me.btnSetFolder.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSetFolder.Location = New System.Drawing.Point(8, 244)
        Me.btnSetFolder.Name = "btnSetFolder"
        Me.btnSetFolder.Size = New System.Drawing.Size(80, 20)
        Me.btnSetFolder.TabIndex = 5
        Me.btnSetFolder.Text = "フォルダ設定..."
        '
        'lblFolder
        '
        Me.lblFolder.Location = New System.Drawing.Point(8, 268)
        Me.lblFolder.Name = "lblFolder"
        Me.lblFolder.Size = New System.Drawing.Size(332, 28)
        Me.lblFolder.TabIndex = 1
        Me.lblFolder.Text = "lblFolder"
        '
        'colUpdateDate
        '
        Me.colUpdateDate.Text = "更新日"
        Me.colUpdateDate.Width = 72
        '
        'frmLoadSaveSetting
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.ClientSize = New System.Drawing.Size(400, 300)
        Me.Controls.Add(Me.btnReg)
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnLoad)
        Me.Controls.Add(Me.lvSetName)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.tboxSetName)
        Me.Controls.Add(Me.btnSetFolder)
        Me.Controls.Add(Me.lblFolder)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmLoadSaveSetting"
        Me.Text = "検索条件の読込/保存"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

#End Region

End Class
