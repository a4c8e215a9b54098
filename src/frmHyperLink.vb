''' <summary>
''' Caller reads done, DispText and URL after close.
''' </summary>
Public Class frmHyperLink

    ''' <summary>
    ''' Filled only by the OK handler; Cancel or any other close leaves DispText and URL unchanged.
    ''' </summary>
    Public DispText As String
    Public URL As String
    Public done As Boolean
    Private Sub frmHyperLink_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    ''  リンク登録
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Both boxes are copied as typed, without trimming or checks, so either value may be
        ' empty.
        DispText = tboxDispText.Text
        URL = tboxAddress.Text

        done = True
        Me.Close()
    End Sub

    ''  キャンセル
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Cancel sets done False so the caller ignores DispText and URL.
        done = False
        Me.Close()
    End Sub
End Class
