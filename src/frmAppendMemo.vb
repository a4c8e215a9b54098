''' <summary>
''' Lets the user pick a memo from one category of the main form and hands its file path back in
''' filePath. Load restores the saved window and column sizes, fills the category box from frmMain's
''' tab captions and copies the matching list view's rows into lvMemos. Once Loaded is set, a
''' category change rebuilds those rows the same way. FormClosing saves the sizes back to
''' SettingData, and only btnOK with a selected row changes filePath.
''' </summary>
Public Class frmAppendMemo
    Public Categ, filePath As String
    Dim Loaded As Boolean

    Private Sub frmAppendMemo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim i, j As Integer
        Dim lvItem As ListViewItem
        ' A stored size of 0 means nothing has been saved yet, so the designer size is recorded
        ' instead of being applied.
        If SettingData.AppendMemoWidth = 0 Then
            SettingData.AppendMemoWidth = Me.Width
        Else
            Me.Width = SettingData.AppendMemoWidth
        End If
        If SettingData.AppendMemoHeight = 0 Then
            SettingData.AppendMemoHeight = Me.Height
        Else
            Me.Height = SettingData.AppendMemoHeight
        End If

        ' Only the first stored width is tested. If it is 0, all widths are taken from the
        ' columns; otherwise all stored widths are applied. lvMemos needs at least as many columns
        ' as AppendcolHeader has entries.
        If SettingData.AppendcolHeader(0) = 0 Then
            For i = 0 To SettingData.AppendcolHeader.Count - 1
                SettingData.AppendcolHeader(i) = lvMemos.Columns(i).Width
            Next
        Else
            For i = 0 To SettingData.AppendcolHeader.Count - 1
                lvMemos.Columns(i).Width = SettingData.AppendcolHeader(i)
            Next
        End If

        For i = 0 To frmMain.TabConMain.TabPages.Count - 1
            comboxCateg.Items.Add(frmMain.TabConMain.TabPages(i).Text)
        Next
        ' Setting the text here can raise SelectedIndexChanged, which returns at once because
        ' Loaded is still False, so the rows are filled only once, just below.
        comboxCateg.Text = frmMain.TabConMain.SelectedTab.Text
        lvMemos.SmallImageList = frmMain.lvMain.SmallImageList

        With lvMemos
            .BeginUpdate()
            For i = 0 To frmMain.listViews.Count - 1
                If frmMain.listViews(i).Name = "lv" + comboxCateg.Text Then
                    For j = 0 To frmMain.listViews(i).Items.Count - 1
                        lvItem = New ListViewItem
                        lvItem.Text = frmMain.listViews(i).Items(j).Text
                        lvItem.ImageIndex = frmMain.listViews(i).Items(j).ImageIndex
                        ' Source subitems 1, 2, 3 and 5 become subitems 1 to 4 here, so the
                        ' source's subitem 5 lands at index 4, which btnOK reads as the file path.
                        lvItem.SubItems.Add(frmMain.listViews(i).Items(j).SubItems(1).Text)
                        lvItem.SubItems.Add(frmMain.listViews(i).Items(j).SubItems(2).Text)
                        lvItem.SubItems.Add(frmMain.listViews(i).Items(j).SubItems(3).Text)
                        lvItem.SubItems.Add(frmMain.listViews(i).Items(j).SubItems(5).Text)

                        .Items.Add(lvItem)
                    Next
                    Exit For
                End If
            Next
            .EndUpdate()
        End With
        Loaded = True
    End Sub

    Private Sub frmAppendMemo_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim i As Integer
        SettingData.AppendMemoWidth = Me.Width
        SettingData.AppendMemoHeight = Me.Height
        ' Saves every column width, so AppendcolHeader must hold at least one entry per column of
        ' lvMemos.
        For i = 0 To lvMemos.Columns.Count - 1
            SettingData.AppendcolHeader(i) = lvMemos.Columns(i).Width
        Next
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If lvMemos.SelectedItems.Count = 0 Then
            MsgBox("連結するメモを選択してください！", MsgBoxStyle.Exclamation, "メモ選択エラー")
            Exit Sub
        End If
        filePath = lvMemos.SelectedItems(0).SubItems(4).Text
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub comboxCateg_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles comboxCateg.SelectedIndexChanged
        Dim i, j As Integer
        Dim lvItem As ListViewItem
        If Loaded = False Then Exit Sub
        With lvMemos
            lvMemos.BeginUpdate()
            ' Rows are rebuilt from scratch for each category; if no list view is named "lv" plus
            ' the chosen caption, the list stays empty.
            lvMemos.Items.Clear()

            For i = 0 To frmMain.listViews.Count - 1
                If frmMain.listViews(i).Name = "lv" + comboxCateg.Text Then
                    For j = 0 To frmMain.listViews(i).Items.Count - 1
                        lvItem = New ListViewItem
                        lvItem.Text = frmMain.listViews(i).Items(j).Text
                        lvItem.ImageIndex = frmMain.listViews(i).Items(j).ImageIndex
                        lvItem.SubItems.Add(frmMain.listViews(i).Items(j).SubItems(1).Text)
                        lvItem.SubItems.Add(frmMain.listViews(i).Items(j).SubItems(2).Text)
                        lvItem.SubItems.Add(frmMain.listViews(i).Items(j).SubItems(3).Text)
                        lvItem.SubItems.Add(frmMain.listViews(i).Items(j).SubItems(5).Text)

                        .Items.Add(lvItem)
                    Next
                    Exit For
                End If
            Next
            lvMemos.EndUpdate()
        End With
    End Sub
End Class
