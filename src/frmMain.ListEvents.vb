' Keeps one ListView per tab page of categorised memos and drives everything done in those lists:
' building each list and its columns, showing the clicked memo in the main rich text box, opening
' memos in separate editor forms, making unique new titles, switching the data folder and moving
' items by drag and drop. The arrays listViews, MemoOrders and ColumnHeaders run parallel to the
' tab pages, so entry n (or header block n) belongs to tab n. The flags inListView, inCreateLV and
' frmLoaded make listViews_Click ignore selection changes that the code itself causes. A drag
' passes its state from listViews_ItemDrag through listViews_DragOver to listViews_DragDrop in the
' fields SrcDragLV, SrcDragLVItem, DesItemIndex, DesItemAfter and DesItemLast.
Imports System.IO
Imports System.ComponentModel

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Utility"
    ''' <summary>
    ''' memoSel has the form "category,index". For example "Work,3" selects item 3 of the list named
    ''' "lvWork". A negative index only ends the search.
    ''' </summary>
    Private Sub setMemoSelect(ByVal memoSel As String)
        Dim i As Integer
        Dim arMemoSel() As String

        arMemoSel = Split(memoSel, ",")

        For i = 0 To listViews.Count - 1
            If listViews(i).Name = "lv" & arMemoSel(0) Then
                If arMemoSel(1) >= 0 Then
                    ' The selection raises SelectedIndexChanged. inListView stays set while
                    ' DoEvents runs the queued events, so listViews_Click ignores them.
                    inListView = True
                    listViews(i).Items(CInt(arMemoSel(1))).Selected = True
                    Application.DoEvents()
                    inListView = False
                End If
                Exit For
            End If
        Next
    End Sub
    ''' <summary>
    ''' Must be called after the tab page for newCateg has been added as the last page. The page
    ''' count decides which header block and which array slot are filled, and the list goes onto the
    ''' last page.
    ''' </summary>
    Private Sub addControll(ByVal newCateg As String)
        Dim i As Integer
        Dim num As Integer
        Dim colNum As Integer

        Me.SuspendLayout()

        num = TabConMain.TabPages.Count
        ' Each tab owns colHeaderCount headers. With 6 headers and a third tab, the array grows to
        ' 18 and the loop creates entries 12 to 17.
        ReDim Preserve ColumnHeaders(num * colHeaderCount - 1)
        For i = (num - 1) * colHeaderCount To ColumnHeaders.Length - 1
            ColumnHeaders(i) = New System.Windows.Forms.ColumnHeader()
            ' The position inside the tab's block picks the column. Column 5 holds the memo's file
            ' name without extension, and the handlers below read it as SubItems(5).
            colNum = i Mod colHeaderCount
            With ColumnHeaders(i)
                Select Case colNum
                    Case 0
                        .Name = "ch_Title" & i
                        .Text = "タイトル"
                        .Width = 200
                        .DisplayIndex = 0
                    Case 1
                        .Name = "ch_Tag" & i
                        .Text = "タグ"
                        .Width = 100
                        .DisplayIndex = 1
                    Case 2
                        .Name = "ch_Update" & i
                        .Text = "更新日"
                        .Width = 60
                        .DisplayIndex = 2
                    Case 3
                        .Name = "ch_Create" & i
                        .Text = "作成日"
                        .Width = 60
                        .DisplayIndex = 3
                    Case 4
                        .Name = "ch_Size" & i
                        .Text = "サイズ"
                        .Width = 60
                        .DisplayIndex = 4
                    Case 5
                        .Name = "ch_FileName"
                        .Text = "ファイルパス"
                        .Width = 60
                        .DisplayIndex = 5
                    ' Reached only if colHeaderCount is above 6.
                    Case Else
                        MsgBox("Illegal access")
                End Select
            End With
        Next

        ' num becomes the zero-based index of the new tab in listViews and MemoOrders.
        num -= 1
        ReDim Preserve listViews(num)
        listViews(num) = New System.Windows.Forms.ListView()
        ' If the setting matches none of the names, the ListView keeps its default view.
        Select Case SettingData.MemoListView
            Case "大きなアイコン"
                listViews(num).View = View.LargeIcon
            Case "小さなアイコン"
                listViews(num).View = View.SmallIcon
            Case "詳細"
                listViews(num).View = View.Details
            Case "リスト"
                listViews(num).View = View.List
            Case "タイル"
                listViews(num).View = View.Tile
        End Select
        listViews(num).Name = "lv" & newCateg
        listViews(num).SmallImageList = Me.lvSmallImageList
        listViews(num).LargeImageList = Me.lvLargeImageList
        listViews(num).AutoArrange = True
        listViews(num).MultiSelect = False
        listViews(num).FullRowSelect = True
        listViews(num).HideSelection = False
        listViews(num).AllowDrop = True
        For i = 0 To colHeaderCount - 1
            ' Takes this tab's block of headers, that is num*colHeaderCount through
            ' num*colHeaderCount+colHeaderCount-1.
            listViews(num).Columns.Add(ColumnHeaders(num * colHeaderCount + i))
        Next
        listViews(num).ContextMenuStrip = Me.cmenuLV
        listViews(num).Dock = System.Windows.Forms.DockStyle.Fill
        listViews(num).Location = New System.Drawing.Point(0, 0)
        listViews(num).ListViewItemSorter = listViewItemSorter
        listViews(num).Sorting = System.Windows.Forms.SortOrder.None
        AddHandler listViews(num).Click, AddressOf listViews_Click
        ' SelectedIndexChanged shares the click handler, so a selection made with the keyboard
        ' also shows the memo.
        AddHandler listViews(num).SelectedIndexChanged, AddressOf listViews_Click
        AddHandler listViews(num).DoubleClick, AddressOf listViews_DoubleClick
        AddHandler listViews(num).ItemDrag, AddressOf listViews_ItemDrag
        AddHandler listViews(num).DragOver, AddressOf listViews_DragOver
        AddHandler listViews(num).DragDrop, AddressOf listViews_DragDrop
        AddHandler listViews(num).DragLeave, AddressOf listViews_DragLeave
        AddHandler listViews(num).ColumnClick, AddressOf listViews_ColumnClick
        AddHandler listViews(num).KeyUp, AddressOf listViews_KeyUp
        ' A new MemoOrders entry with selLvIndex -1 means the tab has no remembered selection yet.
        ReDim Preserve MemoOrders(num)
        MemoOrders(num).TabName = newCateg
        MemoOrders(num).selLvIndex = -1
        MemoOrders(num).LVTitle = ""
        Try
            TabConMain.TabPages(TabConMain.TabPages.Count - 1).Controls.Add(listViews(listViews.Length - 1))
        Catch
            MsgBox("addControll error:" & Err.Description)
        End Try

        Me.ResumeLayout(False)
    End Sub
    ''' <summary>
    ''' Finds the list of the current tab by its name and reuses the double-click handler. Checking
    ''' the selection first matters, because that handler reads SelectedItems(0).
    ''' </summary>
    Private Sub menuOpenMemo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuOpenMemo.Click, cmenuOpenMemo.Click
        Dim i As Integer

        If SettingData.DataFolder Is Nothing Then
            MsgBox("データフォルダを設定してください！", , "メモっちゃお")
            Exit Sub
        End If

        For i = 0 To listViews.Count - 1
            If listViews(i).Name = "lv" & TabConMain.SelectedTab.Text Then
                If listViews(i).SelectedItems.Count = 0 Then
                    MsgBox("開きたいメモが選択されてません！", MsgBoxStyle.Information, "メモを開く")
                Else
                    listViews_DoubleClick(listViews(i), Nothing)
                End If
            End If
        Next
    End Sub
    Private Sub listViews_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim sDataName As String
        Dim sDataTags As String
        Dim sTitle As String
        Dim lv As ListView

        ' Returns early before the form has loaded, during programmatic selection or drops
        ' (inListView), and while lists are being filled (inCreateLV).
        If frmLoaded = False Then Exit Sub
        If inListView Then Exit Sub
        If inCreateLV Then Exit Sub

        lv = sender
        If lv.SelectedItems.Count > 0 Then
            sTitle = lv.SelectedItems(0).Text
            sDataTags = lv.SelectedItems(0).SubItems(1).Text
            ' Keeps only the text after the first ":". "tag:a b" becomes "a b". If there is no
            ' colon, InStr returns 0 and the whole text is kept.
            sDataTags = Mid(sDataTags, InStr(sDataTags, ":") + 1)
            sDataName = lv.SelectedItems(0).SubItems(5).Text
            dispMemo(sDataName, sTitle, sDataTags)
            Title = sTitle
            memoFileName = sDataName
            Me.cmenuDelMemo.Visible = True
            Me.menuDelMemo.Visible = True
            Me.tsbtnDelMemo.Visible = True
            ' The index is remembered only when this list belongs to the category in Category.
            For i = 0 To MemoOrders.Count - 1
                If MemoOrders(i).TabName = Category Then
                    If lv.Name = "lv" & Category Then
                        MemoOrders(i).selLvIndex = lv.SelectedIndices(0)
                        Exit For
                    End If
                End If
            Next
            curCateg = Category
            ' Set after dispMemo, so the next dispMemo saves the caret of this memo before it
            ' loads another one.
            curFilePath = SettingData.DataFolder & "\" & sDataName
        End If
    End Sub
    Public Sub dispMemo(ByVal sFileName As String, ByVal sTitle As String, ByVal sTags As String)
        Dim pt As Point
        Dim filename_zip As String
        Dim arFiles() As String

        lblTitle.Text = "タイトル：" & sTitle
        lblTags.Text = "タグ：" & sTags

        If (curFilePath <> "") Then
            UpdateDat(curFilePath, rtboxMain.SelectionStart, rtboxMain.SelectionLength)
        End If
        Try
            rtboxMain.LoadFile(SettingData.DataFolder & "\" & sFileName & ".dmt", RichTextBoxStreamType.RichText)
            openMainMemoName = SettingData.DataFolder & "\" & sFileName & ".dmt"
            If IO.File.Exists(SettingData.DataFolder & "\" & sFileName & ".set") = True Then
                pt = getLastPt(SettingData.DataFolder & "\" & sFileName)
                rtboxMain.SelectionStart = pt.X
                rtboxMain.SelectionLength = pt.Y
                rtboxMain.Focus()
            End If
        Catch
            MsgBox("メモファイル """ & SettingData.DataFolder & "\" & sFileName & ".dmt"" が無いため、開けません！", MsgBoxStyle.Exclamation, "メモファイルオープンエラー")
        End Try
        If SettingData.License.Level = 2 Then
            filename_zip = SettingData.DataFolder & "\" & sFileName & ".zip"
            If IO.File.Exists(filename_zip) = True Then ' zipファイル
                Me.lvAttachFiles.Visible = True
                arFiles = listcompZip(filename_zip)
                AddLV(lvAttachFiles, arFiles, True)
                ' After filling, a client area under 20 pixels high gets a height of 44, and one
                ' over 30 pixels gets a height of 22.
                If lvAttachFiles.ClientSize.Height < 20 Then
                    Me.lvAttachFiles.Height = 44
                End If
                If lvAttachFiles.ClientSize.Height > 30 Then
                    Me.lvAttachFiles.Height = 22
                End If
            Else
                Me.lvAttachFiles.Visible = False
            End If
        End If
    End Sub
    ''' <summary>
    ''' Expects at least one selected item. The category comes from the selected tab's text, not
    ''' from the list that raised the event.
    ''' </summary>
    Private Sub listViews_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim sDataName As String
        Dim sDataTags As String
        Dim sTitle As String
        Dim lv As ListView
        Dim myCateg As String = TabConMain.SelectedTab.Text

        lv = sender
        sTitle = lv.SelectedItems(0).Text
        sDataTags = lv.SelectedItems(0).SubItems(1).Text
        sDataTags = Mid(sDataTags, InStr(sDataTags, ":") + 1)
        sDataName = lv.SelectedItems(0).SubItems(5).Text
        If IO.File.Exists(SettingData.DataFolder & "\" & sDataName & ".zip") Then
            ' Image 3 marks a memo with a .zip beside it, and image 2 one without.
            lv.SelectedItems(0).ImageIndex = 3
        Else
            lv.SelectedItems(0).ImageIndex = 2
        End If

        '　１：既に多重編集してないか？
        For Each memoName As String In OpenMemos
            ' OpenMemos holds the file names of memos open in editor forms, so the same file never
            ' gets a second editor.
            If memoName = sDataName Then
                MsgBox("既に開いています。", MsgBoxStyle.Information, "多重編集の防止")
                Exit Sub
            End If
        Next
        OpenMemo(lv, myCateg, sTitle, sDataTags, sDataName)
    End Sub
    ''' <summary>
    ''' Opens the memo in a frmNewMemo in edit mode (Create = False) and records it in OpenCategs
    ''' and OpenMemos. It also remembers the selected index for the category's tab and updates the
    ''' recent-memos menu.
    ''' </summary>
    Private Sub OpenMemo(ByVal lvx As ListView, ByVal myCateg As String, ByVal myTitle As String, ByVal myTags As String, ByVal myFilename As String)
        Dim i As Integer

        Dim frmNew As New frmNewMemo
        frmNew.Create = False
        frmNew.Title = myTitle
        frmNew.Tags = myTags
        frmNew.Category = myCateg
        frmNew.FileName = SettingData.DataFolder & "\" & myFilename & ".dmt"
        frmNew.Show()
        OpenCategs.Add(myCateg)
        OpenMemos.Add(myFilename)

        For i = 0 To MemoOrders.Count - 1
            If MemoOrders(i).TabName = myCateg Then
                MemoOrders(i).selLvIndex = lvx.SelectedIndices(0)
                Exit For
            End If
        Next
        ' The record is stored as "title\category\tags\filename", joined with backslashes.
        PackBuff(SettingData.RecentMemos, myTitle & "\" & myCateg & "\" & myTags & "\" & myFilename)
        AddmenuRecentMemos()
    End Sub
    ''' <summary>
    ''' True when some tab's text matches grpName exactly. With no tabs it returns False.
    ''' </summary>
    Private Function find_grp(ByVal grpName As String) As Boolean
        Dim i As Integer

        For i = 0 To TabConMain.TabCount - 1
            If grpName = TabConMain.TabPages(i).Text Then Return True
        Next
        Return False
    End Function
    Private Sub menuSetFolder_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuSetFolder.Click
        setDataFolder("")
        FirstTask()
    End Sub
    ''' <summary>
    ''' Mess replaces the dialog's description. An empty Mess shows the current folder instead.
    ''' </summary>
    Private Sub setDataFolder(ByVal Mess As String)
        Dim arFiles() As String

        Try
            If Mess <> "" Then
                FolderBrowserDialog1.Description = Mess
            Else
                FolderBrowserDialog1.Description = "データフォルダ：" & SettingData.DataFolder
            End If

            If FolderBrowserDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                ' The current order is saved before DataFolder changes, so it goes with the old
                ' folder.
                saveMemoOrders()

                ' For a path ending in "Desktop", the data goes into a subfolder there, which is
                ' created if it does not exist.
                If FolderBrowserDialog1.SelectedPath.EndsWith("Desktop") Then
                    SettingData.DataFolder = FolderBrowserDialog1.SelectedPath & "\メモっちゃおデータ"
                    Try
                        If IO.Directory.Exists(SettingData.DataFolder) = False Then
                            IO.Directory.CreateDirectory(SettingData.DataFolder)
                            MsgBox("デスクトップに 「メモっちゃおデータ」 フォルダを作成しました。", MsgBoxStyle.Information)
                        End If
                    Catch ex As Exception
                        MsgBox("デスクトップでのデータフォルダ作成エラー：" & Err.Description)
                    End Try
                Else
                    SettingData.DataFolder = FolderBrowserDialog1.SelectedPath
                End If

                ' Rename *.rtf to *.dmt
                arFiles = Directory.GetFiles(SettingData.DataFolder, "*.rtf", SearchOption.AllDirectories)
                For Each strFile In arFiles
                    File.Move(strFile, Mid(strFile, 1, strFile.Length - 4) & ".dmt")
                Next

                Me.Text = "メモっちゃお - " & SettingData.DataFolder
                ' ReDim to -1 leaves MemoOrders empty. CreateMemos then rebuilds it with the lists
                ' for the new folder, and the recent list is reset to 20 empty slots.
                ReDim MemoOrders(-1)
                AllTags = ""
                CreateMemos()
                ReDim SettingData.RecentMemos(19)
                menuRecentOpen.DropDownItems.Clear()
                lvAttachFiles.Items.Clear()
                lvAttachFiles.Visible = False
                Exit Sub
            End If

            ' On Cancel with no folder ever set, End closes the whole application.
            If SettingData.DataFolder Is Nothing Then
                End
            End If
        Catch
            MsgBox("FirstTask() Error:" & Err.Description)
        End Try
    End Sub
    Private Sub menuNewMemo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuAddMemo.Click, tsbtnAddMemo.Click, cmenuAddMemo.Click
        Dim frmNew As frmNewMemo
        Dim myTitle As String

        If SettingData.DataFolder Is Nothing Then
            MsgBox("データフォルダを設定してください！", , "メモっちゃお")
            Exit Sub
        End If

        ' An empty curFilePath makes the next dispMemo skip saving a caret, so none is written
        ' over the memo shown before.
        curFilePath = ""

        frmNew = New frmNewMemo
        myTitle = getNewTitle("新規タイトル")
        frmNew.Title = myTitle
        frmNew.Create = True
        frmNew.Category = Category
        frmNew.StartPosition = FormStartPosition.WindowsDefaultLocation
        frmNew.Show()
        menuDelMemo.Visible = True
        cmenuDelMemo.Visible = True
        tsbtnDelMemo.Visible = True
    End Sub
    ''' <summary>
    ''' Finds the list of the selected tab and changes the title until no item there has the same
    ''' text. If "New" exists it becomes "New(2)", and if that exists too it becomes "New(3)", and
    ''' so on.
    ''' </summary>
    Private Function getNewTitle(ByVal sTitle As String) As String
        Dim find As Boolean
        Dim ptr, num, parenPos, titleNum As Integer
        Dim myTitle As String
        myTitle = sTitle

        For ptr = 0 To listViews.Count - 1
            If listViews(ptr).Name = "lv" & TabConMain.SelectedTab.Text Then
                Exit For
            End If
        Next
        Do
            For num = 0 To listViews(ptr).Items.Count - 1
                If listViews(ptr).Items(num).Text = myTitle Then
                    find = True
                    Exit For
                End If
            Next
            If find = True Then
                parenPos = InStr(myTitle, "(")
                If parenPos = 0 Then
                    titleNum = 2
                    myTitle = myTitle & "(" & titleNum & ")"
                Else
                    titleNum += 1
                    ' Keeps the text up to and including the first "(" and adds the new number. If
                    ' the title already had a "(" when passed in, titleNum starts at 0, so "A(x)"
                    ' becomes "A(1)".
                    myTitle = Mid(myTitle, 1, parenPos) & titleNum & ")"
                End If
                find = False
            Else
                Exit Do
            End If
        Loop
        Return myTitle
    End Function
    Private Sub listViews_ItemDrag(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemDragEventArgs)
        Dim i As Integer
        Dim moveData As String = ""
        Dim dataObj As DataObject
        Dim srcLV As ListView
        Dim srcLVItem As ListViewItem
        Dim DropEffects As DragDropEffects

        AbortDragDrop = False
        ' Only a left-button drag starts a move. Memos that are open in an editor cannot be
        ' dragged.
        If e.Button = Windows.Forms.MouseButtons.Left Then
            srcLV = sender
            srcLVItem = e.Item
            If srcLVItem.Index < 0 Then
                Exit Sub
            End If
            For i = 0 To OpenMemos.Count - 1
                If srcLVItem.SubItems(5).Text = OpenMemos(i) Then
                    MsgBox("このメモは現在、編集中ですので移動できません！", MsgBoxStyle.Information, "ドラッグエラー")
                    Exit Sub
                End If
            Next
            ' The shared fields let listViews_DragOver and listViews_DragDrop work on the source
            ' list and item.
            SrcDragLV = srcLV
            SrcDragLVItem = srcLVItem

            For i = 0 To srcLVItem.SubItems.Count - 1
                ' The subitem texts are joined with "|" and the last "|" is cut off. For example
                ' "T", "tag:x" and "f1" give "T|tag:x|f1".
                moveData &= srcLVItem.SubItems(i).Text & "|"
            Next
            moveData = Mid(moveData, 1, moveData.Length - 1)
            dataObj = New DataObject(DataFormats.UnicodeText, moveData)
            ' Holding Ctrl makes the drag a copy. This matches the effect that
            ' TabConMain_DragEnter and TabConMain_DragOver show.
            If (System.Windows.Forms.Control.ModifierKeys And Keys.Control) = Keys.Control Then
                DropEffects = DragDropEffects.Copy
                srcLV.DoDragDrop(moveData, DragDropEffects.Copy)
                ' A drop inside a list (listViews_DragDrop) has set inListView, which would keep
                ' listViews_Click from showing the memos clicked afterwards.
                inListView = False
            Else
                DropEffects = DragDropEffects.Move
                srcLV.DoDragDrop(moveData, DragDropEffects.Move)
                ' listViews_DragDrop sets inListView, and it has already inserted the clone and
                ' removed the original. So the flag is only reset here and nothing else is
                ' removed.
                If inListView = True Then
                    inListView = False
                    Exit Sub
                End If

                ' DoDragDrop blocks until the drop ends. The source item is removed only for a
                ' finished move whose drop was not handled inside this same list. A Copy never
                ' removes it.
                If (onDragDrop = False) And (AbortDragDrop = False) And (doneDragDrop = True) Then
                    srcLV.Items.RemoveAt(srcLVItem.Index)
                    ' Selecting the first remaining item goes through SelectedIndexChanged, so
                    ' that memo is shown.
                    If srcLV.Items.Count > 0 Then
                        srcLV.Items(0).Selected = True
                    End If
                End If
            End If
            ' Reset so that the next drag starts without a finished drop.
            doneDragDrop = False
        End If
    End Sub
    Private Sub listViews_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)
        Dim pt As Point
        Dim pt1 As Rectangle

        ' The insertion mark is worked out on the source list, not on the sender. If SrcDragLV is
        ' Nothing, the exception is swallowed by the empty Catch.
        e.Effect = DragDropEffects.All

        Try
            pt = SrcDragLV.PointToClient(New Point(e.X, e.Y))
            DesItemIndex = SrcDragLV.InsertionMark.NearestIndex(pt)
            If DesItemIndex > -1 Then
                pt1 = SrcDragLV.GetItemRect(DesItemIndex)
                ' Every list takes its view from the same setting, so the first list stands for
                ' all of them. Icon views compare X with the item's horizontal middle, and the
                ' other views compare Y with its vertical middle. For a rect with Y 40 and Height
                ' 20, a pointer at Y 55 lies past 50, so the mark goes after the item.
                If (listViews(0).View = View.LargeIcon) Or (listViews(0).View = View.SmallIcon) Then
                    If pt.X > pt1.Left + pt1.Width / 2 Then
                        SrcDragLV.InsertionMark.AppearsAfterItem = True
                    Else
                        SrcDragLV.InsertionMark.AppearsAfterItem = False
                    End If
                Else
                    If pt.Y > pt1.Y + pt1.Height / 2 Then
                        SrcDragLV.InsertionMark.AppearsAfterItem = True
                    Else
                        SrcDragLV.InsertionMark.AppearsAfterItem = False
                    End If
                End If

                Console.WriteLine("DesItemIndex:" & DesItemIndex)
                SrcDragLV.InsertionMark.Index = DesItemIndex
                ' On the last item the "after" choice goes into DesItemLast instead, so
                ' listViews_DragDrop appends rather than inserting past the end.
                If DesItemIndex = SrcDragLV.Items.Count - 1 Then
                    DesItemAfter = False
                    DesItemLast = SrcDragLV.InsertionMark.AppearsAfterItem
                Else
                    DesItemAfter = SrcDragLV.InsertionMark.AppearsAfterItem
                    DesItemLast = False
                End If
                inListView = False
            End If
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Index -1 hides the insertion mark when the pointer leaves the list.
    ''' </summary>
    Private Sub listViews_DragLeave(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim lv As ListView

        lv = sender
        lv.InsertionMark.Index = -1
    End Sub
    Private Sub listViews_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)
        Dim lv As ListView

        ' Set first so that listViews_Click ignores the selection changes from the insert and
        ' remove. listViews_ItemDrag also reads the flag to see that the drop was handled inside a
        ' list.
        inListView = True
        If DesItemIndex > -1 Then
            lv = sender
            If DesItemLast = True Then
                lv.Items.Add(CloneItem(SrcDragLVItem))
            Else
                If DesItemAfter Then
                    ' The index is counted while the original is still in the list. Moving item 0
                    ' to after item 2 inserts at 3, and removing item 0 then leaves the clone at
                    ' index 2.
                    DesItemIndex += 1
                End If
                lv.Items.Insert(DesItemIndex, CloneItem(SrcDragLVItem))
            End If
            Application.DoEvents()
            lv.Items.Remove(SrcDragLVItem)
            Application.DoEvents()
            ' The view is set to Details and then to the view from the setting. If the setting
            ' matches no name, the list stays in Details.
            lv.View = View.Details

            Select Case SettingData.MemoListView
                Case "大きなアイコン"
                    lv.View = View.LargeIcon
                Case "小さなアイコン"
                    lv.View = View.SmallIcon
                Case "詳細"
                    lv.View = View.Details
                Case "リスト"
                    lv.View = View.List
                Case "タイル"
                    lv.View = View.Tile
            End Select
            lv.EndUpdate()
        End If
    End Sub
    ''' <summary>
    ''' While a drag is over the tabs, Ctrl chooses Copy and anything else Move, the same rule that
    ''' listViews_ItemDrag uses.
    ''' </summary>
    Private Sub TabConMain_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles TabConMain.DragEnter
        If (System.Windows.Forms.Control.ModifierKeys And Keys.Control) = Keys.Control Then
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.Move
        End If
    End Sub
    Private Sub TabConMain_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles TabConMain.DragOver
        If (System.Windows.Forms.Control.ModifierKeys And Keys.Control) = Keys.Control Then
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.Move
        End If
    End Sub

#End Region


End Class
