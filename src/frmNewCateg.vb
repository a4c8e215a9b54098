''' <summary>
''' Dialog that creates a category or renames one. The caller sets Create, and for a rename Categ,
''' before showing it. After it closes, done tells whether OK accepted a name, which is then in
''' Categ. A name is refused if it is empty, has a forbidden character, is only periods or only
''' spaces, or matches an existing tab of frmMain ignoring case.
''' </summary>
Public Class frmNewCateg
    Public Create As Boolean   ' 新規作成
    Public Categ As String
    Public done As Boolean ' キャンセルの場合→変更なし

    Private Sub frmnewCateg_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Create Then
            btnOK.Text = "新規作成"
            Me.Text = "分類の新規作成"
        Else
            btnOK.Text = "変更"
            Me.Text = "分類名の変更"
            tboxCateg.Text = Categ
        End If

        tboxCateg.Focus()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Characters that Windows file names forbid, plus the comma.
        Dim NotAllowed As String = "\/:*?""<>|,"
        Dim i As Integer

        If tboxCateg.Text = "" Then
            MsgBox("分類名を入力してください！", MsgBoxStyle.Exclamation)
            tboxCateg.Focus()
            Exit Sub
        End If

        For i = 0 To (NotAllowed.Length - 1)
            If InStr(tboxCateg.Text, Mid(NotAllowed, i + 1, 1)) Then
                MsgBox(Mid(NotAllowed, i + 1, 1) & " が含まれる名前は入力できません！", MsgBoxStyle.Exclamation)
                tboxCateg.Focus()
                Exit Sub
            End If
        Next

        ' A name of periods alone ("." or "..") would be the data folder or its parent.
        If tboxCateg.Text.Trim("."c) = "" Then
            MsgBox(".(ピリオド)だけの名前は入力できません！", MsgBoxStyle.Exclamation)
            tboxCateg.Focus()
            Exit Sub
        End If

        ' Trims both the ASCII space and the full-width ideographic space.
        If tboxCateg.Text.Trim(" "c, "　"c) = "" Then
            MsgBox("スペースだけの名前は入力できません！", MsgBoxStyle.Exclamation)
            tboxCateg.Focus()
            Exit Sub
        End If

        ' Match against existing tabs, ignoring case as Windows' file names do.
        For i = 0 To frmMain.TabConMain.TabPages.Count - 1
            ' On a duplicate the dialog stays open without changing Categ or done.
            If String.Equals(tboxCateg.Text, frmMain.TabConMain.TabPages(i).Text, StringComparison.OrdinalIgnoreCase) Then
                MsgBox("この分類名は、既に存在しています！" & vbCrLf & "違う名前を入力してください。", MsgBoxStyle.Exclamation)
                Exit Sub
            End If
        Next

        Categ = tboxCateg.Text
        done = True
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Closing the form any other way leaves done at its field value, False for a new form.
        done = False
        Me.Close()
    End Sub

End Class
