''' <summary>
''' A dialog that registers or changes either the startup password or the encryption key, depending
''' on KeyType, which the caller sets before showing it. Load chooses the title by whether the
''' matching value in SettingData is empty, and HandleUI then enables the fields. The title text
''' acts as the mode flag, so btnOK_Click and HandleUI only work while their string comparisons
''' match the Load texts exactly. When OK succeeds, it fills KeyNew and keyCur and sets done to True
''' for the caller to read after closing.
''' </summary>
Public Class frmEncryptMemo
    ''' <summary>
    ''' Only "StartPass" and "EncryptKey" are recognised; any other value only shows a warning.
    ''' </summary>
    Public KeyType As String       '  起動パスワード、暗号化キー
    Public keyCur As String        '  現在のキー
    Public KeyNew As String        '  新しい
    ''' <summary>
    ''' Stays False when the dialog is cancelled or closed, so callers should apply KeyNew only when
    ''' this is True.
    ''' </summary>
    Public done As Boolean

    Private Sub frmEncryptMemo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Select Case KeyType
            Case "StartPass"
                Me.Text = "起動パスワード"

                ' An empty stored value selects registration mode, and the title written here is
                ' what later code tests.
                If SettingData.StartPass = "" Then
                    lblTitle.Text = "起動パスワードの登録"
                    lblKeyCur.Text = "現在の起動パスワード："
                Else
                    lblTitle.Text = "起動パスワードの変更"
                    lblKeyCur.Text = "現在の起動パスワード："
                    lblKeyNew.Text = "新しい起動パスワード："
                End If

            Case "EncryptKey"
                Me.Text = "暗号化キー"

                If SettingData.EncryptKey = "" Then
                    lblTitle.Text = "暗号化キーの登録"
                    lblKeyCur.Text = "現在の暗号化キー："
                Else
                    lblTitle.Text = "暗号化キーの変更"
                    lblKeyCur.Text = "現在の暗号化キー："
                    lblKeyNew.Text = "新しい暗号化キー："
                End If

            Case Else
                MsgBox("キータイプ：" & KeyType & "が不明です！", MsgBoxStyle.Exclamation, "キー設定エラー")
        End Select

        Call HandleUI()
    End Sub

    ''  登録ボタン
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim msg As String

        If (lblTitle.Text = "起動パスワードの登録" Or lblTitle.Text = "暗号化キーの登録") Then
            ' checkPassWord returns an empty string when the input is accepted, otherwise the
            ' message to show.
            msg = checkPassWord(tboxKeyNew.Text, 4)
            If msg <> "" Then
                MsgBox(msg, MsgBoxStyle.Exclamation, "登録エラー")
                tboxKeyNew.Focus()
                Exit Sub
            End If

            If tboxKeyNew.Text <> tboxKeyNew2.Text Then
                MsgBox("新しい設定は再入力と異なります！", MsgBoxStyle.Exclamation, "登録エラー")
                tboxKeyNew.Focus()
                Exit Sub
            End If

            KeyNew = tboxKeyNew.Text
            ' There is no previous value in registration mode, so the caller receives an empty
            ' current key.
            keyCur = ""
        End If

        '  変更チェック
        If (lblTitle.Text = "起動パスワードの変更" Or lblTitle.Text = "暗号化キーの変更") Then
            ' Defaults to the startup password and switches only for "EncryptKey".
            Dim curSetting As String = SettingData.StartPass
            If KeyType = "EncryptKey" Then curSetting = SettingData.EncryptKey

            If tboxKeyCur.Text <> curSetting Then
                MsgBox("現在の設定が間違っています！", MsgBoxStyle.Exclamation, "変更エラー")
                tboxKeyCur.Focus()
                Exit Sub
            End If

            If tboxKeyNew.Text <> tboxKeyNew2.Text Then
                MsgBox("新しい設定は再入力と異なります！", MsgBoxStyle.Exclamation, "変更エラー")
                tboxKeyNew.Focus()
                Exit Sub
            End If

            msg = checkPassWord(tboxKeyNew.Text, 4)
            If msg <> "" Then
                MsgBox(msg, MsgBoxStyle.Exclamation, "変更エラー")
                tboxKeyNew.Focus()
                Exit Sub
            End If

            ' Choosing Cancel leaves the form open with done unchanged.
            If MsgBox("設定を変更してもいいですか？", MsgBoxStyle.Information + vbOKCancel, "変更確認") = MsgBoxResult.Cancel Then Exit Sub

            KeyNew = tboxKeyNew.Text
            keyCur = tboxKeyCur.Text
        End If

        done = True
        Me.Close()

    End Sub

    ' キャンセル
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    '  UIによるHandling
    Private Sub HandleUI()
        ' Registration has nothing to verify, so the current-value field stays disabled.
        If (lblTitle.Text = "起動パスワードの登録" Or lblTitle.Text = "暗号化キーの登録") Then
            lblKeyNew.Enabled = True
            tboxKeyNew.Enabled = True
            lblKeyNew2.Enabled = True
            tboxKeyNew2.Enabled = True

            lblKeyCur.Enabled = False
            tboxKeyCur.Enabled = False
        End If

        If (lblTitle.Text = "起動パスワードの変更" Or lblTitle.Text = "暗号化キーの変更") Then
            lblKeyNew.Enabled = True
            tboxKeyNew.Enabled = True
            lblKeyNew2.Enabled = True
            tboxKeyNew2.Enabled = True

            lblKeyCur.Enabled = True
            tboxKeyCur.Enabled = True
        End If

    End Sub
End Class
