' Builds and persists the memo browser: each subfolder of SettingData.DataFolder becomes a tab
' page holding one ListView, and each *.set file in it becomes a list row. CreateMemos rebuilds
' the MemoOrders, ColumnHeaders, listViews and tabPages arrays in step, fills rows through
' createLVItem, then calls setOrders to reapply the tab order, item order and selection read from
' MemoOrders.set. On close, saveMemoOrders writes that file back from the live tabs and lists.
' Both ends rely on each ListView being named "lv" plus its tab text.
Imports System.IO

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    'メインウインドウ内若干のモジュールレベル宣言
    ':::::終了タイマー関連

    'tabpage関連

    'listviews関連(タブコントロールの移動でListviewが行Sortされる)
    '
    ':::::TreeView、ListView設定用変数
    Friend WithEvents lvLargeImageList As ImageList     'Listview の大小イメージリスト
    '======================================================================================
    '   : Listview列情報を格納するための配列の定義
    '======================================================================================
    'スプリッタ設定用変数
    'リスト並び替えの指令用変数
    'ALT-F4による終了中断されたかどうか

#Region "::Initialize and Close Form"    ' ::******** フォーム初期化処理 ********
    ''' <summary>
    ''' Fills the recent-memo menu with one item per entry, stopping at the first empty entry. An
    ''' entry's text before its first backslash and its text between the first and second backslash
    ''' become "first：second". For example, "Cat\Memo\x" gives p1=4 and p2=9, so the item reads
    ''' "Cat：Memo". When entry 0 is empty, the menu is left exactly as it was.
    ''' </summary>
    Private Sub AddmenuRecentMemos()
        '最近開いたメモの一覧があればメニューに一覧を登録
        If SettingData.RecentMemos(0) <> "" Then
            ' Clearing first keeps items from an earlier call from piling up.
            Me.menuRecentOpen.DropDownItems.Clear()                     '一度メニュー項目を消去
            ' %%%% Set Recent Memos MENU %%%%%%
            Dim p1, p2, ct As Integer
            Dim tempstr As String
            Dim tempImg As Image                                        'add Image To Menu item.
            For ct = 0 To SettingData.RecentMemos.Length - 1
                If SettingData.RecentMemos(ct) = "" Then
                    Exit For
                Else
                    tempstr = SettingData.RecentMemos(ct)
                    p1 = InStr(tempstr, "\")
                    p2 = InStr(p1 + 1, tempstr, "\")
                    menuRecentOpen.DropDownItems.Add(Mid(tempstr, 1, p1 - 1) & "：" & Mid(tempstr, p1 + 1, p2 - p1 - 1))
                End If
            Next ct
            '..add Image To Menu item.
            tempImg = menuRecentOpen.Image          '_Add by NET FW 4.0
            ' Every item gets the parent menu's own image, which is read once above.
            For ct = 0 To menuRecentOpen.DropDownItems.Count - 1
                menuRecentOpen.DropDownItems(ct).Image = tempImg
            Next
        End If
    End Sub

    ''' <summary>
    ''' Order matters here. MemoOrders, ColumnHeaders, listViews and tabPages are all indexed by the
    ''' position of the folder in Cdirs, so index c1 in each refers to the same category. Rows are
    ''' added only after the tab pages are attached. setOrders runs last, so the saved order is
    ''' applied to lists that are already filled.
    ''' </summary>
    Private Sub CreateMemos()
        'タブオーダーに従ってメモ作成
        'データフォルダー内のフォルダー(分類)ごとにタブページとListviewを作成
        Dim Cdir As DirectoryInfo
        Dim dataDir As DirectoryInfo
        Dim dat As FileInfo             'Category SubItems
        Dim dats() As FileInfo          '
        Dim Cdirs() As DirectoryInfo
        Dim c1, c2 As Integer ' c2:列数, c1:タブページ数
        Dim str As String
        Dim rtb As New RichTextBox
        'Category=Tabページ(タブタイトル)
        'タブページ消去
        TabConMain.TabPages.Clear()
        dataDir = New DirectoryInfo(SettingData.DataFolder)
        Cdirs = dataDir.GetDirectories 'sort by alpha char-order
        ' With no category folder, one default folder is created and the listing is read again, so
        ' at least one tab always exists.
        If Cdirs.Length = 0 Then
            '..初回動作は、''分類１''等を作成（仮）
            Directory.CreateDirectory(SettingData.DataFolder & "\" & "分類１")
            Cdirs = dataDir.GetDirectories() 'sort by alpha char-order
        End If
        Dim titles As String
        ReDim MemoOrders(Cdirs.Count - 1)
        For c1 = 0 To Cdirs.Count - 1
            MemoOrders(c1).TabName = Cdirs(c1).Name   'フォルダー名取得(タイトルBarへ)
            '--- memo title --------------------
            dats = Cdirs(c1).GetFiles("*.set")
            ' selLvIndex is -1 for a folder without memos, or 0 for the first row otherwise.
            If dats.Count = 0 Then
                '分類内に、メモがない場合、その旨通知
                MemoOrders(c1).selLvIndex = -1
            Else
                titles = ""
                For c2 = 0 To dats.Count - 1
                    titles &= getTitle(dats(c2).FullName) & ","
                Next c2
                ' Drops the trailing comma from the joined titles, so "A,B," becomes "A,B".
                MemoOrders(c1).LVTitle = Mid(titles, 1, titles.Length - 1)
                MemoOrders(c1).selLvIndex = 0
            End If
        Next c1
        '   まず、lblTitleのテキストを削除
        lblTitle.Text = "タイトル："
        lblTags.Text = "タグ："
        '   メモ表示テキストボックスを消去
        rtboxMain.Clear()
        Me.SuspendLayout()
        ' Each tab gets its own block of colHeaderCount headers. For example, with colHeaderCount
        ' 6 and 3 folders there are 18 headers, and header 13 is column 13 Mod 6 = 1 of tab 2.
        ReDim ColumnHeaders(Cdirs.Count * colHeaderCount - 1)
        Try
            ' Preserve to set Col-Header.width
            For c1 = 0 To ColumnHeaders.Length - 1
                ColumnHeaders(c1) = New ColumnHeader()
                c2 = c1 Mod colHeaderCount
                Select Case c2
                    Case 0
                        ColumnHeaders(c1).Name = "ch_Title" & c1
                        ColumnHeaders(c1).Text = "タイトル"
                        ' A saved width of zero or less falls back to the default for that column
                        ' position. The same rule holds in every case below.
                        If colHeaderWidths(c2) > 0 Then
                            ColumnHeaders(c1).Width = colHeaderWidths(c2) ' for col-Hdr
                        Else
                            ColumnHeaders(c1).Width = 200
                        End If
                        ColumnHeaders(c1).DisplayIndex = 0
                    Case 1
                        ColumnHeaders(c1).Name = "ch_Tag" & c1
                        ColumnHeaders(c1).Text = "分類:タグ"
                        If colHeaderWidths(c2) > 0 Then
                            ColumnHeaders(c1).Width = colHeaderWidths(c2) ' for col-Hdr
                        Else
                            ColumnHeaders(c1).Width = 100
                        End If
                        ColumnHeaders(c1).DisplayIndex = 1
                    Case 2
                        ColumnHeaders(c1).Name = "ch_Update" & c1
                        ColumnHeaders(c1).Text = "更新日"
                        If colHeaderWidths(c2) > 0 Then
                            ColumnHeaders(c1).Width = colHeaderWidths(c2) ' for col-Hdr
                        Else
                            ColumnHeaders(c1).Width = 73
                        End If
                        ColumnHeaders(c1).DisplayIndex = 2
                    Case 3
                        ColumnHeaders(c1).Name = "ch_Create" & c1
                        ColumnHeaders(c1).Text = "作成日"
                        If colHeaderWidths(c2) > 0 Then
                            ColumnHeaders(c1).Width = colHeaderWidths(c2) ' for col-Hdr
                        Else
                            ColumnHeaders(c1).Width = 73
                        End If
                        ColumnHeaders(c1).DisplayIndex = 3
                    Case 4
                        ColumnHeaders(c1).Name = "ch_Size" & c1
                        ColumnHeaders(c1).Text = "サイズ"
                        If colHeaderWidths(c2) > 0 Then
                            ColumnHeaders(c1).Width = colHeaderWidths(c2) ' for col-Hdr
                        Else
                            ColumnHeaders(c1).Width = 60
                        End If
                        ColumnHeaders(c1).DisplayIndex = 4
                    Case 5
                        ColumnHeaders(c1).Name = "ch_FileName"
                        ColumnHeaders(c1).Text = "ファイルパス"
                        If colHeaderWidths(c2) > 0 Then
                            ColumnHeaders(c1).Width = colHeaderWidths(c2) ' for col-Hdr
                        Else
                            ColumnHeaders(c1).Width = 60
                        End If
                        ColumnHeaders(c1).DisplayIndex = 5
                    ' Reached only when colHeaderCount is greater than the six positions handled
                    ' here.
                    Case Else
                        MsgBox("Illegal access on ColumnHeader create.")
                End Select
            Next c1
        Catch ex As Exception
            MsgBox("Create ColumnHeaders Error: " & Err.Description)
            Exit Sub
        End Try
        ':: array of listview
        ReDim listViews(Cdirs.Count - 1)
        For c1 = 0 To listViews.Length - 1
            listViews(c1) = New ListView
            '
            ' ListView の設定
            str = SettingData.MemoListView
            ' The view style comes from a stored display name. An unmatched name leaves the
            ' ListView default view.
            Select Case str
                Case "大きなアイコン"
                    listViews(c1).View() = View.LargeIcon
                Case "小さなアイコン"
                    listViews(c1).View() = View.SmallIcon
                Case "詳細"
                    listViews(c1).View() = View.Details
                Case "リスト"
                    listViews(c1).View() = View.List
                Case "タイル"
                    listViews(c1).View() = View.Tile
            End Select
            ':: Set listview Name
            listViews(c1).Name = "lv" & MemoOrders(c1).TabName
            ':: Set listview Image
            listViews(c1).SmallImageList = lvSmallImageList
            listViews(c1).LargeImageList = lvLargeImageList
            ':: Set listview behabior... 
            listViews(c1).AutoArrange() = True             ' add by NET FW 4.0
            listViews(c1).MultiSelect() = False
            listViews(c1).FullRowSelect() = True
            listViews(c1).HideSelection() = False
            listViews(c1).AllowDrop() = True

            'Add the columns we just created to the ListView's
            'Columns collection.
            For c2 = 0 To colHeaderCount - 1
                ' Takes header c1*colHeaderCount+c2, so each list adds only the headers from its
                ' own block.
                listViews(c1).Columns.Add(ColumnHeaders(c1 * colHeaderCount + c2))
            Next
            listViews(c1).ContextMenuStrip = Me.cmenuLV
            '
            listViews(c1).Dock = DockStyle.Fill
            listViews(c1).Location = New Point(0, 0)
            ' Sort用設定
            listViews(c1).ListViewItemSorter = listViewItemSorter
            listViews(c1).Sorting = SortOrder.None
            ' ListView Event Handler登録
            AddHandler listViews(c1).Click, AddressOf listViews_Click
            ' Selection changes are routed to the same handler as clicks.
            AddHandler listViews(c1).SelectedIndexChanged, AddressOf listViews_Click
            AddHandler listViews(c1).DoubleClick, AddressOf listViews_DoubleClick
            AddHandler listViews(c1).ItemDrag, AddressOf listViews_ItemDrag
            AddHandler listViews(c1).DragOver, AddressOf listViews_DragOver
            AddHandler listViews(c1).DragDrop, AddressOf listViews_DragDrop
            AddHandler listViews(c1).DragLeave, AddressOf listViews_DragLeave
            AddHandler listViews(c1).ColumnClick, AddressOf listViews_ColumnClick
            AddHandler listViews(c1).KeyUp, AddressOf listViews_KeyUp
        Next c1
        ReDim tabPages(Cdirs.Count - 1)
        For c1 = 0 To tabPages.Length - 1
            tabPages(c1) = New TabPage
            tabPages(c1).Name = "tabPage" & MemoOrders(c1).TabName
            tabPages(c1).Text = MemoOrders(c1).TabName
            tabPages(c1).AllowDrop() = True
            ':: set listview array
            tabPages(c1).Controls.Add(listViews(c1))
        Next c1
        'Add TabPage Array:: tabPages( Cdirs.count - 1 )
        TabConMain.Controls.AddRange(tabPages)
        'フォルダー内のメモからListViewの項目を作成
        Dim si As Integer
        si = 0
        ' si follows the tab index, in the same folder order that was used to build the tabs.
        For Each Cdir In Cdirs                                                  ' Check Folder
            TabConMain.TabPages(si).Text = Cdir.Name '                        ' 分類名＝TABページ名
            Dim fi As New DirectoryInfo(Cdir.FullName) '   set file into DirInfo on Loop
            dats = fi.GetFiles("*.set")
            For Each dat In dats
                'MemoOrder.set あれば消去
                If dat.Name = "MemoOrders.set" Then
                    ' A MemoOrders.set file inside a category folder means a parent folder was
                    ' chosen as a category. The file is deleted and all further row loading is
                    ' skipped, but the layout still resumes at getOut.
                    MsgBox("メモフォルダの指定が間違っています。！" & vbCrLf & "再度、別なメモフォルダを指定してください。", MsgBoxStyle.Critical, "メモフォルダ指定")
                    File.Delete(dat.FullName)
                    GoTo getOut
                End If
                ' inCreateLV is True only while a single row is being added.
                inCreateLV = True
                createLVItem(Cdir, dat, si) ' Create LV listitems from Setting files
                inCreateLV = False
            Next  '.. Next Fileinfo
            si += 1
        Next  '... Next DirInfo Loop
getOut:
        Me.ResumeLayout(False)
        ' Pending messages are processed before setOrders moves tabs and rows.
        Application.DoEvents()
        Me.setOrders() 'Listviewに記録順序を適用
        ' Category takes the text of the selected tab after reordering. setTabPageOrder keeps the
        ' shown page selected while it reorders.
        Category = Me.TabConMain.SelectedTab.Text   '初期分類設定
    End Sub

    ''' <summary>
    ''' Reads the Title and Tags values from one .set file and adds one row to listViews(LVnum). The
    ''' subitems are added in header order: category:tag, update date, creation date, .dmt size and
    ''' relative path. Reading stops at the Tags line, so a Title line after Tags is not read.
    ''' </summary>
    Private Sub createLVItem(ByVal categ As DirectoryInfo, ByVal fi As FileInfo, ByVal LVnum As Integer)
        'category:ディレクトリ,Fi:*.setファイル名, LVnum:取得中listviewの行番号
        ':: ListView.Itemsに２番目以降（Col 1~) sort key データ付け
        Dim rea As StreamReader = Nothing
        Dim ln As ListViewItem
        Dim sKey() As String
        Dim sTag, sTitle, dmt_file As String
        Dim fi2 As FileInfo
        Dim size As String
        '::: from *.set find Title & Tags
        sTitle = ""
        sTag = ""
        rea = New StreamReader(fi.FullName, System.Text.Encoding.UTF8)
        While rea.EndOfStream = False
            ' sKey(1) is only the text between the first and second "=" on the line.
            sKey = Split(rea.ReadLine, "=")
            If sKey(0) = "Title" Then
                sTitle = sKey(1)
            End If
            If sKey(0) = "Tags" Then
                sTag = sKey(1)
                Exit While
            End If
        End While
        rea.Close()
        ':: set tag-combo items with check
        addAllTags(sTag)
        '::: create listviewItem
        ln = New ListViewItem
        ln.Text = sTitle ' set item.Text from set file
        ':: Set SubItems
        'Sub1=Tag
        ':: as 分類:タグ
        ln.SubItems.Add(categ.Name & ":" & sTag)
        '::: update date, create Data, Dmt data load Icon.. 
        ln.SubItems.Add(Format(fi.LastWriteTime, "yyyy/MM/dd"))
        ln.SubItems.Add(Format(fi.CreationTime, "yyyy/MM/dd"))
        ' Removing the four characters ".set" gives the path stem. For example,
        ' "D:\data\Cat\m1.set" gives "D:\data\Cat\m1.dmt".
        dmt_file = Mid(fi.FullName, 1, fi.FullName.Length - 4) & ".dmt"
        '
        '---<To Get & set Item Icon Image >----------------------------------
        fi2 = New FileInfo(Mid(fi.FullName, 1, fi.FullName.Length - 4) & ".dmt")
        ':: get *.dmt file size... and set Item.Image
        ':: check ZIP file exists
        If File.Exists(Mid(fi.FullName, 1, fi.FullName.Length - 4) & ".zip") Then
            ':: ZIPファイルがある....
            ln.ImageIndex = 1
        Else
            ln.ImageIndex = 0
        End If
        '
        '---<To set file-size data into listviewItem's SubItem >--
        '
        size = size_disp(fi2.Length) ' get file size
        ln.SubItems.Add(size) ' あらかじめ書式設定して登録した方がよい
        '
        '--- File Real path を設定 ----
        '
        ln.SubItems.Add(categ.Name & "\" & System.IO.Path.GetFileNameWithoutExtension(fi.FullName))
        listViews(LVnum).Items.Add(ln)      'add as listview Item
    End Sub

    ''' <summary>
    ''' Returns every Title value with a comma after each, then the Tags value. For example,
    ''' "Title=Foo" then "Tags=x" gives "Foo,x". If there is no Tags line, the result ends with a
    ''' comma. If there is no Title line, it is just the tags.
    ''' </summary>
    Private Function getTitleAndTag(ByVal fileName As String) As String
        ':: fileNameから、Title,Tagsデータを取り出し返す
        ' format "title,title,tag"
        Dim rea
        Dim sKey() As String
        Dim sTitleTag As String
        rea = New StreamReader(fileName, System.Text.Encoding.UTF8)
        sTitleTag = ""
        While rea.EndOfStream = False
            sKey = Split(rea.ReadLine, "=")
            If sKey(0) = "Title" Then
                sTitleTag &= sKey(1) & ","
            End If
            If sKey(0) = "Tags" Then
                sTitleTag &= sKey(1)
                Exit While
            End If
        End While
        rea.Close()
        Return sTitleTag
        '
    End Function

    ''' <summary>
    ''' Returns the first Title value, or "" when the file has no Title line. CreateMemos uses it to
    ''' build the LVTitle lists.
    ''' </summary>
    Private Function getTitle(ByVal fileName As String) As String
        ':: fileNameから、Titleデータを取り出し返す
        ' format "title"
        Dim rea
        Dim sKey() As String
        Dim sTitle As String
        rea = New StreamReader(fileName, System.Text.Encoding.UTF8)
        sTitle = ""
        While rea.EndOfStream = False
            sKey = Split(rea.ReadLine, "=")
            If sKey(0) = "Title" Then
                sTitle = sKey(1)
                Exit While
            End If
        End While
        rea.Close()
        Return sTitle
        '
    End Function

    ''' <summary>
    ''' Applies MemoOrders.set line by line. TabOrder rebuilds MemoOrders and moves tabs. MemoOrder
    ''' moves rows and stores that tab's titles. SelIndex selects a row and stores its index.
    ''' saveMemoOrders writes TabOrder first, so MemoOrders is already resized to the saved tabs
    ''' before the per-tab lines arrive.
    ''' </summary>
    Private Sub setOrders()
        ':: listviewに設定順序を適用する
        Dim keyValue(), ln() As String
        Dim r As StreamReader = Nothing
        Dim i, j As Integer
        If Not File.Exists(SettingData.DataFolder & "\MemoOrders.set") Then
            Exit Sub
        End If
        Try
            ' The file is read with the encoding named by SettingData.EncNameIn.
            r = New StreamReader(SettingData.DataFolder & "\" & "MemoOrders.set", System.Text.Encoding.GetEncoding(SettingData.EncNameIn))
        Catch ex As Exception
            MsgBox(SettingData.DataFolder & "\" & "MemoOrders.set が読めません！" & vbCrLf & Err.Description, MsgBoxStyle.Critical)
            Exit Sub
        End Try
        Do
            keyValue = Split(r.ReadLine, "=")
            ' At end of stream, ReadLine returns Nothing and Split gives a single empty element.
            ' The loop therefore ends there, or at the first blank line.
            If keyValue(0) = "" Then Exit Do '.. fix error for out of index 
            Select Case keyValue(0)
                Case "TabOrder"
                    ln = Split(keyValue(1), ",")
                    ' MemoOrders is resized to the saved tab names. Tabs that were not saved are
                    ' left out of it. setTabPageOrder skips a position beyond the current page
                    ' count.
                    ReDim MemoOrders(ln.Length - 1)
                    For i = 0 To ln.Length - 1
                        MemoOrders(i).TabName = ln(i)
                        '::  setTab
                        setTabPageOrder(TabConMain, i, ln(i))
                    Next
                ' The line format is "tab,title1,title2,...". Element 0 selects the tab and the
                ' remaining elements give the wanted row order.
                Case "MemoOrder"
                    ln = Split(keyValue(1), ",")
                    '::   setListview
                    setLVItemOrder(keyValue(1))  '-- Listviewの並び順を調節
                    '
                    '::   set(MemoOrders)
                    '
                    For i = 0 To MemoOrders.Length - 1
                        If MemoOrders(i).TabName = ln(0) Then
                            MemoOrders(i).LVTitle = ""
                            For j = 1 To ln.Length - 1
                                MemoOrders(i).LVTitle = MemoOrders(i).LVTitle & ln(j) & ","
                            Next j
                            ' Trims the trailing comma. For an empty tab saved as "MemoOrder=A,",
                            ' ln is {"A",""}, so LVTitle becomes "," and then "".
                            MemoOrders(i).LVTitle = Mid(MemoOrders(i).LVTitle, 1, MemoOrders(i).LVTitle.Length - 1)
                            Exit For
                        End If
                    Next i
                ' The line format is "tab,index", where the index is -1 when no row was selected.
                ' The string in ln(1) is converted to the integer field.
                Case "SelIndex"
                    ':: with null value...
                    Call setMemoSelect(keyValue(1))
                    ln = Split(keyValue(1), ",")
                    For i = 0 To MemoOrders.Length - 1
                        If MemoOrders(i).TabName = ln(0) Then
                            MemoOrders(i).selLvIndex = ln(1)
                            Exit For
                        End If
                    Next i
                Case Else
                    '
            End Select
        Loop
        r.Close()
    End Sub

    ''' <summary>
    ''' Moves the page whose text is pageName to position pageNum. It returns early when pageNum is
    ''' past the end or the page is already in place. The matched page is removed and then inserted,
    ''' or appended when the removal leaves pageNum past the last index.
    ''' </summary>
    Private Sub setTabPageOrder(ByVal tabCon As TabControl, ByVal pageNum As Integer, ByVal pageName As String)
        ':: タブコントロールをタブオーダーの位置に並び替える

        'check..
        If pageNum > tabCon.TabPages.Count - 1 Then
            Exit Sub
        End If
        If tabCon.TabPages(pageNum).Text = pageName Then
            Exit Sub
        End If
        Dim tab As TabPage  'temporaly Tabpage
        Dim shown As TabPage = tabCon.SelectedTab
        Dim i As Integer
        For i = 0 To tabCon.TabPages.Count - 1
            ':: comp each tabpage name.. do loop
            If tabCon.TabPages(i).Text = pageName Then
                ':: if mach... do set to it's numbers
                '::  first tabcon => remove => insert
                tab = tabCon.TabPages(i)
                tabCon.TabPages.Remove(tab)
                If pageNum > tabCon.TabPages.Count - 1 Then
                    tabCon.TabPages.Add(tab)
                Else
                    tabCon.TabPages.Insert(pageNum, tab)
                End If
                ' Mono's Insert leaves SelectedIndex as it was, so it names another page than the one shown.
                tabCon.SelectedTab = shown
                Exit For
            End If
        Next i
        tab = Nothing

    End Sub

    ''' <summary>
    ''' Moves the rows named in the order string to the top of that tab's list, in the order given.
    ''' Working from the last title to the first, each match is cloned to index 0 and the original
    ''' is removed. Rows not named keep their relative order below the named ones. For duplicate
    ''' titles, only the first match is moved each time.
    ''' </summary>
    Private Sub setLVItemOrder(ByVal lvOrder As String)
        ':: Listviewの列並び順を調節する
        Dim ln() As String
        Dim i, j As Integer
        ln = Split(lvOrder, ",")
        For i = 0 To listViews.Count - 1
            ' The list is found by name. If the loop finishes without a match, i equals the count
            ' and the method returns.
            If listViews(i).Name = "lv" & ln(0) Then
                Exit For
            End If
        Next i
        If i > listViews.Count - 1 Then
            Exit Sub
        End If
        ' Example: rows [C,A,B] with order "t,A,B,C". After C the rows are [C',A,B]. After B they
        ' are [B',C',A]. After A they are [A',B',C'].
        For j = ln.Count - 1 To 1 Step -1
            Dim k As Integer
            For k = 0 To listViews(i).Items.Count - 1
                ':: if コントロールtextとmachしたら....
                If listViews(i).Items(k).Text = ln(j) Then
                    ' inListView is True only around the insert and remove pair.
                    inListView = True
                    listViews(i).Items.Insert(0, CloneItem(listViews(i).Items(k)))
                    '' 削除位置調整
                    listViews(i).Items.Remove(listViews(i).Items(k + 1))
                    inListView = False
                    Exit For
                End If
                '
            Next k
        Next j
    End Sub


#End Region

#Region "::フォーム終了関連"    ' ::******** フォーム終了関連メソッド ********
    ''' <summary>
    ''' Scans the tab pages for text equal to tabName and prints the index and name of each match.
    ''' tabBackColor is not read in this code.
    ''' </summary>
    Private Sub SetTabBackColor(ByVal tabName As String, ByVal tabBackColor As Color)
        'TabName(分類名)と背景色を受け取り、該分類のタブページを探す
        Try
            Dim i As Integer
            For i = 0 To Me.TabConMain.TabPages.Count - 1
                If Me.TabConMain.TabPages.Item(i).Text = tabName Then
                    Debug.Print("SetTabBackColor() " & i & " " & tabName)
                End If
            Next
        Catch
            MsgBox("addControll error:" & Err.Description)
        End Try
    End Sub

#End Region

    Private Sub menuExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuExit.Click
        ' Close raises FormClosing, which runs the shutdown steps below.
        Me.Close()
    End Sub

    ''' <summary>
    ''' Unless Abort is set, waits for open and newly created memos to finish, then records the
    ''' window size, the splitter height and the memo order.
    ''' </summary>
    Private Sub frmMain_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        '
        'ExitTimerを起動
        'Application exit timer starts...
        If Abort Then
            Exit Sub
        End If
        '-----  Timer Start   -------------
        mainClosing = True    'set mainClosing is true
        ExitTimer.Start()
        '-----  Timer Loop with EVENTS   --
        Do Until (OpeningMemos.Count <= 0 And memoNewingNum <= 0)
            If bTimeOut Then
                Exit Do
            End If
            System.Windows.Forms.Application.DoEvents()
        Loop
        '-----  Timer Stop   -------------
        ExitTimer.Stop()
        '--- exit timer stop (14-Mar-2008) ----
        'メイン窓の大きさを記録
        SettingData.MainHeight = Me.Height
        SettingData.MainWidth = Me.Width
        SettingData.MainSplitH = Me.pnlTop.Size.Height
        'メモ並び順を記録
        saveMemoOrders()
    End Sub

    ''' <summary>
    ''' Rebuilds MemoOrders from the live tabs and writes MemoOrders.set as a TabOrder line followed
    ''' by a MemoOrder and a SelIndex line per tab, in tab order. It then saves the column widths
    ''' through WriteSettings. Example output: "TabOrder=A,B", "MemoOrder=A,t1,t2", "SelIndex=A,0",
    ''' and then the lines for B.
    ''' </summary>
    Private Sub saveMemoOrders()
        ':: ListViewItem.Textを記録(メモ保管データから取得)
        ':: フォルダーがない＝＞ 
        If Directory.Exists(SettingData.DataFolder) = False Then
            Exit Sub    '10-May-2009 上層階層をクリックすると...
        End If
        ' ReDim clears the earlier contents, so titles and indices from loading are not carried
        ' over.
        ReDim MemoOrders(TabConMain.TabPages.Count - 1)
        Dim widthsTaken As Boolean          '列幅を取得済みかどうか
        Dim tabIdx, i, c1 As Integer
        Dim Write_Line As String
        Dim sr As StreamWriter
        Try
            If SettingData.DataFolder Is Nothing Then Exit Sub '>> debug dataFolder vanishing!
            ' False overwrites any earlier file instead of appending to it.
            sr = New StreamWriter(SettingData.DataFolder & "\MemoOrders.set", False, System.Text.Encoding.UTF8)
        Catch
            MsgBox("MemoOrders.set 書込みエラー：" & Err.Description, MsgBoxStyle.Critical, "ファイル書込みエラー")
            Exit Sub
        End Try
        Try
            ':: get and set MemoOrders
            Write_Line = "TabOrder="
            For tabIdx = 0 To TabConMain.TabPages.Count - 1
                'タブページ名を取得
                MemoOrders(tabIdx).TabName = TabConMain.TabPages(tabIdx).Text
                'タブページに対応するListviewをlistviewsから検索
                For i = 0 To listViews.Count - 1
                    ' A tab is matched to its list through the "lv" name given in CreateMemos. A
                    ' tab with no matching list keeps its default entries.
                    If listViews(i).Name = "lv" & TabConMain.TabPages(tabIdx).Text Then

                        ' Widths are taken from the first matched list only and become the widths
                        ' for every tab next time.
                        If (widthsTaken = False) Then
                            widthsTaken = True
                            For c1 = 0 To colHeaderCount - 1
                                colHeaderWidths(c1) = listViews(i).Columns(c1).Width
                            Next
                        End If
                        ':: if List=0 then -1
                        '
                        If listViews(i).Items.Count = 0 Then
                            MemoOrders(tabIdx).selLvIndex = -1
                            Exit For
                        End If
                        '
                        '::: Listview.selectedIndex is null check
                        '::: 選択メモが存在するか? ==> -1 ==>非選択or 項目なし状態
                        If listViews(i).SelectedIndices.Count = 0 Then
                            MemoOrders(tabIdx).selLvIndex = -1

                        Else

                            ' Only the first selected index is recorded. MultiSelect is False on
                            ' these lists.
                            MemoOrders(tabIdx).selLvIndex = listViews(i).SelectedIndices(0) 'Listview.Item選択記録
                        End If

                        ':: set listviews titles
                        For c1 = 0 To listViews(i).Items.Count - 1
                            If MemoOrders(tabIdx).LVTitle = "" Then
                                MemoOrders(tabIdx).LVTitle = listViews(i).Items(c1).Text
                            Else
                                MemoOrders(tabIdx).LVTitle &= "," & listViews(i).Items(c1).Text
                            End If
                        Next c1
                        '
                        Exit For
                    End If
                Next
                Write_Line &= TabConMain.TabPages(tabIdx).Text & ","
            Next
            ' Removes the trailing comma from the TabOrder line.
            sr.WriteLine(Mid(Write_Line, 1, Write_Line.Length - 1))
            For tabIdx = 0 To MemoOrders.Length - 1
                ' A failed write for one tab shows a message, and the remaining tabs are still
                ' written.
                Try
                    sr.WriteLine("MemoOrder=" & MemoOrders(tabIdx).TabName & "," & MemoOrders(tabIdx).LVTitle)
                    sr.WriteLine("SelIndex=" & MemoOrders(tabIdx).TabName & "," & MemoOrders(tabIdx).selLvIndex)
                Catch
                    MsgBox("saveMemoOrders error:" & Err.Description)
                End Try
            Next
            sr.Close()
            ' Widths are stored in SettingData only after the file is closed, and then written out
            ' with the other settings.
            SettingData.colHeaderWidths = colHeaderWidths
            Call WriteSettings()
        Catch
            MsgBox("saveMemoOrders() error:" & Err.Description)
        End Try
    End Sub

End Class 'WelbeBex.frmMain
