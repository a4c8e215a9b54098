''' <summary>
''' バージョン情報。プログラム名 (AppName) とアセンブリのバージョンを表示する。
''' </summary>
Public NotInheritable Class AboutBox1

    Private Sub AboutBox1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblProductName.Text = AppName
        ' The assembly version is shown as its full dotted string after the Japanese label.
        lblVersion.Text = "バージョン " & My.Application.Info.Version.ToString
    End Sub
End Class
