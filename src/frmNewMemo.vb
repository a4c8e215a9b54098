' Edits one memo in a rich-text window: either a new memo in a category, or an existing .dmt file.
' It also keeps the main window's lists in step. The caller fills Create, Title, Tags, Category
' and, for editing, FileName before the form loads. Load then either creates and saves a new file,
' or reads the saved caret position and window size from the .set file beside an existing one.
' FormClosing checks the title against the category's list, saves, fills the date and size fields,
' adds or refreshes the memo's row in the main window, and removes this memo from the shared
' open-memo collections. In between, a timer closes the window once the main window is closing,
' and the other handlers edit text, insert templates, images, dates and links, and manage the .zip
' of attached files named after the memo.
Imports System.IO

Public Class frmNewMemo
    ''' <summary>
    ''' Set True only at the end of a FormClosing that saved and passed the title check; a cancelled
    ''' or failed close leaves it as it was.
    ''' </summary>
    Public done As Boolean
    ''' <summary>
    ''' True when Load must make a new memo file; at close it also decides whether a row is added to
    ''' the main list or an existing row is refreshed.
    ''' </summary>
    Public Create As Boolean
    ''' <summary>
    ''' Title, Tags and Category are inputs read by Load, and Title and Tags are overwritten from
    ''' the title box and tag box when the form closes.
    ''' </summary>
    Public Title As String
    Public Tags As String
    Public Category As String
    ''' <summary>
    ''' Full path of the .dmt file. The .set and .zip siblings are formed by cutting its last four
    ''' characters, so it must end in a four-character extension such as .dmt.
    ''' </summary>
    Public FileName As String
    ''' <summary>
    ''' CreateDate, UpdateDate and fileSize are outputs filled from the saved file during
    ''' FormClosing, with dates as yyyy/MM/dd.
    ''' </summary>
    Public CreateDate As String
    Public UpdateDate As String
    Public fileSize As String
    ''' <summary>
    ''' Keys the OpeningMemos entry removed at close; when editing, it lets an unchanged title skip
    ''' the duplicate check.
    ''' </summary>
    Dim openTitle As String '開いている時のタイトル
    ''' <summary>
    ''' While True, UnReDo_Enable and Paste_Enable return at once, so a template inserted during
    ''' Load does not touch the menu states.
    ''' </summary>
    Dim onLoading As Boolean
    ''' <summary>
    ''' Caret offset in the text: saved at close, and restored at open when MemoOptLastPos is on.
    ''' </summary>
    Dim EditPos As Integer
    Dim saveFileFolder As String

    Private Sub frmNewMemo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim idx As Integer
        Dim hsize As Integer
        Dim sd As IO.StreamReader
        Dim sFile() As String
        Dim tsTags() As String
        Dim wFiles As String()

        ' At licence level 0 the tag editor, attachments list, tool menu and append feature are
        ' hidden or disabled, and the status strip refuses drops.
        If SettingData.License.Level = 0 Then
            StatusStrip1.AllowDrop = False
            menuEditTags.Enabled = False
            tsbtnEditTags.Enabled = False
            comboxTags.Enabled = False
            lvAttachFiles.Visible = False
            mmenuTool.Visible = False
            menuAttachFiles.Visible = False
            menuApendMemo.Visible = False
            menuOpenAttachedFile.Visible = False
            menuDelAttachedFile.Visible = False
            menuSaveAttachedFile.Visible = False
            menuFileSep1.Visible = False
            menuFileSep2.Visible = False
        End If

        menuFontAll.Visible = True
        lvAttachFiles.SmallImageList = frmMain.lvAttachImageList
        onLoading = True

        ' New memo: makes the category folder, checks the title, optionally inserts the auto
        ' template, then writes the file at once so it exists on disk before any editing.
        If Create = True Then
            Me.Text = "メモの新規作成"
            tboxTitle.Text = Title
            comboxTags.Text = Tags


            '新規メモの分類フォルダがない場合は作成
            If Not IO.Directory.Exists(SettingData.DataFolder & "\" & Category) Then
                IO.Directory.CreateDirectory(SettingData.DataFolder & "\" & Category)
            End If

            '新しくメモを追加する場合
            Me.Width = 553
            Me.Height = 379

            ' With an empty path, wFPath becomes the category followed by a backslash, which
            ' matches no key this form writes, so any same-titled row is a clash. One "(2)" is
            ' appended; if that clashes too the user is only warned, since FormClosing checks
            ' again.
            If checkTitle(tboxTitle.Text, "") = False Then
                tboxTitle.Text &= "(2)"
                If checkTitle(tboxTitle.Text, "") = False Then
                    MsgBox("現分類内で、タイトルが重複しています。変更しておいてください。", MsgBoxStyle.Information, "タイトルの重複")
                End If
            End If
            openTitle = Title

            ' The template goes in at the start of the empty text, and the caret position left
            ' after it becomes EditPos, the value saved with the file.
            If SettingData.MemoAutoInsertTemp = True Then
                InsertTemplate(SettingData.MemoAutoTemplate)
                EditPos = rtboxContents.SelectionStart
                rtboxContents.Select(EditPos, 0)
                rtboxContents.Focus()
            End If

            Tags = comboxTags.Text
            ' The file name is the creation time to the second (14 digits, yyyyMMddHHmmss), under
            ' the category folder; a memo made in the same second waits for the next one.
            Dim fn As String = Format(Now, "yyyyMMddHHmmss")
            Do While IO.File.Exists(SettingData.DataFolder & "\" & Category & "\" & fn & ".dmt")
                Threading.Thread.Sleep(100)
                fn = Format(Now, "yyyyMMddHHmmss")
            Loop
            FileName = SettingData.DataFolder & "\" & Category & "\" & fn & ".dmt"
            ' SaveDat receives the caret, width and height, the same three values the edit branch
            ' reads back from the .set file under the keys EditPos, Width and Height.
            SaveDat(FileName, Title, Tags, EditPos, Me.Width, Me.Height)
            SaveRichText(Me.rtboxContents, FileName)
            ' Counts new memos still open; FormClosing lowers it again only after a successful
            ' save.
            memoNewingNum += 1
        Else
            'メモの編集
            Me.Text = "メモの編集"

            tboxTitle.Text = Title
            openTitle = Title
            comboxTags.Text = Tags

            ' .set lines are read as key=value pairs and keys other than the three are ignored. A
            ' Width or Height of 0 falls back to the 553 by 379 used for new memos. A value such
            ' as 612.4 passes the CDbl test and CInt rounds it to 612.
            If IO.File.Exists(Mid(FileName, 1, FileName.Length - 4) & ".set") Then
                sd = Nothing
                sd = New IO.StreamReader(Mid(FileName, 1, FileName.Length - 4) & ".set", System.Text.Encoding.UTF8)

                Do Until sd.EndOfStream
                    sFile = Split(sd.ReadLine, "=")

                    If sFile(0) = "EditPos" Then
                        EditPos = CInt(sFile(1))
                    End If
                    If sFile(0) = "Width" Then
                        If CDbl(sFile(1)) = 0 Then
                            Me.Width = 553
                        Else
                            Me.Width = CInt(sFile(1))
                        End If
                    End If

                    If sFile(0) = "Height" Then
                        If CDbl(sFile(1)) = 0 Then
                            Me.Height = 379
                        Else
                            Me.Height = CInt(sFile(1))
                        End If
                    End If
                Loop
                sd.Close()
            End If

            ' LoadFile with only a path expects RTF, so the .dmt file holds RTF; menuApendMemo
            ' also inserts .dmt content as RTF.
            rtboxContents.LoadFile(FileName)

            ' Without MemoOptLastPos the caret stays where LoadFile leaves it, and EditPos is
            ' still taken from the caret again at close.
            If SettingData.MemoOptLastPos = True Then
                rtboxContents.Select(EditPos, 0)
                rtboxContents.Focus()
            End If

            '添付ファイルがある場合はリストビューに追加
            If SettingData.License.Level > 0 Then
                ' The attachments list shows only when a .zip named like the memo exists; its
                ' entries come from listcompZip.
                If IO.File.Exists(Mid(FileName, 1, FileName.Length - 4) & ".zip") Then
                    lvAttachFiles.Visible = True
                    wFiles = listcompZip(Mid(FileName, 1, FileName.Length - 4) & ".zip")
                    AddLV(lvAttachFiles, wFiles, True)
                Else
                    lvAttachFiles.Visible = False
                End If
            End If
        End If

   
        '全てのタグをコンボボックスに設定
        tsTags = Split(AllTags, " ")
        ' Splitting AllTags on spaces gives one drop-down entry per known tag; the box text is set
        ' again once the entries are added.
        For idx = 0 To tsTags.Length - 1
            comboxTags.Items.Add(tsTags(idx))
        Next
        comboxTags.Text = Tags

        ' Tab stops are spaced at half the font size in pixels times IndentTabNum, at 96 pixels
        ' and 72 points per inch. For a 9-point font and IndentTabNum 4: 9 × 96 / 72 = 12, halved
        ' to 6, times 4 = 24, so stops fall at 24, 48 … 240 pixels.
        hsize = rtboxContents.Font.Size * 96 / 72 / 2 * SettingData.IndentTabNum
        rtboxContents.SelectionTabs = {hsize, hsize * 2, hsize * 3, hsize * 4, hsize * 5, hsize * 6, hsize * 7, hsize * 8, hsize * 9, hsize * 10}

        rtboxContents.LanguageOption = RichTextBoxLanguageOptions.UIFonts
        ' File drops are routed through DragEnter, which turns EnableAutoDragDrop off for them so
        ' that the DragDrop handler inserts the file.
        Me.rtboxContents.AllowDrop = True
        Me.rtboxContents.EnableAutoDragDrop = True
        rtboxContents.AutoWordSelection = SettingData.MemoOptAutoWordSelection
        rtboxContents.WordWrap = SettingData.MemoOptFold
        rtboxContents.BackColor = Color.FromArgb(SettingData.MemoOptBackColor)
        rtboxContents.Cursor = Cursors.IBeam

        ' The key is category plus the title at open, the same value as openTitle, so FormClosing
        ' can remove it even after a rename.
        idx = OpeningMemos.IndexOf(Category & "|" & Title)
        If idx < 0 Then
            OpeningMemos.Add(Category & "|" & Title)
        End If

        ' From here WatchClosing polls the shared mainClosing flag.
        WatchClosing.Start()

        ' onLoading must drop before Paste_Enable, which returns early while it is True.
        onLoading = False
        Paste_Enable()

    End Sub


    Private Sub menuExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbtnExit.Click, 
                                                                                                    menuExit.Click
        Me.Close()

    End Sub

    ''' <summary>
    ''' Validates the title, saves, then updates shared state. A duplicate title or any exception
    ''' sets e.Cancel and leaves the window open. The open-memo collections, the main window's row
    ''' and the last-memo settings are touched only after the Try block succeeds.
    ''' </summary>
    Private Sub frmNewMemo_FormClosing(ByVal sender As Object, _
                                       ByVal e As System.Windows.Forms.FormClosingEventArgs) _
                                       Handles MyBase.FormClosing
        Dim TargetTab As TabPage = Nothing
        Dim idx As Integer
        Dim wItem As ListViewItem
        Dim wCont As Control
        Dim wlv As ListView
        Dim wItem2 As ListViewItem

        Try
            ' A new memo has no row of its own in the main list yet, so any row with the typed
            ' title belongs to another memo.
            If Create = True Then
                If checkTitle(Me.tboxTitle.Text) = False Then
                    MsgBox("現分類内で、タイトルが重複しています。変更してください。", MsgBoxStyle.Exclamation, "タイトルの重複")
                    Me.tboxTitle.Focus()
                    e.Cancel = True
                    Exit Sub
                End If
            Else
                ' The one-argument check does not skip this memo's own row, so it runs only when
                ' the title differs from the one at open.
                If tboxTitle.Text <> openTitle Then
                    If checkTitle(Me.tboxTitle.Text) = False Then
                        MsgBox("現分類内で、タイトルが重複しています。変更してください。", MsgBoxStyle.Exclamation, "タイトルの重複")
                        Me.tboxTitle.Focus()
                        e.Cancel = True
                        Exit Sub
                    End If
                End If
            End If

            ' The caret, tags and title are read from the controls before saving, so the saved
            ' values and the output fields match what is on screen.
            EditPos = rtboxContents.SelectionStart
            Me.Tags = Me.comboxTags.Text
            Me.Title = Me.tboxTitle.Text

            ' SaveDat runs on every close, while the text is rewritten only when Modified is set;
            ' the font handlers set it themselves.
            SaveDat(Me.FileName, Me.Title, Me.Tags, Me.EditPos, Me.Width, Me.Height)
            If rtboxContents.Modified = True Then
                SaveRichText(Me.rtboxContents, FileName)
            End If
            ' FileInfo is read after saving, so the size and last write time reflect this save.
            Dim fi As New IO.FileInfo(FileName)
            Me.fileSize = size_disp(fi.Length)
            Me.CreateDate = Format(fi.CreationTime, "yyyy/MM/dd")
            Me.UpdateDate = Format(fi.LastWriteTime, "yyyy/MM/dd")
            ' The new row's columns are title, category:tags, updated, created, size and
            ' category\name. The refresh loop below and the two-argument checkTitle use the sixth
            ' column as the memo's key.
            If Create = True Then
                'メイン画面のリストビューにアイテムを追加
                wItem = New ListViewItem
                wItem.Text = Title
                wItem.SubItems.Add(Category & ":" & Tags)
                wItem.SubItems.Add(UpdateDate)
                wItem.SubItems.Add(CreateDate)
                wItem.SubItems.Add(fileSize)
                wItem.SubItems.Add(Category & "\" & Path.GetFileNameWithoutExtension(FileName))

                ' The row goes to the list view named lv plus the category; if none matches, no
                ' row is added but the counter still drops.
                For idx = 0 To frmMain.listViews.Count - 1
                    If frmMain.listViews(idx).Name = "lv" & Category Then
                        frmMain.listViews(idx).Items.Add(wItem)
                        Exit For
                    End If
                Next
                memoNewingNum -= 1
            End If

        Catch
            MsgBox("メモが保存されませんでした！　エラー内容：" & Err.Description, MsgBoxStyle.Critical, "メモファイルの書込みエラー")
            e.Cancel = True ' the window stays open with the edits, and the memo stays open in the bookkeeping
            Exit Sub
        End Try

        If Create = False Then OpenCategs.Remove(Category) ' a new memo was not added there
        ' OpenMemos is keyed by category\name without extension, the same form as the row's sixth
        ' column.
        OpenMemos.Remove(Category & "\" & System.IO.Path.GetFileNameWithoutExtension(FileName))

        '開いていたと思われる対象のタブを取得
        For idx = 0 To frmMain.TabConMain.TabPages.Count - 1
            ' The main window's tab whose caption equals the category is taken as the one holding
            ' this memo's list.
            If frmMain.TabConMain.TabPages(idx).Text = Category Then
                TargetTab = frmMain.TabConMain.TabPages(idx)
                Exit For
            End If
        Next

        '現在のタブページの表示を更新(更新日，作成日，サイズ，タグを編集する場合を想定)
        If TargetTab IsNot Nothing Then
            ' Each control named with an lv prefix on that tab is cast to ListView. Its row whose
            ' sixth column matches this memo is refreshed, and Exit For leaves only the row loop.
            For Each wCont In TargetTab.Controls
                If Mid(wCont.Name, 1, 2) = "lv" Then
                    wlv = CType(wCont, ListView)
                    For Each wItem2 In wlv.Items
                        If wItem2.SubItems(5).Text = Category & "\" & Path.GetFileNameWithoutExtension(FileName) Then
                            wItem2.Text = Title
                            ' Image index 1 marks a memo that has a .zip of attachments; 0 marks
                            ' one without.
                            If IO.File.Exists(Mid(FileName, 1, FileName.Length - 4) & ".zip") Then
                                wItem2.ImageIndex = 1
                            Else
                                wItem2.ImageIndex = 0
                            End If
                            wItem2.SubItems(1).Text = Category & ":" & Tags
                            wItem2.SubItems(2).Text = UpdateDate
                            wItem2.SubItems(3).Text = CreateDate
                            wItem2.SubItems(4).Text = fileSize
                            ' Nothing more happens when another tab is selected; when this
                            ' category's tab is showing, dispMemo redisplays the memo and its row
                            ' is selected.
                            If frmMain.TabConMain.SelectedTab.Text <> Category Then
                            Else
                                frmMain.dispMemo(wItem2.SubItems(5).Text, wItem2.Text, Tags)
                                wItem2.Selected = True
                            End If
                            Exit For
                        End If
                    Next
                End If
            Next
        End If

        done = True
        ' With the main window closing, this memo is recorded as the last one open; a normal close
        ' clears the record.
        If mainClosing = True Then
            SettingData.LastCategory = Category
            SettingData.LastTitle = Title
        Else
            SettingData.LastCategory = ""
            SettingData.LastTitle = ""
        End If


        '自分は消えたからコレクションから削除
        idx = OpeningMemos.IndexOf(Category & "|" & openTitle)
        ' IndexOf gives -1 for a missing key, and then nothing is removed.
        If idx >= 0 Then
            OpeningMemos.RemoveAt(idx)
        End If

    End Sub

    ''' <summary>
    ''' Returns False when any item in this category's list has the title box's text.
    ''' </summary>
    Private Function checkTitle(ByVal newTitle As String) As Boolean
        Dim idx1 As Integer
        Dim idx2 As Integer
        '現入力タイトルが現分類内で重複しているかを調べる
        '同じ分類内にある
        For idx1 = 0 To frmMain.listViews.Count - 1
            ' Only the first list view named lv plus the category is searched; when none has that
            ' name, the result is True.
            If frmMain.listViews(idx1).Name = "lv" & Category Then
                For idx2 = 0 To frmMain.listViews(idx1).Items.Count - 1
                    If tboxTitle.Text = frmMain.listViews(idx1).Items(idx2).Text Then
                        Return False
                    End If
                Next
                Exit For
            End If
        Next
        Return True

    End Function

    ''' <summary>
    ''' Returns False when a row in this category has newTitle and a sixth column other than
    ''' category\name built from filePath, so a row whose key equals that name is not counted.
    ''' Example: in category Work with filePath ending in abc.dmt, a same-titled row keyed Work\abc
    ''' is skipped.
    ''' </summary>
    Private Function checkTitle(ByVal newTitle As String, ByVal filePath As String) As Boolean
        ' 現入力タイトルが現分類内で重複しているかを調べる
        ' 同じ分類内にある => fileNameと自分のファイルパスが異なっていれば重複とみなす
        Dim idx As Integer
        Dim wlv As ListView = Nothing
        Dim wFPath As String

        'Category 内のlistViewを取得
        For idx = 0 To frmMain.listViews.Count - 1
            If frmMain.listViews(idx).Name = "lv" & Category Then
                wlv = frmMain.listViews(idx)
                Exit For
            End If
        Next

        For idx = 0 To wlv.Items.Count - 1
            wFPath = Category & "\" & System.IO.Path.GetFileNameWithoutExtension(filePath)
            ' category内にタイトルが同じファイルが存在し，それが自分自身でない場合は重複
            If wlv.Items(idx).Text = newTitle And Not wlv.Items(idx).SubItems(5).Text = wFPath Then
                Return False
            End If
        Next

        Return True

    End Function
    ''' <summary>
    ''' Finds a title not present in this memo's category list. If the title contains no "(", the
    ''' first clash appends "(2)" and later clashes replace everything after the first "(" with the
    ''' next number. For example, "新規タイトル" becomes "新規タイトル(2)" and then "新規タイトル(3)". A title already
    ''' containing "(" starts counting at 1.
    ''' </summary>
    Private Function getNewTitle(ByVal sTitle As String) As String
        Dim find As Boolean
        Dim pt As Integer
        Dim idx As Integer
        Dim wNum As Integer
        Dim newTitle As String

        newTitle = sTitle
        For idx = 0 To frmMain.listViews.Count - 1
            If frmMain.listViews(idx).Name = "lv" & Category Then
                Exit For
            End If
        Next
        If idx = frmMain.listViews.Count Then Return newTitle ' the category was deleted while the memo was open

        ' Each pass rescans the whole list, and find is cleared at the end of every pass, so the
        ' loop stops at the first candidate that no row carries.
        Do While True
            For pt = 0 To frmMain.listViews(idx).Items.Count - 1
                If frmMain.listViews(idx).Items(pt).Text = newTitle Then
                    find = True
                    Exit For
                End If
            Next
            If find = True Then
                pt = InStr(newTitle, "(")
                If pt = 0 Then
                    wNum = 2
                    newTitle = newTitle & "(" & wNum & ")"
                Else
                    wNum += 1
                    ' Mid keeps everything up to and including the first "(". For "Memo(2)", pt is
                    ' 5, so the result is "Memo(" plus the new number and ")".
                    newTitle = Mid(newTitle, 1, pt) & wNum & ")"
                End If
            Else
                Exit Do
            End If
            find = False
        Loop

        getNewTitle = newTitle

    End Function

    'フォントの設定
    Private Sub menuSetString_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                                                                        Handles cmenuFont.Click, 
                                                                        menutSelectionFont.Click,
                                                                        tsbtnSelectionFont.Click

        '選択文字の有無チェック
        If rtboxContents.SelectedText.Length = 0 Then
            MsgBox("文字列が選択されてません！", MsgBoxStyle.Information, "選択文字列のフォント設定エラー")
            Exit Sub
        End If

        ' Only runs with text selected, otherwise the handler has already warned and stopped.
        ' ShowColor lets the dialog return a colour, which is applied as SelectionColor together
        ' with the chosen font.
        FontDialog1.ShowColor = True
        FontDialog1.ShowEffects = True
        FontDialog1.Font = rtboxContents.SelectionFont

        If FontDialog1.ShowDialog() = DialogResult.OK Then
            rtboxContents.SelectionFont = FontDialog1.Font
            rtboxContents.SelectionColor = FontDialog1.Color
            rtboxContents.Modified = True ' Mono's RichTextBox sets it on no format change

        End If
    End Sub

    '全体のフォント設定
    Private Sub menuFontAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuFontAll.Click
        ' After the user confirms, the chosen font replaces the whole box's Font, which is why the
        ' warning says range fonts revert. wDialog has no declared type, so its members are bound
        ' at run time; it is created and disposed on each use.
        Dim wDialog


        If MsgBox("文字範囲で設定されていたフォントが初期値に戻されます。" & vbCrLf & vbCrLf & "宜しいですか？", _
                  MsgBoxStyle.Exclamation + MsgBoxStyle.OkCancel) _
                  = MsgBoxResult.Ok Then

            wDialog = New System.Windows.Forms.FontDialog
            wDialog.ShowColor = False
            wDialog.font = rtboxContents.Font

            If wDialog.ShowDialog = System.Windows.Forms.DialogResult.OK Then
                rtboxContents.Font = wDialog.Font
                rtboxContents.Modified = True ' Mono's RichTextBox sets it on no format change
            End If
            wDialog.dispose()
        End If

    End Sub

    ''' <summary>
    ''' Opens frmEditTag with the current tags. When it reports done, the handler takes its tags and
    ''' merges any not yet known into the shared AllTags list.
    ''' </summary>
    Private Sub menuEditTags_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuEditTags.Click, 
                                                                                                        tsbtnEditTags.Click
        Dim frm As frmEditTag
        Dim wList() As String
        Dim wData As String
        Dim wAllTags() As String
        Dim wTag As String
        Dim find As Boolean

        frm = New frmEditTag()
        frm.Tags = Tags
        frm.ShowDialog()
        If frm.done = True Then
            Tags = frm.Tags
            Me.comboxTags.Text = Tags
            wList = Split(Tags, " ")

            wAllTags = Split(AllTags, " ")

            ' Each edited tag missing from AllTags is appended after a space, or set alone when
            ' AllTags is empty. Example: AllTags "a b" and tags "b c" give "a b c".
            For Each wData In wList
                For Each wTag In wAllTags
                    If wData = wTag Then
                        find = True
                        Exit For
                    End If
                Next
                If find = False Then
                    If AllTags = "" Then
                        AllTags = wData
                    Else
                        AllTags = AllTags & " " & wData
                    End If
                End If
                ' find is cleared after each tag so that one match does not carry over to the next
                ' tag.
                find = False
            Next
        End If
        frm.Dispose()
    End Sub

    ''' <summary>
    ''' Inserts a single dropped file. An image goes in through the clipboard as a bitmap; a .txt,
    ''' .htm or .html file goes in as text read in the EncNameIn encoding. Other extensions insert
    ''' nothing.
    ''' </summary>
    Private Sub rtboxContents_DragDrop(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles rtboxContents.DragDrop
        'ドロップされたデータがファイルでない場合は何もしない
        If Not (e.Data.GetDataPresent(DataFormats.FileDrop)) Then
            Exit Sub
        End If
        Dim s() As String
        Dim idx As Integer
        Dim extent As String
        Dim img As Image
        Dim fta As DataFormats.Format
        Dim sr As IO.StreamReader

        s = CType(e.Data.GetData(DataFormats.FileDrop, False), String())
        ' The array holds one path per dropped item; anything but exactly one is refused.
        If s.Length <> 1 Then
            ' 0 個　または　１個以上
            MsgBox("ドラッグ＆ドロップするファイルを１つにしてください。", MsgBoxStyle.Critical)
            Exit Sub
        End If

        ' The extension runs from the last dot to the end and is uppercased with the dot, so
        ' "photo.Png" gives ".PNG".
        idx = InStrRev(s(0), ".")
        If idx > 0 Then
            extent = UCase(Mid(s(0), idx))
        Else
            MsgBox("ファイル拡張子が見つかりません。", MsgBoxStyle.Critical, "ファイルのドロップ")
            Exit Sub
        End If

        ' The clipboard is cleared for every file that passes the checks, so a drop replaces what
        ' the user had copied, even for an extension that inserts nothing.
        Clipboard.Clear()
        Select Case extent
            Case ".JPG", ".PNG", ".GIF", ".BMP"
                'データはイメージの場合

                Using fileImg As New Bitmap(s(0)) ' a copy goes on, so the file is not held open
                    img = New Bitmap(fileImg)
                End Using
                Clipboard.Clear()
                Clipboard.SetImage(img)
                fta = DataFormats.GetFormat(DataFormats.Bitmap)
                ' CanPaste checks the Bitmap format before it is pasted at the caret.
                If rtboxContents.CanPaste(fta) Then
                    rtboxContents.Paste(fta)
                Else
                    MsgBox("イメージのドロップはできませんでした！", MsgBoxStyle.Information)
                End If
            Case ".TXT", ".HTM", ".HTML"
                sr = New IO.StreamReader(s(0), System.Text.Encoding.GetEncoding(SettingData.EncNameIn))
                ' Assigning SelectedText inserts the file's characters as plain text, so HTML tags
                ' appear literally.
                rtboxContents.SelectedText = sr.ReadToEnd

                sr.Close()

            Case Else

        End Select

        ' The undo and redo buttons are refreshed after whichever insert ran.
        UnReDo_Enable()

    End Sub

    ''' <summary>
    ''' File drops switch EnableAutoDragDrop off so the DragDrop handler inserts them; any other
    ''' data switches it back on for the box's built-in drag handling.
    ''' </summary>
    Private Sub rtboxContents_DragEnter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles rtboxContents.DragEnter
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            Me.rtboxContents.EnableAutoDragDrop = False
            e.Effect = DragDropEffects.All

        Else
            Me.rtboxContents.EnableAutoDragDrop = True
        End If

    End Sub

    ''' <summary>
    ''' Tab inserts IndentTabNum spaces when IndentSpace is set, Ctrl+V goes through PasteRichText,
    ''' and Return with AutoIndent carries the current line's leading whitespace to the new line.
    ''' SuppressKeyPress stops the box from handling a key again once it is handled here.
    ''' </summary>
    Private Sub rtboxContents_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles rtboxContents.KeyDown
        Dim idx As Integer
        Dim wLine As String

        If e.KeyData.Equals(System.Windows.Forms.Keys.Tab) And SettingData.IndentSpace = True Then
            rtboxContents.SelectedText = New String(" "c, SettingData.IndentTabNum)
            e.SuppressKeyPress = True
        ElseIf e.KeyData = (Keys.Control Or Keys.V) Then
            PasteRichText(rtboxContents) ' Mono's own Ctrl+V would throw where PasteRichText does not
            e.SuppressKeyPress = True
        ElseIf e.KeyData.Equals(System.Windows.Forms.Keys.Return) And SettingData.AutoIndent Then
            ' Any exception is swallowed before SuppressKeyPress is set, so the box then handles
            ' Return itself.
            Try

                ' GetLineFromCharIndex gives the caret's line, and Lines(idx) gives its full text,
                ' including any part after the caret.
                idx = rtboxContents.GetLineFromCharIndex(rtboxContents.SelectionStart)
                wLine = rtboxContents.Lines(idx) '( 改行した時点で，それより上の行）
                ' If wLine holds an LF, only the part after the last LF is kept when the caret is
                ' at the end of the text; elsewhere, the part before the last LF is kept, trimmed
                ' to what follows any earlier LF. With no LF, idx stays 0 and the whole line is
                ' used.
                If rtboxContents.SelectionStart = rtboxContents.TextLength Then

                    '1.現在の行で最後に押下された部分より前の行で，先頭に来る改行記号位置を求める．
                    idx = InStrRev(wLine, vbLf)
                    If idx > 0 Then
                        wLine = Mid(wLine, idx + 1)
                    End If

                Else
                    idx = InStrRev(wLine, vbLf)
                    If idx > 0 Then
                        wLine = Mid(wLine, 1, idx - 1)

                        idx = InStrRev(wLine, vbLf)
                    End If

                    If idx > 0 Then
                        wLine = Mid(wLine, idx + 1)
                    End If

                End If

                '行の先頭が連続する空白部分をしらべて, 全てスペースだったら展開区間としてリターンする
                wLine = getHeader(wLine)
                ' Example: for the line "    item" the header is four spaces, so Return inserts an
                ' LF followed by four spaces and the caret lands after them.
                rtboxContents.SelectedText = vbLf & wLine
                e.SuppressKeyPress = True
            Catch

            End Try
        End If
        ' Runs after every key, so the undo and redo buttons follow typing.
        UnReDo_Enable()

    End Sub

    ''' <summary>
    ''' Returns the run of half-width spaces, full-width spaces and tabs at the start of sData. A
    ''' tab then a space before "x" gives those two characters, and a line made only of such
    ''' characters comes back whole.
    ''' </summary>
    Private Function getHeader(ByVal sData As String) As String
        Dim idx As Integer
        If sData = "" Then
                Return ""
        End If

        For idx = 1 To sData.Length
                If Not (Mid(sData, idx, 1) = " ") And
                    Not (Mid(sData, idx, 1) = "　") And
                    Not (Mid(sData, idx, 1) = vbTab) Then
                    Return Mid(sData, 1, idx - 1)
                End If
            Next

        Return sData

    End Function

    Private Sub rtboxContents_LinkClicked(ByVal sender As Object, _
                     ByVal e As System.Windows.Forms.LinkClickedEventArgs) _
                                          Handles rtboxContents.LinkClicked
        Dim idx As Integer

        Try
            idx = InStr(e.LinkText, "file:///")
            If idx > 0 Then
                Dim s As String = Uri.UnescapeDataString(Mid(e.LinkText, idx + 8))

                OpenWithDesktop(s)
            Else
                OpenWithDesktop(e.LinkText)
            End If
        Catch ex As Exception
            MsgBox("ハイパーリンク：" & e.LinkText & " が開けません！", MsgBoxStyle.Exclamation, "ハイパーリンクエラー")
        End Try
    End Sub


    ''' <summary>
    ''' Inserts a chosen image at the caret through the clipboard. The dialog starts in the last
    ''' image folder, or in My Pictures when none is saved, and the chosen folder is remembered.
    ''' </summary>
    Private Sub cmenuInsertImage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmenuInsertImage.Click, tsbtnInsertImage.Click, menuInsertImage.Click

        If SettingData.ImageFolder <> "" Then
            OpenFileDialog1.InitialDirectory = SettingData.ImageFolder
        Else
            OpenFileDialog1.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.MyPictures)
        End If

        OpenFileDialog1.FileName = ""
        OpenFileDialog1.Multiselect = False

        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Dim img As Image

            Try
                Using fileImg As New Bitmap(OpenFileDialog1.FileName) ' a copy goes on, so the file is not held open
                    img = New Bitmap(fileImg)
                End Using
            Catch
                ' An unreadable or non-image file ends the handler here, before the clipboard is
                ' touched.
                MsgBox("指定された画像ファイル： """ & OpenFileDialog1.FileName & """が挿入できません！", MsgBoxStyle.Information)
                Exit Sub
            End Try

            ' The image is inserted through the clipboard, so the clipboard's previous contents
            ' are replaced. The clipboard keeps the copy: Mono reads it whenever the clipboard is
            ' asked, so it is not disposed here.
            Clipboard.SetImage(img)
            rtboxContents.Paste()
            SettingData.ImageFolder = IO.Path.GetDirectoryName(OpenFileDialog1.FileName)
            UnReDo_Enable()
        End If

    End Sub
    ''' <summary>
    ''' Mirrors the box's CanUndo and CanRedo onto the menu items and toolbar buttons. It is called
    ''' after edits and returns at once during Load.
    ''' </summary>
    Public Sub UnReDo_Enable()
        If onLoading = True Then
            Exit Sub
        End If
        If rtboxContents.CanUndo = True Then
            menuUnDo.Enabled = True
            tsbtnUndo.Enabled = True
        Else
            menuUnDo.Enabled = False
            tsbtnUndo.Enabled = False
        End If

        If rtboxContents.CanRedo = True Then
            menuReDo.Enabled = True
            tsbtnReDo.Enabled = True
        Else
            menuReDo.Enabled = False
            tsbtnReDo.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Enables the three paste controls only when the clipboard holds text, Unicode text, a bitmap
    ''' or HTML, the same formats menuPaste_Click accepts.
    ''' </summary>
    Public Sub Paste_Enable()
        If onLoading = True Then
            Exit Sub
        End If
        ' クリップボード内のデータオブジェクトを取得する
        Dim data As IDataObject = If(Clipboard.GetDataObject(), New DataObject()) ' Mono gives Nothing for an empty clipboard
        ' Or evaluates all four format checks, and any True enables paste.
        If data.GetDataPresent(DataFormats.Text) _
         Or data.GetDataPresent(DataFormats.UnicodeText) _
         Or data.GetDataPresent(DataFormats.Bitmap) _
         Or data.GetDataPresent(DataFormats.Html) Then
            menuPaste.Enabled = True
            cmenuPaste.Enabled = True
            tsbtnPaste.Enabled = True
        Else
            menuPaste.Enabled = False
            cmenuPaste.Enabled = False
            tsbtnPaste.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Copies the whole RTF to the clipboard as text, then writes a fixed RTF block at the start of
    ''' the text.
    ''' </summary>
    Private Sub tsbtnTest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim s As String

        s = Me.rtboxContents.Rtf
        Clipboard.Clear()
        Clipboard.SetText(s)


        rtboxContents.SelectionStart = 0
        s = rtboxContents.SelectedRtf

        ' Writes a fixed RTF block at the start of the text.
        rtboxContents.SelectedRtf = "{\rtf1\ansi\ansicpg932\deff0\deflang1033\deflangfe1041" & _
            "{\fonttbl{\f0\fswiss\fcharset0 Arial;}" & _
            "{\f1\fnil\fcharset128 MS UI Gothic;}}" & _
            "\viewkind4\uc1\pard\lang1041\f0\fs18" & _
            "{\info {\title TitleTitle }}" & _
            "\par\par\f1\par}"

        s = rtboxContents.Rtf
        rtboxContents.SelectionStart = 0
        s = rtboxContents.SelectedRtf

    End Sub

    ''' <summary>
    ''' Copy fills the clipboard, so the paste controls are re-checked right after.
    ''' </summary>
    Private Sub menuCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmenuCopy.Click, 
                                                                                                    menuCopy.Click, 
                                                                                                    tsbtnCopy.Click
        rtboxContents.Copy()
        Paste_Enable()
    End Sub

    ''' <summary>
    ''' Pastes through PasteRichText only when the clipboard holds one of the formats Paste_Enable
    ''' checks; otherwise it shows a message.
    ''' </summary>
    Private Sub menuPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmenuPaste.Click, 
                                                                                                    menuPaste.Click, 
                                                                                                    tsbtnPaste.Click
        ' クリップボード内のデータオブジェクトを取得する
        Dim data As IDataObject = If(Clipboard.GetDataObject(), New DataObject()) ' Mono gives Nothing for an empty clipboard
        If data.GetDataPresent(DataFormats.Text) _
         Or data.GetDataPresent(DataFormats.UnicodeText) _
         Or data.GetDataPresent(DataFormats.Bitmap) _
         Or data.GetDataPresent(DataFormats.Html) Then

            PasteRichText(rtboxContents)
            UnReDo_Enable()
        Else
            MsgBox("貼付けできるデータがありません！", MsgBoxStyle.Information, "貼付けエラー")
        End If
    End Sub

    ''' <summary>
    ''' Only one search window may be open, as OnSearchWin reports. The new frmSearch gets this box
    ''' as its target and is shown non-modal, owned by this form and kept on top.
    ''' </summary>
    Private Sub menuSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuSearch.Click, tsbtnSearch.Click

        If OnSearchWin Then
            MsgBox("検索ウィンドウは複数同時に開けません！" & vbCrLf & _
                    "先に開いている""検索ウィンドウ""を閉じてください！", _
                        MsgBoxStyle.Information)
            Exit Sub
        End If

        Dim frm As frmSearch
        frm = New frmSearch()
        '検索対象RichTextBoxを渡す
        frm.rtboxContents = rtboxContents
        frm.StartPosition = FormStartPosition.CenterScreen
        frm.TopMost = True
        frm.Show(Me)
    End Sub

    ''' <summary>
    ''' The replace window follows the same pattern with frmReplace, but is shown without an owner.
    ''' </summary>
    Private Sub menuReplace_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuReplace.Click, tsbtnReplace.Click
        If OnReplaceWin Then
            MsgBox("置換ウィンドウは複数同時に開けません！" & vbCrLf & _
                    "先に開いている""置換ウィンドウ""を閉じてください！", _
                        MsgBoxStyle.Information)
            Exit Sub
        End If

        Dim frm As frmReplace
        frm = New frmReplace()
        'Replace対象RichTextBoxを渡す
        frm.rtboxContents = rtboxContents
        frm.StartPosition = FormStartPosition.CenterScreen
        frm.TopMost = True
        frm.Show()
        UnReDo_Enable()
    End Sub

    ''' <summary>
    ''' Undo and redo each refresh both buttons, since one can enable the other.
    ''' </summary>
    Private Sub tsbtnUndo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuUnDo.Click, 
                                                                                                    tsbtnUndo.Click
        rtboxContents.Undo()
        UnReDo_Enable()

    End Sub

    Private Sub tsbtnRedo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuReDo.Click, 
                                                                                                    tsbtnReDo.Click
        rtboxContents.Redo()
        UnReDo_Enable()

    End Sub

    ''' <summary>
    ''' Inserts the current time formatted with the DateFormat entry chosen by MemoOptDateFormatNum,
    ''' replacing any selection.
    ''' </summary>
    Private Sub cmenuInsertDate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbtnInsertDate.Click, 
                                                                                                          menuInsertDate.Click, 
                                                                                                          cmenuInsertDate.Click
        rtboxContents.SelectedText = Format(Now, DateFormat(SettingData.MemoOptDateFormatNum))
        UnReDo_Enable()

    End Sub

    ''' <summary>
    ''' The two template commands differ only in which setting string they pass to InsertTemplate.
    ''' </summary>
    Private Sub tsbtnInsertTemplate1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                             Handles cmenuInsertTemplate1.Click, 
                                tsbtnInsertTemplate1.Click, 
                                menuInsertTemplate1.Click

        InsertTemplate(SettingData.MemoOptTemplate1)
    End Sub

    Private Sub tsbtnInsertTemplate2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                             Handles cmenuInsertTemplate2.Click,
                                tsbtnInsertTemplate2.Click,
                                menuInsertTemplate2.Click

        InsertTemplate(SettingData.MemoOptTemplate2)
    End Sub

    ''' <summary>
    ''' Inserts a template whose lines are separated by "$$", replacing "$Date" in each line with
    ''' the current date. With AutoIndent on and the caret at the end of a line made only of
    ''' whitespace, each template line after the first gets that whitespace in front, so the block
    ''' lines up.
    ''' </summary>
    Private Sub InsertTemplate(ByVal sTemplate As String)
        Dim wTemp() As String
        Dim wLine As String
        Dim idx As Integer
        Dim idx1 As Integer
        Dim fst As Integer
        Dim pt As Integer
        Dim find As Boolean
        Dim sRepDate As String
        Dim s As String

        s = ""
        ' Example: "A$$B" is joined as "A" CRLF "B" CRLF and the last CRLF is cut, leaving two
        ' lines; an empty template stays empty and nothing is inserted.
        wTemp = Split(sTemplate, "$$")
        sTemplate = ""
        For Each wLine In wTemp
            sTemplate &= wLine & vbCrLf
        Next

        sTemplate = Mid(sTemplate, 1, sTemplate.Length - 2)
        If sTemplate = "" Then
            Exit Sub
        End If
        ' An empty box gets no indent handling.
        If Me.rtboxContents.TextLength <> 0 Then
            idx = Me.rtboxContents.GetLineFromCharIndex(rtboxContents.SelectionStart)
            wLine = Me.rtboxContents.Lines(idx) '( 挿入を始めた行）

            'タグの実行で呼ばれる場合は，現在の行が先頭から挿入部分まで空白の場合は，
            'その挿入を始めた行の先頭までの文字（空白等の文字列）をテンプレートの先頭に追加する
            If SettingData.AutoIndent Then

                If idx = 0 Then
                    ' 0行目の場合，上記で取得した位置に +1 すれば下の行と同じ数え方になる
                    If rtboxContents.SelectionStart = 0 Then
                        ' ０行目の先頭にいる場合 何もしない(そのまま挿入実行）
                        GoTo INSERTPROC
                    Else
                        fst = rtboxContents.SelectionStart + 1
                    End If
                Else
                    If wLine = "" Then
                        GoTo INSERTPROC  '' 何もしないでスルー（タグ実行を開始した行が空文字列）
                    End If
                    '   ０行目ではない => 前の部分において先頭から始まっている文字数が含まれている( vbLf + スペースの数 ）
                    idx1 = rtboxContents.GetFirstCharIndexOfCurrentLine()
                    '行の先頭からカーソルまでに文字列(まだタグ文字が挿入されていないため)に一致している部分の文字数を返す
                    fst = rtboxContents.SelectionStart - idx1 + 1
                End If
                '行の先頭から挿入位置までSPACEだけで構成されている場合．その行はスペースのみの行とみなし,
                '挿入部分の行の長さが挿入位置と同じ => 挿入部分より後に文字列は存在しない（それに続く改行コードだけの行とならない）
                ' wLine = 変更タグの実行で呼ばれるときは，現在の行の長さ（タグ文字列を含まない）(差し替えの部分）
                If wLine.Length Then
                    ' wLine.Length above acts as a Boolean, true for any non-zero length. This
                    ' test passes when no character lies past position fst, that is, the caret is
                    ' at the end of the line or on its last character. Example: for a line of four
                    ' spaces with the caret at column 4, fst is 5, Mid from 6 is empty, and s
                    ' becomes the four spaces.
                    If Mid(wLine, fst + 1).Length <= 0 Then
                        '挿入部分より後には文字列は存在しない

                        For idx1 = 1 To wLine.Length
                            '調査部分の位置にいる文字が空白以外の文字であればFalse
                            If Not (Mid(wLine, idx1, 1) = " ") And
                                Not (Mid(wLine, idx1, 1) = "　") And
                                Not (Mid(wLine, idx1, 1) = vbTab) Then
                                ' Any non-whitespace character anywhere in the line skips the
                                ' indent and jumps straight to insertion.
                                GoTo INSERTPROC
                            End If
                        Next
                        find = True '行の頭に空白以外の文字がない場合は挿入部分の前に含まれる空白数を求める
                        s = Mid(wLine, 1, fst - 1)
                    End If
                End If

            End If
        End If
INSERTPROC:

        wTemp = Split(sTemplate, vbCrLf)

        For idx = 0 To wTemp.Count - 1

            ' Only the first "$Date" in a line is replaced, and pt + 5 skips its five characters.
            ' Example: "Due $Date!" becomes "Due " plus the date and "!".
            pt = InStr(wTemp(idx), "$Date")

            If pt > 0 Then
                sRepDate = Format(Now, DateFormat(SettingData.MemoOptDateFormatNum))
                wTemp(idx) = Mid(wTemp(idx), 1, pt - 1) & sRepDate & _
                             Mid(wTemp(idx), pt + 5)
            End If

            ' The first line goes in as is, after the whitespace already there. The last line gets
            ' no CRLF, so the caret ends on the last template line.
            If idx = 0 Then
                rtboxContents.SelectedText = wTemp(idx) & vbCrLf
            Else
                If find = True Then
                    '追加された文字列を調査した結果，空白等の文字のみ且つ，続く文字は挿入部分の前に存在していたため
                    If idx = wTemp.Count - 1 Then
                        rtboxContents.SelectedText = s & wTemp(idx)

                    Else
                        rtboxContents.SelectedText = s & wTemp(idx) & vbCrLf

                    End If
                Else
                    If idx = wTemp.Count - 1 Then
                        rtboxContents.SelectedText = wTemp(idx)

                    Else
                        rtboxContents.SelectedText = wTemp(idx) & vbCrLf

                    End If

                End If

            End If
        Next

   
        UnReDo_Enable()

    End Sub

    ''' <summary>
    ''' Keeps Tags in step when a tag is picked from the list; typed text is copied to Tags at
    ''' close.
    ''' </summary>
    Private Sub comboxTags_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles comboxTags.SelectedIndexChanged
        Me.Tags = Me.comboxTags.Text
    End Sub

    ''' <summary>
    ''' Polls every 500 ms. When the main window is closing, a new memo first gets a title unused in
    ''' its category's list, then the window closes. If FormClosing cancels, the next tick tries
    ''' again.
    ''' </summary>
    Private Sub WatchClosing_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WatchClosing.Tick

        If mainClosing = True Then
            If Me.Create = True Then
                ' Whatever title the user typed is replaced by the fixed default title, numbered
                ' if needed.
                tboxTitle.Text = getNewTitle("新規タイトル")
                Me.Close()
            Else
                Me.Close()
            End If
        End If
    End Sub

    '指定された文字列が表示される幅と高さを返す
    Private Function StringArea(str As String, ByVal myFont As Font) As SizeF
        'Graphicsの作成
        Dim g As Graphics = Me.CreateGraphics()


        ' MeasureString gives the size of str in myFont, in pixels of this form's Graphics.
        Return g.MeasureString(str, myFont)

    End Function

    ''' <summary>
    ''' Adds files chosen in a multi-select dialog to the memo's .zip through AddCompZip and lists
    ''' them. A first returned entry containing "Error" is treated as a failure message and shown
    ''' instead.
    ''' </summary>
    Private Sub menuAddFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuAttachFiles.Click
        Dim dig
        Dim rFiles() As String
        Dim wf() As String

        dig = New OpenFileDialog
        If SettingData.AddFileFolder <> "" Then
            dig.InitialDirectory = SettingData.AddFileFolder
        Else
            dig.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
        End If

        dig.FileName = ""
        dig.Multiselect = True

        If dig.ShowDialog = System.Windows.Forms.DialogResult.OK Then

            rFiles = dig.FileNames
            wf = AddCompZip(rFiles, Mid(FileName, 1, FileName.Length - 4) & ".zip")
            If InStr(wf(0), "Error") <> 0 Then
                MsgBox(wf(0), MsgBoxStyle.Critical, "添付ファイルの追加エラー")
                dig.Dispose()
                Exit Sub
            End If

            AddLV(lvAttachFiles, wf, False)
            ' The folder of the first chosen file becomes the dialog's next starting folder.
            SettingData.AddFileFolder = IO.Path.GetDirectoryName(dig.FileNames(0))
            lvAttachFiles.Visible = True

            UnReDo_Enable()

        End If
        dig.Dispose()
    End Sub

    ''' <summary>
    ''' File drops on the status strip or the attachments list are accepted as copies and passed to
    ''' FileDrop, which adds them to the memo's .zip.
    ''' </summary>
    Private Sub StatusStrip1_DragEnter(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles StatusStrip1.DragEnter
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.Copy
            StatusStrip1.AllowDrop = True

        End If

    End Sub

    Private Sub StatusStrip1_DragDrop(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles StatusStrip1.DragDrop
        Dim wStr() As String

        wStr = CType(e.Data.GetData(DataFormats.FileDrop, False), String())
        FileDrop(wStr)

    End Sub
    Private Sub lvAttachFiles_DragEnter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lvAttachFiles.DragEnter

        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.Copy
            lvAttachFiles.AllowDrop = True
        End If

    End Sub

    Private Sub lvAttachFiles_DragDrop(ByVal sender As System.Object, _
                                       ByVal e As System.Windows.Forms.DragEventArgs) Handles lvAttachFiles.DragDrop

        Dim wStr() As String

        wStr = CType(e.Data.GetData(DataFormats.FileDrop, False), String())

        FileDrop(wStr)

    End Sub

    ''' <summary>
    ''' Adds dropped paths to the memo's .zip with the same "Error" convention as menuAddFile; an
    ''' empty array does nothing.
    ''' </summary>
    Private Sub FileDrop(ByVal Files As String())
        Dim wrStr() As String
        Dim wFileName As String

        If Files.Length = 0 Then
            Exit Sub
        End If


        wFileName = Mid(FileName, 1, FileName.Length - 4) & ".zip"
        wrStr = AddCompZip(Files, wFileName)


        If InStr(wrStr(0), "Error") <> 0 Then
            MsgBox(wrStr(0), MsgBoxStyle.Critical, "添付ファイルの追加エラー")
            Exit Sub

        End If

        If Files.Count > 0 Then
            AddLV(lvAttachFiles, Files, False)
            lvAttachFiles.Visible = True
        End If


    End Sub

    ''' <summary>
    ''' The attachment commands below pass the list and the memo path minus its extension to shared
    ''' helpers; pressing Delete in the list runs the same delete as the menu.
    ''' </summary>
    Private Sub cmenuSaveAsAF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuSaveAttachedFile.Click
        saveAttachedFile(lvAttachFiles, Mid(FileName, 1, FileName.Length - 4))

    End Sub

    Private Sub lvAttachFiles_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuOpenAttachedFile.Click, lvAttachFiles.DoubleClick
        OpenAttachedFile(lvAttachFiles, Mid(FileName, 1, FileName.Length - 4))
    End Sub

    Private Sub cmenuDeleteAF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuDelAttachedFile.Click
        DeleteAF(lvAttachFiles, Mid(FileName, 1, FileName.Length - 4))
    End Sub

    Private Sub lvAttachFiles_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lvAttachFiles.KeyUp
        If e.KeyData = Keys.Delete Then
            DeleteAF(lvAttachFiles, Mid(FileName, 1, FileName.Length - 4))
        End If
    End Sub
    Private Sub lvAttachFiles_ItemDrag(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemDragEventArgs) Handles lvAttachFiles.ItemDrag
        AttachedFilesDragDrop(sender, e, Mid(FileName, 1, FileName.Length - 4))

    End Sub

    Private Sub menuInsertFileLink_Click(sender As Object, e As System.EventArgs) Handles menuInsertFileLink.Click
        If SettingData.FileLinkFolder <> "" Then
            OpenFileDialog1.InitialDirectory = SettingData.FileLinkFolder
        Else
            OpenFileDialog1.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
        End If

        OpenFileDialog1.FileName = ""
        OpenFileDialog1.Multiselect = False

        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Dim wUri As Uri

            ' If the Uri constructor rejects the path, a message is shown and the saved link
            ' folder is left unchanged.
            Try
                wUri = New Uri(OpenFileDialog1.FileName)
                rtboxContents.SelectedText = System.IO.Path.GetFileName(OpenFileDialog1.FileName) & "："
                rtboxContents.SelectedText = wUri.AbsoluteUri

            Catch
                MsgBox("指定されたファイル： """ & OpenFileDialog1.FileName & """ のリンクが挿入できません！！", MsgBoxStyle.Information)
                Exit Sub
            End Try
            SettingData.FileLinkFolder = IO.Path.GetDirectoryName(OpenFileDialog1.FileName)
            UnReDo_Enable()
        End If

    End Sub

    ''' <summary>
    ''' Appends another memo of this category, chosen in frmAppendMemo, to the end of this one:
    ''' first two line breaks, then that memo's file read as text and inserted as RTF. An empty
    ''' filePath means nothing was chosen.
    ''' </summary>
    Private Sub menuApendMemo_Click(sender As System.Object, e As System.EventArgs) Handles menuApendMemo.Click
        Dim dig As frmAppendMemo
        Dim wMemo As String
        Dim sr As System.IO.StreamReader

        dig = New frmAppendMemo()
        dig.Categ = Category
        dig.ShowDialog()
        If dig.filePath <> "" Then
            ' dig.filePath is relative to DataFolder and has no extension, so .dmt is added here.
            sr = New System.IO.StreamReader(SettingData.DataFolder & "\" & dig.filePath & ".dmt", System.Text.Encoding.GetEncoding(SettingData.EncNameIn))

            wMemo = sr.ReadToEnd
            sr.Close()

            ' The caret is moved to the end before each insert, so both inserts land after the
            ' existing text.
            rtboxContents.SelectionStart = rtboxContents.TextLength
            rtboxContents.SelectedText = vbCrLf & vbCrLf
            rtboxContents.SelectionStart = rtboxContents.TextLength
            rtboxContents.SelectedRtf = wMemo
        End If
        dig.Dispose()

    End Sub

    ''' <summary>
    ''' Toggles staying on top and keeps the toolbar button's and menu item's checks in step.
    ''' </summary>
    Private Sub tsbtnTopMost_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuTopMost.Click, tsbtnTopMost.Click

        If Me.TopMost Then
            Me.tsbtnTopMost.Checked = False
            Me.menuTopMost.Checked = False
            Me.TopMost = False
        Else
            Me.tsbtnTopMost.Checked = True
            Me.menuTopMost.Checked = True
            Me.TopMost = True
        End If

    End Sub


End Class
