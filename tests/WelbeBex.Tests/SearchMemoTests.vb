Imports System.Reflection

''' <summary>Edit > メモの検索 (frmSearchMemo) over the main window's lists and the memo files.</summary>
Public Class SearchMemoTests

    ' 仕事: 会議メモ, 予定表; 趣味: 会議室の本, 料理, 家計簿 (予算 ten times); each "category\title|text|tags".
    Private Function Folder() As String
        ' 家計簿's text repeats "予算 " ten times, so its count of 10 stands apart from the single hits
        ' of the other memos.
        Dim memos = {"仕事\会議メモ|議題" & vbLf & "予算 会議" & vbLf & "=====" & vbLf & "予算案|会議 重要",
                     "仕事\予定表|来週の会議" & vbLf & "出張|予定 重要案件", "趣味\会議室の本|読書 予算|本 重要",
                     "趣味\料理|カレーの予算|", "趣味\家計簿|" & String.Concat(Enumerable.Repeat("予算 ", 10)) & "|お金"}
        ' NewDataFolder gets each string with its last "|" part cut off, that is
        ' category\title|text. The tags go only into the .set files written below.
        Dim dir As String = NewDataFolder(memos.Select(Function(m) m.Substring(0, m.LastIndexOf("|"c))).ToArray())
        For k = 1 To memos.Length
            Dim p() As String = memos(k - 1).Split("|"c)
            ' k runs from 1 to 5, so the files are 20261215000001.set to 20261215000005.set in
            ' list order. Later tests reach 会議メモ as 1, 予定表 as 2 and 家計簿 as 5 by these names. Each
            ' file holds a Title and a Tags line in UTF-8.
            File.WriteAllLines(Path.Combine(dir, p(0).Split("\"c)(0), "2026121500000" & k & ".set"), {"Title=" & p(0).Split("\"c)(1), "Tags=" & p(2)}, Text.Encoding.UTF8)
        Next
        Return dir
    End Function

    Private Function OpenSearch(ByVal main As frmMain) As frmSearchMemo
        main.menuSearchMemo.PerformClick()
        ' Gives the window time to open. Single fails if none or more than one is open.
        Pump(200)
        Return Application.OpenForms.OfType(Of frmSearchMemo)().Single()
    End Function

    ''' <summary>Each result row as its cells joined by "/".</summary>
    Private Function Rows(ByVal f As frmSearchMemo) As String()
        ' Only as many sub-items as there are columns are joined, so a row reads like 会議メモ/仕事:会議
        ' 重要/2/2, and any sub-item beyond the columns is left out.
        Return f.lvResult.Items.Cast(Of ListViewItem).Select(
            Function(i) String.Join("/", i.SubItems.Cast(Of ListViewItem.ListViewSubItem).Take(f.lvResult.Columns.Count).Select(Function(s) s.Text))).ToArray()
    End Function

    Private Function Sorted(ByVal a As IEnumerable(Of String)) As String()
        ' Ordinal order makes a comparison of results independent both of the order the search
        ' lists them in and of the culture.
        Return a.OrderBy(Function(x) x, StringComparer.Ordinal).ToArray()
    End Function

    Private Function Titles(ByVal f As frmSearchMemo) As String()
        Return f.lvResult.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).ToArray()
    End Function

    Private Sub Search(ByVal f As frmSearchMemo, ByVal title As String, ByVal contents As String, Optional ByVal narrow As Boolean = False)
        f.comboxTitle.Text = title
        f.comboxContents.Text = contents
        ' When narrow is set, the re-search button is clicked instead, which searches only within
        ' the previous results.
        If narrow Then f.btnReSearch.PerformClick() Else f.btnSearch.PerformClick()
    End Sub

    Private Sub Raise(ByVal c As Control, ByVal name As String, ByVal e As EventArgs)
        ' The control's protected On method is invoked by reflection. This raises its event as a
        ' real click or column click would, since ListView offers no public method for that.
        c.GetType().GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, {e})
    End Sub

    Private Sub Finish()
        ' Search windows are closed first. Then the license level and the module-level MemoSearch
        ' values are reset, so the next test starts without them.
        For Each f In Application.OpenForms.OfType(Of frmSearchMemo)().ToArray()
            f.Close()
        Next
        CloseMain()
        SettingData.License.Level = 0
        MemoSearchTitle = Nothing : MemoSearchTag = Nothing : MemoSearchContents = Nothing
        MemoSearchAttachFiles = Nothing : MemoSearchDateFrom = Nothing : MemoSearchDateTo = Nothing
    End Sub

    <Fact>
    Public Sub SearchesByTitleSubtitleAndContentsInAllOrOneCategory()
        Dim main As frmMain = StartMain(Folder())
        Try
            Dim f As frmSearchMemo = OpenSearch(main)
            ' With OR, a title matching either word is listed. The result has the three fixed
            ' columns plus one column per condition, named after that condition.
            f.comboxTitleAndOr.SelectedItem = "OR"
            Search(f, "会議 予定", "")
            Assert.Equal(Sorted({"予定表", "会議メモ", "会議室の本"}), Sorted(Titles(f)))
            Assert.Equal({"タイトル", "分類：タグ", "合計", "タイトル：会議 予定"}, f.lvResult.Columns.Cast(Of ColumnHeader).Select(Function(c) c.Text).ToArray())
            Assert.Equal("検索結果：3 件", f.tslblMess.Text)

            f.comboxTitleAndOr.SelectedItem = "AND"
            ' Words are split on both full-width and half-width spaces. 会議 and メモ each occur once
            ' in 会議メモ, so both the total and the title column are 2.
            Search(f, "会議　 メモ", "")
            Assert.Equal({"会議メモ/仕事:会議 重要/2/2"}, Rows(f))
            ' Splitting 会議 into 会 and 議 makes three words, each found once, hence 3.
            Search(f, "会 議  メモ", "")
            Assert.Equal({"会議メモ/仕事:会議 重要/3/3"}, Rows(f))

            ' Title and body together: each memo must meet both, counts per column and the total.
            Search(f, "会議", "予算")
            ' For 会議メモ, 会議 occurs once in the title and 予算 twice in the text (予算 会議 and 予算案),
            ' giving a total of 3. 予定表 lacks 予算 and 料理 lacks 会議 in its title, so both drop out.
            Assert.Equal({"会議メモ/仕事:会議 重要/3/1/2", "会議室の本/趣味:本 重要/2/1/1"}, Rows(f))

            ' Subtitles are the lines of the text; "=====" lines are not.
            f.comboxTitleSub.SelectedItem = "サブタイトル"
            Search(f, "会議", "")
            ' 予定表 matches on its line 来週の会議 and 会議メモ on its line 予算 会議, while 会議室の本's line 読書 予算
            ' has no 会議.
            Assert.Equal(Sorted({"予定表", "会議メモ"}), Sorted(Titles(f)))
            Assert.Equal("サブタイトル：会議", f.lvResult.Columns(3).Text)

            ' One category; sorted by the total as numbers (10 before 1).
            f.comboxTitleSub.SelectedItem = "タイトル"
            f.comboxTargetCateg.SelectedItem = "趣味"
            Search(f, "", "予算")
            ' 家計簿 with 10 comes first, and the two rows with 1 are compared without regard to
            ' order.
            Assert.Equal("家計簿/趣味:お金/10/10", Rows(f)(0))
            Assert.Equal(Sorted({"会議室の本/趣味:本 重要/1/1", "料理/趣味:/1/1"}), Sorted(Rows(f).Skip(1)))
            Assert.Equal("検索結果：3 件", f.tslblMess.Text)
        Finally
            Finish()
        End Try
    End Sub

    <Fact>
    Public Sub NarrowsTheLastResults()
        Dim main As frmMain = StartMain(Folder())
        Try
            Dim f As frmSearchMemo = OpenSearch(main)
            Search(f, "会議", "")
            Assert.Equal(2, f.lvResult.Items.Count)
            ' Narrowing keeps only 会議メモ and 会議室の本 and counts just the new condition: 予算 occurs
            ' twice in 会議メモ and once in 会議室の本.
            Search(f, "", "予算", narrow:=True)
            Assert.Equal({"会議メモ/仕事:会議 重要/2/2", "会議室の本/趣味:本 重要/1/1"}, Rows(f))
            ' 出張 occurs only in 予定表, which was no longer among the results, so nothing remains.
            Search(f, "", "出張", narrow:=True)
            Assert.Equal("検索結果：0 件", f.tslblMess.Text)
            Messages.Clear()
            ' Narrowing an empty result is refused with a message instead of searching.
            Answering(DialogResult.OK, Sub() Search(f, "", "予算", narrow:=True))
            Assert.Equal({"検索結果が残っていません！"}, Messages)
        Finally
            Finish()
        End Try
    End Sub

    <Fact>
    Public Sub ClickingAResultShowsTheMemoInTheMainWindow()
        Dim main As frmMain = StartMain(Folder())
        Try
            Assert.Equal("仕事", main.TabConMain.SelectedTab.Text)
            Dim f As frmSearchMemo = OpenSearch(main)
            Search(f, "会議室", "")
            f.lvResult.Items(0).Selected = True
            Raise(f.lvResult, "OnClick", EventArgs.Empty)
            Pump(200)
            ' The main window switches to the memo's category tab, selects the memo in that list
            ' and shows its title and text.
            Assert.Equal("趣味", main.TabConMain.SelectedTab.Text)
            Dim lv As ListView = main.listViews.Single(Function(l) l.Name = "lv趣味")
            Assert.Equal("会議室の本", lv.SelectedItems(0).Text)
            Assert.Equal("タイトル：会議室の本", main.lblTitle.Text)
            Assert.Equal("読書 予算", main.rtboxMain.Text.Trim())
        Finally
            Finish()
        End Try
    End Sub

    <Fact>
    Public Sub SortsClearsKeepsHistoriesAndWidthsOneWindowAtATime()
        Dim main As frmMain = StartMain(Folder())
        Try
            Dim f As frmSearchMemo = OpenSearch(main)
            ' Opening again from the toolbar and the menu while a search window is open must not
            ' create a second window.
            main.tsbtnSearchMemo.PerformClick()
            main.menuSearchMemo.PerformClick()
            Pump(200)
            Assert.Single(Application.OpenForms.OfType(Of frmSearchMemo)())

            Search(f, "", "予算")
            Raise(f.lvResult, "OnColumnClick", New ColumnClickEventArgs(2))
            ' Clicking the total column sorts the rows numerically ascending, so 10 comes last
            ' instead of before 2 as string order would put it.
            Assert.Equal({"1", "1", "2", "10"}, f.lvResult.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(2).Text).ToArray())
            Raise(f.lvResult, "OnColumnClick", New ColumnClickEventArgs(0))
            ' The title column sorts in current culture order, the same order used to build the
            ' expected list.
            Assert.Equal({"会議メモ", "会議室の本", "家計簿", "料理"}.OrderBy(Function(s) s, StringComparer.CurrentCulture).ToArray(), Titles(f))

            Search(f, "会議", "予算")
            ' Column 4 is the contents condition column, present because both title and contents
            ' were searched.
            f.lvResult.Columns(0).Width = 150
            f.lvResult.Columns(4).Width = 170
            f.btnClearCond.PerformClick()
            Assert.Equal("", f.comboxTitle.Text & f.comboxContents.Text)
            f.comboxContentsAndOr.SelectedItem = "OR"
            f.btnClose.PerformClick()
            Pump(100)
            ' The widths are stored when the window closes, with the first fixed column and the
            ' contents column kept separately.
            Assert.Equal(150, SettingData.MemoSearchcolHeadWFixed(0))
            Assert.Equal(170, SettingData.MemoSearchcolHeadWContents)

            f = OpenSearch(main)
            ' Each entered condition is kept once in its list: 予算 was searched twice yet appears
            ' once, and the empty title was not kept.
            Assert.Equal({"会議"}, f.comboxTitle.Items.Cast(Of String))
            Assert.Equal({"予算"}, f.comboxContents.Items.Cast(Of String))
            ' The AND/OR choice made after clearing is kept for the next window too.
            Assert.Equal("OR", f.comboxContentsAndOr.Text)
            Search(f, "会議", "予算")
            ' The stored widths come back once a search has rebuilt the columns.
            Assert.Equal(150, f.lvResult.Columns(0).Width)
            Assert.Equal(170, f.lvResult.Columns(4).Width)
        Finally
            Finish()
        End Try
    End Sub

    <Fact>
    Public Sub OpensAndSearchesWithoutAnyMemo()
        ' A data folder with a single empty category.
        Dim main As frmMain = StartMain(NewDataFolder("空"))
        Try
            Dim f As frmSearchMemo = OpenSearch(main)
            Search(f, "会議", "")
            ' Having no memo files still gives an ordinary count of zero, not an error.
            Assert.Equal("検索結果：0 件", f.tslblMess.Text)
        Finally
            Finish()
        End Try
    End Sub

    <Fact>
    Public Sub HarmlessMistakesAreAnswered()
        Dim main As frmMain = StartMain(Folder())
        Try
            SettingData.License.Level = 2
            Dim f As frmSearchMemo = OpenSearch(main)
            Messages.Clear()
            ' Each refused search shows one message, answered with OK. The asserted order pairs
            ' each message with its input.
            Answering(DialogResult.OK, Sub()
                                           Search(f, "", "")
                                           ' In order, these are seven characters, year 1948 below
                                           ' 1949, month 13, day 32, letters, 30 February 2021 and
                                           ' full-width digits. Both the letters and the
                                           ' full-width digits get the eight-character message,
                                           ' and February 2021 only allows days 01 to 28.
                                           For Each d In {"2020011", "19481231", "20201301", "20200132", "2020ab01", "20210230", "２０２００００１"}
                                               f.comboxDateFrom.Text = d
                                               f.btnSearch.PerformClick()
                                           Next
                                           f.comboxDateFrom.Text = ""
                                           ' The To date is checked as well, and month 00 is
                                           ' refused.
                                           f.comboxDateTo.Text = "20200001"
                                           f.btnSearch.PerformClick()
                                       End Sub)
            Assert.Equal({"検索条件が入力されてません！", "時刻は、8文字で入力してください！", "年は、1949年以上で入力してください！！",
                          "月は、01～12 で入力してください！！", "日は、01～31 で入力してください！！", "時刻は、8文字で入力してください！",
                          "日は、01～28 で入力してください！！", "時刻は、8文字で入力してください！", "月は、01～12 で入力してください！！"}, Messages)
            Assert.Equal(0, f.lvResult.Items.Count)
        Finally
            Finish()
        End Try
    End Sub
    <Fact>
    Public Sub SearchesByTagsAttachmentsAndDates()
        Dim dir As String = Folder()
        ' Memo 1 (会議メモ) gets an update time in 2019 and memo 2 (予定表) one in 2020, on either side
        ' of the 20200101 bound used below.
        File.SetLastWriteTime(Path.Combine(dir, "仕事", "20261215000001.set"), #6/1/2019#)
        File.SetLastWriteTime(Path.Combine(dir, "仕事", "20261215000002.set"), #6/1/2020#)
        Dim att As String = Path.Combine(dir, "見積書.pdf")
        File.WriteAllText(att, "x")
        ' Attachments go in a zip named like the memo's .set file. 会議メモ's zip holds 見積書.pdf, and
        ' 家計簿's zip holds both files.
        AddCompZip({att}, Path.Combine(dir, "仕事", "20261215000001.zip"))
        File.WriteAllText(Path.Combine(dir, "領収書.jpg"), "x")
        AddCompZip({att, Path.Combine(dir, "領収書.jpg")}, Path.Combine(dir, "趣味", "20261215000005.zip"))
        SettingData.License.Level = 2
        Dim main As frmMain = StartMain(dir)
        Try
            SettingData.License.Level = 2
            Dim f As frmSearchMemo = OpenSearch(main)
            f.comboxTags.Text = "重要"
            f.btnSearch.PerformClick()
            ' Tags match as whole tags, so 予定表's tag 重要案件 is not found by 重要.
            Assert.Equal(Sorted({"会議メモ/仕事:会議 重要/1/1", "会議室の本/趣味:本 重要/1/1"}), Sorted(Rows(f)))
            f.comboxTags.Text = "会議 重要"
            f.btnSearch.PerformClick()
            Assert.Equal({"会議メモ"}, Titles(f))
            f.comboxTagAndOr.SelectedItem = "OR"
            f.comboxTags.Text = "本 予定"
            f.btnSearch.PerformClick()
            ' With OR, 予定表 is found by 予定 and 会議室の本 by 本.
            Assert.Equal(Sorted({"予定表", "会議室の本"}), Sorted(Titles(f)))

            ' The all-tags combo adds the chosen tag to the box once.
            f.comboxTags.Text = ""
            ' The combo lists every distinct tag of all memos once.
            Assert.Equal(Sorted({"お金", "予定", "会議", "本", "重要", "重要案件"}), Sorted(f.comboxAlltags.Items.Cast(Of String)))
            Messages.Clear()
            Answering(DialogResult.OK, Sub()
                                           f.comboxAlltags.SelectedItem = "重要"
                                           f.comboxAlltags.SelectedItem = "本"
                                           f.comboxAlltags.SelectedItem = "重要"
                                       End Sub)
            ' A chosen tag is appended after a space, and choosing 重要 a second time is refused
            ' with a message.
            Assert.Equal("重要 本", f.comboxTags.Text)
            Assert.Equal({"このタグは、既に入力済みです！"}, Messages)

            f.btnClearCond.PerformClick()
            f.comboxAttachFiles.Text = "見積"
            f.btnSearch.PerformClick()
            ' 見積 is part of a file name: 見積書.pdf is in the zips of both 会議メモ and 家計簿.
            Assert.Equal(Sorted({"会議メモ/仕事:会議 重要/1/1", "家計簿/趣味:お金/1/1"}), Sorted(Rows(f)))
            f.comboxAttachFiles.Text = "領収書 見積"
            f.comboxAttachFilesAndOr.SelectedItem = "OR"
            f.btnSearch.PerformClick()
            ' 家計簿 matches both words, giving 2, so it is listed before 会議メモ with 1.
            Assert.Equal({"家計簿/趣味:お金/2/2", "会議メモ/仕事:会議 重要/1/1"}, Rows(f))
            ' A memo without attachments is not found by its date alone.
            f.comboxDateFrom.Text = "20190101"
            f.btnSearch.PerformClick()
            Assert.Equal(Sorted({"会議メモ", "家計簿"}), Sorted(Titles(f)))

            f.btnClearCond.PerformClick()
            f.comboxDateFrom.Text = "20200101"
            f.btnSearch.PerformClick()
            ' A date adds a condition column named after the range, then a date column. In Rows,
            ' the slashes of a date such as 2020/06/01 run on after the "/" separators.
            Assert.Equal({"更新日：20200101～", "更新日"}, f.lvResult.Columns.Cast(Of ColumnHeader).Skip(3).Select(Function(c) c.Text))
            ' Every memo except 会議メモ, which was updated in 2019, has an update time on or after
            ' 20200101.
            Assert.Equal(4, f.lvResult.Items.Count)
            Assert.Contains("予定表/仕事:予定 重要案件/1/1/2020/06/01", Rows(f))
            f.comboxDateFrom.Text = ""
            f.comboxDateTo.Text = "20200101"
            f.comboxDateTypeTo.SelectedItem = "作成日"
            f.btnSearch.PerformClick()
            Assert.Equal("～作成日：20200101", f.lvResult.Columns(3).Text)
            ' By creation date up to 20200101, only 会議メモ is found.
            Assert.Equal({"会議メモ/仕事:会議 重要/1/1/2019/06/01"}, Rows(f))
            f.comboxDateTypeTo.SelectedItem = "更新日"
            f.comboxDateFrom.Text = "20190101"
            f.comboxDateTo.Text = "20201231"
            f.btnSearch.PerformClick()
            ' With both bounds on the update date, only the memos given 2019 and 2020 times
            ' remain.
            Assert.Equal(Sorted({"会議メモ/仕事:会議 重要/1/1", "予定表/仕事:予定 重要案件/1/1"}), Sorted(Rows(f)))
        Finally
            Finish()
        End Try
    End Sub

    <Fact>
    Public Sub SavesListsLoadsAndDeletesConditions()
        Dim dir As String = Folder()
        Dim main As frmMain = StartMain(dir)
        Try
            SettingData.License.Level = 2
            Dim f As frmSearchMemo = OpenSearch(main)
            f.comboxTitle.Text = "会議"
            f.comboxTags.Text = "重要"
            f.comboxTargetCateg.SelectedItem = "仕事"
            Messages.Clear()
            ' One dialog answers four clicks. Registering with no name, and loading or deleting
            ' with nothing selected, are each refused with a message; the last click then
            ' registers under 会議検索.
            Answering(DialogResult.OK, Sub() Answering(Of frmLoadSaveSetting)(Sub(d)
                                                                               d.btnReg.PerformClick()
                                                                               d.btnLoad.PerformClick()
                                                                               d.btnDelete.PerformClick()
                                                                               d.tboxSetName.Text = "会議検索"
                                                                               d.btnReg.PerformClick()
                                                                           End Sub, Sub() f.btnSaveLoadCond.PerformClick()))
            Assert.Equal({"保存する名前を入力してください。", "読込みたい設定名を選択してください。", "削除したい設定名を選択してください。"}, Messages)
            ' The conditions are written as lines such as Title=会議 into a .sea file in the data
            ' folder, and here they read back as Shift-JIS.
            Assert.Contains("Title=会議", File.ReadAllLines(Path.Combine(dir, "会議検索.sea"), Text.Encoding.GetEncoding("Shift-JIS")))
            Assert.Equal("会議検索", f.lblSettingName.Text)

            ' Overwriting asks first; No keeps the dialog open.
            Messages.Clear()
            Dim listed As String = ""
            ' Answering No to the overwrite question keeps the dialog open, so Close is still
            ' needed. The list shows each name with its save date as yyyy/MM/dd.
            Answering(DialogResult.No, Sub() Answering(Of frmLoadSaveSetting)(Sub(d)
                                                                               listed = d.lvSetName.Items(0).Text & " " & d.lvSetName.Items(0).SubItems(1).Text
                                                                               d.tboxSetName.Text = "会議検索"
                                                                               d.btnReg.PerformClick()
                                                                               d.btnClose.PerformClick()
                                                                           End Sub, Sub() f.btnSaveLoadCond.PerformClick()))
            Assert.Equal({"会議検索 を上書きしてもいいですか？"}, Messages)
            Assert.Equal("会議検索 " & Format(Now, "yyyy/MM/dd"), listed)

            f.btnClearCond.PerformClick()
            Answering(Of frmLoadSaveSetting)(Sub(d)
                                                 d.lvSetName.Items(0).Selected = True
                                                 d.btnLoad.PerformClick()
                                             End Sub, Sub() f.btnSaveLoadCond.PerformClick())
            ' Loading after clearing restores the title, the tags and the category.
            Assert.Equal({"会議", "重要", "仕事"}, {f.comboxTitle.Text, f.comboxTags.Text, f.comboxTargetCateg.Text})
            f.btnSearch.PerformClick()
            ' Within 仕事, only 会議メモ has 会議 in its title and the tag 重要.
            Assert.Equal({"会議メモ"}, Titles(f))

            Answering(Of frmLoadSaveSetting)(Sub(d)
                                                 d.lvSetName.Items(0).Selected = True
                                                 d.btnDelete.PerformClick()
                                                 d.btnClose.PerformClick()
                                             End Sub, Sub() f.btnSaveLoadCond.PerformClick())
            ' Deleting removes the .sea file itself.
            Assert.False(File.Exists(Path.Combine(dir, "会議検索.sea")))

            ' Another condition folder, chosen in the folder dialog, is listed and kept.
            Dim other As String = Directory.CreateDirectory(Path.Combine(dir, "conds")).FullName
            File.WriteAllText(Path.Combine(other, "別の条件.sea"), "Title=x")
            Dim shown As String = ""
            Answering(Of frmLoadSaveSetting)(Sub(d)
                                                 ' The folder dialog is answered the same way as the
                                                 ' colour dialog in the options tests: the path is
                                                 ' set on FolderBrowserDialog1 before OK is pressed.
                                                 Answering(Of Form)(Sub(fb)
                                                                        If fb.GetType().Name <> "DialogForm" Then Return
                                                                        d.FolderBrowserDialog1.SelectedPath = other
                                                                        fb.Controls.OfType(Of Button)().First(Function(b) b.Text = "OK").PerformClick()
                                                                    End Sub, Sub() d.btnSetFolder.PerformClick())
                                                 ' Condition names are listed without their .sea
                                                 ' extension.
                                                 shown = d.lblFolder.Text & "|" & String.Join(",", d.lvSetName.Items.Cast(Of ListViewItem).Select(Function(i) i.Text))
                                                 d.btnClose.PerformClick()
                                             End Sub, Sub() f.btnSaveLoadCond.PerformClick())
            Assert.Equal(other & "|別の条件", shown)
            ' The chosen folder is stored in the settings.
            Assert.Equal(other, SettingData.MemoSearchCondFolder)
        Finally
            Finish()
        End Try
    End Sub
End Class
