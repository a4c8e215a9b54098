Imports WelbeBex.MyExtensions.ASMPrinter

''' <summary>Options (frmOption), the settings file, the encodings, the start password and AppendToFile.</summary>
Public Class OptionsTests
    ''' <summary>
    ''' The settings file beside the program. One test reads it as raw text, and another deletes it
    ''' so that the program has to take its values from Setting.xml instead.
    ''' </summary>
    Private Shared ReadOnly DatFile As String = Path.Combine(Application.StartupPath, "Setting.dat")

    ''' <summary>Opens the options from the main window's menu and hands the dialog to answer.</summary>
    Private Shared Sub WithOptions(ByVal main As frmMain, ByVal answer As Action(Of frmOption))
        Answering(Of frmOption)(answer, Sub() main.menuOption.PerformClick())
    End Sub

    ''' <summary>Clicks a colour button and picks color in the colour dialog it opens.</summary>
    Private Shared Sub PickColor(ByVal button As Button, ByVal color As Color)
        Dim page As Control = button.Parent ' a button on a hidden tab page does not click: show its page
        Do Until TypeOf page Is TabPage
            page = page.Parent
        Loop
        CType(page.Parent, TabControl).SelectedTab = page
        ' The handler can be given forms of any kind, so any form whose type is not named
        ' DialogForm is left alone.
        Answering(Of Form)(Sub(f)
                               If f.GetType().Name <> "DialogForm" Then Return
                               ' The ColorDialog is read from the form's non-public instance field
                               ' "owner". Setting its Color before pressing OK makes the chosen
                               ' colour reach the options as if it had been picked by hand.
                               Dim dlg As ColorDialog = f.GetType().GetField("owner", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f)
                               dlg.Color = color
                               f.Controls.OfType(Of Button).First(Function(b) b.Text = "OK").PerformClick()
                           End Sub, Sub() button.PerformClick())
    End Sub

    ''' <summary>
    ''' Cancel must leave SettingData unchanged. OK must store every field, turn line breaks into
    ''' "$$" and apply the list view and tab colours at once.
    ''' </summary>
    <Fact>
    Public Sub OptionsShowTheSettingsStoreThemOnOkOnlyAndAreApplied()
        Dim main As frmMain = StartMain(NewDataFolder("仕事\会議|議事録", "予定"))
        Try
            ' Templates are stored with "$$" for each line break, so "a$$b" must show in the box
            ' as the two lines a and b.
            SettingData.MemoAutoTemplate = "a$$b"
            WithOptions(main, Sub(f)
                                  ' The defaults of the first start are shown.
                                  Assert.True(f.cboxAutoIndent.Checked AndAlso f.cboxTabToSpace.Checked AndAlso f.cboxFold.Checked AndAlso f.cboxAutoPos.Checked)
                                  Assert.False(f.cboxOpenLastMemo.Checked)
                                  Assert.Equal("4", f.tboxTabNum.Text)
                                  Assert.Equal("詳細", f.comboxLVView.SelectedItem)
                                  Assert.Equal("a" & vbCrLf & "b", f.tboxAutoInsertTemp.Text)
                                  Assert.Equal("定型文字列", f.tboxTemplate1.Text)
                                  Assert.Equal(0, f.comboxDateFormat.SelectedIndex)
                                  Assert.Equal(Color.FromArgb(255, 255, 255, 192).ToArgb, f.btnMemoBackColor.BackColor.ToArgb)
                                  Assert.Equal(Color.Khaki.ToArgb, f.btnTabBackColor.BackColor.ToArgb)
                                  Assert.Equal(Color.Red.ToArgb, f.btnTabTextColor.ForeColor.ToArgb)
                                  ' At License.Level 0 the input encoding and the start password
                                  ' cannot be changed. The encoding and password tests raise the
                                  ' level to 2 to reach them.
                                  Assert.False(f.comboxEncIn.Enabled OrElse f.cboxStartPass.Enabled)
                                  f.cboxAutoIndent.Checked = False
                                  f.comboxLVView.SelectedItem = "リスト"
                                  PickColor(f.btnMemoBackColor, Color.Blue)
                                  ' The changes made just before Cancel, the new colour included,
                                  ' must not reach SettingData, as the three asserts below check.
                                  f.btnCancel.PerformClick()
                              End Sub)
            Assert.True(SettingData.AutoIndent)
            Assert.Equal("詳細", SettingData.MemoListView)
            Assert.Equal(Color.FromArgb(255, 255, 255, 192).ToArgb, SettingData.MemoOptBackColor)

            ' This time the dialog is opened from the toolbar button instead of the menu.
            Answering(Of frmOption)(Sub(f)
                                        f.cboxAutoIndent.Checked = False
                                        f.cboxTabToSpace.Checked = False
                                        For Each bad As String In {"abc", "", "-4"} ' a wrong tab width is refused and writes nothing
                                            f.tboxTabNum.Text = bad
                                            Answering(DialogResult.OK, Sub() f.btnOK.PerformClick())
                                        Next
                                        ' AutoIndent is still True and the dialog is still open,
                                        ' so a refused width neither closed it nor stored the
                                        ' boxes unchecked above.
                                        Assert.True(SettingData.AutoIndent AndAlso f.Visible)
                                        f.tboxTabNum.Text = "8"
                                        f.cboxFold.Checked = False
                                        f.cboxAutoPos.Checked = False
                                        f.cboxOpenLastMemo.Checked = True
                                        f.comboxLVView.SelectedItem = "リスト"
                                        f.cboxAutoInsertTemp.Checked = True
                                        f.tboxAutoInsertTemp.Text = "x" & vbLf & "y"
                                        f.tboxTemplate1.Text = "t1" & vbCrLf & "t2"
                                        f.tboxTemplate2.Text = "u"
                                        f.comboxDateFormat.SelectedIndex = 2
                                        PickColor(f.btnMemoBackColor, Color.Blue)
                                        PickColor(f.btnTabBackColor, Color.Lime)
                                        PickColor(f.btnTabTextColor, Color.Navy)
                                        f.btnOK.PerformClick()
                                    End Sub, Sub() main.tsbtnOption.PerformClick())
            Assert.False(SettingData.AutoIndent OrElse SettingData.IndentSpace OrElse SettingData.MemoOptFold OrElse SettingData.MemoOptLastPos)
            Assert.True(SettingData.OpenLastMemo AndAlso SettingData.MemoAutoInsertTemp)
            Assert.Equal(8, SettingData.IndentTabNum)
            ' A bare LF is stored like CRLF: "x"&vbLf&"y" becomes "x$$y", and "t1"&vbCrLf&"t2"
            ' becomes "t1$$t2".
            Assert.Equal({"x$$y", "t1$$t2", "u"}, {SettingData.MemoAutoTemplate, SettingData.MemoOptTemplate1, SettingData.MemoOptTemplate2})
            Assert.Equal(2, SettingData.MemoOptDateFormatNum)
            Assert.Equal({Color.Blue.ToArgb, Color.Lime.ToArgb, Color.Navy.ToArgb}, {SettingData.MemoOptBackColor, SettingData.SelectTabBackColor, SettingData.SelectTabTextColor})
            Assert.Equal("リスト", SettingData.MemoListView)
            ' The list view choice is applied to every category list at once, not only stored.
            Assert.True(main.listViews.All(Function(lv) lv.View = View.List))

            ' The selected tab is drawn in the chosen background colour.
            Dim tabs As TabControl = main.TabConMain
            ' The tab control is rendered and sampled three pixels inside the selected tab's
            ' rectangle, away from its border, so the pixel shows the fill from
            ' SelectTabBackColor.
            Dim bmp As New Bitmap(tabs.Width, tabs.Height)
            tabs.DrawToBitmap(bmp, New Rectangle(0, 0, tabs.Width, tabs.Height))
            Dim r As Rectangle = tabs.GetTabRect(tabs.SelectedIndex)
            Assert.Equal(Color.Lime.ToArgb, bmp.GetPixel(r.X + 3, r.Y + 3).ToArgb)

            ' A new memo gets the background colour, no folding and the auto template.
            main.menuAddMemo.PerformClick()
            ' Gives the memo window time to open. Single then also proves that exactly one
            ' frmNewMemo exists.
            Pump(300)
            Dim memo As frmNewMemo = Application.OpenForms.OfType(Of frmNewMemo).Single()
            Dim box As RichTextBox = memo.Controls.Find("rtboxContents", True)(0)
            Assert.Equal(Color.Blue.ToArgb, box.BackColor.ToArgb)
            ' WordWrap is off because MemoOptFold was cleared, and the two lines come from the
            ' auto template "x$$y".
            Assert.False(box.WordWrap)
            Assert.Equal({"x", "y"}, box.Lines)
            memo.Close()
            Pump(100)
        Finally
            CloseMain()
        End Try
    End Sub

    ''' <summary>
    ''' Settings survive a close and a restart, and a plain Setting.xml is taken over into
    ''' Setting.dat and then removed.
    ''' </summary>
    <Fact>
    Public Sub SettingsAreWrittenEncryptedOnCloseAndReadAtTheNextStart()
        Dim folder As String = NewDataFolder("仕事\会議|議事録")
        Dim xmlFile As String = Path.Combine(Application.StartupPath, "Setting.xml")
        Dim main As frmMain = StartMain(folder)
        Try
            SettingData.MemoOptTemplate2 = "二行$$目"
            SettingData.OpenLastMemo = True
            main.listViews(0).Items(0).Selected = True
            main.menuOpenMemo.PerformClick()
            Pump(300)
            main.Close() ' the open memo closes with it and is kept as the last memo
            Pump(100)
            ' XmlSerializer output of SettingDt names its root element after the type, so finding
            ' SettingDt in the text would mean the settings were written as readable XML.
            Assert.DoesNotContain("SettingDt", File.ReadAllText(DatFile))

            ' A fresh SettingDt forces every value asserted below to come back from the file.
            SettingData = New SettingDt
            mainClosing = False
            main = WelbeBex.My.MyProject.Forms.frmMain
            main.Show()
            Pump(500)
            Assert.Equal(folder, SettingData.DataFolder)
            Assert.Equal("二行$$目", SettingData.MemoOptTemplate2)
            Assert.Equal("会議", main.listViews(0).Items(0).Text)
            ' The data folder came back from the file, and because OpenLastMemo was stored as
            ' True, the memo that was open at closing is opened again.
            Dim memo As frmNewMemo = Application.OpenForms.OfType(Of frmNewMemo).Single()
            Assert.Equal("会議", memo.Controls.Find("tboxTitle", True)(0).Text)
            memo.Close()
            main.Close()
            Pump(100)

            ' An older plain Setting.xml is taken over into Setting.dat.
            File.Delete(DatFile)
            ' Plain UTF-8 XML of SettingDt with only the folder and one template set, so the
            ' template "旧" can show where the values came from.
            Using w As New StreamWriter(xmlFile, False, Text.Encoding.UTF8)
                Dim old As New SettingDt With {.DataFolder = folder, .MemoOptTemplate2 = "旧"}
                Call New Xml.Serialization.XmlSerializer(GetType(SettingDt)).Serialize(w, old)
            End Using
            SettingData = New SettingDt
            main = WelbeBex.My.MyProject.Forms.frmMain
            main.Show()
            Pump(300)
            ' The XML file has been read, deleted and replaced by a Setting.dat holding its
            ' values.
            Assert.False(File.Exists(xmlFile))
            Assert.True(File.Exists(DatFile))
            Assert.Equal("旧", SettingData.MemoOptTemplate2)
            Assert.Equal("会議", main.listViews(0).Items(0).Text)
        Finally
            CloseMain()
            ' Also removes the XML file if it was never taken over, so later tests start from
            ' Setting.dat.
            File.Delete(xmlFile)
        End Try
    End Sub

    ''' <summary>
    ''' With the level raised, the input encoding is used to read condition files and the output
    ''' encoding to write them; here they are GB2312 in and UTF-8 out.
    ''' </summary>
    <Fact>
    Public Sub EncodingsChosenInOptionsWriteAndReadSearchConditions()
        Dim folder As String = NewDataFolder("仕事\会議|議事録")
        Dim main As frmMain = StartMain(folder)
        Try
            SettingData.License.Level = 2
            WithOptions(main, Sub(f)
                                  Assert.True(f.comboxEncIn.Enabled)
                                  ' Shift-JIS is the input encoding shown before any change.
                                  Assert.Equal("Shift-JIS", f.comboxEncIn.SelectedItem)
                                  f.comboxEncIn.SelectedItem = "GB2312"
                                  f.comboxEncOut.SelectedItem = "UTF-8"
                                  f.btnOK.PerformClick()
                              End Sub)
            Assert.Equal({"GB2312", "UTF-8"}, {SettingData.EncNameIn, SettingData.EncNameOut})

            main.menuSearchMemo.PerformClick()
            Pump(300)
            Dim search As frmSearchMemo = Application.OpenForms.OfType(Of frmSearchMemo).Single()
            Try
                search.comboxTitle.Text = "汉字"
                Answering(Of frmLoadSaveSetting)(Sub(d)
                                                     d.tboxSetName.Text = "enc"
                                                     d.btnReg.PerformClick()
                                                 End Sub, Sub() search.btnSaveLoadCond.PerformClick())
                Dim sea As String = Path.Combine(folder, "enc.sea")
                ' The file is read as UTF-8 because that is the output encoding just chosen.
                Assert.Contains("Title=汉字", File.ReadAllText(sea, Text.Encoding.UTF8))

                ' The file is rewritten in GB2312, so 中文 only appears if loading decodes it with
                ' the input encoding.
                File.WriteAllText(sea, "Title=中文" & vbCrLf, Text.Encoding.GetEncoding("GB2312"))
                Answering(Of frmLoadSaveSetting)(Sub(d)
                                                     d.lvSetName.Items(0).Selected = True
                                                     d.btnLoad.PerformClick()
                                                 End Sub, Sub() search.btnSaveLoadCond.PerformClick())
                Assert.Equal("中文", search.comboxTitle.Text)
            Finally
                search.Close()
            End Try
        Finally
            ' The license level is shared state, so it is put back even when an assert fails.
            SettingData.License.Level = 0
            CloseMain()
        End Try
    End Sub

    ''' <summary>
    ''' Each refused entry adds one message, answered with OK, and the order of these messages is
    ''' asserted after the dialog.
    ''' </summary>
    <Fact>
    Public Sub StartPasswordIsRegisteredAndChangedByItsRules()
        Dim main As frmMain = StartMain(NewDataFolder("仕事"))
        Try
            SettingData.License.Level = 2
            Messages.Clear()
            ' Ticking the box with no password opens the registration (typed twice); it is kept even on Cancel.
            WithOptions(main, Sub(f)
                                  Answering(Of frmEncryptMemo)(Sub(d)
                                                                   Assert.Equal("起動パスワードの登録", d.lblTitle.Text)
                                                                   ' In order, these break the rules for fewer than
                                                                   ' four characters, a leading space, a trailing
                                                                   ' space, full-width letters, half-width katakana,
                                                                   ' and the empty string, which again counts as too
                                                                   ' short.
                                                                   For Each bad As String In {"abc", " abcd", "abcd ", "ａｂｃｄ", "ｱｲｳｴ", ""}
                                                                       d.tboxKeyNew.Text = bad
                                                                       Answering(DialogResult.OK, Sub() d.btnOK.PerformClick())
                                                                   Next
                                                                   ' Two different entries are refused as not matching.
                                                                   ' The dialog accepts without a message only once
                                                                   ' both boxes hold ab12.
                                                                   d.tboxKeyNew.Text = "ab12"
                                                                   d.tboxKeyNew2.Text = "ab21"
                                                                   Answering(DialogResult.OK, Sub() d.btnOK.PerformClick())
                                                                   d.tboxKeyNew2.Text = "ab12"
                                                                   d.btnOK.PerformClick()
                                                               End Sub, Sub() f.cboxStartPass.Checked = True)
                                  f.btnCancel.PerformClick()
                              End Sub)
            Assert.Equal({"4文字以上で入力してください。", "先頭文字にはスペースを入れないでください！", "最後尾文字にはスペースを入れないでください！",
                          "全角文字が含まれています！", "半角英数記号以外の文字が含まれています！", "4文字以上で入力してください。", "新しい設定は再入力と異なります！"}, Messages)
            ' Cancel on the options kept the registered password but left the start check off.
            Assert.Equal("ab12", SettingData.StartPass)
            Assert.False(SettingData.bStartPass)

            ' Changing it: the current one must match and the new one be typed twice.
            Messages.Clear()
            WithOptions(main, Sub(f)
                                  Answering(Of frmEncryptMemo)(Sub(d)
                                                                   Assert.Equal("起動パスワードの変更", d.lblTitle.Text)
                                                                   ' The entries go in three stages: first a wrong
                                                                   ' current password, then the right one with a
                                                                   ' mismatched repeat, then a match that asks for
                                                                   ' confirmation. Each stage produces one of the three
                                                                   ' messages asserted after the dialog.
                                                                   d.tboxKeyCur.Text = "zz12"
                                                                   d.tboxKeyNew.Text = "cd34"
                                                                   d.tboxKeyNew2.Text = "cd35"
                                                                   Answering(DialogResult.OK, Sub() d.btnOK.PerformClick())
                                                                   d.tboxKeyCur.Text = "ab12"
                                                                   Answering(DialogResult.OK, Sub() d.btnOK.PerformClick())
                                                                   d.tboxKeyNew2.Text = "cd34"
                                                                   Answering(DialogResult.OK, Sub() d.btnOK.PerformClick())
                                                               End Sub, Sub()
                                                                            ' The security tab is selected first, as in
                                                                            ' PickColor, so that the button on it can be
                                                                            ' clicked.
                                                                            f.TabControl1.SelectedTab = f.tpSecurity
                                                                            f.btnSetStartPass.PerformClick()
                                                                        End Sub)
                                  f.cboxStartPass.Checked = True
                                  f.btnOK.PerformClick()
                              End Sub)
            Assert.Equal({"現在の設定が間違っています！", "新しい設定は再入力と異なります！", "設定を変更してもいいですか？"}, Messages)
            Assert.Equal("cd34", SettingData.StartPass)
            Assert.True(SettingData.bStartPass)
        Finally
            SettingData.License.Level = 0
            CloseMain()
        End Try
    End Sub

    ''' <summary>
    ''' Settings are written before the main window starts, so it asks for the start password. A
    ''' wrong one ends the start; the right one lets the lists load.
    ''' </summary>
    <Fact>
    Public Sub StartPasswordIsAskedAtStart()
        Dim folder As String = NewDataFolder("仕事\会議|議事録")
        ' bStartPass and StartPass are set directly and written to the settings file, so the first
        ' Show reads them from there.
        SettingData = New SettingDt With {.DataFolder = folder, .bStartPass = True, .StartPass = "ab12"}
        WriteSettings()
        Dim main As frmMain = WelbeBex.My.MyProject.Forms.frmMain
        Try
            ' A wrong one closes the main window at once and saves nothing (the program then ends).
            Answering(Of frmPassword)(Sub(p)
                                          p.tboxPass.Text = "ab13"
                                          p.btnOK.PerformClick()
                                      End Sub, Sub() main.Show())
            Pump(300)
            Assert.False(main.Visible)
            ' The absence of MemoOrders.set in the data folder shows that the refused start saved
            ' nothing while closing.
            Assert.False(File.Exists(Path.Combine(folder, "MemoOrders.set")))

            ' The first window has closed, so the default instance now gives a new main window for
            ' the second try.
            main = WelbeBex.My.MyProject.Forms.frmMain
            Answering(Of frmPassword)(Sub(p)
                                          p.tboxPass.Text = "ab12"
                                          p.btnOK.PerformClick()
                                      End Sub, Sub() main.Show())
            Pump(300)
            Assert.True(main.Visible)
            Assert.Equal("会議", main.listViews(0).Items(0).Text)
        Finally
            CloseMain()
        End Try
    End Sub

    ''' <summary>
    ''' AppendToFile adds its string as a line on each call and wraps a failure in an IOException.
    ''' </summary>
    <Fact>
    Public Sub AppendToFileAddsLinesAndReportsFailures()
        ' A Guid in N format, 32 hex digits, gives a temp file name that is unlikely to clash with
        ' any other.
        Dim file As String = Path.Combine(Path.GetTempPath(), "wbtest" & Guid.NewGuid().ToString("N") & ".txt")
        Try
            Dim lines() As String = {"一行目", "二行目"}
            lines(0).AppendToFile(file)
            lines(1).AppendToFile(file)
            ' Two calls leave exactly two lines in order, so each call adds a line instead of
            ' overwriting the file.
            Assert.Equal(lines, IO.File.ReadAllLines(file))
            ' Assert.Throws requires the exact type, so the extension throws a plain IOException
            ' whose InnerException is the DirectoryNotFoundException raised for the missing
            ' directory.
            Dim ex As IOException = Assert.Throws(Of IOException)(Sub() lines(0).AppendToFile(Path.Combine(file & "dir", "a.txt")))
            Assert.IsType(Of DirectoryNotFoundException)(ex.InnerException)
        Finally
            ' File.Delete does nothing for a missing file, so this cleanup also works when the
            ' first append failed.
            IO.File.Delete(file)
        End Try
    End Sub
End Class
