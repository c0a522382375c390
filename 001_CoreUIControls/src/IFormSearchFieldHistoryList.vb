''' <summary>
''' Relays a double-click on a list item as ItemSelect, passing the item's Tag on as the history
''' item.
''' </summary>
Public Class IFormSearchFieldHistoryList

    Public Event ItemSelect(Item As IFormSearchField.PopUpHistoryItem)


    Private Sub IListView1_ItemDoubleClick(sender As Object, e As Infragistics.Win.UltraWinListView.ItemDoubleClickEventArgs) Handles IListView1.ItemDoubleClick
        RaiseEvent ItemSelect(e.Item.Tag)
    End Sub
End Class
