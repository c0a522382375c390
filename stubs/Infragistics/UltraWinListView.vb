' Stand-in for the Infragistics WinForms suite (Infragistics.Win.UltraWinListView): a list view
' on the WinForms ListView, written from the project's callers.
Imports Infragistics.Win

Namespace Infragistics.Win.UltraWinListView

    Public Class UltraListViewItem
        Friend Owner As UltraListView
        Friend ViewItem As ListViewItem

        Public Sub New(key As String)
            Me.Key = key
        End Sub
        Public ReadOnly Property Key As String
        Public ReadOnly Property Appearance As New Appearance

        Private _value As Object
        Public Property Value As Object
            Get
                Return _value
            End Get
            Set(v As Object)
                _value = v
                If ViewItem IsNot Nothing Then ViewItem.Text = Text
            End Set
        End Property
        Public ReadOnly Property Text As String
            Get
                Return If(_value Is Nothing, "", _value.ToString())
            End Get
        End Property
    End Class

    Public Class UltraListViewItemsCollection
        Inherits System.Collections.ObjectModel.KeyedCollection(Of String, UltraListViewItem)

        Private ReadOnly _owner As UltraListView
        Friend Sub New(owner As UltraListView)
            MyBase.New(StringComparer.Ordinal)
            _owner = owner
        End Sub
        Protected Overrides Function GetKeyForItem(item As UltraListViewItem) As String
            Return item.Key
        End Function
        Protected Overrides Sub InsertItem(index As Integer, item As UltraListViewItem)
            MyBase.InsertItem(index, item)
            item.Owner = _owner
            item.ViewItem = New ListViewItem(item.Text) With {.Tag = item, .Name = item.Key}
            _owner.BaseItems.Insert(index, item.ViewItem)
        End Sub
        Protected Overrides Sub RemoveItem(index As Integer)
            Dim item = Me(index)
            MyBase.RemoveItem(index)
            _owner.BaseItems.Remove(item.ViewItem)
            item.ViewItem = Nothing
        End Sub
        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            _owner.BaseItems.Clear()
        End Sub
    End Class

    ''' <summary>Items keyed by Key, shown in a WinForms ListView.</summary>
    Public Class UltraListView
        Inherits ListView

        Public Sub New()
            View = System.Windows.Forms.View.Details
            Columns.Add("", 200)
            FullRowSelect = True
            HideSelection = False
            Items = New UltraListViewItemsCollection(Me)
        End Sub

        Public Shadows ReadOnly Property Items As UltraListViewItemsCollection

        Friend ReadOnly Property BaseItems As ListView.ListViewItemCollection
            Get
                Return MyBase.Items
            End Get
        End Property
    End Class

End Namespace
