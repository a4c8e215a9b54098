' Runs a search with several conditions over the memo lists held by the main form and shows the
' hits in a result list. Load restores the last conditions and the histories from settings and
' builds a tag picker from the tags of every listed memo. FormClosing writes those values back,
' together with the result column widths. A search first checks the dates and builds one result
' column per active condition. It then calls searchMemo on each target list view, or on a copy of
' the current results when narrowing. searchMemo joins the conditions by AND for each memo and
' records hit counts in the shared Results array, which SearchMemoExe turns into rows sorted by
' total hits. Conditions can also be saved to and loaded from key=value files.
Imports System.IO
Imports System.Text

Public Class frmSearchMemo

    ''' <summary>
    ''' Set to True when the search button is clicked while it shows the cancel caption. A search of
    ''' all categories checks it after each list view, and it is reset to False when SearchMemoExe
    ''' ends.
    ''' </summary>
    Dim Abort As Boolean
    ''' <summary>
    ''' All tags of all memos joined with spaces. It is built in Load only to fill the tag picker.
    ''' </summary>
    Dim AllTags As String
    Dim listViewItemSorter As ListViewItemComparer
    ''' <summary>
    ''' Hit table filled by searchMemo. ResultCount is both the number of kept entries and the next
    ''' free slot. Slots at or beyond ResultCount are ignored, so a candidate entry is discarded
    ''' just by stepping ResultCount back.
    ''' </summary>
    Dim Results() As strResult
    Dim ResultCount As Integer
    ''' <summary>
    ''' Columns of the current result list. It stays Nothing until the first search, which is why
    ''' the width-saving code tests it before reading widths.
    ''' </summary>
    Dim ResultColHeaders() As ColumnHeader
    Dim ResultColHeaderCount As Integer
    ''' <summary>
    ''' True once the current memo has an open entry in Results. Later conditions then append to
    ''' that entry or withdraw it instead of creating a new one.
    ''' </summary>
    Dim bHitFirst As Boolean
    Dim HitFirstCount As Integer
    ''' <summary>
    ''' Stays False until Load has filled the controls. It keeps the tag picker's change handler
    ''' from acting on values set during loading.
    ''' </summary>
    Dim Loaded As Boolean

    ''' <summary>
    ''' One hit row. Count and Name are parallel lists separated by "|", one element per matched
    ''' condition in test order. For example, Count "2|1" with Name "タイトル|タグ" means two title hits
    ''' and one tag hit. Count is a string so that more values can be appended.
    ''' </summary>
    Private Structure strResult
        Dim Count As String
        Dim Name As String
        Dim ImageIndex As Integer
        Dim Category As String
        Dim Title As String
        Dim Tags As String
        Dim AttachFiles As String
        Dim UpdateDate As String
        Dim CreateDate As String
        Dim FilePath As String
    End Structure

    ''' <summary>
    ''' Restores each condition box from SettingData and the module-level values, then builds the
    ''' tag and category pickers. Loaded is set last, so handlers that fire while the boxes are
    ''' filled do nothing.
    ''' </summary>
    Private Sub frmSearchMemo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim arrList() As String
        Dim i, j, k As Integer
        Dim tmpstr As String
        Dim pos As Integer

        tmpstr = ""

        ' At license level 0 the attachment, date, tag and saved-condition controls are disabled,
        ' so those conditions can only come from the restored text.
        If SettingData.License.Level = 0 Then
            comboxAttachFiles.Enabled = False
            comboxAttachFilesAndOr.Enabled = False
            comboxDateFrom.Enabled = False
            comboxDateTypeFrom.Enabled = False
            comboxDateTo.Enabled = False
            comboxDateTypeTo.Enabled = False
            btnSaveLoadCond.Enabled = False
            comboxTags.Enabled = False
            comboxAlltags.Enabled = False
            comboxTagAndOr.Enabled = False
        End If

        '小アイコンイメージリスト
        lvResult.SmallImageList = frmMain.lvSmallImageList

        'コンパレータ
        listViewItemSorter = New ListViewItemComparer()
        ' Default comparer modes: the first column is compared as text, the second as an integer.
        ' ColumnClick overrides Mode and Column before each sort.
        With listViewItemSorter
            .ColumnModes = New ListViewItemComparer.ComparerMode() {ListViewItemComparer.ComparerMode.String, _
                                                                    ListViewItemComparer.ComparerMode.Integer}
        End With

        'サブタイトルコンボに呼び出しデータの入力
        If SettingData.MemoSearchTitleSub <> "" Then
            comboxTitleSub.Text = SettingData.MemoSearchTitleSub
        Else
            comboxTitleSub.SelectedIndex = 0
        End If

        'タイトルコンボに呼び出しデータの入力
        If SettingData.MemoSearchTitle <> "" Then
            ' The history is stored as one comma-joined string. Each part becomes a drop-down
            ' item, and the last used text is set separately just below.
            arrList = Split(SettingData.MemoSearchTitle, ",")
            For i = 0 To arrList.Length - 1
                comboxTitle.Items.Add(arrList(i))
            Next
        End If
        comboxTitle.Text = MemoSearchTitle

        'タイトルコンボに呼び出しデータの入力
        If SettingData.MemoSearchTitleAndOr <> "" Then
            comboxTitleAndOr.SelectedItem = SettingData.MemoSearchTitleAndOr
        Else
            comboxTitleAndOr.SelectedIndex = 0
        End If

        'タグコンボに呼び出しデータの入力
        If SettingData.MemoSearchTags <> "" Then
            ' Split without a delimiter splits on spaces. This matches FormClosing, which joins
            ' the tag history with spaces rather than commas.
            arrList = Split(SettingData.MemoSearchTags)
            For i = 0 To arrList.Length - 1
                comboxTags.Items.Add(arrList(i))
            Next
        End If
        comboxTags.Text = MemoSearchTag

        'タグコンボに呼び出しデータの入力
        If SettingData.MemoSearchTagsAndOr <> "" Then
            comboxTagAndOr.SelectedItem = SettingData.MemoSearchTagsAndOr
        Else
            comboxTagAndOr.SelectedIndex = 0
        End If

        '全タグコンボに入力
        AllTags = ""
        ' Collects tags from every item of every category list. The second column of a list holds
        ' "category:tags", so only the part after the first colon is taken.
        For i = 0 To frmMain.listViews.Count - 1
            For j = 0 To frmMain.listViews(i).Items.Count - 1
                tmpstr = frmMain.listViews(i).Items(j).SubItems(1).Text
                ' With no colon in the text, pos is 0, so Mid from position 1 keeps the whole text
                ' as tags.
                pos = InStr(tmpstr, ":")
                AllTags = AllTags & Mid(tmpstr, pos + 1) & " "
            Next

        Next
        ' Items with no tags add empty entries (two spaces in a row). They sort to the front and
        ' are skipped when the picker is filled.
        AllTags = RTrim(AllTags)
        arrList = Split(AllTags, " ")
        ' After sorting, equal tags sit next to each other, so the loop below only needs to
        ' compare each tag with the run that follows it.
        Array.Sort(arrList)
        ' Blanks the repeats in each run of equal tags. Trace for {"a","a","b"}: at i=0, k=1 is
        ' equal and is blanked; k=2 differs, so i is set to 1 and the outer Next moves i to 2. The
        ' result is {"a","","b"}.
        For i = 0 To arrList.Length - 1
            For k = i + 1 To arrList.Length - 1
                If k > arrList.Length - 1 Then
                    Exit For
                End If
                If arrList(k) = arrList(i) Then
                    arrList(k) = ""
                Else
                    ' Moving i to just before the first different tag makes the outer loop resume
                    ' there, skipping the entries already blanked.
                    i = k - 1
                    Exit For
                End If
            Next
        Next

        For i = 0 To arrList.Length - 1
            If arrList(i) <> "" Then
                comboxAlltags.Items.Add(arrList(i))
            End If
        Next
        comboxAlltags.Text = MemoSearchTag

        '内容コンボに呼び出しデータの入力
        If SettingData.recentFindTexts <> "" Then
            arrList = Split(SettingData.recentFindTexts, ",")
            For i = 0 To arrList.Length - 1
                comboxContents.Items.Add(arrList(i))
            Next
        End If
        comboxContents.Text = Module1.MemoSearchContents

        '内容コンボに呼び出しデータの入力
        If SettingData.MemoSearchContentsAndOr <> "" Then
            comboxContentsAndOr.SelectedItem = SettingData.MemoSearchContentsAndOr
        Else
            comboxContentsAndOr.SelectedIndex = 0
        End If

        '添付ファイル名コンボに呼び出しデータの入力
        If SettingData.MemoSearchAttachFiles <> "" Then
            arrList = Split(SettingData.MemoSearchAttachFiles, ",")
            For i = 0 To arrList.Length - 1
                comboxAttachFiles.Items.Add(arrList(i))
            Next
        End If
        comboxAttachFiles.Text = MemoSearchAttachFiles

        '添付ファイル名コンボに呼び出しデータの入力
        If SettingData.MemoSearchAttachFilesAndOr <> "" Then
            comboxAttachFilesAndOr.SelectedItem = SettingData.MemoSearchAttachFilesAndOr
        Else
            comboxAttachFilesAndOr.SelectedIndex = 0
        End If

        '日付コンボに呼び出しデータの入力
        If SettingData.MemoSearchDateFrom <> "" Then
            arrList = Split(SettingData.MemoSearchDateFrom, ",")
            For i = 0 To arrList.Length - 1
                comboxDateFrom.Items.Add(arrList(i))
            Next
        End If
        comboxDateFrom.Text = MemoSearchDateFrom

        '日付コンボに呼び出しデータの入力
        If SettingData.MemoSearchDateTypeFrom <> "" Then
            comboxDateTypeFrom.SelectedItem = SettingData.MemoSearchDateTypeFrom
        Else
            comboxDateTypeFrom.SelectedIndex = 0
        End If

        '日付コンボに呼び出しデータの入力
        If SettingData.MemoSearchDateTo <> "" Then
            arrList = Split(SettingData.MemoSearchDateTo, ",")
            For i = 0 To arrList.Length - 1
                comboxDateTo.Items.Add(arrList(i))
            Next
        End If
        comboxDateTo.Text = MemoSearchDateTo

        '日付コンボに呼び出しデータの入力
        If SettingData.MemoSearchDateTypeTo <> "" Then
            comboxDateTypeTo.SelectedItem = SettingData.MemoSearchDateTypeTo
        Else
            comboxDateTypeTo.SelectedIndex = 0
        End If

        'コンボを全分類も含めてセット
        comboxTargetCateg.Items.Add("全分類")
        ' Item 0 is the "all categories" entry, and the rest are the tab captions. A search finds
        ' a category's list view by the name "lv" plus this caption.
        For i = 0 To frmMain.TabConMain.TabPages.Count - 1
            comboxTargetCateg.Items.Add(frmMain.TabConMain.TabPages(i).Text)
        Next
        If SettingData.MemoSearchTargetCateg = "" Then
            comboxTargetCateg.SelectedIndex = 0
        Else
            comboxTargetCateg.SelectedItem = SettingData.MemoSearchTargetCateg
        End If

        tslblMess.Text = ""
        lblSettingName.Text = ""

        '初期化完
        Loaded = True

        comboxTitle.Focus()

    End Sub

    ''' <summary>
    ''' Closing the form runs FormClosing, which saves the conditions, histories and column widths.
    ''' </summary>
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Writes every condition box and history back to SettingData and the module-level values, so
    ''' Load can restore them next time.
    ''' </summary>
    Private Sub frmSearchMemo_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim i As Integer
        Dim tmpStr As String

        '検索コンボの内容をセーブする
        tmpStr = ""
        SettingData.MemoSearchTitleSub = comboxTitleSub.Text
        ' Items are joined with commas (spaces for tags).
        For i = 0 To comboxTitle.Items.Count - 1
            tmpStr = tmpStr & comboxTitle.Items(i).ToString & ","
        Next
        If tmpStr = "" Then
            tmpStr = comboxTitle.Text & ","
        End If
        ' With no items, and so no saved history, the typed text alone is saved; the separator
        ' added to it is cut off below like the last one of a list.
        If tmpStr <> "" Then
            SettingData.MemoSearchTitle = Mid(tmpStr, 1, tmpStr.Length - 1)
        End If
        MemoSearchTitle = comboxTitle.Text

        tmpStr = ""
        SettingData.MemoSearchTitleAndOr = comboxTitleAndOr.Text

        tmpStr = ""
        For i = 0 To comboxTags.Items.Count - 1
            tmpStr = tmpStr & comboxTags.Items(i).ToString & " "
        Next
        If tmpStr = "" Then
            tmpStr = comboxTags.Text & " "
        End If
        If tmpStr <> "" Then
            SettingData.MemoSearchTags = Mid(tmpStr, 1, tmpStr.Length - 1)
        End If
        MemoSearchTag = comboxTags.Text

        tmpStr = ""
        SettingData.MemoSearchTagsAndOr = comboxTagAndOr.Text


        tmpStr = ""
        For i = 0 To comboxContents.Items.Count - 1
            tmpStr = tmpStr & comboxContents.Items(i).ToString & ","
        Next
        If tmpStr = "" Then
            tmpStr = comboxContents.Text & ","
        End If
        If tmpStr <> "" Then
            SettingData.recentFindTexts = Mid(tmpStr, 1, tmpStr.Length - 1)
        End If
        MemoSearchContents = comboxContents.Text

        tmpStr = ""
        SettingData.MemoSearchContentsAndOr = comboxContentsAndOr.Text

        tmpStr = ""
        For i = 0 To comboxAttachFiles.Items.Count - 1
            tmpStr = tmpStr & comboxAttachFiles.Items(i).ToString & ","
        Next
        If tmpStr = "" Then
            tmpStr = comboxAttachFiles.Text & ","
        End If
        If tmpStr <> "" Then
            SettingData.MemoSearchAttachFiles = Mid(tmpStr, 1, tmpStr.Length - 1)
        End If
        MemoSearchAttachFiles = comboxAttachFiles.Text

        tmpStr = ""
        SettingData.MemoSearchAttachFilesAndOr = comboxAttachFilesAndOr.Text

        tmpStr = ""
        For i = 0 To comboxDateFrom.Items.Count - 1
            tmpStr = tmpStr & comboxDateFrom.Items(i).ToString & ","
        Next
        If tmpStr = "" Then
            tmpStr = comboxDateFrom.Text & ","
        End If
        If tmpStr <> "" Then
            SettingData.MemoSearchDateFrom = Mid(tmpStr, 1, tmpStr.Length - 1)
        End If
        MemoSearchDateFrom = comboxDateFrom.Text

        SettingData.MemoSearchDateTypeFrom = comboxDateTypeFrom.Text

        tmpStr = ""
        For i = 0 To comboxDateTo.Items.Count - 1
            tmpStr = tmpStr & comboxDateTo.Items(i).ToString & ","
        Next
        If tmpStr = "" Then
            tmpStr = comboxDateTo.Text & ","
        End If
        If tmpStr <> "" Then
            SettingData.MemoSearchDateTo = Mid(tmpStr, 1, tmpStr.Length - 1)
        End If
        MemoSearchDateTo = comboxDateTo.Text

        SettingData.MemoSearchDateTypeTo = comboxDateTypeTo.Text

        MemoSearchTargetCateg = comboxTargetCateg.Text
        SettingData.MemoSearchTargetCateg = MemoSearchTargetCateg

        ' Widths exist only after at least one search has built the result columns.
        If Not ResultColHeaders Is Nothing Then
            '列幅の設定を設定データに保存(固定部分)
            For i = 0 To 2
                ' The three fixed columns (title, category:tag, total) are read from the list view
                ' itself, by position.
                SettingData.MemoSearchcolHeadWFixed(i) = lvResult.Columns(i).Width
            Next
            '列幅の設定を設定データに保存(動的部分)
            For i = 0 To ResultColHeaders.Count - 1
                ' Dynamic columns are named "ch_" plus their header text, so a name pattern with
                ' the condition prefix identifies the kind of column, whatever search words follow
                ' the prefix.
                If ResultColHeaders(i).Name Like "ch_タイトル：*" Then
                    SettingData.MemoSearchcolHeadWTitle = ResultColHeaders(i).Width
                End If
                If ResultColHeaders(i).Name Like "ch_サブタイトル：*" Then
                    SettingData.MemoSearchcolHeadWSubTitle = ResultColHeaders(i).Width
                End If
                If ResultColHeaders(i).Name Like "ch_タグ：*" Then
                    SettingData.MemoSearchcolHeadWTag = ResultColHeaders(i).Width
                End If
                If ResultColHeaders(i).Name Like "ch_内容：*" Then
                    SettingData.MemoSearchcolHeadWContents = ResultColHeaders(i).Width
                End If
                If ResultColHeaders(i).Name Like "ch_添付ファイル名：*" Then
                    SettingData.MemoSearchcolHeadWAttachFiles = ResultColHeaders(i).Width
                End If
                ' Date condition headers contain "～", for example "更新日：<date>～", so any such
                ' column gives the date width.
                If InStr(ResultColHeaders(i).Name, "～") <> 0 Then
                    SettingData.MemoSearchcolHeadWDate = ResultColHeaders(i).Width
                End If
            Next
        End If

        OnMemoSearching = False

    End Sub

    ''' <summary>
    ''' A new search over the chosen category or all categories, as opposed to narrowing the current
    ''' results.
    ''' </summary>
    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        SearchMemoExe(False)
    End Sub

    ''' <summary>
    ''' Runs a search or narrows the current results. It checks the dates, turns the boxes into
    ''' search terms, rebuilds the result columns, calls searchMemo and then fills lvResult from
    ''' Results. When bReSearch is True, the rows currently held in Results become the data
    ''' searched.
    ''' </summary>
    Private Sub SearchMemoExe(ByVal bReSearch As Boolean)
        Dim ResultLV As ListView = Nothing
        Dim TmpLVItem As ListViewItem
        Dim tmpArrList() As String
        Dim tmpArrList2() As String
        Dim tmpStr As String
        Dim i, j, k As Integer

        Dim refYear, refMonth, refDay As Integer  '2010.07.02

        ' At least one condition box must hold text. The title mode, AND/OR and date-type boxes do
        ' not count as conditions.
        If comboxTitle.Text = "" And _
           comboxTags.Text = "" And _
           comboxContents.Text = "" And _
           comboxAttachFiles.Text = "" And _
           comboxDateFrom.Text = "" And _
           comboxDateTo.Text = "" Then
            MsgBox("検索条件が入力されてません！", MsgBoxStyle.Information, "入力条件エラー")
            Exit Sub
        End If

        '入力チェック：デート
        MemoSearchDateFrom = Trim(comboxDateFrom.Text)
        If MemoSearchDateFrom <> "" Then
            ' Dates must be YYYYMMDD: 8 digits, year 1949 or later, month 01 to 12 and a day of
            ' that month. The first failing part moves focus back to its box.
            If Not MemoSearchDateFrom Like "[0-9][0-9][0-9][0-9][0-9][0-9][0-9][0-9]" Then
                MsgBox("時刻は、8文字で入力してください！", MsgBoxStyle.Exclamation, "時刻フォーマットエラー")
                comboxDateFrom.Focus()
                Exit Sub
            End If

            ' The 8 digits are split as YYYY, MM and DD. Each part is checked in turn so that the
            ' message names the first bad part.
            refYear = CInt(Mid(MemoSearchDateFrom, 1, 4))
            If refYear < 1949 Then  '2010.07.02
                MsgBox("年は、1949年以上で入力してください！！", _
                       MsgBoxStyle.Exclamation, "時刻フォーマットエラー")
                comboxDateFrom.Focus()
                Exit Sub
            End If

            refMonth = CInt(Mid(MemoSearchDateFrom, 5, 2))
            If refMonth < 1 Or refMonth > 12 Then
                MsgBox("月は、01～12 で入力してください！！", _
                       MsgBoxStyle.Exclamation, "時刻フォーマットエラー")
                comboxDateFrom.Focus()
                Exit Sub
            End If

            ' The day limit comes from the real month length. A day of 31 in month 04 is rejected
            ' because DaysInMonth gives 30, and day 29 in month 02 passes only in a leap year.
            refDay = CInt(Mid(MemoSearchDateFrom, 7, 2))
            If refDay < 1 Or refDay > Date.DaysInMonth(refYear, refMonth) Then
                MsgBox("日は、01～" & Date.DaysInMonth(refYear, refMonth) & " で入力してください！！", _
                       MsgBoxStyle.Exclamation, "時刻フォーマットエラー")
                comboxDateFrom.Focus()
                Exit Sub
            End If

        End If
        ' The end date passes through the same format, year, month and day checks as the start
        ' date, and focus goes back to its own box on failure.
        MemoSearchDateTo = Trim(comboxDateTo.Text)
        If MemoSearchDateTo <> "" Then
            If Not MemoSearchDateTo Like "[0-9][0-9][0-9][0-9][0-9][0-9][0-9][0-9]" Then
                MsgBox("時刻は、8文字で入力してください！", MsgBoxStyle.Exclamation, "時刻フォーマットエラー")
                comboxDateTo.Focus()
                Exit Sub
            End If

            refYear = CInt(Mid(MemoSearchDateTo, 1, 4))
            If refYear < 1949 Then  '2010.07.02
                MsgBox("年は、1949年以上で入力してください！！", _
                       MsgBoxStyle.Exclamation, "時刻フォーマットエラー")
                comboxDateTo.Focus()
                Exit Sub
            End If

            refMonth = CInt(Mid(MemoSearchDateTo, 5, 2))
            If refMonth < 1 Or refMonth > 12 Then
                MsgBox("月は、01～12 で入力してください！！", _
                       MsgBoxStyle.Exclamation, "時刻フォーマットエラー")
                comboxDateTo.Focus()
                Exit Sub
            End If

            refDay = CInt(Mid(MemoSearchDateTo, 7, 2))
            If refDay < 1 Or refDay > Date.DaysInMonth(refYear, refMonth) Then
                MsgBox("日は、01～" & Date.DaysInMonth(refYear, refMonth) & " で入力してください！！", _
                       MsgBoxStyle.Exclamation, "時刻フォーマットエラー")
                comboxDateTo.Focus()
                Exit Sub
            End If

        End If

        ' The trimmed dates checked above are replaced here by the formingStr output. The header
        ' and term-building code below tests these module-level values.
        MemoSearchTitle = formingStr(comboxTitle.Text)
        MemoSearchTag = formingStr(comboxTags.Text)
        MemoSearchContents = formingStr(comboxContents.Text)
        MemoSearchAttachFiles = formingStr(comboxAttachFiles.Text)
        MemoSearchDateFrom = formingStr(comboxDateFrom.Text)
        MemoSearchDateTo = formingStr(comboxDateTo.Text)
        MemoSearchTargetCateg = comboxTargetCateg.Text

        tslblMess.Text = ""

        ' The same button starts and cancels. While a search runs, its caption is the cancel text,
        ' so a second click only sets Abort.
        If btnSearch.Text = "検索" Then
            btnSearch.Text = "中止"
            Abort = False
        Else
            Abort = True
        End If

        AddHistoryTool(comboxTitle)
        AddHistoryTool(comboxTags)
        AddHistoryTool(comboxContents)
        AddHistoryTool(comboxAttachFiles)
        AddHistoryTool(comboxDateFrom)
        AddHistoryTool(comboxDateTo)

        ' Three fixed columns, plus one per active condition counted below. A date condition with
        ' only one end adds two columns. For example, title plus tags plus a start date alone
        ' gives 3+1+1+2 = 7.
        ResultColHeaderCount = 3
        bHitFirst = False
        HitFirstCount = 0

        'カラムヘッダー数を確定する
        Dim strHeaders As ArrayList = New ArrayList
        ' Each active condition adds one header. Its first two characters later match the
        ' condition names stored in Results.Name, which is how counts are placed under the right
        ' column.
        If MemoSearchTitle <> "" Then
            If comboxTitleSub.Text = "タイトル" Then
                strHeaders.Add("タイトル：" & MemoSearchTitle)
            Else
                strHeaders.Add("サブタイトル：" & MemoSearchTitle)
            End If
        End If
        If MemoSearchTag <> "" Then
            strHeaders.Add("タグ：" & MemoSearchTag)
        End If
        If MemoSearchContents <> "" Then
            strHeaders.Add("内容：" & MemoSearchContents)
        End If
        If MemoSearchAttachFiles <> "" Then
            strHeaders.Add("添付ファイル名：" & MemoSearchAttachFiles)
        End If
        ' With only a start date, two headers are added: the condition column, which ends in "～",
        ' and a column named after the date type, which receives the memo's date.
        If MemoSearchDateFrom <> "" And MemoSearchDateTo = "" Then
            strHeaders.Add(comboxDateTypeFrom.Text & "：" & comboxDateFrom.Text & "～")
            strHeaders.Add(comboxDateTypeFrom.Text)
        End If
        If MemoSearchDateFrom = "" And MemoSearchDateTo <> "" Then
            strHeaders.Add("～" & comboxDateTypeTo.Text & "：" & comboxDateTo.Text)
            strHeaders.Add(comboxDateTypeTo.Text)
        End If
        If MemoSearchDateFrom <> "" And MemoSearchDateTo <> "" Then
            strHeaders.Add(comboxDateTypeFrom.Text & "：" & comboxDateFrom.Text & "～" & _
                           comboxDateTypeTo.Text & "：" & comboxDateTo.Text)
        End If

        'AND検索を | で区切るフォーマットに変換
        If MemoSearchTitle <> "" Then
            ' Spaces left in a term become "|", the separator that searchMemo splits on. For
            ' example, "foo bar" becomes "foo|bar", giving the two terms foo and bar.
            MemoSearchTitle = MemoSearchTitle.Replace(" ", "|")
            ResultColHeaderCount += 1
        End If
        If MemoSearchTag <> "" Then
            MemoSearchTag = MemoSearchTag.Replace(" ", "|")
            ResultColHeaderCount += 1
        End If
        If MemoSearchContents <> "" Then
            MemoSearchContents = MemoSearchContents.Replace(" ", "|")
            ResultColHeaderCount += 1
        End If
        If MemoSearchAttachFiles <> "" Then
            MemoSearchAttachFiles = MemoSearchAttachFiles.Replace(" ", "|")
            ResultColHeaderCount += 1
        End If
        ' Both date ends together need one column. A single end needs two, the condition and the
        ' date value, which matches the headers added above.
        If MemoSearchDateFrom <> "" And MemoSearchDateTo = "" Then
            MemoSearchDateFrom = MemoSearchDateFrom.Replace(" ", "|")
            ResultColHeaderCount += 2
        End If
        If MemoSearchDateFrom = "" And MemoSearchDateTo <> "" Then
            MemoSearchDateTo = MemoSearchDateTo.Replace(" ", "|")
            ResultColHeaderCount += 2
        End If
        If MemoSearchDateFrom <> "" And MemoSearchDateTo <> "" Then
            MemoSearchDateFrom = MemoSearchDateFrom.Replace(" ", "|")
            MemoSearchDateTo = MemoSearchDateTo.Replace(" ", "|")
            ResultColHeaderCount += 1
        End If

        'カラムヘッダー幅の保存
        If Not ResultColHeaders Is Nothing Then
            '列幅の設定を設定データに保存(固定部分)
            For i = 0 To 2
                ' Widths of the previous result columns are saved before those columns are
                ' replaced. Without this, a user's resizing would be lost on the next search.
                SettingData.MemoSearchcolHeadWFixed(i) = ResultColHeaders(i).Width
            Next
            '列幅の設定を設定データに保存(動的部分)
            For i = 3 To ResultColHeaders.Count - 1
                '一度書かれた最大数を越えた場合は終わり
                If i > ResultColHeaders.Count - 1 Then
                    Exit For
                End If
                ' Dynamic columns are told apart by the first two characters of their header text,
                ' the same keys used when widths are applied below.
                tmpStr = Mid(ResultColHeaders(i).Text, 1, 2)
                If tmpStr = "タイ" Then
                    SettingData.MemoSearchcolHeadWTitle = ResultColHeaders(i).Width
                ElseIf tmpStr = "サブ" Then
                    SettingData.MemoSearchcolHeadWSubTitle = ResultColHeaders(i).Width
                ElseIf tmpStr = "タグ" Then
                    SettingData.MemoSearchcolHeadWTag = ResultColHeaders(i).Width
                ElseIf tmpStr = "内容" Then
                    SettingData.MemoSearchcolHeadWContents = ResultColHeaders(i).Width
                ElseIf tmpStr = "添付" Then
                    SettingData.MemoSearchcolHeadWAttachFiles = ResultColHeaders(i).Width
                End If
                If InStr(ResultColHeaders(i).Text, "～") <> 0 Then
                    SettingData.MemoSearchcolHeadWDate = ResultColHeaders(i).Width
                End If
            Next
        End If

        ' Narrowing needs the current hits as input. With no rows left there is nothing to search,
        ' so the search ends at END_PROC.
        If bReSearch = True Then
            '絞り込み検索時は現況のリストビューを設定
            If lvResult.Items.Count = 0 Then
                MsgBox("検索結果が残っていません！", MsgBoxStyle.Exclamation, "絞込検索エラー")
                GoTo END_PROC
            End If
            ' The temporary list mirrors the column layout of the main form's lists (title,
            ' category:tags, update date, create date, spare column, file path), because
            ' searchMemo reads items by those positions.
            ResultLV = New ListView
            For i = 0 To Results.Count - 1
                TmpLVItem = New ListViewItem
                With TmpLVItem
                    .Text = Results(i).Title
                    .SubItems.Add(Results(i).Category & ":" & Results(i).Tags)
                    .SubItems.Add(Results(i).UpdateDate)
                    .SubItems.Add(Results(i).CreateDate)
                    ' Empty spare column, so that the file path lands at sub-item 5 as searchMemo
                    ' expects.
                    .SubItems.Add("")
                    .SubItems.Add(Results(i).FilePath)
                End With
                ResultLV.Items.Add(TmpLVItem)
            Next
        End If

        'ListView 結果クリア
        ResultColHeaders = Nothing
        ResultCount = 0
        ' Results gets 10001 slots (indices 0 to 10000). searchMemo writes into it by index at
        ' ResultCount, and the array is trimmed to ResultCount once the search is done.
        ReDim Results(10000)
        lvResult.Clear()

        'カラムヘッダーの再作成
        ReDim ResultColHeaders(ResultColHeaderCount - 1)
        ResultColHeaders(0) = New ColumnHeader
        ResultColHeaders(0).Name = "ch_タイトル"
        ResultColHeaders(0).Text = "タイトル"
        '列幅設定データの反映
        If SettingData.MemoSearchcolHeadWFixed(0) = 0 Then
            ResultColHeaders(0).Width = 200
        Else
            ResultColHeaders(0).Width = SettingData.MemoSearchcolHeadWFixed(0)
        End If
        ResultColHeaders(0).DisplayIndex = 0
        ResultColHeaders(1) = New ColumnHeader
        ResultColHeaders(1).Name = "ch_分類"
        ResultColHeaders(1).Text = "分類：タグ"
        '列幅設定データの反映
        If SettingData.MemoSearchcolHeadWFixed(1) = 0 Then
            ResultColHeaders(1).Width = 100
        Else
            ResultColHeaders(1).Width = SettingData.MemoSearchcolHeadWFixed(1)
        End If
        ResultColHeaders(1).DisplayIndex = 1
        ResultColHeaders(2) = New ColumnHeader
        ResultColHeaders(2).Name = "ch_合計"
        ResultColHeaders(2).Text = "合計"
        '列幅設定データの反映
        If SettingData.MemoSearchcolHeadWFixed(2) = 0 Then
            ResultColHeaders(2).Width = 50
        Else
            ResultColHeaders(2).Width = SettingData.MemoSearchcolHeadWFixed(2)
        End If
        ResultColHeaders(2).DisplayIndex = 2
        Dim tmpstr2 As String
        ' Dynamic columns follow the order of strHeaders, starting at index 3 after the fixed
        ' columns.
        For i = 3 To 3 + strHeaders.Count - 1
            ResultColHeaders(i) = New ColumnHeader
            ResultColHeaders(i).Name = "ch_" & strHeaders(i - 3)
            ResultColHeaders(i).Text = strHeaders(i - 3)
            tmpstr2 = Mid$(strHeaders(i - 3), 1, 2)
            If tmpstr2 = "タイ" Then
                '列幅設定データの反映
                If SettingData.MemoSearchcolHeadWTitle = 0 Then
                    ResultColHeaders(i).Width = 100
                Else
                    ResultColHeaders(i).Width = SettingData.MemoSearchcolHeadWTitle
                End If
            ElseIf tmpstr2 = "サブ" Then
                '列幅設定データの反映
                If SettingData.MemoSearchcolHeadWSubTitle = 0 Then
                    ResultColHeaders(i).Width = 100
                Else
                    ResultColHeaders(i).Width = SettingData.MemoSearchcolHeadWSubTitle
                End If
            ElseIf tmpstr2 = "タグ" Then
                '列幅設定データの反映
                If SettingData.MemoSearchcolHeadWTag = 0 Then
                    ResultColHeaders(i).Width = 100
                Else
                    ResultColHeaders(i).Width = SettingData.MemoSearchcolHeadWTag
                End If
            ElseIf tmpstr2 = "内容" Then
                '列幅設定データの反映
                If SettingData.MemoSearchcolHeadWContents = 0 Then
                    ResultColHeaders(i).Width = 100
                Else
                    ResultColHeaders(i).Width = SettingData.MemoSearchcolHeadWContents
                End If
            ElseIf tmpstr2 = "添付" Then
                '列幅設定データの反映
                If SettingData.MemoSearchcolHeadWAttachFiles = 0 Then
                    ResultColHeaders(i).Width = 100
                Else
                    ResultColHeaders(i).Width = SettingData.MemoSearchcolHeadWAttachFiles
                End If
            End If
            ' Any header containing "日" takes the date width. This covers both the date condition
            ' column and the plain date-type column, and it overrides any width set just above.
            If InStr(strHeaders(i - 3), "日") <> 0 Then
                If SettingData.MemoSearchcolHeadWDate = 0 Then
                    ResultColHeaders(i).Width = 100
                Else
                    ResultColHeaders(i).Width = SettingData.MemoSearchcolHeadWDate
                End If
            End If

            ResultColHeaders(i).DisplayIndex = i

        Next

        lvResult.BeginUpdate()
        For i = 0 To ResultColHeaderCount - 1
            lvResult.Columns.Add(ResultColHeaders(i))
        Next
        lvResult.EndUpdate()

        ' Narrowing searches only the copy of the previous results. A new search goes to the live
        ' category lists of the main form.
        If bReSearch = True Then
            '絞込み検索の時の検索条件で検索結果を設定
            searchMemo(ResultLV, MemoSearchTitle, MemoSearchTag, MemoSearchContents, _
                       MemoSearchAttachFiles, MemoSearchDateFrom, MemoSearchDateTypeFrom, _
                       MemoSearchDateTo, MemoSearchDateTypeTo)
        Else
            '新規条件での検索
            If MemoSearchTargetCateg = "全分類" Then
                ' Every category list is searched in turn. Abort is checked after each one, so a
                ' cancel takes effect between lists.
                For i = 0 To frmMain.listViews.Count - 1
                    searchMemo(frmMain.listViews(i), MemoSearchTitle, MemoSearchTag, MemoSearchContents, _
                               MemoSearchAttachFiles, MemoSearchDateFrom, MemoSearchDateTypeFrom, _
                               MemoSearchDateTo, MemoSearchDateTypeTo)
                    If Abort = True Then
                        Exit For
                    End If
                Next
            Else
                For i = 0 To frmMain.listViews.Count - 1
                    ' The target list is found by its name, "lv" plus the chosen category caption.
                    ' The loop ends once that list has been searched.
                    If frmMain.listViews(i).Name = "lv" & MemoSearchTargetCateg Then
                        '検索対象リストビューの投入
                        searchMemo(frmMain.listViews(i), MemoSearchTitle, MemoSearchTag, MemoSearchContents, _
                                MemoSearchAttachFiles, MemoSearchDateFrom, MemoSearchDateTypeFrom, _
                                MemoSearchDateTo, MemoSearchDateTypeTo)
                        If Abort = False Then
                            Exit For
                        End If
                        Exit For
                    End If
                Next
            End If
            ' On cancel the display step is skipped, so lvResult keeps only the new headers and no
            ' rows.
            If Abort = True Then
                GoTo end_proc
            End If
        End If

        ' Trims Results to the hits kept. With ResultCount 0, the bound is -1 and Results becomes
        ' an empty array, so the loop below adds no rows.
        ReDim Preserve Results(ResultCount - 1)
        lvResult.BeginUpdate()
        For i = 0 To Results.Count - 1
            TmpLVItem = New ListViewItem
            With TmpLVItem
                .Text = Results(i).Title
                .SubItems.Add(Results(i).Category & ":" & Results(i).Tags)

                '行の表示
                'カウントの表示
                tmpArrList = Split(Results(i).Count, "|")
                k = 0
                For j = 0 To tmpArrList.Count - 1
                    k += CDbl(tmpArrList(j))
                Next
                .SubItems.Add(k)
                '項目ごとの表示（列順に表示する）
                tmpArrList2 = Split(Results(i).Name, "|")
                For j = 0 To strHeaders.Count - 1
                    For k = 0 To tmpArrList2.Count - 1
                        If Mid(tmpArrList2(k), 1, 2) = Mid$(strHeaders(j), 1, 2) Then
                            .SubItems.Add(tmpArrList(k))
                            tmpStr = strHeaders(j)
                            ' A start-only date header ends in "～". Right after its count, the
                            ' memo's update or create date is added, which fills the following
                            ' date-type column.
                            If Mid(tmpStr, tmpStr.Length, 1) = "～" Then
                                If Mid(tmpStr, 1, 2) = "更新" Then
                                    .SubItems.Add(Results(i).UpdateDate)
                                Else
                                    .SubItems.Add(Results(i).CreateDate)
                                End If
                            End If
                            ' An end-only date header starts with "～", so the date type is read
                            ' from its second and third characters.
                            If Mid(tmpStr, 1, 1) = "～" Then
                                If Mid(tmpStr, 2, 2) = "更新" Then
                                    .SubItems.Add(Results(i).UpdateDate)
                                Else
                                    .SubItems.Add(Results(i).CreateDate)
                                End If
                            End If
                        End If
                    Next
                Next

            End With
            ' The row reuses the icon of the same memo in the main form's category list.
            TmpLVItem.ImageIndex = findImgIndex(Results(i).Category, Results(i).Title)
            lvResult.Items.Add(TmpLVItem)
        Next
        lvResult.Sorting = SortOrder.None
        ' Sorting is switched off before the comparer is set, and the new comparer orders rows by
        ' the total column (index 2) as integers, largest first.
        lvResult.ListViewItemSorter = New ListViewItemComparer(2, SortOrder.Descending, ListViewItemComparer.ComparerMode.Integer)
        lvResult.EndUpdate()

        tslblMess.Text = "検索結果：" & lvResult.Items.Count & " 件"
' Reached after a normal search, a cancel, or a narrowing with no rows. The button gets back its
' search caption and the cancel flag is cleared for the next click.
END_PROC:

        btnSearch.Text = "検索"
        Abort = False
    End Sub


    ''' <summary>
    ''' Looks up the memo by title in the list named "lv" plus the category and returns the first
    ''' match's icon index. When nothing matches, the function returns 0, the default Integer value.
    ''' </summary>
    Private Function findImgIndex(ByVal Categ As String, ByVal Title As String) As Integer
        Dim i, j As Integer
        For i = 0 To frmMain.listViews.Count - 1
            If frmMain.listViews(i).Name = "lv" & Categ Then
                For j = 0 To frmMain.listViews(i).Items.Count - 1
                    If frmMain.listViews(i).Items(j).Text = Title Then
                        findImgIndex = frmMain.listViews(i).Items(j).ImageIndex
                        GoTo Exit_Proc
                    End If
                Next
                Exit For
            End If
        Next
Exit_Proc:
    End Function

    ''' <summary>
    ''' Tests each item of searchLV against every active condition, in the order title, tags,
    ''' contents, attachments, dates. The first condition that hits opens a Results entry. Each
    ''' later hit appends its count and name to it, and a later miss withdraws the entry by stepping
    ''' ResultCount back. As a result, a memo is kept only if all tested conditions hit.
    ''' </summary>
    Sub searchMemo(ByVal searchLV As ListView, ByVal SearchTitle As String, _
                   ByVal SearchTags As String, ByVal SearchContents As String, _
                   ByVal SearchAttachFiles As String, _
                   ByVal SearchDateFrom As String, ByVal SearchDateTypeFrom As String, _
                   ByVal SearchDateTo As String, ByVal SearchDateTypeto As String _
                   )

        Dim ItemDateFrom, ItemDateTo, SearchDateFrom2, SearchDateTo2 As DateTime
        Dim tmpArryResult() As String
        Dim tmpArryHead() As String
        Dim Searched As Boolean
        Dim i, j, found, weight As Integer
        Dim sr As StreamReader = Nothing
        ' Used only to load a memo's .dmt file and read its plain text for the subtitle and
        ' content searches. It is disposed after the loop.
        Dim rtext As RichTextBox = New RichTextBox
        Dim tmpYYYY, tmpMM, tmpDD As String
        Dim refDays As Integer

        For i = 0 To searchLV.Items.Count - 1
            ' Reset for each memo, so the checks below decide whether this memo's entry is new or
            ' already open.
            bHitFirst = False

            '未検索フラグ
            Searched = False

            'タイトル・サブタイトル検索
            If SearchTitle <> "" Then
                tmpArryHead = Split(SearchTitle, "|")
                If comboxTitleSub.Text = "タイトル" Then
                    ' In title mode, only the item's title text is searched. As the first
                    ' condition, a miss skips the memo without any entry to withdraw.
                    found = findText(searchLV.Items(i).Text, tmpArryHead, comboxTitleAndOr.Text)
                    '含まれていなかった場合
                    If found <= 0 Then
                        GoTo NEXT_ITEM
                    Else
                        '２個目以降のヒットの処理(処理なし)
                        Results(ResultCount).Count = found
                        Results(ResultCount).Name = "タイトル"
                        Results(ResultCount).Title = searchLV.Items(i).Text
                        j = InStr(searchLV.Items(i).SubItems(1).Text, ":")
                        ' Category and tags are split at the first colon of the "category:tags"
                        ' column, the same format the result rows are rebuilt in.
                        Results(ResultCount).Category = Mid(searchLV.Items(i).SubItems(1).Text, 1, j - 1)
                        Results(ResultCount).Tags = Mid(searchLV.Items(i).SubItems(1).Text, j + 1)
                        Results(ResultCount).UpdateDate = searchLV.Items(i).SubItems(2).Text
                        Results(ResultCount).CreateDate = searchLV.Items(i).SubItems(3).Text
                        Results(ResultCount).FilePath = searchLV.Items(i).SubItems(5).Text

                        ResultCount += 1
                        '１個目のヒット
                        bHitFirst = True
                    End If
                ElseIf comboxTitleSub.Text = "サブタイトル" Then
                    ' In subtitle mode, the memo file is loaded and findText searches only its
                    ' qualifying lines, which are picked by their first character.
                    rtext.LoadFile(SettingData.DataFolder & "\" & _
                                   searchLV.Items(i).SubItems(5).Text & ".dmt")
                    found = findText(rtext.Text, tmpArryHead, comboxTitleAndOr.Text, True)
                    '含まれていなかった場合
                    If found <= 0 Then
                        GoTo NEXT_ITEM
                    Else
                        '２個目以降のヒットの処理(処理なし)
                        Results(ResultCount).Count = found
                        Results(ResultCount).Name = "サブタイトル"
                        Results(ResultCount).Title = searchLV.Items(i).Text
                        j = InStr(searchLV.Items(i).SubItems(1).Text, ":")
                        Results(ResultCount).Category = Mid(searchLV.Items(i).SubItems(1).Text, 1, j - 1)
                        Results(ResultCount).Tags = Mid(searchLV.Items(i).SubItems(1).Text, j + 1)
                        Results(ResultCount).UpdateDate = searchLV.Items(i).SubItems(2).Text
                        Results(ResultCount).CreateDate = searchLV.Items(i).SubItems(3).Text
                        Results(ResultCount).FilePath = searchLV.Items(i).SubItems(5).Text

                        ResultCount += 1
                        '１個目のヒット
                        bHitFirst = True
                    End If
                End If
            End If

            'タグ検索
            If SearchTags <> "" Then
                ' j is kept from this InStr, because the entry built below reuses it to split
                ' category and tags.
                tmpArryHead = Split(SearchTags, "|")
                j = InStr(searchLV.Items(i).SubItems(1).Text, ":")
                found = findTag(Mid(searchLV.Items(i).SubItems(1).Text, j + 1), tmpArryHead, _
                                comboxTagAndOr.Text)
                ' When no earlier condition hit, this one opens the entry. Otherwise it extends or
                ' withdraws the entry opened before.
                If bHitFirst = False Then
                    If found <= 0 Then
                        GoTo NEXT_ITEM
                    Else
                        '２個目以降のヒットの処理(処理なし)
                        Results(ResultCount).Count = found
                        Results(ResultCount).Name = "タグ"
                        Results(ResultCount).Title = searchLV.Items(i).Text
                        Results(ResultCount).Category = Mid(searchLV.Items(i).SubItems(1).Text, 1, j - 1)
                        Results(ResultCount).Tags = Mid(searchLV.Items(i).SubItems(1).Text, j + 1)
                        Results(ResultCount).UpdateDate = searchLV.Items(i).SubItems(2).Text
                        Results(ResultCount).CreateDate = searchLV.Items(i).SubItems(3).Text
                        Results(ResultCount).FilePath = searchLV.Items(i).SubItems(5).Text

                        ResultCount += 1
                        '１個目のヒット
                        bHitFirst = True
                    End If
                Else
                    If found > 0 Then
                        ' For example, Count "2" becomes "2|1" and Name "タイトル" becomes "タイトル|タグ".
                        ' These lists are later summed and matched to columns.
                        Results(ResultCount - 1).Count = Results(ResultCount - 1).Count & "|" & found
                        Results(ResultCount - 1).Name = Results(ResultCount - 1).Name & "|タグ"
                    Else
                        ' Withdrawing the open entry by stepping ResultCount back lets the next
                        ' hit overwrite that slot.
                        If ResultCount > 0 Then
                            ResultCount -= 1
                        End If
                        GoTo NEXT_ITEM
                    End If
                End If
            End If


            '内容検索
            If SearchContents <> "" Then
                tmpArryHead = Split(SearchContents, "|")
                ' The content search reads the whole memo file text, not just the subtitle lines.
                rtext.LoadFile(SettingData.DataFolder & "\" & _
                               searchLV.Items(i).SubItems(5).Text & ".dmt")
                found = findContents(rtext.Text, tmpArryHead, comboxContentsAndOr.Text)
                If bHitFirst = False Then
                    If found <= 0 Then
                        GoTo NEXT_ITEM
                    Else
                        '２個目以降のヒットの処理(処理なし)
                        Results(ResultCount).Count = found
                        Results(ResultCount).Name = "内容"
                        Results(ResultCount).Title = searchLV.Items(i).Text
                        j = InStr(searchLV.Items(i).SubItems(1).Text, ":")
                        Results(ResultCount).Category = Mid(searchLV.Items(i).SubItems(1).Text, 1, j - 1)
                        Results(ResultCount).Tags = Mid(searchLV.Items(i).SubItems(1).Text, j + 1)
                        Results(ResultCount).UpdateDate = searchLV.Items(i).SubItems(2).Text
                        Results(ResultCount).CreateDate = searchLV.Items(i).SubItems(3).Text
                        Results(ResultCount).FilePath = searchLV.Items(i).SubItems(5).Text

                        ResultCount += 1
                        '１個目のヒット
                        bHitFirst = True
                    End If
                Else
                    If found > 0 Then
                        Results(ResultCount - 1).Count = Results(ResultCount - 1).Count & "|" & found
                        Results(ResultCount - 1).Name = Results(ResultCount - 1).Name & "|内容"
                    Else
                        If ResultCount > 0 Then
                            ResultCount -= 1
                        End If
                        GoTo NEXT_ITEM
                    End If
                End If
            End If

            '添付ファイル名検索
            If SearchAttachFiles <> "" Then
                tmpArryHead = Split(SearchAttachFiles, "|")
                ' With no zip the item is dropped; with an earlier hit, its entry is taken back too.
                If File.Exists(SettingData.DataFolder & "\" & _
                               searchLV.Items(i).SubItems(5).Text & ".zip") Then

                    ' Each string returned for the memo's zip is searched separately, and the
                    ' per-string counts are summed into weight.
                    tmpArryResult = listcompZip(SettingData.DataFolder & "\" & _
                                   searchLV.Items(i).SubItems(5).Text & ".zip")
                    weight = 0
                    For j = 0 To tmpArryResult.Count - 1
                        found = findText(tmpArryResult(j), tmpArryHead, comboxAttachFilesAndOr.Text)
                        weight += found
                    Next
                    If bHitFirst = False Then
                        If weight <= 0 Then
                            GoTo NEXT_ITEM
                        Else
                            '２個目以降のヒットの処理(処理なし)
                            Results(ResultCount).Count = weight
                            Results(ResultCount).Name = "添付ファイル名"
                            Results(ResultCount).Title = searchLV.Items(i).Text
                            j = InStr(searchLV.Items(i).SubItems(1).Text, ":")
                            Results(ResultCount).Category = Mid(searchLV.Items(i).SubItems(1).Text, 1, j - 1)
                            Results(ResultCount).Tags = Mid(searchLV.Items(i).SubItems(1).Text, j + 1)
                            Results(ResultCount).UpdateDate = searchLV.Items(i).SubItems(2).Text
                            Results(ResultCount).CreateDate = searchLV.Items(i).SubItems(3).Text
                            Results(ResultCount).FilePath = searchLV.Items(i).SubItems(5).Text

                            ResultCount += 1
                            '１個目のヒット
                            bHitFirst = True
                        End If
                    Else
                        If weight > 0 Then
                            Results(ResultCount - 1).Count = Results(ResultCount - 1).Count & "|" & weight
                            Results(ResultCount - 1).Name = Results(ResultCount - 1).Name & "|添付ファイル名"
                        Else
                            If ResultCount > 0 Then
                                ResultCount -= 1
                            End If
                            GoTo NEXT_ITEM
                        End If
                    End If
                Else
                    If bHitFirst = False Then
                        GoTo NEXT_ITEM
                    Else
                        If ResultCount > 0 Then
                            ResultCount -= 1
                        End If
                        GoTo NEXT_ITEM
                    End If
                End If
            End If

            '日付検索
            If SearchDateFrom <> "" And SearchDateTo = "" Then
                ' The YYYYMMDD input is rebuilt as Y/M/D text for Date.Parse. The item's date is
                ' taken from the update or create column, according to the chosen date type.
                tmpYYYY = Mid(SearchDateFrom, 1, 4)
                tmpMM = Mid(SearchDateFrom, 5, 2)
                tmpDD = Mid(SearchDateFrom, 7, 2)
                SearchDateFrom2 = Date.Parse(tmpYYYY & "/" & tmpMM & "/" & tmpDD)
                SearchDateTypeFrom = comboxDateTypeFrom.Text
                Select Case SearchDateTypeFrom
                    Case "更新日"
                        ItemDateFrom = Date.Parse(searchLV.Items(i).SubItems(2).Text)
                    Case "作成日"
                        ItemDateFrom = Date.Parse(searchLV.Items(i).SubItems(3).Text)
                End Select
                ' The day difference is rounded to an integer. An item one day after the start
                ' date gives 1 and is kept, one day before gives -1 and is dropped, and the same
                ' day gives 0 and is kept.
                refDays = CInt(ItemDateFrom.Subtract(SearchDateFrom2).TotalDays)
                If bHitFirst = False Then
                    If refDays >= 0 Then
                        '２個目以降のヒットの処理(処理なし)
                        Results(ResultCount).Count = 1
                        Results(ResultCount).Name = SearchDateTypeFrom & "～"
                        Results(ResultCount).Title = searchLV.Items(i).Text
                        j = InStr(searchLV.Items(i).SubItems(1).Text, ":")
                        Results(ResultCount).Category = Mid(searchLV.Items(i).SubItems(1).Text, 1, j - 1)
                        Results(ResultCount).Tags = Mid(searchLV.Items(i).SubItems(1).Text, j + 1)
                        Results(ResultCount).UpdateDate = searchLV.Items(i).SubItems(2).Text
                        Results(ResultCount).CreateDate = searchLV.Items(i).SubItems(3).Text
                        Results(ResultCount).FilePath = searchLV.Items(i).SubItems(5).Text
                        ResultCount += 1
                        '１個目のヒット
                        bHitFirst = True
                    Else
                        GoTo NEXT_ITEM
                    End If
                Else
                    If refDays >= 0 Then
                        Results(ResultCount - 1).Count = Results(ResultCount - 1).Count & "|" & 1
                        Results(ResultCount - 1).Name = Results(ResultCount - 1).Name & "|" & SearchDateTypeFrom & "～"
                    Else
                        If ResultCount > 0 Then
                            ResultCount -= 1
                        End If
                        GoTo NEXT_ITEM
                    End If
                End If
            End If
            If SearchDateFrom = "" And SearchDateTo <> "" Then
                tmpYYYY = Mid(SearchDateTo, 1, 4)
                tmpMM = Mid(SearchDateTo, 5, 2)
                tmpDD = Mid(SearchDateTo, 7, 2)
                SearchDateTo2 = Date.Parse(tmpYYYY & "/" & tmpMM & "/" & tmpDD)
                SearchDateTypeto = comboxDateTypeTo.Text
                Select Case SearchDateTypeto
                    Case "更新日"
                        ItemDateTo = Date.Parse(searchLV.Items(i).SubItems(2).Text)
                    Case "作成日"
                        ItemDateTo = Date.Parse(searchLV.Items(i).SubItems(3).Text)
                End Select
                ' For an end date the test is reversed: the item's date must be on or before it
                ' (difference 0 or less).
                refDays = CInt(ItemDateTo.Subtract(SearchDateTo2).TotalDays)
                If bHitFirst = False Then
                    If refDays <= 0 Then
                        '２個目以降のヒットの処理(処理なし)
                        Results(ResultCount).Count = 1
                        Results(ResultCount).Name = "～" & SearchDateTypeto
                        Results(ResultCount).Title = searchLV.Items(i).Text
                        j = InStr(searchLV.Items(i).SubItems(1).Text, ":")
                        Results(ResultCount).Category = Mid(searchLV.Items(i).SubItems(1).Text, 1, j - 1)
                        Results(ResultCount).Tags = Mid(searchLV.Items(i).SubItems(1).Text, j + 1)
                        Results(ResultCount).UpdateDate = searchLV.Items(i).SubItems(2).Text
                        Results(ResultCount).CreateDate = searchLV.Items(i).SubItems(3).Text
                        Results(ResultCount).FilePath = searchLV.Items(i).SubItems(5).Text
                        ResultCount += 1
                        '１個目のヒット
                        bHitFirst = True
                    Else
                        GoTo NEXT_ITEM
                    End If
                Else
                    If refDays <= 0 Then
                        Results(ResultCount - 1).Count = Results(ResultCount - 1).Count & "|" & 1
                        Results(ResultCount - 1).Name = Results(ResultCount - 1).Name & "|" & "～" & SearchDateTypeto
                    Else
                        If ResultCount > 0 Then
                            ResultCount -= 1
                        End If
                        GoTo NEXT_ITEM
                    End If
                End If
            End If
            ' With both ends given, each end may use its own date type, so the start is tested
            ' against one column and the end against possibly another.
            If SearchDateFrom <> "" And SearchDateTo <> "" Then
                tmpYYYY = Mid(SearchDateFrom, 1, 4)
                tmpMM = Mid(SearchDateFrom, 5, 2)
                tmpDD = Mid(SearchDateFrom, 7, 2)
                SearchDateTypeFrom = comboxDateTypeFrom.Text
                SearchDateFrom2 = Date.Parse(tmpYYYY & "/" & tmpMM & "/" & tmpDD)
                tmpYYYY = Mid(SearchDateTo, 1, 4)
                tmpMM = Mid(SearchDateTo, 5, 2)
                tmpDD = Mid(SearchDateTo, 7, 2)
                SearchDateTypeto = comboxDateTypeTo.Text
                SearchDateTo2 = Date.Parse(tmpYYYY & "/" & tmpMM & "/" & tmpDD)

                Select Case SearchDateTypeFrom
                    Case "更新日"
                        ItemDateFrom = Date.Parse(searchLV.Items(i).SubItems(2).Text)
                    Case "作成日"
                        ItemDateFrom = Date.Parse(searchLV.Items(i).SubItems(3).Text)
                End Select
                Select Case SearchDateTypeto
                    Case "更新日"
                        ItemDateTo = Date.Parse(searchLV.Items(i).SubItems(2).Text)
                    Case "作成日"
                        ItemDateTo = Date.Parse(searchLV.Items(i).SubItems(3).Text)
                End Select
                Dim refDaysFrom, refDaysTo As Integer
                refDaysFrom = CInt(ItemDateFrom.Subtract(SearchDateFrom2).TotalDays)
                refDaysTo = CInt(ItemDateTo.Subtract(SearchDateTo2).TotalDays)

                If bHitFirst = False Then
                    ' The range test uses the unrounded day differences: the start side must be at
                    ' least 0 and the end side at most 0.
                    If ItemDateFrom.Subtract(SearchDateFrom2).TotalDays >= 0 And _
                       ItemDateTo.Subtract(SearchDateTo2).TotalDays <= 0 Then
                        '２個目以降のヒットの処理(処理なし)
                        Results(ResultCount).Count = 1
                        Results(ResultCount).Name = SearchDateTypeFrom & "～" & SearchDateTypeto
                        Results(ResultCount).Title = searchLV.Items(i).Text
                        j = InStr(searchLV.Items(i).SubItems(1).Text, ":")
                        Results(ResultCount).Category = Mid(searchLV.Items(i).SubItems(1).Text, 1, j - 1)
                        Results(ResultCount).Tags = Mid(searchLV.Items(i).SubItems(1).Text, j + 1)
                        Results(ResultCount).UpdateDate = searchLV.Items(i).SubItems(2).Text
                        Results(ResultCount).CreateDate = searchLV.Items(i).SubItems(3).Text
                        Results(ResultCount).FilePath = searchLV.Items(i).SubItems(5).Text
                        ResultCount += 1
                        '１個目のヒット
                        bHitFirst = True
                    End If
                Else
                    If ItemDateFrom.Subtract(SearchDateFrom2).TotalDays >= 0 And _
                       ItemDateTo.Subtract(SearchDateTo2).TotalDays <= 0 Then
                        Results(ResultCount - 1).Count = Results(ResultCount - 1).Count & "|" & 1
                        Results(ResultCount - 1).Name = Results(ResultCount - 1).Name & "|" & _
                                                        SearchDateTypeFrom & "～" & SearchDateTypeto
                    ElseIf ResultCount > 0 Then
                        ' As the last condition, a miss only needs to withdraw the entry. The loop
                        ' moves on to the next item without a jump.
                        ResultCount -= 1
                    End If
                End If
            End If

NEXT_ITEM:

        Next
        ' The RichTextBox is created once per call and reused for every file load, then released
        ' here.
        rtext.Dispose()

    End Sub

    ''' <summary>
    ''' Returns 0 for empty text. In subtitle mode the text is split at line feeds, and only lines
    ''' whose first character is not blank, "=", "-", a tab, a carriage return, a line feed or an
    ''' ideographic space are searched. The counts of those lines are summed.
    ''' </summary>
    Private Function findText(ByVal Texts As String, ByVal sSearch() As String, ByVal sAnd As String, _
                              Optional ByVal subTitle As Boolean = False) As Integer
        Dim found, i As Integer

        If Texts = "" Then
            Exit Function
        End If

        If subTitle = False Then
            found = findText_exe(Texts, sSearch, sAnd)
        Else
            Dim tmpArry() As String
            tmpArry = Split(Texts, vbLf)
            For i = 0 To tmpArry.Count - 1
                ' For example, of the lines "Heading", "  note" and "=====", only "Heading" is
                ' searched.
                If Mid(tmpArry(i), 1, 1) <> "" _
                    And Mid(tmpArry(i), 1, 1) <> "=" _
                    And Mid(tmpArry(i), 1, 1) <> "-" _
                    And Mid(tmpArry(i), 1, 1) <> vbLf _
                    And Mid(tmpArry(i), 1, 1) <> vbCr _
                    And Mid(tmpArry(i), 1, 1) <> vbTab _
                    And Mid(tmpArry(i), 1, 1) <> " " _
                    And Mid(tmpArry(i), 1, 1) <> "　" Then
                    found = found + findText_exe(tmpArry(i), sSearch, sAnd)
                End If
            Next
        End If

        findText = found
    End Function

    ''' <summary>
    ''' Counts occurrences of each term that do not overlap and adds them all up. With AND and more
    ''' than one term, a term with no hit makes the result 0. With OR, the per-term counts are
    ''' simply added.
    ''' </summary>
    Private Function findText_exe(ByVal sText As String, ByVal searchStr() As String, ByVal sAnd As String) As Integer
        Dim tmpsearchStr As String
        Dim found, i As Integer
        Dim Searched As Boolean

        If sText = "" Then
            Exit Function
        End If

        '各文字に対しての検索
        For Each tmpsearchStr In searchStr
            ' Each term starts at the beginning of the text. After a hit, the search resumes just
            ' past it. Trace for "abc" in "abcabc": a hit at 1 moves on to 4, a hit at 4 moves on
            ' to 7, which is past the end, so the term counts 2.
            i = 1
            Do
                'サーチ
                i = InStr(i, sText, tmpsearchStr)
                'ヒットした場合
                If i > 0 Then
                    '検索を check にする。
                    Searched = True
                    '数を数える
                    found = found + 1
                    '文字の終端まで
                    i = i + tmpsearchStr.Length
                    ' The jump goes to the label just before Loop, so the search continues from
                    ' the new position. Once past the end, no further hit is possible.
                    If i <= sText.Length Then
                        GoTo Next_searchSTR
                    Else
                        'ここに来るのは、文字列の終端に来てしまった時である
                        Exit Do
                    End If
                Else
                    '文字列が見つからない場合で、前の文字のヒットが無かった場合はまったく見つからなかった
                    Exit Do
                End If
Next_searchSTR:
            Loop

            '検索にならないなら中止
            If sAnd = "AND" And searchStr.Count > 1 Then
                If Searched = False Then
                    found = 0
                    Exit For
                End If
            End If
            Searched = False
        Next

        findText_exe = found

    End Function

    ''' <summary>
    ''' Tags are split on spaces and compared whole and case-sensitively, so a term must equal a tag
    ''' exactly. Each equal tag counts 1. For example, tags "work urgent" with terms {work, home}
    ''' give 0 under AND and 1 under OR.
    ''' </summary>
    Private Function findTag(ByVal Tags As String, ByVal sSearch() As String, ByVal sAnd As String) As Integer
        Dim tmpTagList() As String
        Dim found, j As Integer
        Dim tmpSearch As String
        Dim Searched As Boolean

        If Tags = "" Then
            Exit Function
        End If
        tmpTagList = Split(Tags)

        '各検索文字に対しての検索
        For Each tmpSearch In sSearch
            '処理の前にタグの数を数える
            For j = 0 To tmpTagList.Count - 1
                ' Exact equality: the term "work" does not match the tag "homework".
                If tmpTagList(j) = tmpSearch Then
                    Searched = True
                    found = found + 1
                End If
            Next

            '検索にならないなら中止
            If sAnd = "AND" Then
                ' Unlike findText_exe, the AND rule applies here even for a single term. With one
                ' term the result is the same either way.
                If Searched = False Then
                    found = 0
                    Exit For
                End If
            End If
            Searched = False

        Next

        findTag = found
    End Function

    ''' <summary>
    ''' Returns 0 for empty text. Otherwise it is the findText_exe count over the whole text, with
    ''' no line filtering.
    ''' </summary>
    Private Function findContents(ByVal Texts As String, ByVal sSearch() As String, ByVal sAnd As String) As Integer
        Dim found As Integer                'ヒット数

        If Texts = "" Then
            Exit Function
        End If

        found = found + findText_exe(Texts, sSearch, sAnd)

        findContents = found
    End Function

    ''' <summary>
    ''' Narrows the current results with the conditions now in the boxes.
    ''' </summary>
    Private Sub btnReSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReSearch.Click
        SearchMemoExe(True)
    End Sub

    ''' <summary>
    ''' Shows the clicked result in the main form: it switches to the tab whose caption is the row's
    ''' category, then selects the item with the same title in that category's list.
    ''' </summary>
    Private Sub lvResult_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvResult.Click
        Dim pView As ListView
        Dim tmpCateg, tmpTitle As String
        Dim i, j As Integer

        pView = sender
        tmpTitle = pView.SelectedItems(0).Text

        j = InStr(pView.SelectedItems(0).SubItems(1).Text, ":")
        tmpCateg = Mid(pView.SelectedItems(0).SubItems(1).Text, 1, j - 1)

        For i = 0 To frmMain.TabConMain.TabPages.Count - 1
            ' OnSkipTabChange is set before SelectTab, so the main form can tell that this tab
            ' change comes from this search window.
            If frmMain.TabConMain.TabPages(i).Text = tmpCateg Then       '2010.07.02
                ' OnSkipTabChange stays True until the item has been selected at the end of this
                ' method.
                OnSkipTabChange = True
                frmMain.TabConMain.SelectTab(i)
                ' Lets the tab change be processed before the item is selected in its list.
                Application.DoEvents()
            End If
        Next

        For i = 0 To frmMain.listViews.Count - 1
            If frmMain.listViews(i).Name = "lv" & tmpCateg Then
                For j = 0 To frmMain.listViews(i).Items.Count - 1
                    If frmMain.listViews(i).Items(j).Text = tmpTitle Then
                        ' The item is cleared and then selected, so that its selection changes
                        ' even when it was already selected.
                        frmMain.listViews(i).Items(j).Selected = False
                        frmMain.listViews(i).Items(j).Selected = True
                        Exit For
                    End If
                Next
            End If
        Next
        lvResult.Focus()
        OnSkipTabChange = False
    End Sub

    ''' <summary>
    ''' Appends the picked tag to the tag condition, separated by a space. The Loaded guard keeps
    ''' this from running while Load sets the picker's text.
    ''' </summary>
    Private Sub comboxAlltags_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles comboxAlltags.SelectedIndexChanged

        If Loaded = False Then
            Exit Sub
        End If

        ' The check is a substring test on the whole condition text, so a picked tag found inside
        ' text already entered is reported as a duplicate.
        If InStr(comboxTags.Text, comboxAlltags.SelectedItem.ToString) = 0 Then
            If comboxTags.Text = "" Then
                comboxTags.Text = comboxAlltags.SelectedItem.ToString
            Else
                comboxTags.Text = comboxTags.Text & " " & comboxAlltags.SelectedItem.ToString
            End If
        Else
            MsgBox("このタグは、既に入力済みです！", MsgBoxStyle.Exclamation, "タグの追加エラー")
        End If

    End Sub

    ''' <summary>
    ''' Empties every condition box and resets each choice box to its first item. The history lists
    ''' are left as they are.
    ''' </summary>
    Private Sub btnClearCond_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearCond.Click
        comboxTitleSub.SelectedIndex = 0
        comboxTitle.Text = ""
        comboxTitleAndOr.SelectedIndex = 0
        comboxTags.Text = ""
        comboxTagAndOr.SelectedIndex = 0
        comboxAlltags.Text = ""
        comboxContents.Text = ""
        comboxContentsAndOr.SelectedIndex = 0
        comboxAttachFiles.Text = ""
        comboxAttachFilesAndOr.SelectedIndex = 0
        comboxDateFrom.Text = ""
        comboxDateTypeFrom.SelectedIndex = 0
        comboxDateTo.Text = ""
        comboxDateTypeTo.SelectedIndex = 0
        comboxTargetCateg.SelectedIndex = 0

    End Sub

    ''' <summary>
    ''' The dialog reports whether the user chose to load. Its Loaded property selects loading, and
    ''' otherwise a non-empty file name means saving. Either way, the chosen name is shown in the
    ''' label.
    ''' </summary>
    Private Sub btnSaveLoadCond_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveLoadCond.Click
        Dim frmLS As frmLoadSaveSetting

        frmLS = New frmLoadSaveSetting
        frmLS.SetType = "MemoSearch"
        frmLS.ShowDialog()
        If frmLS.Loaded = True Then
            If frmLS.SetFileName <> "" Then
                Dim setName As String = frmLS.SetFileName
                LoadSetting(setName)
                lblSettingName.Text = setName
            End If
        Else
            If frmLS.SetFileName <> "" Then
                Dim setName As String = frmLS.SetFileName
                SaveSetting(setName)
                lblSettingName.Text = setName
            End If
        End If
        frmLS.Dispose()
    End Sub

    ''' <summary>
    ''' Writes one "key=value" line per condition box to the conditions folder as name.sea,
    ''' overwriting any file with that name. LoadSetting reads these same keys.
    ''' </summary>
    Private Sub SaveSetting(ByVal FileName As String)
        Dim sw As StreamWriter

        ' The output encoding comes from SettingData, and the false argument overwrites rather
        ' than appends.
        sw = New StreamWriter(SettingData.MemoSearchCondFolder & "\" & FileName & ".sea", _
                              False, Encoding.GetEncoding(SettingData.EncNameOut))

        sw.WriteLine("TitleSub=" & comboxTitleSub.Text)
        sw.WriteLine("Title=" & comboxTitle.Text)
        sw.WriteLine("TitleAndOr=" & comboxTitleAndOr.Text)
        sw.WriteLine("Tags=" & comboxTags.Text)
        sw.WriteLine("TagAndOr=" & comboxTagAndOr.Text)
        sw.WriteLine("Contents=" & comboxContents.Text)
        sw.WriteLine("ContentsAndOr=" & comboxContentsAndOr.Text)
        sw.WriteLine("AttachFiles=" & comboxAttachFiles.Text)
        sw.WriteLine("AttachFilesAndOr=" & comboxAttachFilesAndOr.Text)
        sw.WriteLine("DateFrom=" & comboxDateFrom.Text)
        sw.WriteLine("DateFromAndOr=" & comboxDateTypeFrom.Text)
        sw.WriteLine("DateTo=" & comboxDateTo.Text)
        sw.WriteLine("DateToAndOr=" & comboxDateTypeTo.Text)
        sw.WriteLine("Categ=" & comboxTargetCateg.Text)

        sw.Close()

    End Sub

    ''' <summary>
    ''' Reads "key=value" lines until an empty line or the end of the file, setting the matching box
    ''' for each key. An unknown key shows a message and stops reading, leaving the boxes already
    ''' set as they are.
    ''' </summary>
    Private Sub LoadSetting(ByVal FileName As String)
        Dim sr As StreamReader
        Dim tmpArrList() As String

        sr = New StreamReader(SettingData.MemoSearchCondFolder & "\" & FileName & ".sea", _
                              Encoding.GetEncoding(SettingData.EncNameIn))

Re_Input:
        ' Only the text before the second "=" is used as the value, so a value containing "=" is
        ' cut at it. At the end of the file the read gives no line, and the empty first element
        ' ends the loop.
        tmpArrList = Split(sr.ReadLine, "=")

        If tmpArrList(0) = "" Then
            '最後に改行があるのでEOFではない
            GoTo Exit_Proc
        End If

        Select Case tmpArrList(0)
            Case "TitleSub"
                comboxTitleSub.Text = tmpArrList(1)
            Case "Title"
                comboxTitle.Text = tmpArrList(1)
            Case "TitleAndOr"
                comboxTitleAndOr.Text = tmpArrList(1)
            Case "Tags"
                comboxTags.Text = tmpArrList(1)
            Case "TagAndOr"
                comboxTagAndOr.Text = tmpArrList(1)
            Case "Contents"
                comboxContents.Text = tmpArrList(1)
            Case "ContentsAndOr"
                comboxContentsAndOr.Text = tmpArrList(1)
            Case "AttachFiles"
                comboxAttachFiles.Text = tmpArrList(1)
            Case "AttachFilesAndOr"
                comboxAttachFilesAndOr.Text = tmpArrList(1)
            Case "DateFrom"
                comboxDateFrom.Text = tmpArrList(1)
            Case "DateFromAndOr"
                comboxDateTypeFrom.Text = tmpArrList(1)
            Case "DateTo"
                comboxDateTo.Text = tmpArrList(1)
            Case "DateToAndOr"
                comboxDateTypeTo.Text = tmpArrList(1)
            Case "Categ"
                ' The category is set through SelectedItem, so it has to match one of the captions
                ' listed in Load.
                comboxTargetCateg.SelectedItem = tmpArrList(1)
            Case Else
                MsgBox("条件式が異常です。")
                GoTo Exit_Proc
        End Select
        GoTo Re_Input

Exit_Proc:

        sr.Close()

    End Sub

    'sort
    Private Sub lvResult_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lvResult.ColumnClick
        ' Reuses the comparer created in Load. It sets the mode and column for the clicked header
        ' and assigns the comparer again before sorting.
        Dim targetLV As ListView = CType(sender, ListView)
        Select Case e.Column
            ' Column 2 holds the numeric hit total, so it is compared as an integer. Every other
            ' column is compared as text.
            Case 2
                listViewItemSorter.Mode = ListViewItemComparer.ComparerMode.Integer
            Case Else
                listViewItemSorter.Mode = ListViewItemComparer.ComparerMode.String
        End Select
        listViewItemSorter.Column = e.Column
        targetLV.ListViewItemSorter = listViewItemSorter
        targetLV.Sort()
    End Sub

End Class
