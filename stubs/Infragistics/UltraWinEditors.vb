' Stand-in for the Infragistics WinForms suite (Infragistics.Win.UltraWinEditors): editors on
' the WinForms controls, written from the project's callers.
Imports Infragistics.Win

Namespace Infragistics.Win.UltraWinEditors

    ''' <summary>A drop-down list of ValueListItems on a WinForms ComboBox.</summary>
    Public Class UltraComboEditor
        Inherits ComboBox

        Private ReadOnly _items As New ValueListItemsCollection

        Public Sub New()
            _items.Changed = AddressOf SyncItems
        End Sub

        Public Shadows ReadOnly Property Items As ValueListItemsCollection
            Get
                Return _items
            End Get
        End Property

        Private Sub SyncItems()
            Dim selected = SelectedItem
            MyBase.BeginUpdate()
            MyBase.Items.Clear()
            For Each i In _items
                MyBase.Items.Add(i)
            Next
            MyBase.EndUpdate()
            If selected IsNot Nothing AndAlso _items.Contains(selected) Then SelectedItem = selected
        End Sub

        Public Shadows Property SelectedItem As ValueListItem
            Get
                Return TryCast(MyBase.SelectedItem, ValueListItem)
            End Get
            Set(value As ValueListItem)
                MyBase.SelectedItem = value
            End Set
        End Property

        ''' <summary>The DataValue of the selected item; setting it selects the item holding it.</summary>
        Public Property Value As Object
            Get
                Dim i = SelectedItem
                Return If(i Is Nothing, Nothing, i.DataValue)
            End Get
            Set(value As Object)
                For n = 0 To _items.Count - 1
                    If Object.Equals(_items(n).DataValue, value) Then SelectedIndex = n : Return
                Next
                SelectedIndex = -1
            End Set
        End Property
    End Class

End Namespace
