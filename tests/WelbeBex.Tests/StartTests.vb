Public Class StartTests
    <Fact>
    Public Sub MainWindowShowsTheCategoryAndItsMemos()
        Dim folder As String = NewDataFolder("仕事\会議|議事録", "仕事\予定|来週")
        Dim main As frmMain = StartMain(folder)
        Try
            Assert.Equal("仕事", main.TabConMain.TabPages(0).Text)
            Dim titles = main.listViews(0).Items.Cast(Of ListViewItem).Select(Function(i) i.Text).ToList()
            ' Both lists are sorted with the same default string comparer, so the check ignores
            ' the order the list view shows its items in.
            titles.Sort()
            Assert.Equal({"予定", "会議"}.OrderBy(Function(s) s), titles)
        Finally
            CloseMain()
        End Try
        ' This runs only after CloseMain in the Finally block, so it checks that the file exists
        ' once the window has closed.
        Assert.True(File.Exists(Path.Combine(folder, "MemoOrders.set")))
    End Sub
End Class
