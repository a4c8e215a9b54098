''' <summary>
''' Dialog that shows whether the program runs under the free licence (Level 0) or the shareware
''' licence. It offers a Register button and a Close button.
''' </summary>
Public Class frmLicense

    Private Sub frmLicense_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        If SettingData.License.Level = 0 Then
            lblMess.Text = "現在、フリーライセンスで使用中です。" & vbCrLf & _
                           "シェアウェアライセンスキー入力は、""登録""ボタンをクリックしてください。"
        Else
            lblMess.Text = "現在、シェアウェアライセンスで使用中です。"
        End If

    End Sub

    Private Sub btnReg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReg.Click

        Dim frm As New frmRegKey
        frm.Dispose()

    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
End Class
