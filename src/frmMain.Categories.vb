' Manages the main form's category tabs and the memos inside them, each category being a folder
' under SettingData.DataFolder and each memo a .dmt file with a matching .set file and an optional
' .zip. Dragging a memo onto another tab copies or moves these files between folders, while
' adding, renaming and deleting a category keeps the folder, tab page, list view and MemoOrders
' entry in step. Each category's list view is found by scanning listViews for the name "lv" plus
' the tab text, so the folder name, tab text and list name must stay equal. The shared Category
' field holds the current tab name, and the rename, delete and tab-change code all act on it.
' handleTabChanged saves column widths and the selected row of the category being left, then
' restores them on the new one.
Imports System.IO

Partial Public Class frmMain
    Inherits Form

    ''' <summary>
    ''' Drop target for a memo dragged from the current tab. It copies the memo's files into the
    ''' target folder and adds a rebuilt list item, then deletes the source files when the effect is
    ''' Move. AbortDragDrop is set when the drop lands on the current tab or the user cancels an
    ''' overwrite. doneDragDrop is set true only after the copy, and any source deletion, succeeds.
    ''' </summary>
    Private Sub TabConMain_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles TabConMain.DragDrop
        Dim dropPoint As Point
        Dim tpg As TabPage
        Dim i, j As Integer
        Dim a As MsgBoxResult
        Dim strTitle As String
        Dim idxFolder As Integer
        Dim tabName As String
        Dim inFile As String
        Dim outFile As String
        Dim splitData() As String
        Dim Lvitem As ListViewItem
        Dim Ex As Exception

        With TabConMain
            ' The mouse locations are relative to the screen, so they must be 
            ' converted to client coordinates.
            dropPoint = .PointToClient(New Point(e.X, e.Y))
            tpg = TabConMain.GetTabPageFromXY(dropPoint.X, dropPoint.Y)
            ' Dropping on the tab the drag started from would copy a memo onto itself, so it is
            ' rejected.
            If tpg.Equals(TabConMain.SelectedTab) Then
                AbortDragDrop = True
                Exit Sub
            End If

            onDragDrop = True  ' Tab page as drag origin.
            If e.Data.GetDataPresent(GetType(String)) Then
                For i = 0 To listViews.Length - 1
                    With listViews(i) ' tpg, listview(i)
                        ' Only the list named after the target tab is changed, and the Exit For at
                        ' the end stops the scan once it has been handled.
                        If .Name = "lv" & tpg.Text Then
                            ' The drag data is one string split on "|". Field 0 is the title,
                            ' field 1 is "category:tags" and field 5 is "category\name", which is
                            ' the memo's file path without extension. The other fields are copied
                            ' into the new item's subitems unchanged.
                            splitData = Split(CStr(e.Data.GetData(DataFormats.Text)), "|")
                            For j = 0 To .Items.Count - 1
                                ' A memo in the target list with the same title is replaced: its
                                ' files are deleted and its item removed before the new item is
                                ' added. Only the first match is handled.
                                If .Items(j).Text = splitData(0) Then
                                    a = MsgBox("既に同じタイトルのメモがあります！ 上書きしてもいいですか？" & vbCrLf & vbCrLf & _
                                               "上書き: OKをクリック" & vbCrLf & _
                                               "キャンセル： キャンセルをクリック", MsgBoxStyle.Exclamation + MsgBoxStyle.OkCancel, "メモのコピー／移動エラー")
                                    If a = MsgBoxResult.Cancel Then
                                        AbortDragDrop = True
                                        Exit Sub
                                    End If
                                    ' Delete Same Title's memo file.
                                    inFile = .Items(j).SubItems(5).Text
                                    ' Example: a subitem 5 of "Home\Budget" gives
                                    ' DataFolder\Home\Budget.dmt, and cutting the last four
                                    ' characters (".dmt") gives the base for the .set and .zip
                                    ' paths.
                                    inFile = SettingData.DataFolder & "\" & inFile & ".dmt"
                                    File.Delete(inFile) : File.Delete(Mid(inFile, 1, inFile.Length - 4) & ".set")
                                    If File.Exists(Mid(inFile, 1, inFile.Length - 4) & ".zip") Then _
                                        File.Delete(Mid(inFile, 1, inFile.Length - 4) & ".zip")

                                    .Items(j).Remove()
                                    Exit For
                                End If
                            Next
                            Lvitem = New ListViewItem
                            Lvitem.Text = splitData(0)
                            For j = 1 To splitData.Length - 1
                                Select Case j
                                    Case 1
                                        strTitle = Mid(splitData(j), InStr(splitData(j), ":") + 1)
                                        Lvitem.SubItems.Add(tpg.Text & ":" & strTitle)
                                    Case 5 ' .dmt file
                                        idxFolder = InStrRev(splitData(j), "\")
                                        Lvitem.SubItems.Add(tpg.Text & "\" & Mid(splitData(j), idxFolder + 1))
                                    Case Else
                                        Lvitem.SubItems.Add(splitData(j))
                                End Select
                            Next
                            ' The item is added before any file is copied, so every later failure
                            ' or cancel removes it again.
                            .Items.Add(Lvitem)

                            ' strTitle is reused here for the file's base name taken from field 5,
                            ' not for the memo title.
                            idxFolder = InStrRev(splitData(5), "\")
                            strTitle = Mid(splitData(5), idxFolder + 1)
                            outFile = SettingData.DataFolder & "\" & tpg.Text & "\" & strTitle & ".dmt"
                            ' This second check catches a file of the same name in the target
                            ' folder whose list item had a different title, so the title check
                            ' above did not find it.
                            If File.Exists(outFile) Then
                                a = MsgBox("既に同じ名前のファイルがあります！ 上書きしてもいいですか？" & vbCrLf & vbCrLf & _
                                           "上書き: OKをクリック" & vbCrLf & _
                                           "キャンセル： キャンセルをクリック", MsgBoxStyle.Exclamation + MsgBoxStyle.OkCancel, "ファイル転送エラー")
                                ' The item added above goes again, as no file is copied for it.
                                If a = MsgBoxResult.Cancel Then Lvitem.Remove() : Exit Sub
                            End If
                            ' The source folder comes from the selected tab, which is the drag
                            ' origin because a drop on that tab returned early.
                            tabName = TabConMain.SelectedTab.Text
                            inFile = SettingData.DataFolder & "\" & tabName & "\" & strTitle & ".dmt"
                            Try
                                ' Copies overwrite. A missing .set file makes its copy throw into
                                ' the Catch, but a .zip is optional, and whether one exists picks
                                ' the item's icon.
                                File.Copy(inFile, outFile, True)
                                File.Copy(Mid(inFile, 1, inFile.Length - 4) & ".set", Mid(outFile, 1, outFile.Length - 4) & ".set", True)
                                If File.Exists(Mid(inFile, 1, inFile.Length - 4) & ".zip") Then
                                    File.Copy(Mid(inFile, 1, inFile.Length - 4) & ".zip", Mid(outFile, 1, outFile.Length - 4) & ".zip", True)
                                    Lvitem.ImageIndex = 1  ' Attached file icon
                                Else
                                    Lvitem.ImageIndex = 0  ' memo icon
                                End If
                            Catch
                                MsgBox("ファイルのコピーが出来ません！", MsgBoxStyle.Critical, "ファイルコピーエラー")
                                Lvitem.Remove()
                                doneDragDrop = False
                                Exit Sub
                            End Try
                            ' With Move, the source files are deleted only after every copy has
                            ' succeeded, so a failed copy never loses the memo.
                            If e.Effect = DragDropEffects.Move Then ' like a cut
                                Try
                                    File.Delete(inFile) : File.Delete(Mid(inFile, 1, inFile.Length - 4) & ".set")
                                    If File.Exists(Mid(inFile, 1, inFile.Length - 4) & ".zip") Then
                                        File.Delete(Mid(inFile, 1, inFile.Length - 4) & ".zip")
                                    End If
                                Catch Ex
                                    MsgBox("元のファイルの削除が出来ません！" & vbCrLf & vbCrLf & _
                                           "Error: " & Ex.Message, MsgBoxStyle.Critical, "ファイル削除エラー")
                                    doneDragDrop = False
                                    Exit Sub
                                End Try
                            End If

                            ' Selecting the target tab raises its Selected event. Items.Add
                            ' appends, so the last item is the one just added.
                            TabConMain.SelectedTab = tpg
                            ' select the above attached listitem.
                            listViews(i).Items(listViews(i).Items.Count - 1).Selected = True
                            doneDragDrop = True
                            Exit For
                        End If
                    End With
                Next
            End If

            ' The flag is cleared here at the end of the normal path.
            onDragDrop = False ' Tab page as drag origin.
        End With
    End Sub

    Private Sub rtboxMain_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkClickedEventArgs) Handles rtboxMain.LinkClicked
        Dim a As Integer
        Dim strTmp As String
        Try
            a = InStr(e.LinkText, "file:///")
            If a > 0 Then
                strTmp = Uri.UnescapeDataString(Mid(e.LinkText, a + 8))
                OpenWithDesktop(strTmp)
            Else
                OpenWithDesktop(e.LinkText)
            End If
        Catch ex As Exception
            MsgBox("ハイパーリンク：" & e.LinkText & " が開けません！", MsgBoxStyle.Exclamation, "ハイパーリンクエラー")
        End Try
    End Sub

    ''' <summary>
    ''' Adds a category once the dialog, run in create mode, reports done. The folder is created
    ''' first, then the tab page, then the tab's controls through addControll, using the name
    ''' returned in frm.Categ.
    ''' </summary>
    Private Sub AddCateg_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbtnAddCateg.Click, cmenuAddCateg.Click, menuAddCateg.Click
        Dim tab As String
        If SettingData.DataFolder Is Nothing Then
            MsgBox("データフォルダを設定してください！", MsgBoxStyle.OkOnly, "メモっちゃお")
            Exit Sub
        End If
        Dim frm As New frmNewCateg
        frm.Create = True
        frm.ShowDialog()
        If frm.done Then
            tab = frm.Categ
            Directory.CreateDirectory(SettingData.DataFolder & "\" & tab)
            TabConMain.TabPages.Add(tab)
            addControll(tab)
        End If
        frm.Dispose()
    End Sub

    Private Sub cmenuChangeCateg_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmenuRenameCateg.Click, tsbtnRenameCateg.Click, menuRenameCateg.Click
        Dim Tab As String
        Dim NewTab As String
        Dim frm As frmNewCateg
        Dim i As Integer
        Dim j As Integer
        Dim x As Integer
        Dim str As String

        If SettingData.DataFolder Is Nothing Then
            MsgBox("データフォルダを設定してください！", MsgBoxStyle.OkOnly, "メモっちゃお")
            Exit Sub
        End If

        ' Renaming is refused while the current category is listed in OpenCategs.
        For Each Tab In OpenCategs
            If Category = Tab Then
                MsgBox("この分類のメモは現在、編集中ですので、変更できません。", MsgBoxStyle.Exclamation, "分類の変更エラー")
                Exit Sub
            End If
        Next

        frm = New frmNewCateg
        frm.Create = False
        Tab = TabConMain.SelectedTab.Text
        frm.Categ = Tab
        frm.ShowDialog()

        If frm.done Then
            NewTab = frm.Categ
            ' AllDialogs lets the shell show its progress and conflict dialogs. With
            ' UICancelOption.DoNothing a user cancel returns without throwing, which is why the
            ' check below tests for the new folder.
            My.Computer.FileSystem.MoveDirectory(SettingData.DataFolder & "\" & Tab, SettingData.DataFolder & "\" & frm.Categ, _
                                      FileIO.UIOption.AllDialogs, FileIO.UICancelOption.DoNothing)
            ' After a cancel there is no folder of the new name, and the category keeps its old one.
            If Not Directory.Exists(SettingData.DataFolder & "\" & NewTab) Then frm.Dispose() : Exit Sub
            ' Every place that stores the category name is updated: tab text, list name, each
            ' item's subitems 1 and 5, the MemoOrders entry and Category. Lookups by "lv" & name
            ' keep matching only if all of them change.
            TabConMain.SelectedTab.Text = frm.Categ
            For i = 0 To listViews.Count - 1
                If listViews(i).Name = "lv" & Tab Then
                    listViews(i).Name = "lv" & NewTab
                    For j = 0 To listViews(i).Items.Count - 1
                        str = listViews(i).Items(j).SubItems(1).Text
                        x = InStr(str, ":")
                        ' Mid from the ":" keeps ":tags", so "Work:Budget" becomes "Home:Budget".
                        listViews(i).Items(j).SubItems(1).Text = NewTab & Mid(str, x)
                        str = listViews(i).Items(j).SubItems(5).Text ' .dmt file path.
                        ' Mid from the first "\" keeps the separator, so "Work\Budget" becomes
                        ' "Home\Budget".
                        x = InStr(str, "\")
                        listViews(i).Items(j).SubItems(5).Text = NewTab & Mid(str, x)
                    Next
                    Exit For
                End If
            Next
            ' Only the first MemoOrders entry with the old name is renamed.
            For i = 0 To MemoOrders.Count - 1
                If MemoOrders(i).TabName = Tab Then
                    MemoOrders(i).TabName = NewTab
                    Exit For
                End If
            Next

            Category = NewTab
        End If
        frm.Dispose()
    End Sub

    ''' <summary>
    ''' Deletes the current category's folder, tab and list, then rebuilds MemoOrders without its
    ''' entry. The last remaining tab cannot be deleted, nor a category listed in OpenCategs. The
    ''' confirmation text depends on whether the folder holds any .dmt files.
    ''' </summary>
    Private Sub cmenuDeleteCateg_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmenuDelCateg.Click, tsbtnDelCateg.Click, menuDelCateg.Click
        Dim di As DirectoryInfo
        Dim fiArr() As FileInfo
        Dim i As Integer
        Dim j As Integer
        Dim strTitle As String
        Dim a As MsgBoxResult
        Dim MemoOrders2() As strMemoOrder

        If SettingData.DataFolder Is Nothing Then
            Exit Sub
        End If

        If TabConMain.TabCount = 1 Then
            MsgBox("分類をすべて削除することはできません！", MsgBoxStyle.Critical, "分類の削除エラー")
            Exit Sub
        End If

        For Each strTitle In OpenCategs
            If Category = strTitle Then
                MsgBox("""" & Category & """ 分類のメモが現在、編集中ですので、削除できません。", MsgBoxStyle.Exclamation, "分類の削除エラー")
                Exit Sub
            End If
        Next
        '  メモが含まれる場合、下記のダイアログを表示する。メモを直さず、削除も出来る。
        di = New DirectoryInfo(SettingData.DataFolder & "\" & Category)
        fiArr = di.GetFiles("*.dmt")
        If fiArr.Count > 0 Then
            a = MsgBox("""" & Category & """ 分類には、" & fiArr.Count & " 個のメモファイルがありますが、すべて削除してもいいですか？", _
                       MsgBoxStyle.Exclamation + MsgBoxStyle.OkCancel, "分類の削除")
            If a <> MsgBoxResult.Ok Then
                Exit Sub
            End If
        Else
            a = MsgBox("""" & Category & """ 分類を削除してもいいですか？", MsgBoxStyle.OkCancel, "分類の削除")
            If a <> MsgBoxResult.Ok Then
                Exit Sub
            End If
        End If

        Try
            'memo元分類を削除
            MemoOrders2 = DirectCast(MemoOrders.Clone, strMemoOrder())
            For i = 0 To MemoOrders2.Count - 1
                If MemoOrders2(i).TabName = Category Then
                    MemoOrders2(i).TabName = ""
                    Exit For
                End If
            Next
            ' Recursive, so the folder goes with all its memo, .set and .zip files.
            Directory.Delete(SettingData.DataFolder & "\" & Category, True)

            '元分類のタブを削除
            listViews = listViews.Where(Function(lv) lv.Name <> "lv" & Category).ToArray()
            ' Under Mono, RemoveAt selects another tab at once, and its Selected event changes Category, so the list goes first.
            ' Under Mono, removing the page that holds the focus moves it to the tab strip while its index still names that page, which throws, so the tab strip takes it first.
            TabConMain.Focus()
            ' Category still names the deleted tab at this point, so handleTabChanged below does
            ' not return early and moves Category to the tab now selected. Because that list was
            ' already removed from listViews, no widths or index are saved for it.
            TabConMain.TabPages.RemoveAt(TabConMain.SelectedIndex)
            handleTabChanged()
            '新たな構造体を定義
            ReDim MemoOrders(TabConMain.TabPages.Count - 1)
            j = 0
            For i = 0 To MemoOrders2.Count - 1
                If MemoOrders2(i).TabName <> "" Then
                    MemoOrders(j).TabName = MemoOrders2(i).TabName
                    MemoOrders(j).LVTitle = MemoOrders2(i).LVTitle
                    MemoOrders(j).selLvIndex = MemoOrders2(i).selLvIndex
                    j = j + 1
                End If
            Next
            'orderを再び設定
            Call memoClear()
        Catch
            ' Err.Description is the VB Err object's text for the exception caught here.
            MsgBox("この分類を削除できません！　Error:" & Err.Description)
            Exit Sub

        End Try

    End Sub

    ''' <summary>
    ''' Deleting is allowed only when the current category's list has exactly one selected item and
    ''' that item's file path (subitem 5) is not in OpenMemos. When a list is found, Exit For leaves
    ''' i pointing at it for the confirmation below. If none is found, OnMenuListView stays False
    ''' and the method returns before i is used.
    ''' </summary>
    Private Sub menuDeleteMemo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmenuDelMemo.Click, tsbtnDelMemo.Click, menuDelMemo.Click
        Dim i As Integer
        Dim isOpened As Boolean
        Dim FileName As String
        Dim menuListView As ListView = Nothing
        Dim OnMenuListView As Boolean

        If SettingData.DataFolder Is Nothing Then
            MsgBox("データフォルダを設定してください！", MsgBoxStyle.OkOnly, "メモっちゃお")
            Exit Sub
        End If
        For i = 0 To listViews.Count - 1
            If listViews(i).Name = "lv" & Category Then
                If listViews(i).SelectedItems.Count = 1 Then
                    OnMenuListView = True
                    For Each FileName In OpenMemos
                        If listViews(i).SelectedItems(0).SubItems(5).Text = FileName Then isOpened = True
                    Next
                    Exit For
                End If
            End If
        Next
        If isOpened = True Then
            MsgBox("このメモは現在、編集中ですので、削除できません。", MsgBoxStyle.Exclamation, "メモの削除エラー")
            Exit Sub
        ElseIf OnMenuListView = False Then
            MsgBox("削除したいメモを選択してください！", MsgBoxStyle.Information, "メモの削除エラー")
            Exit Sub
        End If
        If MsgBox("メモ """ & listViews(i).SelectedItems(0).Text & """ を削除してもいいですか？", MsgBoxStyle.OkCancel + MsgBoxStyle.Information, "メモの削除") = MsgBoxResult.Ok Then
            DeleteMemo(listViews(i))
        End If
    End Sub

    ''' <summary>
    ''' File paths come from memoFileName, not from the list item, and lvx only supplies the
    ''' selected item to remove. The .set and .dmt files are deleted, and the .zip only if present.
    ''' </summary>
    Private Sub DeleteMemo(ByVal lvx As ListView)

        Try
            File.Delete(SettingData.DataFolder & "\" & memoFileName & ".set")
            File.Delete(SettingData.DataFolder & "\" & memoFileName & ".dmt")
            If File.Exists(SettingData.DataFolder & "\" & memoFileName & ".zip") Then _
                       File.Delete(SettingData.DataFolder & "\" & memoFileName & ".zip")
        Catch
            MsgBox("タイトル：""" & Title & """ のメモを削除できませんでした！" & vbCrLf & vbCrLf & _
                   "Error:" & Err.Description)
            Exit Sub
        End Try
        ' The list item goes only after every delete has succeeded, so on failure the list still
        ' matches the disk.
        lvx.SelectedItems(0).Remove()
        'タイトルとrichtextboxの文字をクリアする
        lblTitle.Text = "タイトル："
        lblTags.Text = "タグ："
        lvAttachFiles.View = View.LargeIcon
        rtboxMain.Clear()

    End Sub

    Private Sub TabConMain_Selected(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabConMain.Selected
        ' OnSkipTabChange lets callers change the tab without running the tab-change handling.
        If OnSkipTabChange Then Exit Sub

        Me.handleTabChanged()
    End Sub

    ''' <summary>
    ''' Called when the selected tab changes. It returns early when Category is Nothing, when no tab
    ''' pages are left, or when the selected tab already matches Category. Otherwise it saves the
    ''' leaving category's column widths and selected row, sets Category to the new tab, and
    ''' restores widths and the selected row there. It also shows or hides the delete-memo buttons.
    ''' </summary>
    Sub handleTabChanged()
        Dim x As Integer
        Dim y As Integer
        Dim i As Integer
        Dim ChangedTab As Boolean

        If Category Is Nothing Then Exit Sub
        If TabConMain.TabPages.Count = 0 Then Exit Sub
        Dim SelTab As String = TabConMain.SelectedTab.Text

        Try
            If TabConMain.SelectedTab.Text = Category Then
                Exit Sub
            End If

            '編集中の分類のみ、分類選択解除前にタブ　カラムの幅を保存する。
            For x = 0 To listViews.Count - 1
                ' colHeaderWidths is a single array, so the widths of the list being left are
                ' applied to the next one and all categories share one set of widths.
                If listViews(x).Name = "lv" & Category Then
                    For y = 0 To colHeaderCount - 1
                        colHeaderWidths(y) = listViews(x).Columns(y).Width
                    Next
                    Exit For
                End If
            Next

            '停止中の分類は選択されているタブのインデクシス数を記録する。
            For x = 0 To listViews.Count - 1
                If listViews(x).Name = "lv" & Category Then
                    For y = 0 To MemoOrders.Count - 1
                        If MemoOrders(y).TabName = Category Then
                            ' The first selected index is kept in that category's MemoOrders
                            ' entry. ChangedTab then breaks both loops once the entry is found.
                            If listViews(x).SelectedIndices.Count > 0 Then
                                Try
                                    MemoOrders(y).selLvIndex = listViews(x).SelectedIndices.Item(0)
                                Catch
                                End Try
                            End If
                            ChangedTab = True
                            Exit For
                        End If
                    Next
                    If ChangedTab Then Exit For
                End If
            Next

            '選択する
            Category = TabConMain.SelectedTab.Text

            For x = 0 To listViews.Count - 1
                ' The widths are set between BeginUpdate and EndUpdate, so the list redraws once
                ' rather than once per column.
                If listViews(x).Name = "lv" & Category Then ' Selected Tab ID Matched.
                    ' Mono raises Selected before it shows the page, and a column width set on a hidden list leaves its header under the rows.
                    TabConMain.SelectedTab.Show()
                    listViews(x).BeginUpdate()
                    For y = 0 To colHeaderCount - 1
                        listViews(x).Columns(y).Width = colHeaderWidths(y)
                    Next
                    listViews(x).EndUpdate()
                    Exit For
                End If
            Next

            'タブ変わったらタイトルとrichtextboxの文字も変える
            ChangedTab = False
            ' With no lists at all, the memo text is cleared.
            If listViews.Count = 0 Then rtboxMain.Text = ""
            For x = 0 To listViews.Count - 1
                If listViews(x).Name = "lv" & Category Then ' Selected Tab ID Matched.
                    For y = 0 To MemoOrders.Count - 1
                        If MemoOrders(y).TabName = Category Then
                            ' A selLvIndex of -1 or less means no memo was selected in this
                            ' category, so the title, tags and text are blanked and the delete
                            ' controls hidden. A stored index past the end of the list throws
                            ' inside the Try and is ignored, leaving nothing selected.
                            If MemoOrders(y).selLvIndex >= 0 Then
                                Try
                                    '　選択された分類であっても、中リストの選択を解除する場合、lvwuenーllSelectedindexchanged が発生する。
                                    '　発生を防ぐために手動で選択解除をし、選択をセットする。
                                    listViews(x).Items(MemoOrders(y).selLvIndex).Selected = False
                                    '中リストの選択を解除処理をした後、該当された中リストを選択されたおり、
                                    'lvwuen_SelectedindexChanged を通って表示事項の変更MemoOrders(y).selLvIndexに従いself中リストより該当項目を選択する。
                                    listViews(x).Items(MemoOrders(y).selLvIndex).Selected = True
                                Catch
                                End Try
                                ChangedTab = True

                                '中リストに内容がある場合、下記の削除ボタンを表示する
                                menuDelMemo.Visible = True
                                cmenuDelMemo.Visible = True
                                'Visible for button
                                tsbtnDelMemo.Visible = True
                                Exit For
                            Else
                                lblTitle.Text = "タイトル："
                                lblTags.Text = "タグ："
                                rtboxMain.Clear()
                                ' SelIndex <0の場合、削除ボタンを無効化
                                menuDelMemo.Visible = False
                                cmenuDelMemo.Visible = False
                                tsbtnDelMemo.Visible = False

                            End If
                        End If
                    Next ' memoOrders
                    If ChangedTab Then Exit For
                End If
            Next ' listView
        Catch
            ' Any failure during the switch is reported with Err.Description. Category keeps
            ' whatever value it had reached by then.
            MsgBox("handleTabChanged() error: " & Err.Description, MsgBoxStyle.OkOnly)
        End Try

    End Sub

    ''' <summary>
    ''' Only the chosen font's name and size go into SettingData.mainMemoFont. Its style is applied
    ''' to rtboxMain but not stored.
    ''' </summary>
    Private Sub menuFont_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        FontDialog1.Font = rtboxMain.Font
        If FontDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            rtboxMain.Font = FontDialog1.Font
            SettingData.mainMemoFont.Name = FontDialog1.Font.Name
            SettingData.mainMemoFont.Size = FontDialog1.Font.Size
        End If
    End Sub

    Private Sub menuOption_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuOption.Click, tsbtnOption.Click
        Dim i As Integer
        Dim lvView As View

        If SettingData.DataFolder Is Nothing Then
            MsgBox("データフォルダを設定してください！", MsgBoxStyle.OkOnly, "メモっちゃお")
            Exit Sub
        End If

        Dim frm As New frmOption
        frm.ShowDialog()

        If frm.done Then
            ' The View is picked from the text stored in SettingData.MemoListView. If none of the
            ' five strings matches, lvView keeps its default of 0, which is View.LargeIcon.
            Select Case SettingData.MemoListView
                Case "大きなアイコン"
                    lvView = View.LargeIcon
                Case "小さなアイコン"
                    lvView = View.SmallIcon
                Case "詳細"
                    lvView = View.Details
                Case "リスト"
                    lvView = View.List
                Case "タイル"
                    lvView = View.Tile
            End Select

            ' The same view is applied to every category's list.
            For i = 0 To listViews.Count - 1
                listViews(i).View = lvView
            Next

        End If
        frm.Dispose()


    End Sub

End Class
