''' <summary>The memo editor (frmNewMemo) and its commands, opened from the main window as a user opens it.</summary>
Public Class EditorTests
    Private Shared Function OpenMemo(ByVal main As frmMain, ByVal title As String) As frmNewMemo
        ' The selection is cleared first so that only the wanted memo is selected when Open runs.
        main.listViews(0).SelectedItems.Clear()
        main.listViews(0).Items.Cast(Of ListViewItem).First(Function(i) i.Text = title).Selected = True
        main.menuOpenMemo.PerformClick()
        Pump(200)
        ' The editor just opened is the last frmNewMemo in OpenForms.
        Return Application.OpenForms.OfType(Of frmNewMemo)().Last()
    End Function

    Private Shared Function Rtb(ByVal ed As frmNewMemo) As RichTextBox
        ' The search is recursive because the editor box sits inside the form's containers.
        Return CType(ed.Controls.Find("rtboxContents", True)(0), RichTextBox)
    End Function

    ''' <summary>A key as the message loop hands it on: PreProcessMessage, then WM_KEYDOWN and WM_CHAR.</summary>
    Private Shared Sub Press(ByVal c As Control, ByVal k As Keys, ByVal ch As Char)
        ' WndProc is protected, so it is reached through reflection; Invoke on this virtual method
        ' runs the control's own override.
        Dim wndProc = GetType(Control).GetMethod("WndProc", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        For Each m As Message In {Message.Create(c.Handle, &H100, New IntPtr(k), IntPtr.Zero), Message.Create(c.Handle, &H102, New IntPtr(AscW(ch)), IntPtr.Zero)}
            ' Each message goes to PreProcessMessage first and reaches WndProc only if that does
            ' not handle it, so key handling in either place is exercised.
            If Not c.PreProcessMessage(m) Then wndProc.Invoke(c, {m})
        Next
    End Sub

    ' Runs action; each of Mono's common dialogs (file, font) that it shows is handed once to answer.
    Private Shared Sub AnsweringDialog(ByVal answer As Action(Of Form), ByVal action As Action)
        ' answered keeps each dialog from being handed over again on later ticks while it is still
        ' open.
        Dim answered As New List(Of Form)
        ' A Windows Forms Timer ticks on the UI thread, and its ticks still run while action waits
        ' in a modal dialog's message loop.
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick, Sub()
                                   ' ToArray takes a snapshot, because answer closes forms and so
                                   ' changes OpenForms during the loop.
                                   For Each dlg As Form In Application.OpenForms.Cast(Of Form).Where(Function(f) f.GetType().Name = "DialogForm" AndAlso f.Visible AndAlso Not answered.Contains(f)).ToArray()
                                       answered.Add(dlg)
                                       answer(dlg)
                                   Next
                               End Sub
        timer.Start()
        Try
            action()
        Finally
            ' Disposing stops the timer even if action throws.
            timer.Dispose()
        End Try
    End Sub

    ' Types fileName into a file dialog and clicks Open (or Save).
    Private Shared Function FileAnswer(ByVal fileName As String) As Action(Of Form)
        Return Sub(dlg)
                   ' The DropDown-style combo is the file-name box; the button is found by its
                   ' English caption, Open or Save.
                   dlg.Controls.OfType(Of ComboBox).First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = fileName
                   dlg.Controls.OfType(Of Button).First(Function(b) b.Text = "Open" OrElse b.Text = "Save").PerformClick()
               End Sub
    End Function

    ' Picks size 14 (and green where the dialog shows colours) in a font dialog and clicks OK.
    Private Shared Sub FontAnswer(ByVal dlg As Form)
        ' The size list is the ListBox that contains "14", which is selected by its index.
        Dim sizes As ListBox = dlg.Controls.OfType(Of ListBox).First(Function(l) l.Items.Cast(Of Object).Any(Function(i) i.ToString() = "14"))
        sizes.SelectedIndex = sizes.Items.Cast(Of Object).Select(Function(i) i.ToString()).ToList().IndexOf("14")
        For Each box As Control In dlg.Controls
            ' The colour combos sit one container down and are found by type name; only visible
            ' ones are set, and index 2 must be green for the colour assert in
            ' FontOfSelectionAndOfAll.
            For Each colors As ComboBox In box.Controls.OfType(Of ComboBox).Where(Function(c) c.Visible AndAlso c.GetType().Name = "ColorComboBox")
                colors.SelectedIndex = 2
            Next
        Next
        dlg.Controls.OfType(Of Button).First(Function(b) b.Text = "OK").PerformClick()
    End Sub

    Private Shared Sub Drop(ByVal c As Control, ByVal ParamArray files() As String)
        ' One DragEventArgs carrying the file list is used for both calls, so the drop handler
        ' sees whatever effect the enter handler set.
        Dim e As New DragEventArgs(New DataObject(DataFormats.FileDrop, files), 0, 0, 0, DragDropEffects.All, DragDropEffects.None)
        For Each name As String In {"OnDragEnter", "OnDragDrop"}
            ' GetMethod on the runtime type with NonPublic finds the inherited protected handlers,
            ' which are called in the order a real drag delivers them.
            c.GetType().GetMethod(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(c, {e})
        Next
    End Sub

    Private Shared Function SetLines(ByVal ed As frmNewMemo) As String()
        ' A memo's settings live beside its body in a .set file with the same name.
        Return File.ReadAllLines(Path.ChangeExtension(ed.FileName, ".set"))
    End Function

    <Fact>
    Public Sub EditAndSaveOnClose()
        ' Category 仕事 holds 会議 with body "議事録です" and 予定 with body "next".
        Dim folder As String = NewDataFolder("仕事\会議|議事録です", "仕事\予定|next")
        ' 予定's body is replaced by hand-written RTF, which the repeated edits at the end of this
        ' test must survive.
        File.WriteAllText(Path.Combine(folder, "仕事", "20261215000002.dmt"), "{\rtf1\ansi next\par}") ' as another program writes it
        Dim main As frmMain = StartMain(folder)
        Try
            ' With MemoOptLastPos on, the caret position and the window size are saved in the .set
            ' and restored on opening.
            SettingData.MemoOptLastPos = True
            Dim ed As frmNewMemo = OpenMemo(main, "会議")
            ' Only the title, tags, caret and size change before closing, so the body file is
            ' expected to stay byte for byte the same.
            Dim rtf As String = File.ReadAllText(ed.FileName)
            ed.tboxTitle.Text = "会議2"
            ed.comboxTags.Text = "社内 定例"
            ' A caret at 3 with nothing selected is saved as EditPos=3.
            Rtb(ed).Select(3, 0)
            ed.Size = New Size(640, 420)
            ed.menuExit.PerformClick()
            Pump(100)
            Assert.Equal(rtf, File.ReadAllText(ed.FileName))
            ' The first five .set lines must come in this order.
            Assert.Equal({"Title=会議2", "Tags=社内 定例", "EditPos=3", "Width=640", "Height=420"}, SetLines(ed).Take(5))

            ' The memo is reopened by its new title, and the caret and size come back from the
            ' .set.
            ed = OpenMemo(main, "会議2")
            Assert.Equal(3, Rtb(ed).SelectionStart)
            Assert.Equal(New Size(640, 420), ed.Size)
            Rtb(ed).SelectedText = "++"
            ed.tboxTitle.Text = "予定"
            Messages.Clear()
            ' A title already used in the same category blocks the close: the message box is shown
            ' and the editor stays open.
            Answering(DialogResult.OK, Sub() ed.Close())
            Assert.Equal({"現分類内で、タイトルが重複しています。変更してください。"}, Messages)
            Assert.True(ed.Visible)
            ed.tboxTitle.Text = "会議3"
            ' a save that fails (its folder is gone) keeps the window and its edits
            Directory.Move(Path.Combine(folder, "仕事"), folder & "x")
            Answering(DialogResult.OK, Sub() ed.Close())
            Assert.True(ed.Visible)
            Directory.Move(folder & "x", Path.Combine(folder, "仕事"))
            ed.Close()
            Pump(100)
            Dim saved As New RichTextBox
            saved.LoadFile(ed.FileName)
            ' "++" was inserted at 3, between "議事録" and "です"; TrimEnd drops the final line break.
            Assert.Equal("議事録++です", saved.Text.TrimEnd())
            ' edited and closed again and again, a memo keeps its lines
            For Each memo As String In {"会議3", "会議3", "予定", "予定"}
                ed = OpenMemo(main, memo)
                Dim shown As String = Rtb(ed).Text
                Rtb(ed).Select(0, 0)
                Rtb(ed).SelectedText = "+"
                ed.Close()
                Pump(100)
                ed = OpenMemo(main, memo)
                Assert.Equal("+" & shown, Rtb(ed).Text)
                ed.Close()
                Pump(100)
            Next
        Finally
            CloseMain()
        End Try
    End Sub

    <Fact>
    Public Sub UndoRedoCopyPaste()
        ' The body is "hello world" (11 characters) followed by an empty last line.
        Dim main As frmMain = StartMain(NewDataFolder("c\m|hello world" & vbLf))
        Try
            ' With the clipboard empty, every paste command starts disabled.
            Clipboard.Clear()
            Dim ed As frmNewMemo = OpenMemo(main, "m")
            Dim r As RichTextBox = Rtb(ed)
            Assert.False(ed.tsbtnUndo.Enabled OrElse ed.menuReDo.Enabled OrElse ed.tsbtnPaste.Enabled OrElse ed.cmenuPaste.Enabled)
            ' "hello" is copied, which enables all three paste commands.
            r.Select(0, 5)
            ed.cmenuCopy.PerformClick()
            Assert.True(ed.menuPaste.Enabled AndAlso ed.cmenuPaste.Enabled AndAlso ed.tsbtnPaste.Enabled)
            ' at the end of a line before an empty last line, by the menu with nothing typed after it: kept at close
            r.Select(11, 0)
            ed.menuPaste.PerformClick()
            ed.Close()
            Pump(200)
            ed = OpenMemo(main, "m")
            r = Rtb(ed)
            Assert.Equal("hello worldhello" & vbLf, r.Text)
            ' and by Ctrl+V and by the toolbar; typing goes on after it
            r.Select(16, 0)
            ' OnKeyDown is protected, so Ctrl+V is delivered through reflection and pastes "hello"
            ' at 16, after "hello worldhello"; "!" then ends at 21, so 22 is just after it.
            GetType(Control).GetMethod("OnKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(r, {New KeyEventArgs(Keys.Control Or Keys.V)})
            r.SelectedText = "!"
            r.Select(0, 2)
            ed.menuCopy.PerformClick()
            r.Select(22, 0)
            ' "he" is pasted after "!", then "h" is copied and pasted at 0, which gives "hhello
            ' worldhellohello!he".
            ed.tsbtnPaste.PerformClick()
            r.Select(0, 1)
            ed.tsbtnCopy.PerformClick()
            r.Select(0, 0)
            ed.cmenuPaste.PerformClick()
            Assert.Equal("hhello worldhellohello!he" & vbLf, r.Text)
            Clipboard.Clear()
            Messages.Clear()
            ' With the clipboard empty, the paste command shows a message box.
            Answering(DialogResult.OK, Sub() ed.menuPaste.PerformClick())
            Assert.Equal({"貼付けできるデータがありません！"}, Messages)

            ' Mono's own undo of a paste does nothing and its redo redoes another step: text is checked for the undo only.
            SettingData.MemoOptDateFormatNum = 6
            ed.tsbtnInsertDate.PerformClick()
            Dim today As String = Format(Now, "yyyy/MM/dd")
            Assert.Contains(today, r.Text)
            ' After inserting the date, undo is on and redo is off; undo then enables redo, and
            ' redo enables undo again.
            Assert.True(ed.menuUnDo.Enabled AndAlso ed.tsbtnUndo.Enabled AndAlso Not ed.tsbtnReDo.Enabled)
            ed.tsbtnUndo.PerformClick()
            Assert.DoesNotContain(today, r.Text)
            Assert.True(ed.menuReDo.Enabled AndAlso ed.tsbtnReDo.Enabled)
            ed.menuReDo.PerformClick()
            Assert.True(ed.menuUnDo.Enabled)
            ed.Close()
        Finally
            CloseMain()
        End Try
    End Sub

    <Fact>
    Public Sub DateAndTemplates()
        ' A memo already titled 新規タイトル makes the new memo take 新規タイトル(2).
        Dim main As frmMain = StartMain(NewDataFolder("c\m|x", "c\新規タイトル|y"))
        Try
            ' Format 8 is expected to give yyyy年MM月dd日(ddd); in templates $Date becomes that date
            ' and $$ a line break, so "作成 $Date$$-" gives "作成 <date>", then a line "-".
            SettingData.MemoOptDateFormatNum = 8
            SettingData.MemoAutoInsertTemp = True
            SettingData.MemoAutoTemplate = "作成 $Date$$-"
            SettingData.AutoIndent = True
            main.menuAddMemo.PerformClick()
            Pump(200)
            Dim ed As frmNewMemo = Application.OpenForms.OfType(Of frmNewMemo)().Last()
            Dim r As RichTextBox = Rtb(ed)
            Dim today As String = Format(Now, "yyyy年MM月dd日(ddd)")
            ' vbCr is removed so the comparison does not depend on the line-break form.
            Assert.Equal("作成 " & today & vbLf & "-", r.Text.Replace(vbCr, ""))
            Assert.Equal("新規タイトル(2)", ed.tboxTitle.Text)

            SettingData.MemoOptTemplate1 = "a$$b"
            SettingData.MemoOptTemplate2 = "$Date"
            ' With AutoIndent on, the line break from $$ repeats the current line's leading
            ' spaces, so "a$$b" after "  " gives "  a" and "  b".
            r.Text = "  "
            r.Select(2, 0)
            ed.menuInsertTemplate1.PerformClick()
            ' The template goes in again after a tab and a space, and its second line must repeat
            ' that mixed indent.
            r.Text = r.Text & vbLf & vbTab & " "
            r.Select(r.TextLength, 0)
            ed.tsbtnInsertTemplate1.PerformClick()
            ed.cmenuInsertTemplate2.PerformClick()
            ed.menuInsertDate.PerformClick()
            ' The date from template 2 follows "b" directly, and the date command's date ends on a
            ' line of its own.
            Assert.Equal("  a" & vbLf & "  b" & vbLf & vbTab & " a" & vbLf & vbTab & " b" & today & vbLf & today, r.Text.Replace(vbCr, ""))
            ed.Close()
            Pump(100)
            ' Closing the new editor saves the memo, which then appears in the main list.
            Assert.Contains(main.listViews(0).Items.Cast(Of ListViewItem), Function(i) i.Text = "新規タイトル(2)")
        Finally
            CloseMain()
        End Try
    End Sub

    <Fact>
    Public Sub EnterKeepsIndentTabTypesSpaces()
        Dim main As frmMain = StartMain(NewDataFolder("c\m|"))
        Try
            SettingData.AutoIndent = True
            ' With IndentSpace on and IndentTabNum 3, Tab types three spaces instead of a tab
            ' character.
            SettingData.IndentSpace = True
            SettingData.IndentTabNum = 3
            Dim ed As frmNewMemo = OpenMemo(main, "m")
            Dim r As RichTextBox = Rtb(ed)
            r.Text = "  x"
            r.Select(3, 0)
            ' Enter after "  x" starts a new line with the same two spaces, so "y" follows them
            ' and Tab then adds three spaces before "z".
            Press(r, Keys.Return, vbCr)
            Press(r, Keys.Y, "y")
            Press(r, Keys.Tab, vbTab)
            Press(r, Keys.Z, "z")
            Assert.Equal("  x" & vbLf & "  y   z", r.Text.TrimEnd(vbLf))
            ed.Close()
        Finally
            CloseMain()
        End Try
    End Sub

    <Fact>
    Public Sub ImagesDropsAndFileLinks()
        Dim folder As String = NewDataFolder("c\m|")
        Dim png As String = Path.Combine(folder, "pic.png")
        Using bmp As New Bitmap(8, 8)
            bmp.Save(png, Imaging.ImageFormat.Png)
        End Using
        Dim txt As String = Path.Combine(folder, "note.txt")
        File.WriteAllText(txt, "from file")
        Dim main As frmMain = StartMain(folder)
        Try
            ' The dropped text file was written as UTF-8, so the input encoding is set to match.
            SettingData.EncNameIn = "utf-8"
            Dim ed As frmNewMemo = OpenMemo(main, "m")
            Dim r As RichTextBox = Rtb(ed)
            ' The image is chosen in the file dialog; the next asserts check that it reached the
            ' clipboard and that its folder was remembered.
            AnsweringDialog(FileAnswer(png), Sub() ed.menuInsertImage.PerformClick())
            ' Mono's RichTextBox cannot hold an image: the picture goes as far as the clipboard, and a dropped one gets the message.
            Assert.True(Clipboard.ContainsImage())
            Assert.Equal(folder, SettingData.ImageFolder)
            ' Dropping one text file inserts its contents.
            Drop(r, txt)
            Assert.Contains("from file", r.Text)
            Messages.Clear()
            Answering(DialogResult.OK, Sub()
                                           ' In turn: an image cannot be dropped, two files at
                                           ' once are refused, and a folder (category c, which has
                                           ' no extension) is refused, one message each.
                                           Drop(r, png)
                                           Drop(r, txt, png)
                                           Drop(r, Path.Combine(folder, "c"))
                                       End Sub)
            Assert.Equal({"イメージのドロップはできませんでした！", "ドラッグ＆ドロップするファイルを１つにしてください。", "ファイル拡張子が見つかりません。"}, Messages)
            r.Text = ""
            ' A file link is inserted as the file name, a full-width colon and the file's URI.
            AnsweringDialog(FileAnswer(txt), Sub() ed.menuInsertFileLink.PerformClick())
            Assert.Equal("note.txt：" & New Uri(txt).AbsoluteUri, r.Text.TrimEnd())
            Assert.Equal(folder, SettingData.FileLinkFolder)
            Messages.Clear()
            ' Clicking that link hands the plain local path to the opener without an error
            ' message.
            Answering(DialogResult.OK, Sub() Assert.Equal({txt}, Opened(Sub() ClickLink(r, New Uri(txt).AbsoluteUri))))
            Assert.Empty(Messages)
            ed.Close()
        Finally
            CloseMain()
        End Try
    End Sub
    <Fact>
    Public Sub FontOfSelectionAndOfAll()
        Dim main As frmMain = StartMain(NewDataFolder("c\m|abcdef"))
        Try
            Dim ed As frmNewMemo = OpenMemo(main, "m")
            Dim r As RichTextBox = Rtb(ed)
            ' A caret with nothing selected makes the selection-font command show a message
            ' instead of the font dialog.
            r.Select(1, 0)
            Messages.Clear()
            Answering(DialogResult.OK, Sub() ed.tsbtnSelectionFont.PerformClick())
            Assert.Equal({"文字列が選択されてません！"}, Messages)
            ' "abc" is selected, and FontAnswer sets size 14 and green.
            r.Select(0, 3)
            AnsweringDialog(AddressOf FontAnswer, Sub() ed.menutSelectionFont.PerformClick())
            ed.Close() ' a font change alone is saved
            Pump(100)
            ed = OpenMemo(main, "m")
            r = Rtb(ed)
            ' Offset 1 lies inside the reformatted "abc" and offset 4 lies outside it.
            r.Select(1, 1)
            Assert.Equal(14, r.SelectionFont.Size)
            Assert.Equal(Color.Green.ToArgb(), r.SelectionColor.ToArgb())
            r.Select(4, 1)
            Assert.NotEqual(14, r.SelectionFont.Size)
            Messages.Clear()
            ' Font-for-all asks first; Cancel stops before the font dialog opens, so one message
            ' is shown and the font is unchanged.
            Answering(DialogResult.Cancel, Sub() ed.menuFontAll.PerformClick())
            Assert.Equal(1, Messages.Count)
            Assert.NotEqual(14, r.Font.Size)
            ' Answering OK opens the font dialog, which applies 14 to the whole text; after
            ' reopening, offset 4 is still 14, so the change was saved.
            AnsweringDialog(AddressOf FontAnswer, Sub() Answering(DialogResult.OK, Sub() ed.menuFontAll.PerformClick()))
            Assert.Equal(14, r.Font.Size)
            ed.Close()
            Pump(100)
            r = Rtb(OpenMemo(main, "m"))
            r.Select(4, 1)
            Assert.Equal(14, r.SelectionFont.Size)
        Finally
            CloseMain()
        End Try
    End Sub
    <Fact>
    Public Sub SearchInTheMemo()
        ' "Foo" is at 0, "foo" at 4 and 13, and "food" at 9.
        Dim main As frmMain = StartMain(NewDataFolder("c\m|Foo foo food foo"))
        Try
            ' recentFindTexts fills the search window's history list.
            SettingData.recentFindTexts = "old"
            Dim ed As frmNewMemo = OpenMemo(main, "m")
            Dim r As RichTextBox = Rtb(ed)
            ed.tsbtnSearch.PerformClick()
            Dim s As frmSearch = Application.OpenForms.OfType(Of frmSearch)().Single()
            Messages.Clear()
            Answering(DialogResult.OK, Sub()
                                           ' A second search window is refused with a message, and
                                           ' searching with no text gives the second message.
                                           ed.menuSearch.PerformClick()
                                           s.btnSearchDown.PerformClick()
                                       End Sub)
            Assert.Equal({"検索ウィンドウは複数同時に開けません！" & vbCrLf & "先に開いている""検索ウィンドウ""を閉じてください！", "検索文字が入力されてません！"}, Messages)
            Assert.Equal(1, Application.OpenForms.OfType(Of frmSearch)().Count())
            Assert.Equal({"old"}, s.comboxFindText.Items.Cast(Of String))
            s.comboxFindText.Text = "foo"
            s.cboxMatchCase.Checked = True
            s.cboxWholeWord.Checked = True
            r.Select(0, 0)
            ' With match case and whole word on, searching down from 0 finds 4 and then 13, and
            ' skips "food"; a third search reports that nothing lies below.
            s.btnSearchDown.PerformClick()
            Assert.Equal(4, r.SelectionStart)
            s.btnSearchDown.PerformClick()
            Assert.Equal(13, r.SelectionStart)
            s.btnSearchDown.PerformClick()
            Assert.Equal("現在位置より下には、見つかりません。", s.lblMess.Text)
            s.btnSearchUp.PerformClick()
            Assert.Equal(4, r.SelectionStart)
            s.cboxMatchCase.Checked = False
            ' With match case off, searching up from 4 finds "Foo" at 0, and the next search
            ' reports that nothing lies above.
            s.btnSearchUp.PerformClick()
            Assert.Equal(0, r.SelectionStart)
            s.btnSearchUp.PerformClick()
            Assert.Equal("現在位置より上には、見つかりません。", s.lblMess.Text)
            s.btnClose.PerformClick()
            ' Closing stores the history newest first, joined by commas.
            Assert.Equal("foo,old", SettingData.recentFindTexts)
            ed.menuSearch.PerformClick()
            Pump(100)
            Assert.Equal({"foo", "old"}, Application.OpenForms.OfType(Of frmSearch)().Single().comboxFindText.Items.Cast(Of String))
            Application.OpenForms.OfType(Of frmSearch)().Single().Close()
            ed.Close()
        Finally
            CloseMain()
        End Try
    End Sub

    <Fact>
    Public Sub ReplaceInTheMemo()
        Dim main As frmMain = StartMain(NewDataFolder("c\m|Foo foo food foo"))
        Try
            Dim ed As frmNewMemo = OpenMemo(main, "m")
            Dim r As RichTextBox = Rtb(ed)
            ed.menuReplace.PerformClick()
            Dim f As frmReplace = Application.OpenForms.OfType(Of frmReplace)().Single()
            Messages.Clear()
            Answering(DialogResult.OK, Sub()
                                           ed.tsbtnReplace.PerformClick()
                                           f.btnReplace.PerformClick()
                                       End Sub)
            Assert.Equal({"置換ウィンドウは複数同時に開けません！" & vbCrLf & "先に開いている""置換ウィンドウ""を閉じてください！", "検索文字が入力されてません！"}, Messages)
            ' Search down with match case on finds "foo" at 4, and Replace changes only that
            ' occurrence and makes it undoable.
            f.comboxSearch.Text = "foo"
            f.comboxReplace.Text = "bar"
            f.cboxMatchCase.Checked = True
            r.Select(0, 0)
            f.btnSearchDown.PerformClick()
            Assert.Equal(4, r.SelectionStart)
            f.btnReplace.PerformClick()
            Assert.Equal("Foo bar food foo", r.Text.TrimEnd())
            Assert.True(ed.tsbtnUndo.Enabled)
            f.cboxWholeWord.Checked = True
            ' Replace all, with match case and whole word on, skips "Foo" and "food", so only the
            ' last "foo" becomes "bar".
            f.btnReplaceAll.PerformClick()
            Assert.Equal("Foo bar food bar", r.Text.TrimEnd())
            f.cboxMatchCase.Checked = False
            f.btnSearchUp.PerformClick()
            Assert.Equal("Foo", r.SelectedText)
            f.Close()
            ' Closing records both terms in their "|"-joined histories.
            Assert.Contains("foo", Split(SettingData.recentSearches, "|"))
            Assert.Contains("bar", Split(SettingData.recentReplaces, "|"))
            ed.Close()
        Finally
            CloseMain()
        End Try
    End Sub

    <Fact>
    Public Sub SearchInTheMainPane()
        ' "two" is at 4 and 8, so the second search down selects the one at 8.
        Dim main As frmMain = StartMain(NewDataFolder("c\m|one two two"))
        Try
            main.listViews(0).Items(0).Selected = True
            Pump(100)
            main.menuSearch.PerformClick()
            Dim s As frmSearch = Application.OpenForms.OfType(Of frmSearch)().Single()
            s.comboxFindText.Text = "two"
            main.rtboxMain.Select(0, 0)
            s.btnSearchDown.PerformClick()
            s.btnSearchDown.PerformClick()
            Assert.Equal(8, main.rtboxMain.SelectionStart)
            Assert.Equal("two", main.rtboxMain.SelectedText)
            Messages.Clear()
            ' Opening search again from the toolbar while it is already open gives a single
            ' message.
            Answering(DialogResult.OK, Sub() main.tsbtnSearch.PerformClick())
            Assert.Single(Messages)
            s.Close()
        Finally
            CloseMain()
        End Try
    End Sub
    <Fact>
    Public Sub TopMostAndClosingWithTheMainWindow()
        Dim folder As String = NewDataFolder("c\m|one", "c\n|two", "d")
        Dim main As frmMain = StartMain(folder)
        Dim editors As frmNewMemo()
        Try
            Dim ed As frmNewMemo = OpenMemo(main, "m")
            ' The toolbar button and the menu item toggle TopMost and keep both check marks in
            ' step.
            ed.tsbtnTopMost.PerformClick()
            Assert.True(ed.TopMost AndAlso ed.menuTopMost.Checked AndAlso ed.tsbtnTopMost.Checked)
            ed.menuTopMost.PerformClick()
            Assert.False(ed.TopMost OrElse ed.menuTopMost.Checked OrElse ed.tsbtnTopMost.Checked)
            OpenMemo(main, "n")
            main.menuAddMemo.PerformClick()
            Pump(200)
            editors = Application.OpenForms.OfType(Of frmNewMemo)().ToArray()
            Assert.Equal(3, editors.Length)
            ' Three editors are open (m, n and a new memo), and the new one gets text so that it
            ' has something to save.
            Rtb(editors(2)).Text = "new text"
            ' a second new memo of the same title, closed while another category's tab is shown
            main.menuAddMemo.PerformClick()
            Pump(200)
            editors = Application.OpenForms.OfType(Of frmNewMemo)().ToArray()
            main.TabConMain.SelectTab(main.TabConMain.TabPages.Cast(Of TabPage).Single(Function(t) t.Text = "d"))
        Finally
            ' Closing the main window with every message box answered OK must close all four
            ' editors captured above.
            Answering(DialogResult.OK, AddressOf CloseMain)
        End Try
        Assert.Empty(Application.OpenForms.OfType(Of frmNewMemo)())
        Assert.True(editors.All(Function(f) f.done))
        ' The first line of each .set is its Title line; both new memos are saved under category
        ' c, although tab d was shown.
        Dim sets As String() = Directory.GetFiles(Path.Combine(folder, "c"), "*.set").Select(Function(f) File.ReadAllLines(f)(0)).ToArray()
        Assert.Contains("Title=新規タイトル", sets)
        Assert.Contains("Title=新規タイトル(2)", sets)
    End Sub
    <Fact>
    Public Sub TagsDialogLevel2()
        Dim main As frmMain = StartMain(NewDataFolder("c\m|one"))
        Try
            SettingData.License.Level = 2
            ' AllTags is the space-separated list of known tags that fills the tag combo.
            AllTags = "red blue"
            Dim ed As frmNewMemo = OpenMemo(main, "m")
            Assert.True(ed.comboxTags.Enabled AndAlso ed.tsbtnEditTags.Enabled)
            Assert.Equal({"red", "blue"}, ed.comboxTags.Items.Cast(Of String))
            Answering(Of frmEditTag)(Sub(f)
                                         ' Picking "blue" in the dialog and typing "  green" after
                                         ' it gives "blue green" with single spaces, and green
                                         ' joins AllTags.
                                         f.comboxTags.SelectedIndex = 1
                                         f.tboxTags.Text &= "  green"
                                         f.btnOK.PerformClick()
                                     End Sub, Sub() ed.menuEditTags.PerformClick())
            Assert.Equal("blue green", ed.comboxTags.Text)
            Assert.Equal("red blue green", AllTags)
            ' Cancel leaves the tags as they were, and the next dialog opens with the current
            ' tags.
            Answering(Of frmEditTag)(Sub(f)
                                         f.tboxTags.Text = "red"
                                         f.btnCancel.PerformClick()
                                     End Sub, Sub() ed.tsbtnEditTags.PerformClick())
            Answering(Of frmEditTag)(Sub(f)
                                         Assert.Equal("blue green", f.tboxTags.Text)
                                         f.tboxTags.Text = "green"
                                         f.btnOK.PerformClick()
                                     End Sub, Sub() ed.tsbtnEditTags.PerformClick())
            ed.Close()
            Pump(100)
            Assert.Equal("Tags=green", SetLines(ed)(1))
            ' The main list shows the category, a colon, then the tags.
            Assert.Equal("c:green", main.listViews(0).Items(0).SubItems(1).Text)
        Finally
            SettingData.License.Level = 0
            AllTags = ""
            CloseMain()
        End Try
    End Sub

    <Fact>
    Public Sub AttachmentsLevel2()
        Dim folder As String = NewDataFolder("c\m|one")
        ' Each file's content is its own name, so a file saved later can be traced back to its
        ' source.
        Dim files As String() = {"a.txt", "b.txt", "c.txt"}.Select(Function(n) Path.Combine(folder, n)).ToArray()
        For Each f As String In files
            File.WriteAllText(f, Path.GetFileName(f))
        Next
        Dim main As frmMain = StartMain(folder)
        Try
            SettingData.License.Level = 2
            Dim ed As frmNewMemo = OpenMemo(main, "m")
            ' Attachments are kept in a zip beside the memo file, with the same name.
            Dim zip As String = Path.ChangeExtension(ed.FileName, ".zip")
            Dim listed = Function() ed.lvAttachFiles.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).ToArray()
            ' The attachment list is hidden while the memo has no attachments.
            Assert.False(ed.lvAttachFiles.Visible)
            AnsweringDialog(FileAnswer(files(0)), Sub() ed.menuAttachFiles.PerformClick())
            Drop(ed.StatusStrip1, files(1))
            ' Files are added three ways: menu and file dialog, a drop on the status strip, and a
            ' drop on the list.
            Drop(ed.lvAttachFiles, files(2))
            Assert.Equal({"a.txt", "b.txt", "c.txt"}, listed())
            Assert.Equal({"a.txt", "b.txt", "c.txt"}, listcompZip(zip))
            Assert.Equal(folder, SettingData.AddFileFolder)
            Messages.Clear()
            ' Adding a.txt again asks whether to overwrite it; Yes replaces it, so the zip still
            ' has three entries.
            Answering(DialogResult.Yes, Sub() Drop(ed.StatusStrip1, files(0)))
            Assert.Equal({"a.txt は既に登録されています。" & vbCrLf & "上書きしますか？" & vbCrLf & vbCrLf & "上書き：はい" & vbCrLf & "スキップ：いいえ"}, Messages)
            Assert.Equal(3, listcompZip(zip).Length)

            ed.lvAttachFiles.Items(0).Selected = True
            Dim saved As String = Path.Combine(folder, "saved.txt")
            ' The temporary folder is deleted to show that Save creates it again.
            Directory.Delete(Path.Combine(Path.GetTempPath(), "MemoTmp"), True) ' save-as makes the temporary folder again
            AnsweringDialog(FileAnswer(saved), Sub() Answering(DialogResult.OK, Sub() ed.menuSaveAttachedFile.PerformClick()))
            Assert.Equal("a.txt", File.ReadAllText(saved))
            ' Opening extracts the file and hands it to the desktop's opener.
            File.Delete(Path.Combine(Path.GetTempPath(), "MemoTmp", "a.txt"))
            Assert.Equal({Path.Combine(Path.GetTempPath(), "MemoTmp", "a.txt")}, Opened(Sub() ed.menuOpenAttachedFile.PerformClick()))
            Assert.True(File.Exists(Path.Combine(Path.GetTempPath(), "MemoTmp", "a.txt")))

            main.listViews(0).SelectedItems.Clear()
            ' Reselecting the memo in the main window shows its attachments there too.
            main.listViews(0).Items(0).Selected = True
            Pump(100)
            Assert.True(main.lvAttachFiles.Visible)
            Assert.Equal(3, main.lvAttachFiles.Items.Count)

            Answering(DialogResult.OK, Sub() ed.menuDelAttachedFile.PerformClick())
            Assert.Equal({"b.txt", "c.txt"}, listed())
            Assert.Equal({"b.txt", "c.txt"}, listcompZip(zip))
            ed.lvAttachFiles.Items(0).Selected = True
            ed.lvAttachFiles.Items(1).Selected = True
            ' Deleting the last two attachments removes the zip and hides the list.
            Answering(DialogResult.OK, Sub() ed.menuDelAttachedFile.PerformClick())
            Assert.False(File.Exists(zip))
            Assert.False(ed.lvAttachFiles.Visible)
            ' A damaged zip is reported, not thrown.
            File.WriteAllText(zip, "x")
            Messages.Clear()
            ' Adding to a zip that is not valid gives a message starting "AddCompZip Error:".
            Answering(DialogResult.OK, Sub() Drop(ed.StatusStrip1, files(0)))
            Assert.StartsWith("AddCompZip Error:", Messages.Last())
            File.Delete(zip)
            ed.Close()
        Finally
            SettingData.License.Level = 0
            CloseMain()
        End Try
    End Sub

    <Fact>
    Public Sub AppendAnotherMemoLevel2()
        Dim main As frmMain = StartMain(NewDataFolder("c\m|one", "c\n|two"))
        Try
            SettingData.License.Level = 2
            Dim ed As frmNewMemo = OpenMemo(main, "m")
            Messages.Clear()
            Answering(Of frmAppendMemo)(Sub(f)
                                            ' The dialog opens on the current memo's category.
                                            Assert.Equal("c", f.comboxCateg.Text)
                                            ' OK with no memo selected gives the message and keeps
                                            ' the dialog open, so n is then picked and appended.
                                            Answering(DialogResult.OK, Sub() f.btnOK.PerformClick())
                                            f.lvMemos.Items.Cast(Of ListViewItem).First(Function(i) i.Text = "n").Selected = True
                                            f.btnOK.PerformClick()
                                        End Sub, Sub() ed.menuApendMemo.PerformClick())
            Assert.Equal({"連結するメモを選択してください！"}, Messages)
            ' "one" is followed by one or more empty lines and then "two".
            Assert.Matches("^one\n\n+two\n*$", Rtb(ed).Text.Replace(vbCr, ""))
            ed.Close()
        Finally
            SettingData.License.Level = 0
            CloseMain()
        End Try
    End Sub
End Class
