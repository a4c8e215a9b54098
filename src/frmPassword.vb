''' <summary>
''' 起動パスワードの入力画面。閉じた後の pass に入力された文字列が入る。
''' </summary>
Public Class frmPassword
    ''' <summary>
    ''' Keeps its initial value when the form is closed without OK.
    ''' </summary>
    Public pass As String = ""

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        pass = tboxPass.Text
        Me.Close()
    End Sub
End Class
