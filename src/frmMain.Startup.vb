' Prepares the main memo window when it loads. The load handler makes a desktop shortcut, reads
' settings, fills in defaults for unset values and makes sure a usable data folder exists. It then
' checks an optional start password, sizes the window, renames old-extension files and builds the
' category tabs and memo list views. Last, it starts FirstTimer. FirstTask reopens the last memo,
' or restores the saved selection, and empties the temp folder. TabConMain_DrawItem paints each
' tab from SettingData colors. The methods share the SettingData, listViews, MemoOrders,
' OnSkipTabChange and frmLoaded state.
Imports System.IO
Imports System.Runtime.InteropServices.Marshal
Imports System.Drawing.Color
Imports System.IO.Path
Imports System.Xml.Serialization
Imports RichTextBoxPrintCtrl.RichTextBoxPrintCtrl
Imports System.Threading

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "メモっちゃお設定"

    ''' <summary>
    ''' The order matters: settings must be read before any SettingData value is used, and
    ''' CreateMemos needs a data folder that exists. If ReadSettings returns False, End stops the
    ''' whole process at once, without the usual form closing.
    ''' </summary>
    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'ショートカット作成
        makeShortCut()

        'コミュニティー版に★機能追加分
        '----> Ver 1.1.7
        Me.menuImportMemo.Visible = False
        Me.tsbtnImportMemo.Visible = False
        Me.lvAttachFiles.Visible = False
        Me.menuImportMemo.Visible = False
        Me.menuSaveAsMemo.Visible = False
        Me.ToolStripSeparator8.Visible = False
        Me.menuEncryptMemo.Visible = False

        '設定読み取り
        If ReadSettings() = False Then
            End
        End If

        ' These are normalized to empty strings so later code can treat an empty value the same
        ' way as an unset one.
        If SettingData.LastCategory Is Nothing Then SettingData.LastCategory = ""
        If SettingData.LastTitle Is Nothing Then SettingData.LastTitle = ""

        'frmOptionですでに取得している？
        OpeningMemos = New ArrayList

        'バージョン用
        Dim aRtfFiles() As String
        Dim aCnfFiles() As String
        Dim sRtfFile As String
        Dim sCnfFile As String

        ' A saved color of zero is taken to mean these options were never stored. Any opaque color
        ' is nonzero: the default below, FromArgb(255, 255, 255, 192).ToArgb, is &HFFFFFFC0, which
        ' is -64 as an Integer.
        If SettingData.MemoOptBackColor = 0 Then
            'Ver 1.1.6 情報のインポート
            '----> ver 1.1.6
            SettingData.AutoIndent = True
            SettingData.IndentSpace = True
            SettingData.IndentTabNum = 4
            SettingData.IndentSpaceNum = 4
            SettingData.MemoOptBackColor = Color.FromArgb(255, 255, 255, 192).ToArgb
            SettingData.SelectTabBackColor = Color.Khaki.ToArgb
            SettingData.SelectTabTextColor = Color.Red.ToArgb
            SettingData.MemoOptFold = True
            SettingData.MemoOptLastPos = True
            SettingData.EncNameIn = "Shift-JIS"
            SettingData.EncNameOut = "Shift-JIS"
            '<---- Ver 1.1.6
        End If

        'データフォルダーなし
        If SettingData.DataFolder Is Nothing Then
            'フォルダー選択
            setDataFolder("メモを保存するデータフォルダを指定してください。")
        ElseIf Not Directory.Exists(SettingData.DataFolder) Then
            'データフォルダーがない
            MsgBox("下記のデータフォルダが見つかりません！" & vbCrLf & vbCrLf & " " & SettingData.DataFolder, MsgBoxStyle.Exclamation)
            ' The warning names the missing path, then the same folder prompt is shown as for an
            ' unset folder.
            setDataFolder("メモを保存するデータフォルダを指定してください。")
        End If

        'ライセンス
        SettingData.License.Level = 0
        If SettingData.License.Level = 0 Then
            'ライセンスキー無し
            SettingData.License.LicKey = ""
            SettingData.License.CPUName = ""
            SettingData.License.IPAdd = ""
            SettingData.License.RegDate = ""
            SettingData.License.ExpireDate = ""
            SettingData.License.VectorID = ""
            SettingData.License.MailAdrs = ""
            SettingData.License.Waiting = False
            Me.menuImportMemo.Visible = False
            Me.tsbtnImportMemo.Visible = False
            Me.lvAttachFiles.Visible = False
            Me.menuImportMemo.Visible = False
            Me.menuSaveAsMemo.Visible = False
            Me.ToolStripSeparator8.Visible = False
            Me.menuEncryptMemo.Visible = False
        ElseIf SettingData.License.Level = 2 Then
        End If

        'スタートパスワード
        '----> Ver 1.1.7
        If SettingData.bStartPass Then
            ' If the entered password does not match, Abort is set, the form is closed and Exit
            ' Sub skips all setup below, so no tabs or memos are built.
            Dim fPass As New frmPassword
            fPass.StartPosition = FormStartPosition.CenterScreen
            fPass.ShowDialog()
            If fPass.pass <> SettingData.StartPass Then
                Abort = True
                Me.Close()
                Exit Sub
            Else
                fPass.Dispose()
            End If
        End If
        '<---- Ver 1.1.7

        'DatetimeFormat設定
        DateFormat(0) = "yyyy/MM/dd(ddd)"
        ' These are .NET custom format strings, where "ddd" gives the culture's short day name.
        ' MM, dd and HH pad to two digits, while M, d, H, m and s do not, so the indexes differ
        ' only in padding, separators and Japanese unit characters.
        DateFormat(1) = "yyyy/MM/dd(ddd) HH:mm:ss"
        DateFormat(2) = "yyyy/MM/dd(ddd) HH時mm分ss秒"
        DateFormat(3) = "yyyy/M/d(ddd)"
        DateFormat(4) = "yyyy/M/d(ddd) H:m:s"
        DateFormat(5) = "yyyy/M/d(ddd) H時m分s秒"
        DateFormat(6) = "yyyy/MM/dd"
        DateFormat(7) = "yyyy/MM/dd HH:mm:ss"
        DateFormat(8) = "yyyy年MM月dd日(ddd)"
        DateFormat(9) = "yyyy年MM月dd日(ddd) HH時mm分ss秒"
        DateFormat(10) = "yyyy年MM月dd日(ddd) HH:mm:ss"
        DateFormat(11) = "yyyy年M月d日(ddd)"
        DateFormat(12) = "yyyy年M月d日(ddd) H時m分s秒"

        'Ver 1.4.9 サイズ調整
        '----> Ver 1.4.9
        If SettingData.MainWidth = 0 Then
            ' Zero means no size was saved, so the built-in defaults apply: 581 by 633 for the
            ' window and 145 for the top panel height.
            Me.Width = 581
        Else
            Me.Width = SettingData.MainWidth
        End If
        If SettingData.MainHeight = 0 Then
            Me.Height = 633
        Else
            Me.Height = SettingData.MainHeight
        End If
        Dim newSize As New Size
        If SettingData.MainSplitH = 0 Then
            newSize.Height = 145
        Else
            newSize.Height = SettingData.MainSplitH
        End If
        ' Only the top panel's height is restored; its current width is kept.
        newSize.Width = Me.pnlTop.Size.Width
        Me.pnlTop.Size = newSize
        '<---- Ver 1.4.9

        'メモ帳デフォルトフォント
        If SettingData.mainMemoFont.Name = "" Then SettingData.mainMemoFont.Name = "Microsoft Sans Serif"
        ' A font name of "" or a size of 0 means unset, and both are filled in independently.
        If SettingData.mainMemoFont.Size = 0 Then SettingData.mainMemoFont.Size = 9

        '定型文読み込み
        If SettingData.MemoOptTemplate1 = "" Then SettingData.MemoOptTemplate1 = "定型文字列"

        'メモのリストビュータイプ設定
        If SettingData.MemoListView = "" Then SettingData.MemoListView = "詳細"

        'メッセージクリア
        slblMess.Text = ""

        'タイトル表示
        Me.Text = "メモっちゃお - " & SettingData.DataFolder

        ' These start empty so the error messages below have a value even if GetFiles fails before
        ' the first file is reached.
        sRtfFile = ""
        sCnfFile = ""
        'ver 1.4.0 拡張子変更
        '----> Ver 1.4.0
        If Directory.Exists(SettingData.DataFolder) Then
            Try
                'rtf → dmt
                aRtfFiles = Directory.GetFiles(SettingData.DataFolder, "*.rtf", SearchOption.AllDirectories)
                For Each sRtfFile In aRtfFiles
                    ' Mid is 1-based, so Mid(s, 1, Len - 4) drops the last four characters. For
                    ' example, "a\b.rtf" (7 characters) becomes "a\b" and then "a\b.dmt". The Try
                    ' wraps the whole loop, so the first failed move stops the remaining renames.
                    File.Move(sRtfFile, Mid(sRtfFile, 1, sRtfFile.Length - 4) & ".dmt")
                Next
            Catch ex As Exception
                MsgBox(".rtf -> .dmt 変換エラー：" & sRtfFile & " " & Err.Description)
            End Try

            Try
                'cnf -> set
                aCnfFiles = Directory.GetFiles(SettingData.DataFolder, "*.cnf", SearchOption.AllDirectories)
                For Each sCnfFile In aCnfFiles
                    ' Same four-character strip as above. A failure here is caught separately, so
                    ' it does not stop the .rtf step, which has already run.
                    File.Move(sCnfFile, Mid(sCnfFile, 1, sCnfFile.Length - 4) & ".set")
                Next

            Catch ex As Exception
                MsgBox(".cnf -> .set 変換エラー：" & sCnfFile & " " & Err.Description)
            End Try
        End If
        '<---- Ver 1.4.0

        'メモ帳の一覧Viewのサイズを設定
        'Ver 1.4.7
        '----> Ver 1.4.7
        If SettingData.colHeaderWidths(0) > 0 Then colHeaderWidths = SettingData.colHeaderWidths
        'Ver 1.4.7

        'メモを生成
        'ver 1.1.0 拡張子変更
        '----> Ver 1.1.0
        'ファイルが上手く取得できない問題の暫定対策
        If Directory.Exists(SettingData.DataFolder) Then
            '----> Ver 1.9.7.1
            OnSkipTabChange = True
            ' The flag is raised only while CreateMemos builds the tabs and is cleared afterwards.
            ' No Finally is used, so an exception inside CreateMemos would leave it True.
            CreateMemos()
            OnSkipTabChange = False
            '<---- Ver 1.9.7.1
        End If
        '<---- Ver 1.1.0

        'メインリッチテキストボックス
        TabConMain.DrawMode = TabDrawMode.OwnerDrawFixed
        ' OwnerDrawFixed is what makes the TabControl raise DrawItem, so tabs are painted by
        ' TabConMain_DrawItem instead of the default renderer.
        AddHandler TabConMain.DrawItem, New DrawItemEventHandler(AddressOf Me.TabConMain_DrawItem)

        rtboxMain.DetectUrls = True
        ' The main box is a read-only view with clickable URLs.
        rtboxMain.ReadOnly = True
        rtboxMain.BackColor = Color.White
        rtboxMain.AutoWordSelection = True
        AddmenuRecentMemos()

        TabConMain.SelectedTab = TabConMain.TabPages(0)

        'ソートの設定
        listViewItemSorter = New ListViewItemComparer
        ' Column 0 is compared as text and column 1 as integers, so for example 10 sorts after 9
        ' rather than before it.
        listViewItemSorter.ColumnModes = New WelbeBex.ListViewItemComparer.ComparerMode() {ListViewItemComparer.ComparerMode.String, ListViewItemComparer.ComparerMode.Integer}

        ' frmLoaded is set only when every step above has completed; the password-failure path
        ' returns before it is set.
        FirstTimer.Start()
        frmLoaded = True
        Exit Sub
    End Sub

    '----> Ver 1.4.8
    Private Sub TabConMain_DrawItem(ByVal sender As Object, _
                             ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles TabConMain.DrawItem
        Try
            'コントロールからTabPageとタブの文字列を取得
            Dim tc As TabControl = CType(sender, TabControl)
            ' e.Index picks the tab being painted, and its Text is centered in the tab's bounds.
            Dim sTabName As String = tc.TabPages(e.Index).Text

            'TabItemのBounds
            Dim tbArea As RectangleF = New RectangleF(e.Bounds.X, _
                                                e.Bounds.Y, _
                                                e.Bounds.Width, _
                                                e.Bounds.Height)

            '選択されているか調べ、色を決定
            Dim fc As SolidBrush
            Dim bc As SolidBrush
            ' Selected tabs get new brushes built from the stored ARGB integers. Other tabs use
            ' the shared stock brushes, which is why only the selected case disposes its brushes
            ' at the end.
            If (e.State And DrawItemState.Selected) = DrawItemState.Selected Then
                fc = New SolidBrush(Color.FromArgb(SettingData.SelectTabTextColor))
                bc = New SolidBrush(Color.FromArgb(SettingData.SelectTabBackColor))
            Else
                fc = Brushes.Black
                bc = Brushes.LightGray
            End If

            'Formatオブジェクトを作成
            Dim strFrmt As New StringFormat()
            strFrmt.Alignment = System.Drawing.StringAlignment.Center '中央ぞろえ
            strFrmt.LineAlignment = System.Drawing.StringAlignment.Center

            'タブの背景を塗りつぶす
            Application.DoEvents()
            e.Graphics.FillRectangle(bc, e.Bounds)
            '文字列を描画
            e.Graphics.DrawString(sTabName, _
                                e.Font, _
                                fc, _
                                tbArea, _
                                strFrmt)
            strFrmt.Dispose()
            ' Stock Brushes objects are shared and must not be disposed, so disposal is limited to
            ' the brushes created above. Any drawing error is swallowed by the empty Catch.
            If (e.State And DrawItemState.Selected) = DrawItemState.Selected Then fc.Dispose() : bc.Dispose()
        Catch

        End Try
    End Sub
    '<---- Ver 1.4.8

    Private Function server_comm(ByVal Cmd As String, ByVal Tgt As String, ByVal Parms As String) As String
        Dim postData As New System.Collections.Specialized.NameValueCollection()
        Dim retStr As String
        Select Case Cmd
            Case "Reg"
                Select Case Tgt
                    Case "User"
                End Select

        End Select

    End Function

    ''' <summary>
    ''' Renames *.txt to *.set in the data folder and its immediate subfolders only; deeper levels
    ''' are not visited. In VB, Nothing &lt;&gt; "" is False, so an unset folder is treated like an
    ''' empty one and returns True. False is returned only when a folder is set but does not exist.
    ''' </summary>
    Private Function updateVersion() As Boolean
        Dim szFile As FileInfo

        If SettingData.DataFolder <> "" Then
            If Not Directory.Exists(SettingData.DataFolder) Then
                Return False
            End If
            Dim di As DirectoryInfo = New DirectoryInfo(SettingData.DataFolder)
            Dim aszFiles() As FileInfo
            Dim aszDirs() As DirectoryInfo
            Dim dir As DirectoryInfo
            aszFiles = di.GetFiles("*.txt")
            For Each szFile In aszFiles
                File.Move(szFile.FullName, Mid(szFile.FullName, 1, szFile.FullName.Length - 4) & ".set")
            Next
            aszDirs = di.GetDirectories()
            For Each dir In aszDirs
                aszFiles = dir.GetFiles("*.txt")
                For Each szFile In aszFiles
                    File.Move(szFile.FullName, Mid(szFile.FullName, 1, szFile.FullName.Length - 4) & ".set")
                Next
            Next
        End If

        Return True
    End Function

    Private Sub makeShortCut()
        Dim sLnkName As String
        Dim appDir As String
        Dim wsh As IWshRuntimeLibrary.WshShellClass
        Dim isl As IWshRuntimeLibrary.IWshShortcut


        ' The shortcut is created only once. If a .lnk with this name is already on the desktop,
        ' nothing is changed.
        sLnkName = System.IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory), "メモっちゃお" & ".lnk")
        If File.Exists(sLnkName) Then Exit Sub

        appDir = Application.ExecutablePath

        wsh = New IWshRuntimeLibrary.WshShellClass

        isl = wsh.CreateShortcut(sLnkName)
        isl.TargetPath = appDir
        isl.Arguments = ""
        isl.WorkingDirectory = Application.StartupPath
        isl.WindowStyle = 1 'ウィンドウの大きさ。1 = 通常の大きさ、3 = 最大化、7 = 最小化
        isl.Description = "メモっちゃお"
        ' ",0" selects the first icon embedded in the executable.
        isl.IconLocation = Application.ExecutablePath & ",0"
        isl.Save()

        ' Releases the shortcut COM object from the Windows Script Host.
        If IsComObject(isl) Then ReleaseComObject(isl)

    End Sub

    Private Sub FirstTask()
        Dim i As Integer, j As Integer
        Dim bOpened As Boolean
        Dim sTags As String
        Dim iPos As Integer
        Dim sFileName As String

        Try
            '最後のメモを開く場合
            If SettingData.OpenLastMemo And _
                    Not SettingData.LastTitle = "" And Not SettingData.LastCategory = "" Then

                'Category Tabを開く
                For i = 0 To TabConMain.TabPages.Count - 1
                    ' Tab captions are category names, so the first tab whose text matches
                    ' LastCategory is selected.
                    If TabConMain.TabPages(i).Text = SettingData.LastCategory Then
                        TabConMain.SelectTab(i)
                        Exit For
                    End If
                Next

                'ListViewからメモを開く
                For i = 0 To listViews.Count - 1
                    ' List views are matched by the name "lv" plus the category.
                    If listViews(i).Name = "lv" & SettingData.LastCategory Then
                        For j = 0 To listViews(i).Items.Count - 1
                            If listViews(i).Items(j).Text = SettingData.LastTitle Then
                                sTags = listViews(i).Items(j).SubItems(1).Text
                                iPos = InStr(sTags, ":")
                                ' The text after the first colon is kept; for example, "Tags:a,b"
                                ' gives iPos 5 and Mid from 6 yields "a,b". If there is no colon,
                                ' InStr returns 0 and Mid(s, 1) keeps the whole string.
                                sTags = Mid(sTags, iPos + 1)
                                ' The sixth column holds the memo's file name, "category\name".
                                sFileName = listViews(i).Items(j).SubItems(5).Text

                                OpenMemo(listViews(i), SettingData.LastCategory, SettingData.LastTitle, sTags, sFileName)
                                bOpened = True
                                Exit For
                            End If
                        Next
                    End If
                    If bOpened Then
                        Exit For
                    End If
                Next

            Else

                ' Returning here also skips the temp-folder preparation below.
                If SettingData.DataFolder Is Nothing Then
                    Exit Sub
                End If

                TabConMain.SelectedIndex = 0
                For i = 0 To listViews.Count - 1
                    If listViews(i).Name = "lv" & Category Then
                        For j = 0 To MemoOrders.Length - 1
                            If MemoOrders(j).TabName = Category Then
                                If MemoOrders(j).selLvIndex >= 0 Then
                                    Try
                                        ' The item is deselected and then reselected so the
                                        ' selection changes even if it was already selected. An
                                        ' index past the end of the list throws, and the empty
                                        ' Catch ignores it.
                                        listViews(i).Items(MemoOrders(j).selLvIndex).Selected = False
                                        listViews(i).Items(MemoOrders(j).selLvIndex).Selected = True
                                    Catch ex As Exception
                                    End Try
                                    ' bOpened is set even when the selection failed, so the search
                                    ' still stops at this list view.
                                    bOpened = True
                                    Exit For
                                End If
                            End If
                        Next
                    End If
                    If bOpened Then
                        Exit For
                    End If
                Next
            End If


            ' GetTempPath ends with a directory separator, so plain concatenation gives a valid
            ' path. Only top-level files are deleted, and a file that cannot be deleted is
            ' skipped. If the folder is missing, it is created instead.
            If Directory.Exists(GetTempPath() & "MemoTmp") Then
                Dim szDir As DirectoryInfo = New DirectoryInfo(GetTempPath() & "MemoTmp")
                Dim aszFiles() As FileInfo
                Dim szFile As FileInfo
                aszFiles = szDir.GetFiles
                For Each szFile In aszFiles
                    Try
                        File.Delete(szFile.FullName)
                    Catch ex As Exception
                    End Try
                Next
            Else
                Directory.CreateDirectory(GetTempPath() & "MemoTmp")
            End If

            Exit Sub

        Catch
            ' Any other error in the task is reported in a message box and not rethrown.
            MsgBox("FirstTask() Error:" & Err.Description)
            Exit Sub
        End Try

    End Sub

#End Region

End Class
