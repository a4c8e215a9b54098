' Dialog that lists the saved search-condition files (*.sea) in the folder held in
' SettingData.MemoSearchCondFolder and lets the user pick one to load, name one to save, or delete
' one. The caller sets SetType before showing it, and only "MemoSearch" is acted on. After the
' dialog closes, the caller reads done, Loaded and SetFileName. Load and the folder button both
' fill the list through DispSetFiles. The folder button also writes the chosen folder back into
' SettingData, so it persists beyond this dialog. Saving only records the name here and writes no
' file.
Partial Public Class frmLoadSaveSetting

    Public SetFileName As String      '設定値名称（検索条件名）
    Public FieldName As String      '対象のフィールド名
    Public DelChar As String      'フィールドデータ内の不要な文字を削除する場合にセットする
    Public Midd As Boolean                 '部分一致検索の場合にtrue
    Public LeftPos As Integer                  '部分一致検索の場合
    Public LeftLength As Integer                  '部分一致検索の場合
    Public DataCount As Boolean       'Stringフィールド内のDelCharの数をInteger値にして選択させる場合
    Public SetType As String   'Load/Save/Delete

    ''' <summary>
    ''' The caller reads the result from these two flags. done=False means the dialog was cancelled.
    ''' done=True with Loaded=True means load SetFileName, and done=True with Loaded=False means
    ''' save under SetFileName.
    ''' </summary>
    Public Loaded As Boolean  '読込完了でTrue
    Public done As Boolean    'ダイアログ閉じるでTrue

    Public Sub New()
        MyBase.New()

        'この呼び出しは Windows フォーム デザイナで必要です。
        InitializeComponent()

    End Sub

    Private Sub frmLoadSaveSetting_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' An empty folder setting falls back to the data folder and is stored back into
        ' SettingData, not just used locally.
        If SettingData.MemoSearchCondFolder = "" Then
            SettingData.MemoSearchCondFolder = SettingData.DataFolder
        End If

        Select Case SetType
            Case "MemoSearch"
                DispSetFiles(SettingData.MemoSearchCondFolder, "*.sea")
        End Select

    End Sub
    ''' <summary>
    ''' Rebuilds the list from the files in sFolder that match the pattern. Each row shows the name
    ''' without its extension ("abc.sea" becomes "abc"), then the last-write date, then the creation
    ''' date. If the folder is missing, only a message is shown, and the label and the old rows stay
    ''' as they were.
    ''' </summary>
    Private Sub DispSetFiles(ByVal sFolder As String, ByVal sExt As String)
        If System.IO.Directory.Exists(sFolder) Then
            Dim dtUpdate As DateTime
            Dim dtCreate As DateTime
            Dim dirInfo As System.IO.DirectoryInfo = New System.IO.DirectoryInfo(sFolder)
            Dim fileSetNames As System.IO.FileInfo()
            fileSetNames = dirInfo.GetFiles(sExt)

            lblFolder.Text = sFolder
            lvSetName.Items.Clear()
            Dim fileSet As System.IO.FileInfo
            For Each fileSet In fileSetNames
                Dim itm As New System.Windows.Forms.ListViewItem(System.IO.Path.GetFileNameWithoutExtension(fileSet.Name))
                dtUpdate = System.IO.File.GetLastWriteTime(sFolder & "\" & fileSet.Name)
                dtCreate = System.IO.File.GetCreationTime(sFolder & "\" & fileSet.Name)
                itm.SubItems.Add(Format(dtUpdate, "yyyy/MM/dd"))
                itm.SubItems.Add(Format(dtCreate, "yyyy/MM/dd"))
                lvSetName.Items.Add(itm)
            Next
        Else
            MsgBox("""" & sFolder & """ が見つかりません。")
        End If
    End Sub
    Private Sub btnReg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReg.Click

        If tboxSetName.Text = "" Then
            MsgBox("保存する名前を入力してください。", MsgBoxStyle.Exclamation)
            tboxSetName.Focus()
            Exit Sub
        End If

        Dim i As Integer
        ' The name is matched exactly, case included. Answering No leaves the dialog open with
        ' nothing changed. Answering Yes drops the old row so the name appears only once after the
        ' re-add below.
        For i = 0 To lvSetName.Items.Count - 1
            If tboxSetName.Text = lvSetName.Items(i).Text Then
                If MsgBox(tboxSetName.Text & " を上書きしてもいいですか？", _
                           vbQuestion + vbYesNo) = vbNo Then
                    Exit Sub
                End If
                lvSetName.Items.RemoveAt(i)
                Exit For
            End If
        Next i
        lvSetName.Items.Add(tboxSetName.Text)

        ' The caller does the actual file write using this name together with Loaded=False.
        Me.SetFileName = tboxSetName.Text

        Me.Loaded = False
        Me.done = True
        Me.Close()

    End Sub
    Private Sub btnLoad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLoad.Click
        Try
            ' SelectedItems(0) throws when nothing is selected, and the Catch serves as the
            ' empty-selection check.
            Me.SetFileName = lvSetName.SelectedItems(0).Text
        Catch
            MsgBox("読込みたい設定名を選択してください。", MsgBoxStyle.Exclamation)
            Exit Sub
        End Try

        Me.Loaded = True
        Me.done = True
        Me.Close()

    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click

        Me.done = False
        Me.Close()

    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Dim sPath As String = ""
        Dim sExt As String = ""

        Try
            ' Only "MemoSearch" sets a folder and extension for the delete path.
            Select Case Me.SetType
                Case "MemoSearch"
                    sPath = SettingData.MemoSearchCondFolder
                    sExt = ".sea"
            End Select
            ' File.Delete raises no error for a missing file, so the row is still removed. With no
            ' row selected the prompt is shown; a failed delete shows its error and keeps the row.
            System.IO.File.Delete(sPath & "\" & lvSetName.SelectedItems(0).Text & sExt)
            lvSetName.Items.Remove(lvSetName.SelectedItems(0))
            tboxSetName.Text = ""
        Catch ex As Exception
            If lvSetName.SelectedItems.Count > 0 Then
                MsgBox("削除できませんでした。" & vbCrLf & ex.Message, MsgBoxStyle.Exclamation)
                Exit Sub
            End If
            MsgBox("削除したい設定名を選択してください。", MsgBoxStyle.Exclamation)
            Exit Sub
        End Try

    End Sub

    Private Sub lvSetName_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvSetName.DoubleClick

        ' This runs the same load path as btnLoad, but without its guard for an empty selection.
        Me.SetFileName = lvSetName.SelectedItems(0).Text
        Me.Loaded = True
        Me.done = True
        Me.Close()

    End Sub

    Private Sub lvSetName_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvSetName.Click
        ' Copying the clicked name into the text box lets Save reuse it, which then triggers the
        ' overwrite prompt.
        tboxSetName.Text = lvSetName.SelectedItems(0).Text
    End Sub
    Private Sub btnSetFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetFolder.Click
        Select Case SetType
            Case "MemoSearch"
                ' On cancel the helper returns the previous folder, so the list is simply
                ' refreshed from the same place.
                SettingData.MemoSearchCondFolder = FolderBrowserDialog(SettingData.MemoSearchCondFolder)
                DispSetFiles(SettingData.MemoSearchCondFolder, "*.sea")
        End Select
    End Sub
    ''' <summary>
    ''' フォルダーブラウザーダイヤログ
    ''' </summary>
    ''' <param name="Folder"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function FolderBrowserDialog(ByVal Folder) As String

        ' The untyped parameter preselects the folder. A path is returned and shown on the label
        ' only when the user presses OK.
        FolderBrowserDialog1.SelectedPath = Folder
        FolderBrowserDialog1.Description = "条件名フォルダの設定"
        FolderBrowserDialog1.ShowNewFolderButton = True
        If FolderBrowserDialog1.ShowDialog() = DialogResult.OK Then
            lblFolder.Text = FolderBrowserDialog1.SelectedPath
            FolderBrowserDialog = lblFolder.Text
        Else
            FolderBrowserDialog = Folder
        End If

    End Function

End Class
