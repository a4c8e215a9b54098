''' <summary>Issue 3: categories and memos from the main window, end to end.</summary>
Public Class MainWindowTests

    ''' <summary>
    ''' Clears the open-memo and open-category lists and resets memoNewingNum before StartMain.
    ''' These are assigned with no form instance, so they outlive one test's main window, and the
    ''' test would otherwise start with state left by the previous one.
    ''' </summary>
    Private Shared Function Start(ByVal folder As String) As frmMain
        OpenMemos.Clear() : OpenCategs.Clear() : memoNewingNum = 0
        Return StartMain(folder)
    End Function

    ''' <summary>Starts the main window again on the settings the last close left in SettingData.</summary>
    Private Shared Function Restart() As frmMain
        ' Unlike Start, this keeps SettingData as the last CloseMain left it, with orders, sizes,
        ' recent memos and OpenLastMemo. It only clears mainClosing, which the close set, and
        ' writes those settings back before showing the form again.
        mainClosing = False
        WriteSettings()
        WelbeBex.My.MyProject.Forms.frmMain.Show()
        ' Waits 600 ms, twice StartMain's wait, before the form's state is checked.
        Pump(600)
        Return WelbeBex.My.MyProject.Forms.frmMain
    End Function

    ''' <summary>
    ''' Each category's list is kept in main.listViews under the name "lv" plus the category. Single
    ''' fails the test when no list or more than one has that name.
    ''' </summary>
    Private Shared Function Lv(ByVal main As frmMain, ByVal categ As String) As ListView
        Return main.listViews.Single(Function(l) l.Name = "lv" & categ)
    End Function

    Private Shared Function Item(ByVal lvx As ListView, ByVal title As String) As ListViewItem
        ' The Contains check comes first so that a missing title fails with the titles actually
        ' present. A title listed twice still fails in Single below.
        Assert.Contains(title, Titles(lvx))
        Return lvx.Items.Cast(Of ListViewItem).Single(Function(i) i.Text = title)
    End Function

    Private Shared Function Titles(ByVal lvx As ListView) As String()
        ' Returns the titles in the list's current item order, so the sort and restart tests can
        ' compare the displayed order directly.
        Return lvx.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).ToArray()
    End Function

    Private Shared Sub SelectOnly(ByVal it As ListViewItem)
        ' Deselects every other item first, so exactly one memo is selected when the selection
        ' handlers run. The 100 ms pump gives those handlers time to update the title, tags and
        ' pane.
        For Each other As ListViewItem In it.ListView.Items
            If other IsNot it Then other.Selected = False
        Next
        it.Selected = True
        Pump(100)
    End Sub

    Private Shared Function Editor() As frmNewMemo
        ' Exactly one memo editor must be open; Single fails otherwise. The double-open test
        ' relies on this to show that the second open made no second window.
        Return Application.OpenForms.OfType(Of frmNewMemo)().Single()
    End Function

    Private Shared Function MemoFile(ByVal folder As String, ByVal categ As String, ByVal n As Integer, ByVal ext As String) As String
        ' Uses the same naming as NewDataFolder, where n counts titled memos across all categories
        ' in one call. For example, in ("仕事\会議", "趣味\写し"), 写し is n=2, so MemoFile(folder, "趣味", 2,
        ' ".dmt") is folder\趣味\20261215000002.dmt.
        Return Path.Combine(folder, categ, "2026121500000" & n & ext)
    End Function

    ''' <summary>Raises a control's event as Windows does (a drop, a key, a column click).</summary>
    Private Shared Sub Raise(ByVal ctrl As Control, ByVal onName As String, ByVal args As EventArgs)
        ' Finds the protected On… method whose single parameter is exactly args' runtime type and
        ' invokes it, so the control's own handlers run as for a real event. GetMethod returns
        ' Nothing when no overload matches that type, and the Invoke then throws.
        ctrl.GetType().GetMethod(onName, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance, Nothing, {args.GetType()}, Nothing).Invoke(ctrl, {args})
        Pump(100)
    End Sub

    <Fact>
    Public Sub SelectingAMemoShowsItAndKeepsTheCaret()
        Dim folder As String = NewDataFolder("仕事\会議|minutes text", "仕事\予定|来週の予定")
        ' Rewrites memo 1's settings to add a tag and a saved caret of position 2 and length 3,
        ' which selecting the memo must restore.
        File.WriteAllLines(MemoFile(folder, "仕事", 1, ".set"), {"Title=会議", "Tags=週次", "LastPos=2", "LastLen=3"})
        Dim main As frmMain = Start(folder)
        Try
            Dim lvx As ListView = Lv(main, "仕事")
            SelectOnly(Item(lvx, "会議"))
            Assert.Equal("タイトル：会議", main.lblTitle.Text)
            Assert.Equal("タグ：週次", main.lblTags.Text)
            Assert.Equal("minutes text", main.rtboxMain.Text.TrimEnd())
            Assert.Equal(2, main.rtboxMain.SelectionStart)
            Assert.Equal(3, main.rtboxMain.SelectionLength)
            ' Moves the caret to position 4 with length 1. Switching to another memo must then
            ' write this caret into memo 1's .set, leaving its other lines in place.
            main.rtboxMain.Select(4, 1)
            SelectOnly(Item(lvx, "予定"))
            Assert.Equal("タイトル：予定", main.lblTitle.Text)
            ' Read only after the switch, because the caret is saved when the selection leaves
            ' memo 1.
            Dim lines() As String = File.ReadAllLines(MemoFile(folder, "仕事", 1, ".set"))
            Assert.Contains("LastPos=4", lines)
            Assert.Contains("LastLen=1", lines)
            Assert.Contains("Title=会議", lines)
        Finally
            CloseMain()
        End Try
    End Sub

    <Fact>
    Public Sub NewMemoGetsAUniqueTitleFilesAndAListItem()
        ' A memo titled 新規タイトル already exists, so a new memo must get the first free numbered
        ' title, 新規タイトル(2).
        Dim folder As String = NewDataFolder("仕事\新規タイトル|既存")
        Dim main As frmMain = Start(folder)
        Try
            main.tsbtnAddMemo.PerformClick()
            Pump(200)
            Dim ed As frmNewMemo = Editor()
            Assert.Equal("新規タイトル(2)", ed.tboxTitle.Text)
            ' The editor's .dmt and .set exist as soon as it opens, before anything is typed.
            Dim dmt As String = ed.FileName
            Assert.True(File.Exists(dmt))
            Assert.Contains("Title=新規タイトル(2)", File.ReadAllLines(Path.ChangeExtension(dmt, ".set")))
            Dim box As RichTextBox = CType(ed.Controls.Find("rtboxContents", True)(0), RichTextBox)
            box.Focus()
            ' 3000 characters make the saved file large enough for the size column to show
            ' kilobytes. The size must equal size_disp of the file's real length after the editor
            ' closes.
            box.SelectedText = New String("x"c, 3000)
            ed.Close()
            Pump(200)
            Dim it As ListViewItem = Item(Lv(main, "仕事"), "新規タイトル(2)")
            ' Sub-item 5 holds the "category\file name" key, sub-item 2 the date and sub-item 4
            ' the displayed size.
            Assert.Equal("仕事\" & Path.GetFileNameWithoutExtension(dmt), it.SubItems(5).Text)
            Assert.Equal(Format(Now, "yyyy/MM/dd"), it.SubItems(2).Text)
            Assert.Equal(size_disp(New FileInfo(dmt).Length), it.SubItems(4).Text)
            Assert.EndsWith("(KB)", it.SubItems(4).Text)
        Finally
            CloseMain()
        End Try
    End Sub

    <Fact>
    Public Sub EditingAMemoUpdatesTheListAndPaneAndIsNotOpenedTwice()
        Dim folder As String = NewDataFolder("仕事\会議|議事録", "仕事\予定|来週")
        File.WriteAllLines(MemoFile(folder, "仕事", 1, ".set"), {"Title=会議", "Tags=週次"})
        Dim main As frmMain = Start(folder)
        Try
            Dim lvx As ListView = Lv(main, "仕事")
            SelectOnly(Item(lvx, "会議"))
            main.menuOpenMemo.PerformClick()
            Pump(200)
            Messages.Clear()
            ' The memo is already open from the menu. Opening it again from the context menu must
            ' show only the "already open" box, which is answered OK, and Editor() then proves no
            ' second editor appeared.
            Answering(DialogResult.OK, Sub() main.cmenuOpenMemo.PerformClick())
            Assert.Equal({"既に開いています。"}, Messages)
            Dim ed As frmNewMemo = Editor()
            ' Renaming in the editor and closing it must update the list item, the title label,
            ' the pane text and the memo's .set.
            ed.tboxTitle.Text = "定例会議"
            Dim box As RichTextBox = CType(ed.Controls.Find("rtboxContents", True)(0), RichTextBox)
            box.Focus()
            box.SelectedText = New String("y"c, 3000)
            ed.Close()
            Pump(200)
            Dim it As ListViewItem = Item(lvx, "定例会議")
            Assert.Equal(size_disp(New FileInfo(MemoFile(folder, "仕事", 1, ".dmt")).Length), it.SubItems(4).Text)
            Assert.EndsWith("(KB)", it.SubItems(4).Text)
            Assert.Equal("タイトル：定例会議", main.lblTitle.Text)
            Assert.Equal("タグ：週次", main.lblTags.Text)
            Assert.Contains("yyy", main.rtboxMain.Text)
            Assert.Contains("Title=定例会議", File.ReadAllLines(MemoFile(folder, "仕事", 1, ".set")))
        Finally
            CloseMain()
        End Try
    End Sub

    <Fact>
    Public Sub DeletingAMemoRemovesItsFilesButNotAMemoBeingEdited()
        Dim folder As String = NewDataFolder("仕事\会議|a", "仕事\予定|b", "仕事\報告|c")
        ' An extra file sharing memo 2's base name, to check that deleting a memo removes every
        ' file with that name, not only the .dmt and .set.
        File.WriteAllText(MemoFile(folder, "仕事", 2, ".zip"), "z")
        Dim main As frmMain = Start(folder)
        Try
            Dim lvx As ListView = Lv(main, "仕事")
            ' Memo 1 is opened in an editor first, so the deletion of memo 2 runs while another
            ' memo is being edited.
            SelectOnly(Item(lvx, "会議"))
            main.menuOpenMemo.PerformClick()
            Pump(200)
            SelectOnly(Item(lvx, "予定"))
            Messages.Clear()
            Answering(DialogResult.OK, Sub() main.menuDelMemo.PerformClick())
            Assert.Equal({"メモ ""予定"" を削除してもいいですか？"}, Messages)
            ' The extension is passed as the assertion message, so a failure names the file that
            ' was left.
            For Each ext As String In {".set", ".dmt", ".zip"}
                Assert.False(File.Exists(MemoFile(folder, "仕事", 2, ext)), ext)
            Next
            ' Sorted, because only which titles remain is checked here, not their order.
            Assert.Equal({"会議", "報告"}, Titles(lvx).OrderBy(Function(s) s).ToArray())
            Assert.Equal("タイトル：", main.lblTitle.Text)
            Assert.Equal("", main.rtboxMain.Text)
            Assert.Equal("仕事\20261215000001", Item(lvx, "会議").SubItems(5).Text)

            ' The second delete path, the toolbar button, must refuse the memo that is open in the
            ' editor and keep its files.
            SelectOnly(Item(lvx, "会議"))
            Messages.Clear()
            Answering(DialogResult.OK, Sub() main.tsbtnDelMemo.PerformClick())
            Assert.Equal({"このメモは現在、編集中ですので、削除できません。"}, Messages)
            Assert.True(File.Exists(MemoFile(folder, "仕事", 1, ".dmt")))
            Editor().Close()
            Pump(200)

            SelectOnly(Item(lvx, "報告"))
            ' The third delete path is the Delete key, raised through the list's OnKeyUp.
            Answering(DialogResult.OK, Sub() Raise(lvx, "OnKeyUp", New KeyEventArgs(Keys.Delete)))
            Assert.False(File.Exists(MemoFile(folder, "仕事", 3, ".dmt")))
            Assert.Equal({"会議"}, Titles(lvx))
        Finally
            CloseMain()
        End Try
    End Sub

    <Fact>
    Public Sub CategoriesAreCheckedAddedRenamedAndDeleted()
        Dim folder As String = NewDataFolder("仕事\会議|a", "Work")
        Dim main As frmMain = Start(folder)
        Try
            Messages.Clear()
            ' Two timers nest here. The inner Answering fills the category dialog and presses OK,
            ' and the outer one answers with OK each message box that OK raises.
            Answering(DialogResult.OK,
                      Sub() Answering(Of frmNewCateg)(
                          Sub(f)
                              ' Each bad name keeps the dialog open and shows one message, in
                              ' order: empty; contains "/"; "." and ".." both as period-only;
                              ' space-only; then 仕事 and work as duplicates. work clashes with the
                              ' existing Work, so names are compared without case.
                              For Each bad As String In {"", "a/b", ".", "..", " ", "仕事", "work"}
                                  f.tboxCateg.Text = bad
                                  f.btnOK.PerformClick()
                              Next
                              f.tboxCateg.Text = "趣味"
                              f.btnOK.PerformClick()
                          End Sub, Sub() main.menuAddCateg.PerformClick()))
            Dim twice As String = "この分類名は、既に存在しています！" & vbCrLf & "違う名前を入力してください。"
            Assert.Equal({"分類名を入力してください！", "/ が含まれる名前は入力できません！", ".(ピリオド)だけの名前は入力できません！",
                          ".(ピリオド)だけの名前は入力できません！", "スペースだけの名前は入力できません！", twice, twice}, Messages)
            Assert.True(Directory.Exists(Path.Combine(folder, "趣味")))
            ' The new category becomes the third tab, after the two found at start.
            Assert.Equal("趣味", main.TabConMain.TabPages(2).Text)

            ' Rename acts on the selected tab, so 仕事 is selected first.
            main.TabConMain.SelectedTab = main.TabConMain.TabPages.Cast(Of TabPage).Single(Function(t) t.Text = "仕事")
            Pump(100)
            Answering(Of frmNewCateg)(Sub(f)
                                          f.tboxCateg.Text = "業務"
                                          f.btnOK.PerformClick()
                                      End Sub, Sub() main.menuRenameCateg.PerformClick())
            ' The rename moves the folder with its memo files, and the item's category column and
            ' key follow the new name.
            Assert.False(Directory.Exists(Path.Combine(folder, "仕事")))
            Assert.True(File.Exists(MemoFile(folder, "業務", 1, ".dmt")))
            Dim it As ListViewItem = Item(Lv(main, "業務"), "会議")
            Assert.Equal("業務:", it.SubItems(1).Text)
            Assert.Equal("業務\20261215000001", it.SubItems(5).Text)

            main.TabConMain.SelectedTab = main.TabConMain.TabPages.Cast(Of TabPage).Single(Function(t) t.Text = "Work")
            Pump(100)
            Messages.Clear()
            ' Work has no memos, so only the confirmation box appears before its folder is
            ' removed.
            Answering(DialogResult.OK, Sub() main.menuDelCateg.PerformClick())
            Assert.Equal({"""Work"" 分類を削除してもいいですか？"}, Messages)
            Assert.False(Directory.Exists(Path.Combine(folder, "Work")))
            Answering(Of frmNewCateg)(Sub(f)
                                          f.tboxCateg.Text = "旅行"
                                          f.btnOK.PerformClick()
                                      End Sub, Sub() main.tsbtnAddCateg.PerformClick())
            ' every tab keeps its own list in listViews
            Assert.Equal({"業務", "趣味", "旅行"}.OrderBy(Function(s) s), main.TabConMain.TabPages.Cast(Of TabPage).Select(Function(t) t.Text).OrderBy(Function(s) s))
            For Each t As TabPage In main.TabConMain.TabPages
                ' The first control of each tab must be the same ListView object that listViews
                ' holds for it.
                Assert.Same(t.Controls(0), Lv(main, t.Text))
            Next

            ' a category with a memo in an editor, and the last category, are kept
            main.TabConMain.SelectedTab = main.TabConMain.TabPages.Cast(Of TabPage).Single(Function(t) t.Text = "業務")
            Pump(100)
            SelectOnly(Item(Lv(main, "業務"), "会議"))
            main.menuOpenMemo.PerformClick()
            Pump(200)
            Messages.Clear()
            ' The context-menu delete must refuse a category whose memo is open in an editor.
            Answering(DialogResult.OK, Sub() main.cmenuDelCateg.PerformClick())
            Assert.Equal({"""業務"" 分類のメモが現在、編集中ですので、削除できません。"}, Messages)
            Editor().Close()
            Pump(200)
            ' the rightmost tab is deleted while selected and its list has the focus with no memo selected (a click
            ' below its rows): the one before it is shown with its list
            Do While main.TabConMain.TabCount > 1
                ' Each pass deletes the rightmost tab while it is selected and its list has focus
                ' with nothing selected. The tab before it must then be selected and its list
                ' visible.
                Dim before As TabPage = main.TabConMain.TabPages(main.TabConMain.TabCount - 2)
                main.TabConMain.SelectedTab = main.TabConMain.TabPages(main.TabConMain.TabCount - 1)
                Pump(100)
                Lv(main, main.TabConMain.SelectedTab.Text).Focus()
                Pump(100)
                Answering(DialogResult.OK, Sub() main.menuDelCateg.PerformClick())
                Pump(100)
                Assert.Same(before, main.TabConMain.SelectedTab)
                Assert.True(Lv(main, before.Text).Visible)
            Loop
            Messages.Clear()
            ' With one tab left, deletion is refused and the memo file stays.
            Answering(DialogResult.OK, Sub() main.menuDelCateg.PerformClick())
            Assert.Equal({"分類をすべて削除することはできません！"}, Messages)
            Assert.True(File.Exists(MemoFile(folder, "業務", 1, ".dmt")))
        Finally
            CloseMain()
        End Try
    End Sub

    <Fact>
    Public Sub DroppingAMemoOnATabMovesItAndCtrlCopiesIt()
        ' Titled memos are numbered in call order: 会議 1, 予定 2 in 仕事; 写し 3 in 趣味; 連絡 4 in 仕事.
        Dim folder As String = NewDataFolder("仕事\会議|a", "仕事\予定|b", "趣味\写し|c", "仕事\連絡|d")
        ' Creates 仕事\…3 (報告), which has the same file name as 趣味\…3 (写し). Dropping 報告 on 趣味
        ' therefore meets an existing file.
        File.Copy(MemoFile(folder, "趣味", 3, ".dmt"), MemoFile(folder, "仕事", 3, ".dmt")) ' 報告, whose file name 写し has too
        File.WriteAllLines(MemoFile(folder, "仕事", 3, ".set"), {"Title=報告", "Tags="})
        Dim main As frmMain = Start(folder)
        Try
            Dim source As ListView = Lv(main, "仕事")
            main.TabConMain.SelectedTab = source.Parent
            Pump(100)
            Dim target As TabPage = main.TabConMain.TabPages.Cast(Of TabPage).Single(Function(t) t.Text = "趣味")
            ' The drop point is the screen centre of the 趣味 tab's header, since DragEventArgs
            ' takes screen coordinates.
            Dim r As Rectangle = main.TabConMain.GetTabRect(main.TabConMain.TabPages.IndexOf(target))
            Dim pt As Point = main.TabConMain.PointToScreen(New Point(r.X + r.Width \ 2, r.Y + r.Height \ 2))
            ' a memo dragged with Ctrl held and dropped inside its own list (X pointer): the memos clicked next are shown
            Dim p0 As Point = source.PointToScreen(Item(source, "報告").Bounds.Location + New Size(20, 4))
            Dim p1 As Point = source.PointToScreen(Item(source, "予定").Bounds.Location + New Size(20, 12))
            ' A real Ctrl-drag from 報告 to 予定 within the same list, moving in small steps with
            ' pauses. The wait pumps rather than blocking, because the drag's events are handled
            ' on this thread. Afterwards, selecting memos must still update the title label.
            Dim xdo As Process = Process.Start(New ProcessStartInfo("xdotool", String.Format("mousemove {0} {1} sleep 0.3 keydown ctrl sleep 0.2 mousedown 1 sleep 0.3 mousemove {0} {2} sleep 0.3 mousemove {0} {3} sleep 0.3 mousemove {0} {4} sleep 0.5 mouseup 1 sleep 0.3 keyup ctrl", p0.X, p0.Y, p0.Y + 8, p1.Y - 8, p1.Y)) With {.UseShellExecute = False})
            Do Until xdo.HasExited
                Pump(50)
            Loop
            Pump(300)
            For Each title As String In {"報告", "予定"}
                SelectOnly(Item(source, title))
                Assert.Equal("タイトル：" & title, main.lblTitle.Text)
            Next
            ' the overwrite of a file of the same name cancelled, and a file that cannot be copied: no item is left in the target
            File.Delete(MemoFile(folder, "仕事", 4, ".dmt"))
            Messages.Clear()
            For Each title As String In {"報告", "連絡"}
                ' The drop data is the item's sub-item texts joined by "|".
                Dim payload As String = String.Join("|", Item(source, title).SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(s) s.Text))
                ' 報告's overwrite prompt is answered Cancel, and 連絡's copy-failure box OK. Neither
                ' may leave an item in the target list.
                Answering(If(title = "報告", DialogResult.Cancel, DialogResult.OK), Sub() Raise(main.TabConMain, "OnDragDrop", New DragEventArgs(New DataObject(payload), 0, pt.X, pt.Y, DragDropEffects.All, DragDropEffects.Move)))
            Next
            ' Only the text before the first space of each message is compared.
            Assert.Equal({"既に同じ名前のファイルがあります！", "ファイルのコピーが出来ません！"}, Messages.Select(Function(m) m.Split(" "c)(0)))
            Assert.Equal({"写し"}, Titles(Lv(main, "趣味")))
            Messages.Clear()
            For Each title As String In {"予定", "会議"}
                main.TabConMain.SelectedTab = source.Parent
                Pump(100)
                Dim it As ListViewItem = Item(source, title)
                Dim payload As String = String.Join("|", it.SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(s) s.Text))
                ' 予定 is dropped as a copy and 会議 as a move. The source tab is reselected before
                ' each drop, and the target tab must end up selected.
                Dim effect As DragDropEffects = If(title = "会議", DragDropEffects.Move, DragDropEffects.Copy)
                Answering(DialogResult.OK, Sub() Raise(main.TabConMain, "OnDragDrop", New DragEventArgs(New DataObject(payload), 0, pt.X, pt.Y, DragDropEffects.All, effect)))
            Next
            Assert.Empty(Messages)
            Assert.Same(target, main.TabConMain.SelectedTab)
            Dim moved As ListViewItem = Item(Lv(main, "趣味"), "会議")
            Assert.Equal("趣味:", moved.SubItems(1).Text)
            ' The moved memo's category column and key take the target category. Its files leave
            ' 仕事, while the copied 予定 exists in both folders.
            Assert.Equal("趣味\20261215000001", moved.SubItems(5).Text)
            Assert.True(File.Exists(MemoFile(folder, "趣味", 1, ".dmt")))
            Assert.True(File.Exists(MemoFile(folder, "趣味", 1, ".set")))
            Assert.False(File.Exists(MemoFile(folder, "仕事", 1, ".dmt")))
            Assert.True(File.Exists(MemoFile(folder, "趣味", 2, ".dmt")))
            Assert.True(File.Exists(MemoFile(folder, "仕事", 2, ".dmt")))
        Finally
            CloseMain()
        End Try
    End Sub

    <Fact>
    Public Sub ClickingAColumnSortsTheListSizesAsNumbers()
        ' File sizes are b 3000 characters, a 700 and c 1, so size order (c, a, b) differs from
        ' title order. 趣味 is an empty category.
        Dim folder As String = NewDataFolder("仕事\b|" & New String("a"c, 3000), "仕事\c|a", "仕事\a|" & New String("a"c, 700), "趣味")
        Dim main As frmMain = Start(folder)
        Try
            Dim lvx As ListView = Lv(main, "仕事")
            For Each t As String In {"趣味", "仕事"} ' to another tab and back
                main.TabConMain.SelectedTab = Lv(main, t).Parent
                Pump(100)
            Next
            ' a click of the X pointer on the middle of a column's header (the header must be on top of the rows)
            Dim click = Sub(col As Integer)
                            ' x is the sum of the widths of the columns before col plus half of
                            ' col's own width, and y is 8 px from the top. For col 0 of width 100,
                            ' the click lands at (50, 8) in the list.
                            Dim x As Integer = lvx.Columns.Cast(Of ColumnHeader).Take(col).Sum(Function(c) c.Width) + lvx.Columns(col).Width \ 2
                            Dim pt As Point = lvx.PointToScreen(New Point(x, 8))
                            Process.Start(New ProcessStartInfo("xdotool", "mousemove " & pt.X & " " & pt.Y & " click 1") With {.UseShellExecute = False}).WaitForExit()
                            Pump(300)
                        End Sub
            ' Clicking the title column first gives descending order, a second click ascending.
            ' Clicking the size column orders c, a, b, by size value.
            click(0)
            Assert.Equal({"c", "b", "a"}, Titles(lvx))
            click(0)
            Assert.Equal({"a", "b", "c"}, Titles(lvx))
            click(4)
            Assert.Equal({"c", "a", "b"}, Titles(lvx))
        Finally
            CloseMain()
        End Try
    End Sub

    <Fact>
    Public Sub RecentMemosAreListedAndOpenAgain()
        Dim folder As String = NewDataFolder("仕事\会議|a", "仕事\予定|b")
        Dim main As frmMain = Start(folder)
        Try
            SelectOnly(Item(Lv(main, "仕事"), "予定"))
            main.menuOpenMemo.PerformClick()
            Pump(200)
            Editor().Close()
            Pump(200)
            ' Opening and closing 予定 puts "title：category" first in the recent-memo menu.
            Assert.Equal("予定：仕事", main.menuRecentOpen.DropDownItems(0).Text)
            SelectOnly(Item(Lv(main, "仕事"), "会議"))
            ' The recent entry opens 予定 even while 会議 is selected.
            main.menuRecentOpen.DropDownItems(0).PerformClick()
            Pump(200)
            Assert.Equal("予定", Editor().tboxTitle.Text)
            ' Backslashes in the editor's path are turned into "/" before comparing with the path
            ' built by Path.Combine.
            Assert.Equal(MemoFile(folder, "仕事", 2, ".dmt"), Editor().FileName.Replace("\", "/"))
            Editor().Close()
            Pump(200)
        Finally
            CloseMain()
            ' Resets RecentMemos in SettingData to 20 empty entries (indexes 0 to 19).
            ReDim SettingData.RecentMemos(19)
        End Try
    End Sub

    <Fact>
    Public Sub OrdersSizesAndTheLastMemoAreKeptAcrossStarts()
        Dim folder As String = NewDataFolder("仕事\会議|a", "仕事\予定|b", "仕事\報告|c", "仕事\連絡|d", "趣味\釣り|e")
        Dim main As frmMain = Start(folder)
        Dim tabs(), memos() As String
        Try
            Answering(Of frmNewCateg)(Sub(f)
                                          f.tboxCateg.Text = "旅行"
                                          f.btnOK.PerformClick()
                                      End Sub, Sub() main.menuAddCateg.PerformClick())
            main.TabConMain.SelectedTab = Lv(main, "仕事").Parent
            Pump(100)
            Dim lvx As ListView = Lv(main, "仕事")
            ' Sorts by title once, then selects and opens the third item, so the restart must
            ' restore both the order and that open memo.
            Raise(lvx, "OnColumnClick", New ColumnClickEventArgs(0))
            SelectOnly(lvx.Items(2))
            main.menuOpenMemo.PerformClick()
            Pump(200)
            ' Column width, window size, top-panel height and OpenLastMemo are set before the
            ' close that writes the settings.
            lvx.Columns(0).Width = 150
            main.Size = New Size(700, 650)
            main.pnlTop.Height = 200
            SettingData.OpenLastMemo = True
            tabs = main.TabConMain.TabPages.Cast(Of TabPage).Select(Function(t) t.Text).ToArray()
            memos = Titles(lvx)
        Finally
            CloseMain()
        End Try
        Assert.Equal("旅行", tabs(2))
        ' A folder that is not in the saved tab order must be added after the saved tabs, as the
        ' last one.
        Directory.CreateDirectory(Path.Combine(folder, "b")) ' now first on disk, after the saved first tab 仕事
        Messages.Clear()
        ' The restart runs inside Answering, so any message box during start is recorded and
        ' closed. None may appear.
        Answering(DialogResult.OK, Sub() main = Restart())
        Try
            Assert.Empty(Messages)
            Assert.Equal(tabs.Concat({"b"}), main.TabConMain.TabPages.Cast(Of TabPage).Select(Function(t) t.Text).ToArray())
            Dim lvx As ListView = Lv(main, "仕事")
            Assert.True(lvx.Visible)
            Assert.Equal(memos, Titles(lvx))
            ' Every item's second column must be drawn on the same row as its title.
            Assert.All(lvx.Items.Cast(Of ListViewItem), Sub(i) Assert.Equal(i.Bounds.Top, i.SubItems(1).Bounds.Top)) ' columns drawn on the row of their memo
            Assert.Equal({2}, lvx.SelectedIndices.Cast(Of Integer).ToArray())
            Assert.Equal(150, lvx.Columns(0).Width)
            Assert.Equal(New Size(700, 650), main.Size)
            Assert.Equal(200, main.pnlTop.Height)
            ' With OpenLastMemo set, the memo that was open at close opens again in an editor.
            Assert.Equal(memos(2), Editor().tboxTitle.Text)
            Editor().Close()
            Pump(200)
        Finally
            ' Cleared so that later starts do not open a memo.
            SettingData.OpenLastMemo = False
            CloseMain()
        End Try
    End Sub

    <Fact>
    Public Sub ChangingTheDataFolderRebuildsTheTabs()
        Dim folder As String = NewDataFolder("仕事\会議|a")
        Dim other As String = NewDataFolder("趣味\釣り|b", "旅行")
        Dim main As frmMain = Start(folder)
        Try
            ' The folder dialog is given the other folder in advance. Every visible form other
            ' than main then has its accept button pressed.
            main.FolderBrowserDialog1.SelectedPath = other
            Answering(Of Form)(Sub(f)
                                   If f IsNot main Then CType(f.AcceptButton, Button).PerformClick()
                               End Sub, Sub() main.menuSetFolder.PerformClick())
            Assert.Equal(other, SettingData.DataFolder)
            Assert.Equal({"旅行", "趣味"}.OrderBy(Function(s) s), main.TabConMain.TabPages.Cast(Of TabPage).Select(Function(t) t.Text).OrderBy(Function(s) s))
            Assert.Equal({"釣り"}, Titles(Lv(main, "趣味")))
            ' Switching folders writes MemoOrders.set into the folder being left.
            Assert.True(File.Exists(Path.Combine(folder, "MemoOrders.set")))
        Finally
            CloseMain()
        End Try
    End Sub

    <Fact>
    Public Sub AnOlderDataFolderIsConvertedAtStart()
        Dim folder As String = NewDataFolder("仕事\古い|旧本文")
        ' Renames the memo to the .rtf and .cnf extensions, which the start must turn back into
        ' .dmt and .set.
        File.Move(MemoFile(folder, "仕事", 1, ".dmt"), MemoFile(folder, "仕事", 1, ".rtf"))
        File.Move(MemoFile(folder, "仕事", 1, ".set"), MemoFile(folder, "仕事", 1, ".cnf"))
        Dim main As frmMain = Start(folder)
        Try
            Assert.True(File.Exists(MemoFile(folder, "仕事", 1, ".dmt")))
            Assert.True(File.Exists(MemoFile(folder, "仕事", 1, ".set")))
            Assert.False(File.Exists(MemoFile(folder, "仕事", 1, ".rtf")))
            Assert.Equal({"古い"}, Titles(Lv(main, "仕事")))
        Finally
            CloseMain()
        End Try
    End Sub
End Class
