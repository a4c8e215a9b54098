''' <summary>The memo editor (frmNewMemo) and its commands, opened from the main window as a user opens it.</summary>
Public Class EditorTests
    Private Shared Function OpenMemo(ByVal main As frmMain, ByVal title As String) As frmNewMemo
        main.listViews(0).SelectedItems.Clear()
        main.listViews(0).Items.Cast(Of ListViewItem).First(Function(i) i.Text = title).Selected = True
        main.menuOpenMemo.PerformClick()
        Pump(200)
        Return Application.OpenForms.OfType(Of frmNewMemo)().Last()
    End Function

    Private Shared Function Rtb(ByVal ed As frmNewMemo) As RichTextBox
        Return CType(ed.Controls.Find("rtboxContents", True)(0), RichTextBox)
    End Function

    Private Shared Function SetLines(ByVal ed As frmNewMemo) As String()
        Return File.ReadAllLines(Path.ChangeExtension(ed.FileName, ".set"))
    End Function

    <Fact>
    Public Sub EditAndSaveOnClose()
        Dim main As frmMain = StartMain(NewDataFolder("仕事\会議|minutes", "仕事\予定|next"))
        Try
            SettingData.MemoOptLastPos = True
            Dim ed As frmNewMemo = OpenMemo(main, "会議")
            Dim rtf As String = File.ReadAllText(ed.FileName)
            ed.tboxTitle.Text = "会議2"
            ed.comboxTags.Text = "社内 定例"
            Rtb(ed).Select(3, 0)
            ed.Size = New Size(640, 420)
            ed.menuExit.PerformClick()
            Pump(100)
            Assert.Equal(rtf, File.ReadAllText(ed.FileName))
            Assert.Equal({"Title=会議2", "Tags=社内 定例", "EditPos=3", "Width=640", "Height=420"}, SetLines(ed).Take(5))

            ed = OpenMemo(main, "会議2")
            Assert.Equal(3, Rtb(ed).SelectionStart)
            Assert.Equal(New Size(640, 420), ed.Size)
            Rtb(ed).SelectedText = "++"
            ed.tboxTitle.Text = "予定"
            Messages.Clear()
            Answering(DialogResult.OK, Sub() ed.Close())
            Assert.Equal({"現分類内で、タイトルが重複しています。変更してください。"}, Messages)
            Assert.True(ed.Visible)
            ed.tboxTitle.Text = "会議3"
            ed.Close()
            Pump(100)
            Dim saved As New RichTextBox
            saved.LoadFile(ed.FileName)
            Assert.Equal("min++utes", saved.Text.TrimEnd())
        Finally
            CloseMain()
        End Try
    End Sub
End Class
