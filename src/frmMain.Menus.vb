Imports System.IO
Imports System.Text

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Adds the chosen file as a new memo in the current tab, writing key.dmt and key.set into the
    ''' data folder and showing the stored copy in the editor.
    ''' </summary>
    Private Sub menuImportMemo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuImportMemo.Click, tsbtnImportMemo.Click
        If SettingData.DataFolder Is Nothing Then
            MsgBox("データフォルダを設定してください！", MsgBoxStyle.OkOnly, "メモっちゃお")
            Exit Sub
        End If

        Dim i As Integer
        Dim FileExt As String
        Dim uniqPart As String
        Dim openMemoDlg As New OpenFileDialog

        ' openFileFolder falls back to the data folder only while it is empty; this handler never
        ' updates it.
        If openFileFolder = "" Then
            openFileFolder = SettingData.DataFolder
        End If
        openMemoDlg.InitialDirectory = openFileFolder         '　初期フォルダ指定
        openMemoDlg.Multiselect = False
        openMemoDlg.Title = "ファイルの読込み"
        openMemoDlg.Filter = "メモファイル (*.dmt)|*.dmt|テキストファイル (*.txt)|*.txt"

        If openMemoDlg.ShowDialog() = DialogResult.OK Then
            openFileName = openMemoDlg.FileName
            FileExt = Path.GetExtension(openFileName)
            ' The key's unique part has one-second resolution, and File.Copy below is called
            ' without overwrite, so an existing key.dmt with the same name makes it throw.
            uniqPart = Format(Now, "yyyyMMddHHmmss")
            Dim item As New ListViewItem
            item.Text = getNewTitle("新規タイトル")
            Dim fi As New FileInfo(openFileName)

            item.ImageIndex = 0
            ' Subitems after the title are 1 category, 2 modified date, 3 created date, 4 size and
            ' 5 the key; ColumnClick sorts column 4 as integers and other handlers look items up
            ' by subitem 5.
            item.SubItems.Add(Category & ":")   ' Category
            item.SubItems.Add(Format(fi.LastWriteTime, "yyyy/MM/dd"))   ' LastWriteTime
            item.SubItems.Add(Format(fi.CreationTime, "yyyy/MM/dd"))   ' CreationTime
            item.SubItems.Add(size_disp(fi.Length))    ' Length
            item.SubItems.Add(Category & "\" & uniqPart) ' FullPath

            ' Finds the list whose Name is "lv" plus the selected tab's text, e.g. tab "Work"
            ' gives "lvWork".
            For i = 0 To (listViews.Count - 1)
                If listViews(i).Name = "lv" & TabConMain.SelectedTab.Text Then
                    Exit For
                End If
            Next
            listViews(i).Items.Add(item)
            ' .dmt matches in any case and .rtf only in lower case; both are copied byte for byte,
            ' while any other file is read as plain text into rtboxMain and written back as rich
            ' text.
            If FileExt = ".rtf" OrElse LCase(FileExt) = ".dmt" Then
                File.Copy(openFileName, SettingData.DataFolder & "\" & item.SubItems(5).Text & ".dmt")
            Else
                rtboxMain.LoadFile(openFileName, RichTextBoxStreamType.PlainText)
                SaveRichText(rtboxMain, SettingData.DataFolder & "\" & item.SubItems(5).Text & ".dmt")
            End If

            ' False means an existing .set is overwritten; it holds the title line and an empty
            ' Tags line in UTF-8.
            Dim sw As New StreamWriter(SettingData.DataFolder & "\" & item.SubItems(5).Text & ".set", False, Encoding.UTF8)
            sw.WriteLine("Title=" & item.Text)
            sw.WriteLine("Tags=")
            sw.Close()

            listViews(i).Items(listViews(i).Items.Count - 1).Selected = True
            listViews(i).Items(listViews(i).Items.Count - 1).Focused = True

            ' Reloads from the stored copy, so the editor shows the saved memo rather than the
            ' plain text loaded above.
            rtboxMain.LoadFile(SettingData.DataFolder & "\" & item.SubItems(5).Text & ".dmt")
            lblTitle.Text = "タイトル：" & item.Text
            lblTags.Text = "タグ："
        End If
        openMemoDlg.Dispose()
    End Sub

    Private Sub menuSearchMemo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuSearchMemo.Click, tsbtnSearchMemo.Click
        If SettingData.DataFolder Is Nothing Then
            MsgBox("データフォルダを設定してください！", MsgBoxStyle.OkOnly, "メモっちゃお")
            Exit Sub
        End If
        ' Only one memo search window at a time; this handler sets the flag but never clears it.
        If OnMemoSearching Then
            Exit Sub
        End If
        OnMemoSearching = True
        Dim frmSearchMemos As New frmSearchMemo
        frmSearchMemos.Show()
    End Sub

    ''' <summary>
    ''' Shows the memo whose key is CatFilePath: the text before the first backslash names the tab
    ''' and list, so "Work\x1" selects tab "Work" and searches "lvWork". CatFilePath must contain a
    ''' backslash, or Mid gets a negative length.
    ''' </summary>
    Private Sub DoDispMemo(ByVal CatFilePath As String)
        Dim NewTabTitle As String
        Dim i As Integer
        Dim li As Integer
        Dim iTPIndex As Integer

        i = InStr(CatFilePath, "\")
        NewTabTitle = Mid(CatFilePath, 1, i - 1)
        ' If no tab matches, iTPIndex stays 0 and the first tab is selected.
        For i = 0 To (TabConMain.TabCount - 1)
            If TabConMain.TabPages(i).Text = NewTabTitle Then
                iTPIndex = i
                Exit For
            End If
        Next
        For i = 0 To (listViews.Count - 1)
            If listViews(i).Name = "lv" & NewTabTitle Then
                For li = 0 To (listViews(i).Items.Count - 1)
                    If listViews(i).Items(li).SubItems(5).Text = CatFilePath Then
                        TabConMain.SelectedIndex = iTPIndex
                        ' A lone item may already be selected, so it is cleared and set again to
                        ' make the selection change happen anew.
                        If listViews(i).Items.Count > 1 Then
                            listViews(i).Items(li).Selected = True
                        Else
                            listViews(i).Items(li).Selected = False
                            listViews(i).Items(li).Selected = True
                        End If
                        Exit Sub
                    End If
                Next
            End If
        Next
    End Sub

    ''' <summary>
    ''' Blocks until WaitForTimer ticks, so the wait lasts one Interval of that timer.
    ''' </summary>
    Private Sub WaitFor(ByVal WaitSec As Integer)
        WaitForTimerUp = False
        WaitForTimer.Start()
        Do
            If WaitForTimerUp = True Then
                Exit Do
            End If
            ' The timer ticks through the message queue on this thread, so without DoEvents the
            ' flag would never be set and the loop would not end.
            Application.DoEvents()
        Loop
        WaitForTimer.Stop()
    End Sub

    Private Sub WaitForTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WaitForTimer.Tick
        WaitForTimerUp = True
        ' Stopping here makes each Start fire exactly one Tick.
        WaitForTimer.Stop()
    End Sub

    Private Sub menuRecentOpen_DropDownItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles menuRecentOpen.DropDownItemClicked
        Dim StrPos1 As Integer
        Dim StrPos2 As Integer
        Dim StrPos3 As Integer
        Dim StrPos4 As Integer
        Dim FldName As String = ""
        Dim MemoTitle As String
        Dim RemainStr As String
        Dim MemoTags As String = ""
        Dim RecentMemoPath As String
        Dim i As Integer
        Dim li As Integer

        RemainStr = ""
        ' Text before the full-width colon is the memo title; the item text must contain that
        ' colon, since a zero position gives Mid a negative length.
        StrPos1 = InStr(e.ClickedItem.Text, "：")
        MemoTitle = Mid(e.ClickedItem.Text, 1, StrPos1 - 1)

        For i = 0 To SettingData.RecentMemos.Length - 1
            ' An empty slot is treated as the end of the list, and nothing is opened.
            If SettingData.RecentMemos(i) = "" Then
                Exit Sub
            End If
            RecentMemoPath = SettingData.RecentMemos(i)
            ' Entries look like "A\B\C\D\rest". A must equal MemoTitle, B is the tab, C the tags
            ' of the memo, and the item key is "B\rest". For "A\B\C\D\x1" that gives the key
            ' "B\x1".
            StrPos1 = InStr(RecentMemoPath, "\")
            StrPos2 = InStr(StrPos1 + 1, RecentMemoPath, "\")
            FldName = Mid(RecentMemoPath, StrPos1 + 1, StrPos2 - StrPos1 - 1)
            If Mid(RecentMemoPath, 1, StrPos1 - 1) = MemoTitle Then
                StrPos3 = InStr(StrPos2 + 1, RecentMemoPath, "\")
                StrPos4 = InStr(StrPos3 + 1, RecentMemoPath, "\")

                MemoTags = Mid(RecentMemoPath, StrPos2 + 1, StrPos3 - StrPos2 - 1)
                RemainStr = Mid(RecentMemoPath, StrPos4 + 1)

                ' Switches to the tab named by the entry's folder segment.
                For li = 0 To TabConMain.TabPages.Count - 1
                    If TabConMain.TabPages(li).Text = FldName Then
                        TabConMain.SelectTab(li)
                        Exit For
                    End If
                Next
                Exit For
            End If
        Next
        ' Opens the first item whose key is FldName\RemainStr, passing the title and tags taken
        ' from the entry; if none matches, nothing is opened.
        For i = 0 To (listViews.Count - 1)
            If listViews(i).Name = "lv" & FldName Then
                For li = 0 To listViews(i).Items.Count - 1
                    If listViews(i).Items(li).SubItems(5).Text = FldName & "\" & RemainStr Then
                        listViews(i).Items(li).Selected = True
                        OpenMemo(listViews(i), FldName, MemoTitle, MemoTags, FldName & "\" & RemainStr)
                        Exit Sub
                    End If
                Next
            End If
        Next
    End Sub

    Private Sub menuHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuHelp.Click
        ' The help document is looked for only in the application's startup folder.
        If File.Exists(Application.StartupPath & "\取扱説明書.doc") = True Then
            OpenWithDesktop(Application.StartupPath & "\取扱説明書.doc")
        Else
            MsgBox("ヘルプファイル""" & Application.StartupPath & "\取扱説明書.doc" & """ が見つかりません！", MsgBoxStyle.Information, "ヘルプファイル")
        End If
    End Sub

    Private Sub menuVersion_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuVersion.Click
        AboutBox1.ShowDialog()
    End Sub

    ''' <summary>
    ''' One shared sorter serves every list; column 4 holds sizes and is compared as integers, all
    ''' others as strings.
    ''' </summary>
    Private Sub listViews_ColumnClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs)
        Dim clickedList As System.Windows.Forms.ListView
        clickedList = CType(sender, System.Windows.Forms.ListView)
        Select Case e.Column
            Case 4
                listViewItemSorter.Mode = ListViewItemComparer.ComparerMode.Integer
            Case Else
                listViewItemSorter.Mode = ListViewItemComparer.ComparerMode.String
        End Select
        listViewItemSorter.Column = e.Column
        clickedList.ListViewItemSorter = listViewItemSorter
        clickedList.Sort()
    End Sub


    Private Sub FirstTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FirstTimer.Tick
        ' Keeps ticking until frmLoaded is set, then runs FirstTask once and stops.
        If frmLoaded And (FirstTaskDone = False) Then
            FirstTask()
            FirstTaskDone = True
            FirstTimer.Stop()
        End If
    End Sub

    Private Sub listViews_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        Dim myListView As ListView
        myListView = CType(sender, System.Windows.Forms.ListView)

        ' Delete acts only when exactly one item is selected; KeyData equals Keys.Delete only when
        ' no modifier key is held.
        If myListView.SelectedIndices.Count <> 1 Then
            Exit Sub
        End If

        Dim ret As MsgBoxResult
        Select Case e.KeyData
            Case Keys.Delete
                ret = MsgBox("タイトル：""" & myListView.Items(myListView.SelectedIndices(0)).Text & """ のメモを削除してもいいですか？" _
                             , MsgBoxStyle.Exclamation + MsgBoxStyle.OkCancel, "メモの削除")
                If ret = MsgBoxResult.Ok Then
                    DeleteMemo(myListView)
                End If
        End Select
    End Sub

    Private Sub menuSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuSearch.Click, tsbtnSearch.Click, cmenuSearch.Click
        If SettingData.DataFolder Is Nothing Then
            MsgBox("データフォルダを設定してください！", MsgBoxStyle.OkOnly, "メモっちゃお")
            Exit Sub
        End If
        ' OnSearchWin allows only one search window at a time.
        If OnSearchWin Then
            MsgBox("検索ウィンドウは複数同時に開けません！" & vbCrLf & "先に開いている""検索ウィンドウ""を閉じてください！", MsgBoxStyle.Information)
            Exit Sub
        End If

        Dim frmSearcher As New frmSearch

        ' The search window works on rtboxMain directly, and Show(Me) makes the main form its
        ' owner.
        frmSearcher.rtboxContents = rtboxMain
        frmSearcher.StartPosition = FormStartPosition.CenterScreen
        frmSearcher.TopMost = True

        frmSearcher.Show(Me)
    End Sub

    ''' <summary>
    ''' Measures str in myFont on the form's Graphics and returns MeasureString's size unchanged.
    ''' </summary>
    Private Function StringArea(ByVal str As String, ByVal myFont As Font) As SizeF
        Dim myGraphics As Graphics

        myGraphics = CreateGraphics()
        Dim myArea As SizeF = myGraphics.MeasureString(str, myFont)
        myGraphics.Dispose()
        Dim w, h As Integer

        StringArea = myArea
        w = CInt(myArea.Width)
        h = CInt(myArea.Height)
        StringArea.Width = myArea.Width
        StringArea.Height = myArea.Height
    End Function

    Private Sub tsbtnTest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbtnTest.Click
        setOrders()
    End Sub

    Private Sub lvAttachFiles_ItemDrag(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemDragEventArgs) Handles lvAttachFiles.ItemDrag
        AttachedFilesDragDrop(sender, e, curFilePath)
    End Sub

    Private Sub lvAttachFiles_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvAttachFiles.DoubleClick, cmenuOpenAF.Click
        OpenAttachedFile(lvAttachFiles, curFilePath)
    End Sub

    Private Sub cmenuSaveAsAF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmenuSaveAsAF.Click
        saveAttachedFile(lvAttachFiles, curFilePath)
    End Sub

    Private Sub menuMyHP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuMyHP.Click
        OpenWithDesktop("http://www.memo-maker.example/")
    End Sub

    Private Sub menuSaveAs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuSaveAsMemo.Click
        If saveFileFolder = "" Then
            saveFileFolder = SettingData.DataFolder
        End If
        Dim i As Integer
        Dim saveMemoDlg As New SaveFileDialog

        saveMemoDlg.InitialDirectory = saveFileFolder         '　初期フォルダ指定
        saveMemoDlg.Filter = "メモファイル (*.dmt)|*.dmt|テキストファイル (*.txt)|*.txt"
        saveMemoDlg.Title = "名前を付けてメモを保存"

        If saveMemoDlg.ShowDialog() = DialogResult.OK Then
            saveFileName = saveMemoDlg.FileName
            ' The extension is upper-cased, so ".txt" and ".Txt" both choose plain text, written
            ' with the encoding named by SettingData.EncNameOut; every other name is saved as rich
            ' text.
            If StrConv(Path.GetExtension(saveFileName), VbStrConv.Uppercase) = ".TXT" Then
                Dim sw As New StreamWriter(saveFileName, False, Encoding.GetEncoding(SettingData.EncNameOut))
                For i = 0 To (rtboxMain.Lines.Count - 1)
                    sw.WriteLine(rtboxMain.Lines(i))
                Next
                sw.Close()
            Else
                SaveRichText(rtboxMain, saveFileName)
            End If
        End If
        saveMemoDlg.Dispose()
    End Sub

    Private Sub menuSetPrintPage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuSetPrintPage.Click
        PageSetupDialog1.ShowDialog()
    End Sub

    Private Sub menuPrintPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuPrintPreview.Click
        ' Mono's preview leaves its preview controller on the document, and a later print would reach no printer;
        ' it also lays out the pages again while closing, so the next preview would show that old memo.
        Dim controller As System.Drawing.Printing.PrintController = PrintDocument1.PrintController
        PrintPreviewDialog1.PrintPreviewControl.InvalidatePreview()
        PrintPreviewDialog1.ShowDialog()
        PrintDocument1.PrintController = controller
    End Sub

    Private Sub menuPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuPrint.Click
        If PrintDialog1.ShowDialog() = DialogResult.OK Then
            PrintDocument1.Print()
        End If
    End Sub

    Private Sub PrintDocument1_BeginPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDocument1.BeginPrint
        ' Resets the offset, so every print or preview starts at character 0.
        printFrom = 0
    End Sub

    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        ' Print returns the index of the first character that did not fit on the page: with 5000
        ' characters and 1800 fitting, it returns 1800 and another page starts there.
        printFrom = rtboxMain.Print(printFrom,
            rtboxMain.TextLength, e)
        If printFrom < rtboxMain.TextLength Then
            e.HasMorePages = True
        Else
            e.HasMorePages = False
        End If
    End Sub

    Private Sub menuLicense_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuLicense.Click
        Dim frmSelLicense As New frmSelLicense

        frmSelLicense.ShowDialog()
        If frmSelLicense.Task <> "" Then
            Dim frmRegistKey As New frmRegKey
            frmRegistKey.ShowDialog()
            ' Level 0 hides import, attachments, save-as and encryption, and level 2 shows them;
            ' any other level leaves them as they were.
            If SettingData.License.Level = 0 Then
                menuImportMemo.Visible = False
                tsbtnImportMemo.Visible = False
                lvAttachFiles.Visible = False
                menuImportMemo.Visible = False
                menuSaveAsMemo.Visible = False
                ToolStripSeparator8.Visible = False
                menuEncryptMemo.Visible = False
            ElseIf SettingData.License.Level = 2 Then
                menuImportMemo.Visible = True
                tsbtnImportMemo.Visible = True
                lvAttachFiles.Visible = True
                menuImportMemo.Visible = True
                menuSaveAsMemo.Visible = True
                ToolStripSeparator8.Visible = True
                menuEncryptMemo.Visible = True
            End If
        End If
    End Sub

    Private Sub ExitTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitTimer.Tick
        ' Fires once per Start and only sets bTimeOut.
        bTimeOut = True
        ExitTimer.Stop()
    End Sub

    Private Sub TabConMain_Selected(ByVal sender As Object, ByVal e As System.Windows.Forms.TabControlEventArgs) Handles TabConMain.Selected

    End Sub
End Class
