''' <summary>
''' Printing, version, licence, help, hyperlink dialog, and (Level 2) save as and import, each run
''' through frmMain's menus as a user runs them.
''' </summary>
Public Class DialogsTests
    ' 議事録 / line 2, as RTF.
    Private Const JapaneseRtf As String = "{\rtf1\ansi\uc1 \u35696?\u20107?\u37682?\par line 2}"

    ''' <summary>Starts on a category 仕事 with memos m1, m2... whose .dmt are rtfs, and shows m1.</summary>
    Private Shared Function StartShowing(ByVal ParamArray rtfs() As String) As frmMain
        ' Each rtf becomes a memo spec "仕事\m<n>|" with an empty body, so the memos are titled m1,
        ' m2, … in the order the RTFs are given; the loop below then supplies the real bodies.
        Dim folder As String = NewDataFolder(rtfs.Select(Function(r, i) "仕事\m" & (i + 1) & "|").ToArray())
        For i As Integer = 0 To rtfs.Length - 1
            ' Overwrites memo n's body file, whose 14-digit name ends in n (for the second memo,
            ' …0002.dmt), before the main window starts, so the window loads the RTF exactly as
            ' written here.
            File.WriteAllText(Path.Combine(folder, "仕事", "2026121500000" & (i + 1) & ".dmt"), rtfs(i))
        Next
        Dim main As frmMain = StartMain(folder)
        ' The RTF of m1 is in rtboxMain when this returns, because Show waits for the selection to
        ' load it.
        Show(main, "m1")
        Return main
    End Function

    Private Shared Sub Show(ByVal main As frmMain, ByVal title As String)
        ' Selecting the list item is how a user picks a memo; First throws when no item has the
        ' title, which fails the test at once instead of showing the wrong memo.
        main.listViews(0).Items.Cast(Of ListViewItem).First(Function(item) item.Text = title).Selected = True
        Pump(200)
    End Sub

    ''' <summary>Answers the Mono common dialog (page setup, print, file) that action shows.</summary>
    Private Shared Sub OnDialog(ByVal answer As Action(Of Form), ByVal action As Action)
        ' Only Mono's common-dialog window (type name DialogForm) is passed to answer; any other
        ' form that action opens is left alone.
        Answering(Of Form)(Sub(f)
                               If f.GetType().Name = "DialogForm" Then answer(f)
                           End Sub, action)
    End Sub

    ''' <summary>Fills in Mono's file dialog (file type by index, file name) and clicks Open/Save.</summary>
    Private Shared Sub ChooseFile(ByVal dialog As Form, ByVal fileName As String, ByVal typeIndex As Integer)
        ' In Mono's file dialog the DropDownList combo is the file-type filter and the plain
        ' ComboBox is the file-name box; the exact-type check skips ComboBox subclasses in the
        ' dialog. In these tests, index 0 saves or reads RTF (.dmt) and index 1 saves or reads
        ' plain text.
        For Each combo As ComboBox In dialog.Controls.OfType(Of ComboBox)()
            If combo.DropDownStyle = ComboBoxStyle.DropDownList Then
                combo.SelectedIndex = typeIndex
            ElseIf combo.GetType() Is GetType(ComboBox) Then
                combo.Text = fileName
            End If
        Next
        ' AcceptButton is the dialog's Open or Save button, so the dialog closes as if the user
        ' had confirmed it.
        CType(dialog.AcceptButton, Button).PerformClick()
    End Sub

    <Fact>
    Public Sub PageSetupPreviewAndPrintPageTheShownMemoToPdf()
        Dim lines As String = String.Join("\par ", Enumerable.Range(1, 200).Select(Function(n) "Printed line " & n))
        Dim main As frmMain = StartShowing("{\rtf1\ansi " & lines & "}", "{\rtf1\ansi one line}")
        ' The PDF printer's output folder; files already there are listed so the new PDF can be
        ' found with Except.
        Dim pdfs As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "PDF")
        Dim before As String() = If(Directory.Exists(pdfs), Directory.GetFiles(pdfs), New String() {})
        Try
            ' The last line is checked first so that a short count later on comes from printing,
            ' not from loading.
            Assert.EndsWith("Printed line 200", main.rtboxMain.Text)
            OnDialog(Sub(f)
                         ' The landscape choice must reach PrintDocument1's default page settings,
                         ' which the next assert checks.
                         CType(f.Controls.Find("radio_landscape", True)(0), RadioButton).Checked = True
                         CType(f.AcceptButton, Button).PerformClick()
                     End Sub, Sub() main.menuSetPrintPage.PerformClick())
            Assert.True(main.PrintDocument1.DefaultPageSettings.Landscape)

            Dim pages As Integer
            ' Counting restarts at each BeginPrint, so pages holds only the last layout or print
            ' job.
            AddHandler main.PrintDocument1.BeginPrint, Sub(s, e) pages = 0    ' the preview may lay out more than once
            AddHandler main.PrintDocument1.PrintPage, Sub(s, e) pages += 1
            Dim shown As New List(Of Integer)
            For Each memo In {"m2", "m1"}    ' a 1-page memo, then the long one: each preview lays out the memo shown
                Show(main, memo)
                Answering(Of PrintPreviewDialog)(Sub(f)
                                                     ' The wait lets the preview finish laying out its
                                                     ' pages before they are counted; closing the preview
                                                     ' ends the Answering call.
                                                     Pump(1000)
                                                     shown.Add(pages)
                                                     f.Close()
                                                 End Sub, Sub() main.menuPrintPreview.PerformClick())
            Next
            ' The one-line memo fills one page and the long memo fills several, showing that each
            ' preview lays out the memo shown at that moment, not an earlier one.
            Assert.Equal(1, shown(0))
            Assert.True(shown(1) > 1, "preview pages: " & shown(1))

            ' Accepting Mono's print dialog prints to the default printer, and the PrintPage
            ' handler counts the pages again from zero.
            OnDialog(Sub(f) CType(f.AcceptButton, Button).PerformClick(), Sub() main.menuPrint.PerformClick())
            Assert.True(pages > 1, "printed pages: " & pages)

            Dim pdf As String = Nothing
            ' The PDF appears some time after printing ends, so the folder is polled for up to 60
            ' seconds.
            Dim until As Date = Now.AddSeconds(60)
            Do While pdf Is Nothing AndAlso Now < until
                Pump(500)
                If Directory.Exists(pdfs) Then pdf = Directory.GetFiles(pdfs, "*.pdf").Except(before).FirstOrDefault()
            Loop
            Assert.NotNull(pdf)
            Dim size As Long = -1
            ' The file is treated as complete once its length stays the same across a one-second
            ' pause.
            Do While size <> New FileInfo(pdf).Length    ' until cups-pdf has written it
                size = New FileInfo(pdf).Length
                Pump(1000)
            Loop
            ' Every line is on the paper, in order, over as many pages as were printed.
            Dim info As New ProcessStartInfo("pdftotext", "-layout """ & pdf & """ -") With {.UseShellExecute = False, .RedirectStandardOutput = True}
            ' pdftotext with "-" as the output writes the extracted text to standard output, which
            ' is read here.
            Dim printed As String = Process.Start(info).StandardOutput.ReadToEnd()
            Assert.Equal(Enumerable.Range(1, 200).Select(Function(n) "Printed line " & n),
                         Text.RegularExpressions.Regex.Matches(printed, "Printed line \d+").Cast(Of Text.RegularExpressions.Match).Select(Function(m) m.Value))
            ' pdftotext ends each page with a form feed (ChrW(12)); trimming the trailing one and
            ' splitting gives one piece per page, e.g. "p1\fp2\f" gives 2.
            Assert.Equal(pages, printed.TrimEnd(ChrW(12)).Split(ChrW(12)).Length)
            File.Delete(pdf)
        Finally
            ' CloseMain runs in Finally so that a failed assert does not leave the main window
            ' open for the next test.
            CloseMain()
        End Try
    End Sub

    <Fact>
    Public Sub VersionShowsTheNameAndVersion()
        ' A single empty category is enough here, because only the About box is used.
        Dim main As frmMain = StartMain(NewDataFolder("仕事"))
        Dim shown As String = Nothing
        Try
            Answering(Of AboutBox1)(Sub(f)
                                        shown = f.lblProductName.Text & " " & f.lblVersion.Text
                                        f.btnOK.PerformClick()
                                    End Sub, Sub() main.menuVersion.PerformClick())
        Finally
            CloseMain()
        End Try
        ' The version label is expected to read "バージョン " followed by the assembly's four-part
        ' version, after the product name.
        Assert.Equal("メモっちゃお バージョン " & GetType(frmMain).Assembly.GetName().Version.ToString(), shown)
    End Sub

    <Fact>
    Public Sub LicenceRegistrationAndRemovalAreRefusedAndTheLevelStays()
        Dim main As frmMain = StartMain(NewDataFolder("仕事"))
        Dim state As String = Nothing
        ' Messages collects the text of each message box answered, so it is cleared to compare
        ' only this test's boxes.
        Messages.Clear()
        Try
            ' The outer Answering answers every message box with OK while the licence dialogs run
            ' inside it.
            Answering(DialogResult.OK,
                Sub() Answering(Of frmSelLicense)(
                    Sub(sel)
                        ' Label text plus the two Enabled flags; "TrueFalse" means register is
                        ' offered and remove is not.
                        state = sel.lblStat.Text & sel.btnReg.Enabled & sel.btnDel.Enabled
                        Answering(Of frmRegKey)(Sub(reg)
                                                    ' Three tries in turn: a non-ASCII key is rejected
                                                    ' with the key message, a mail address without a
                                                    ' domain suffix is rejected with the mail message,
                                                    ' and the third try passes both checks but
                                                    ' registration is refused, which gives the third
                                                    ' message.
                                                    reg.tboxKey.Text = "鍵"
                                                    reg.btnReg.PerformClick()
                                                    reg.tboxKey.Text = "ABCD-1234"
                                                    reg.tboxMail.Text = "user@example"
                                                    reg.btnReg.PerformClick()
                                                    reg.tboxMail.Text = "user@example.com"
                                                    reg.btnReg.PerformClick()
                                                    reg.btnCancel.PerformClick()
                                                End Sub, Sub() sel.btnReg.PerformClick())
                        sel.btnCancel.PerformClick()
                    End Sub, Sub() main.menuLicense.PerformClick()))
            Assert.Equal("現在、フリーウェアライセンスで使用中TrueFalse", state)
            Assert.Equal({"ライセンスキーが正しくありません！", "メールアドレスが正しくありません！", "ライセンスを登録できませんでした！"}, Messages)
            Assert.Equal(0, SettingData.License.Level)
            ' With the level still 0, the level-2 menus (import, save as, encrypt) stay hidden.
            Assert.False(main.menuImportMemo.Available OrElse main.menuSaveAsMemo.Available OrElse main.menuEncryptMemo.Available)

            ' At Level 2 (set here; the program never raises it) removal is offered and refused.
            SettingData.License.Level = 2
            Messages.Clear()
            Answering(DialogResult.OK,
                Sub() Answering(Of frmSelLicense)(Sub(sel)
                                                      state = sel.lblStat.Text & sel.btnReg.Enabled & sel.btnDel.Enabled
                                                      ' Removal first asks for confirmation (answered OK)
                                                      ' and then reports that it failed, as the two
                                                      ' messages below show.
                                                      sel.btnDel.PerformClick()
                                                      sel.btnCancel.PerformClick()
                                                  End Sub, Sub() main.menuLicense.PerformClick()))
            Assert.Equal("現在、シェアウェアライセンスで使用中FalseTrue", state)
            Assert.Equal({"現在使用中のライセンスをこのPCから解除します。宜しいですか？", "ライセンスを解除できませんでした！"}, Messages)
            ' A failed removal leaves the level at 2.
            Assert.Equal(2, SettingData.License.Level)

            Using lic As New frmLicense
                lic.Show()
                ' frmLicense's text depends only on the level: shareware wording at 2, freeware
                ' wording at 0.
                Assert.Equal("現在、シェアウェアライセンスで使用中です。", lic.lblMess.Text)
                lic.btnReg.PerformClick()
            End Using
            SettingData.License.Level = 0
            Using lic As New frmLicense
                lic.Show()
                Assert.StartsWith("現在、フリーライセンスで使用中です。", lic.lblMess.Text)
            End Using
        Finally
            ' SettingData is shared by every test, so the level is reset even when an assert
            ' fails.
            SettingData.License.Level = 0
            CloseMain()
        End Try
    End Sub

    <Fact>
    Public Sub HelpHomepageAndLinksGoToTheOpener()
        Dim folder As String = NewDataFolder("仕事")
        Dim main As frmMain = StartMain(folder)
        ' The manual is looked for in the startup folder under this exact file name.
        Dim doc As String = Path.Combine(Application.StartupPath, "取扱説明書.doc")
        Messages.Clear()
        Try
            Answering(DialogResult.OK, Sub() main.menuHelp.PerformClick())
            ' The message builds the path with a backslash, even on Linux.
            Assert.Equal({"ヘルプファイル""" & Application.StartupPath & "\取扱説明書.doc"" が見つかりません！"}, Messages)

            ' Each target reaches the desktop's opener (xdg-open) as this machine's path or as the URL.
            File.WriteAllText(doc, "")
            ' Opened returns what reached the opener; the help path, built with a backslash, is
            ' expected to arrive as the Path.Combine form with "/".
            Assert.Equal({doc}, Opened(Sub() main.menuHelp.PerformClick()))
            Assert.Equal({"http://www.memo-maker.example/"}, Opened(Sub() main.menuMyHP.PerformClick()))
            ' Links in a memo: a file:/// link opens its file.
            Dim linked As String = Path.Combine(folder, "日.doc")
            File.WriteAllText(linked, "")
            Messages.Clear()
            Answering(DialogResult.OK, Sub()
                                           Assert.Equal({linked}, Opened(Sub() ClickLink(main.rtboxMain, New Uri(linked).AbsoluteUri)))
                                           Assert.Equal({"http://example.com/a?b=1"}, Opened(Sub() ClickLink(main.rtboxMain, "http://example.com/a?b=1")))
                                       End Sub)
            ' No message box appeared, so neither link reported an error.
            Assert.Empty(Messages)
        Finally
            File.Delete(doc)
            CloseMain()
        End Try
    End Sub

    <Fact>
    Public Sub HyperLinkDialogReturnsTextAndAddressOnOkOnly()
        Using link As New frmHyperLink
            Answering(Of frmHyperLink)(Sub(f)
                                           f.tboxDispText.Text = "ホーム"
                                           f.tboxAddress.Text = "http://example.com/"
                                           f.btnOK.PerformClick()
                                       End Sub, Sub() link.ShowDialog())
            ' Only OK sets done and returns the typed text and address; Cancel leaves done False.
            Assert.True(link.done)
            Assert.Equal("ホーム", link.DispText)
            Assert.Equal("http://example.com/", link.URL)
        End Using
        Using link As New frmHyperLink
            Answering(Of frmHyperLink)(Sub(f) f.btnCancel.PerformClick(), Sub() link.ShowDialog())
            Assert.False(link.done)
        End Using
    End Sub

    <Fact>
    Public Sub SaveAsWritesRtfOrTextInTheOutputEncoding()
        Dim main As frmMain = StartShowing(JapaneseRtf)
        Dim outDir As String = NewDataFolder()
        Try
            ' Save as is a level-2 feature and its menu stays hidden at level 0, so both the level
            ' and the visibility are set by hand.
            SettingData.License.Level = 2
            main.menuSaveAsMemo.Visible = True
            OnDialog(Sub(f) ChooseFile(f, Path.Combine(outDir, "a.dmt"), 0), Sub() main.menuSaveAsMemo.PerformClick())
            OnDialog(Sub(f) ChooseFile(f, Path.Combine(outDir, "b.txt"), 1), Sub() main.menuSaveAsMemo.PerformClick())

            Assert.StartsWith("{\rtf", File.ReadAllText(Path.Combine(outDir, "a.dmt")))
            ' The plain-text file is written in the output encoding, expected here to be
            ' Shift-JIS, and is read back in that encoding.
            Assert.Equal("Shift-JIS", SettingData.EncNameOut)
            ' Saving as text turns the RTF into its two lines of plain text.
            Assert.Equal({"議事録", "line 2"}, File.ReadAllLines(Path.Combine(outDir, "b.txt"), Text.Encoding.GetEncoding("Shift-JIS")))
        Finally
            SettingData.License.Level = 0
            CloseMain()
        End Try
    End Sub

    <Fact>
    Public Sub ImportMakesANewMemoOfTheCategoryAndShowsIt()
        Dim main As frmMain = StartShowing(JapaneseRtf)
        Dim srcDir As String = NewDataFolder()
        ' The text source uses CRLF, while the expected text below uses LF, which is the line
        ' break RichTextBox uses.
        File.WriteAllText(Path.Combine(srcDir, "in.txt"), "Imported" & vbCrLf & "line 2")
        File.WriteAllText(Path.Combine(srcDir, "in.dmt"), JapaneseRtf)
        Try
            SettingData.License.Level = 2
            main.menuImportMemo.Visible = True
            ' The first import takes the default title; the second gets "(2)" because that title
            ' is already used in the category.
            For Each imported In {New With {.File = "in.txt", .Type = 1, .Title = "新規タイトル", .Text = "Imported" & vbLf & "line 2"},
                                  New With {.File = "in.dmt", .Type = 0, .Title = "新規タイトル(2)", .Text = "議事録" & vbLf & "line 2"}}
                Dim second As Integer = Now.Second
                ' The memo's file name is a stamp to the second, so two imports in the same second
                ' would get the same name; waiting for the next second prevents that.
                Do While Now.Second = second    ' the new memo's name is a stamp to the second
                    Pump(50)
                Loop
                OnDialog(Sub(f) ChooseFile(f, Path.Combine(srcDir, imported.File), imported.Type), Sub() main.menuImportMemo.PerformClick())

                ' The new memo is expected last in the list, selected and shown in the main pane.
                Dim item As ListViewItem = main.listViews(0).Items.Cast(Of ListViewItem).Last()
                Assert.Equal(imported.Title, item.Text)
                Assert.True(item.Selected)
                Assert.Equal("タイトル：" & imported.Title, main.lblTitle.Text)
                Assert.Equal(imported.Text, main.rtboxMain.Text.TrimEnd(CChar(vbLf)))   ' Mono's RTF ends with a \par
                ' SubItems(5) holds "category\stamp", with a 14-digit stamp.
                Assert.Matches("^仕事\\\d{14}$", item.SubItems(5).Text)
                ' The backslash is turned to "/" to make a path that works on this machine; the
                ' .dmt and .set files share that stamp as their name.
                Dim stamp As String = Path.Combine(SettingData.DataFolder, item.SubItems(5).Text.Replace("\", "/"))
                Assert.StartsWith("{\rtf", File.ReadAllText(stamp & ".dmt"))
                ' A new memo's .set has only a Title line and an empty Tags line.
                Assert.Equal({"Title=" & imported.Title, "Tags="}, File.ReadAllLines(stamp & ".set"))
            Next
        Finally
            ' The level is reset in Finally so that later tests start at level 0.
            SettingData.License.Level = 0
            CloseMain()
        End Try
    End Sub
End Class
