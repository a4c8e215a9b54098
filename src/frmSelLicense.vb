''' <summary>
''' Dialog that shows whether the shareware licence (Level 2) or the free licence is active, and
''' lets the user register a key through frmRegKey or release the current key through clsLicManage.
''' The last chosen action is recorded in the public Task field.
''' </summary>
Public Class frmSelLicense
    Public Task As String

    Private Sub frmSelLicense_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Only Level 2 counts as shareware, so any other level, including the 0 set after a
        ' release, shows the free state with only registration enabled.
        If SettingData.License.Level = 2 Then
            lblStat.ForeColor = Color.Blue
            lblStat.Text = "現在、シェアウェアライセンスで使用中"
            btnReg.Enabled = False
            btnDel.Enabled = True
        Else
            lblStat.ForeColor = Color.Black
            btnReg.Enabled = True
            btnDel.Enabled = False
            lblStat.Text = "現在、フリーウェアライセンスで使用中"
        End If
    End Sub

    Private Sub btnReg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReg.Click
        Task = "Reg"
        Dim frmKey As New frmRegKey
        frmKey.ShowDialog()
    End Sub

    Private Sub btnDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDel.Click
        ' Task becomes "Del" even when the user cancels the confirmation or the release fails.
        Task = "Del"
        If MsgBox("現在使用中のライセンスをこのPCから解除します。宜しいですか？", MsgBoxStyle.Information + MsgBoxStyle.OkCancel, "ライセンスの解除") = MsgBoxResult.Ok Then
            Dim LicManage As New clsLicManage
            If LicManage.Del_License(SettingData.License.LicKey) = True Then
                MsgBox("ライセンスを解除しました。", MsgBoxStyle.OkOnly, "ライセンス解除")
                ' The label and buttons are not refreshed here, so they show the new level only
                ' when the form next loads.
                SettingData.License.Level = 0
            Else
                MsgBox("ライセンスを解除できませんでした！", MsgBoxStyle.OkOnly, "ライセンス解除")
            End If
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Task = ""
        Me.Close()
    End Sub
End Class
