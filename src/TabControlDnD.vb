''' <summary>
''' 分類タブ用のタブコントロール。メモをタブへドロップしたときに、ドロップ先のタブページを返す。
''' </summary>
Public Class TabControlDnD
    Inherits TabControl

    ''' <summary>
    ''' クライアント座標 (x, y) を含むタブのタブページを返す。どのタブにも当たらなければ選択中のタブページ。
    ''' </summary>
    Public Function GetTabPageFromXY(ByVal x As Integer, ByVal y As Integer) As TabPage
        For i As Integer = 0 To Me.TabPages.Count - 1
            ' GetTabRect covers only each tab's header strip, so x and y must already be client
            ' coordinates, and the lowest matching index wins.
            If Me.GetTabRect(i).Contains(x, y) Then Return Me.TabPages(i)
        Next
        Return Me.SelectedTab
    End Function
End Class
