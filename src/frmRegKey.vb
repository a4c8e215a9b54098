''' <summary>
''' ライセンスキーの登録。キーとメールアドレスを確認し、ライセンスサーバー (clsLicManage) へ送る。
''' サーバーが受け付けたときだけライセンスレベルを 2 にする。
''' </summary>
Public Class frmRegKey

    ''' <summary>
    ''' Each check stops at its first failure with a message, so the license server is contacted
    ''' only after both the key and the mail address pass.
    ''' </summary>
    Private Sub btnReg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReg.Click
        If Not CheckKey(tboxKey.Text) Then
            MsgBox("ライセンスキーが正しくありません！", MsgBoxStyle.Exclamation, "ライセンスキーの登録")
            Exit Sub
        End If
        If Not checkMailAdd(tboxMail.Text) Then
            MsgBox("メールアドレスが正しくありません！", MsgBoxStyle.Exclamation, "ライセンスキーの登録")
            Exit Sub
        End If

        Dim LicManage As New clsLicManage
        ' Settings change only when Reg_License returns True; otherwise the form stays open so the
        ' entries can be corrected and sent again.
        If LicManage.Reg_License(tboxKey.Text, tboxMail.Text) Then
            SettingData.License.LicKey = tboxKey.Text
            SettingData.License.MailAdrs = tboxMail.Text
            ' The registration date is stored as year, month and day digits with no separators.
            SettingData.License.RegDate = Format(Now, "yyyyMMdd")
            SettingData.License.Level = 2
            MsgBox("ライセンスを登録しました。", MsgBoxStyle.OkOnly, "ライセンスキーの登録")
            Me.Close()
        Else
            MsgBox("ライセンスを登録できませんでした！", MsgBoxStyle.Exclamation, "ライセンスキーの登録")
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
End Class
