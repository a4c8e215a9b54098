' Stand-in for one member of Mono's WinForms that fails here: ListViewItem.Clone leaves the copy's
' columns owned by the original item, so a memo moved in its list (by dragging, or into the saved
' order at start) shows its title alone once the original is removed. CloneItem makes the copy anew,
' with the columns and the icon that the memo lists use.
Public Module MonoListViewItem

    Public Function CloneItem(ByVal item As ListViewItem) As ListViewItem
        Return New ListViewItem(item.SubItems.Cast(Of ListViewItem.ListViewSubItem)().Select(Function(s) s.Text).ToArray(), item.ImageIndex)
    End Function
End Module
