' Raises ItemSelect with the search history item stored in a double-clicked row's Tag, and clears
' the list's rows when the control is disposed.
Imports Infragistics.Win

Public Class IFormMainBarToolboxHistory
    Inherits IUserControl

#Region " Events "
    Public Event ItemSelect(ByVal Item As IFormMainBarSearchHistoryItem)
#End Region


#Region " Private Event Handlers "
    Private Sub IListView1_ItemDoubleClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinListView.ItemDoubleClickEventArgs) Handles IListView1.ItemDoubleClick
        ' The row's Tag is converted implicitly, so every row must carry an
        ' IFormMainBarSearchHistoryItem.
        Dim Item As Core.UI.Controls.IFormMainBarSearchHistoryItem = e.Item.Tag
        RaiseEvent ItemSelect(Item)
    End Sub

    Private Sub Me_Disposed(sender As Object, e As EventArgs) Handles Me.Disposed
        IListView1.Items.Clear()
    End Sub

#End Region


End Class
