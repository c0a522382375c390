' Stand-in for the Infragistics WinForms suite (Infragistics.Win.UltraWinListView): a list view
' on the WinForms ListView, written from the project's callers. The ListView shows the visible
' items (in Items order, or sorted by the main column), their groups, sub-item columns and images;
' the other appearances and view settings are kept as plain values.
Imports System.ComponentModel
Imports System.Linq
Imports Infragistics.Win

Namespace Infragistics.Win.UltraWinListView

    ''' <summary>
    ''' Only three view styles exist in this stub, while Infragistics' UltraListViewStyle also has
    ''' Icons and Thumbnails.
    ''' </summary>
    Public Enum UltraListViewStyle
        Details = 0
        List = 1
        Tiles = 2
    End Enum

    Public Enum SelectionType
        [Default] = 0
        [Single] = 2
    End Enum

    ''' <summary>
    ''' Only None and Ascending exist in this stub, while Infragistics' Sorting also has Descending.
    ''' </summary>
    Public Enum Sorting
        None = 0
        Ascending = 1
    End Enum

    Public Enum AutoFitColumns
        [Default] = 0
        ResizeAllColumns = 2
    End Enum

    Public Enum CheckBoxStyle
        None = 0
        CheckBox = 1
    End Enum

    Public Enum UltraListViewAction
        FirstVisibleItem = 0
        NextVisibleItem = 1
        PrevVisibleItem = 2
    End Enum

    '------------------------------------------------------------------------------------------
    ' Columns
    '------------------------------------------------------------------------------------------

    Public MustInherit Class UltraListViewColumnBase
        Friend Owner As UltraListView
        Private _text As String = ""

        Public Property Key As String = ""
        Public Property Width As Integer = 120
        Public Property HeaderAppearance As New Appearance
        Public Property Text As String
            Get
                Return _text
            End Get
            Set(value As String)
                _text = value
                If Owner IsNot Nothing Then Owner.SyncColumns()
            End Set
        End Property
    End Class

    Public Class UltraListViewMainColumn
        Inherits UltraListViewColumnBase

        Private _sorting As Sorting
        ''' <summary>Ascending shows the items ordered by their text; None keeps the Items order.</summary>
        Public Property Sorting As Sorting
            Get
                Return _sorting
            End Get
            Set(value As Sorting)
                _sorting = value
                If Owner IsNot Nothing Then Owner.SyncItems()
            End Set
        End Property
    End Class

    Public Class UltraListViewSubItemColumn
        Inherits UltraListViewColumnBase

        Public Sub New()
        End Sub
        Public Sub New(key As String)
            Me.Key = key
        End Sub
        ''' <summary>Shown for an item whose sub-item in this column has no value.</summary>
        Public Property NullText As String = ""
        Public Property VisibleInTilesView As DefaultableBoolean
        Public Property SubItemAppearance As New Appearance
    End Class

    Public Class UltraListViewSubItemColumnsCollection
        Inherits OwnedItemsCollection(Of UltraListViewSubItemColumn)

        Private ReadOnly _owner As UltraListView
        Friend Sub New(owner As UltraListView)
            _owner = owner
        End Sub
        Public Overloads Function IndexOf(key As String) As Integer
            For i = 0 To Count - 1
                If Me(i).Key = key Then Return i
            Next
            Return -1
        End Function
        Public Sub AddRange(columns As UltraListViewSubItemColumn())
            For Each c In columns
                Add(c)
            Next
        End Sub
        Protected Overrides Sub Own(item As UltraListViewSubItemColumn, owned As Boolean)
            item.Owner = If(owned, _owner, Nothing)
        End Sub
        Protected Overrides Sub Changed()
            _owner.SyncColumns()
        End Sub
    End Class

    '------------------------------------------------------------------------------------------
    ' Items and sub-items
    '------------------------------------------------------------------------------------------

    Public Class UltraListViewSubItem
        Friend Item As UltraListViewItem
        Private _value As Object

        Public Sub New(value As Object, appearance As Appearance)
            _value = value
            Me.Appearance = If(appearance, New Appearance)
        End Sub
        Public ReadOnly Property Appearance As Appearance
        Public Property Value As Object
            Get
                Return _value
            End Get
            Set(v As Object)
                _value = v
                If Item IsNot Nothing Then Item.RefreshView()
            End Set
        End Property
    End Class

    ''' <summary>An item's sub-items, one a sub-item column of its list, found by the column key.</summary>
    Public Class UltraListViewSubItemsCollection
        Implements IEnumerable

        Private ReadOnly _item As UltraListViewItem
        Private ReadOnly _subItems As New List(Of UltraListViewSubItem)

        Friend Sub New(item As UltraListViewItem, subItems As UltraListViewSubItem())
            _item = item
            If subItems IsNot Nothing Then _subItems.AddRange(subItems)
        End Sub

        Default Public ReadOnly Property Item(key As String) As UltraListViewSubItem
            Get
                Dim i = If(_item.Owner Is Nothing, -1, _item.Owner.SubItemColumns.IndexOf(key))
                If i < 0 Then Throw New ArgumentException("The list has no sub-item column '" & key & "'.")
                Return ItemAt(i)
            End Get
        End Property

        Friend Function ItemAt(index As Integer) As UltraListViewSubItem
            While _subItems.Count <= index
                _subItems.Add(Nothing)
            End While
            If _subItems(index) Is Nothing Then _subItems(index) = New UltraListViewSubItem(Nothing, Nothing)
            _subItems(index).Item = _item
            Return _subItems(index)
        End Function

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Dim all As New List(Of UltraListViewSubItem)
            If _item.Owner IsNot Nothing Then
                For i = 0 To _item.Owner.SubItemColumns.Count - 1
                    all.Add(ItemAt(i))
                Next
            End If
            Return all.GetEnumerator()
        End Function
    End Class

    Public Class UltraListViewItem
        Friend Owner As UltraListView
        Friend ReadOnly ViewItem As New ListViewItem
        Friend ImageKey As String
        Private _value As Object
        Private _group As UltraListViewGroup
        Private _visible As Boolean = True
        Private _checkState As CheckState
        Private _imageShown As Image

        Public Sub New()
            Me.New(Nothing, Nothing, Nothing)
        End Sub
        Public Sub New(key As String)
            Me.New(key, Nothing, Nothing)
        End Sub
        Public Sub New(key As String, subItems As UltraListViewSubItem(), appearance As Appearance)
            Me.Key = key
            Me.SubItems = New UltraListViewSubItemsCollection(Me, subItems)
            Me.Appearance = If(appearance, New Appearance)
            ViewItem.Tag = Me
        End Sub

        Public Property Key As String
        Public Property Tag As Object
        Public ReadOnly Property Appearance As Appearance
        Public ReadOnly Property SubItems As UltraListViewSubItemsCollection

        ''' <summary>The shown text of the item (its main column).</summary>
        Public Property Value As Object
            Get
                Return _value
            End Get
            Set(v As Object)
                _value = v
                RefreshView()
                If Owner IsNot Nothing AndAlso Owner.MainColumn.Sorting <> Sorting.None Then Owner.SyncItems()
            End Set
        End Property

        Public ReadOnly Property Text As String
            Get
                Return If(_value Is Nothing, "", _value.ToString())
            End Get
        End Property

        Public Property Group As UltraListViewGroup
            Get
                Return _group
            End Get
            Set(value As UltraListViewGroup)
                _group = value
                If Owner IsNot Nothing Then Owner.SyncItems()
            End Set
        End Property

        ''' <summary>A hidden item leaves the view (and the selection) until it is made visible again.</summary>
        Public Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(value As Boolean)
                _visible = value
                If Owner IsNot Nothing Then Owner.SyncItems()
            End Set
        End Property

        Public Property CheckState As CheckState
            Get
                Return _checkState
            End Get
            Set(value As CheckState)
                If value = _checkState Then Return
                _checkState = value
                ViewItem.Checked = (value = CheckState.Checked)
                If Owner IsNot Nothing Then Owner.RaiseItemCheckStateChanged(Me)
            End Set
        End Property

        ''' <summary>Makes this the list's active item.</summary>
        Public Sub Activate()
            If Owner IsNot Nothing Then Owner.ActiveItem = Me
        End Sub

        ''' <summary>Puts text, sub-item texts and image into the ListView item.</summary>
        Friend Sub RefreshView()
            ViewItem.Text = Text
            If Owner Is Nothing Then Return
            Dim columns = Owner.SubItemColumns
            While ViewItem.SubItems.Count > columns.Count + 1
                ViewItem.SubItems.RemoveAt(ViewItem.SubItems.Count - 1)
            End While
            For i = 0 To columns.Count - 1
                Dim v = SubItems.ItemAt(i).Value
                Dim t = If(v Is Nothing, columns(i).NullText, v.ToString())
                If ViewItem.SubItems.Count <= i + 1 Then ViewItem.SubItems.Add(t) Else ViewItem.SubItems(i + 1).Text = t
            Next
            Dim img = If(TryCast(Appearance.Image, Image), Owner.ItemSettings.DefaultImage)
            If img IsNot _imageShown Then
                _imageShown = img
                Owner.ShowImage(Me, img)
            End If
        End Sub

        Friend Sub Detach()
            Owner = Nothing
            _imageShown = Nothing
        End Sub
    End Class

    ''' <summary>The items of a list, in order; an item is also found by its key.</summary>
    Public Class UltraListViewItemsCollection
        Inherits KeyedItemsCollection(Of UltraListViewItem)

        Private ReadOnly _owner As UltraListView
        Friend Sub New(owner As UltraListView)
            _owner = owner
        End Sub
        Protected Overrides Function KeyOf(item As UltraListViewItem) As String
            Return item.Key
        End Function

        Public Overloads Function Add(key As String) As UltraListViewItem
            Return Add(key, Nothing)
        End Function
        Public Overloads Function Add(key As String, value As Object) As UltraListViewItem
            Dim item As New UltraListViewItem(key)
            item.Value = value
            Add(item)
            Return item
        End Function
        Public Sub AddRange(items As UltraListViewItem())
            For Each i In items
                Add(i)
            Next
        End Sub

        ''' <summary>Applies the main column's sorting again.</summary>
        Public Sub RefreshSort(forceRefresh As Boolean)
            _owner.SyncItems()
        End Sub

        Public Sub SetCheckState(state As CheckState)
            For Each i In Items
                i.CheckState = state
            Next
        End Sub

        Public Shadows Function GetEnumerator() As UltraListViewItemEnumerator
            Return New UltraListViewItemEnumerator(Items)
        End Function

        Protected Overrides Sub Own(item As UltraListViewItem, owned As Boolean)
            If Not owned Then
                item.Detach()
                Return
            End If
            item.Owner = _owner
            item.RefreshView()
        End Sub
        Protected Overrides Sub Changed()
            _owner.SyncItems()
        End Sub

        ''' <summary>Walks a copy of the items, so the list may change meanwhile.</summary>
        Public Class UltraListViewItemEnumerator
            Private ReadOnly _items As UltraListViewItem()
            Private _index As Integer = -1
            Friend Sub New(items As IList(Of UltraListViewItem))
                _items = items.ToArray()
            End Sub
            Public Function MoveNext() As Boolean
                _index += 1
                Return _index < _items.Length
            End Function
            Public ReadOnly Property Current As UltraListViewItem
                Get
                    Return _items(_index)
                End Get
            End Property
        End Class
    End Class

    ''' <summary>The selected items; they are the ones shown selected in the ListView.</summary>
    Public Class UltraListViewSelectedItemsCollection
        Implements IEnumerable

        Private ReadOnly _owner As UltraListView
        Friend Sub New(owner As UltraListView)
            _owner = owner
        End Sub
        Public ReadOnly Property Count As Integer
            Get
                Return _owner.Selection.Count
            End Get
        End Property
        Default Public ReadOnly Property Item(index As Integer) As UltraListViewItem
            Get
                Return _owner.Selection(index)
            End Get
        End Property
        ''' <summary>Selects the item; under single selection it replaces the selected one.</summary>
        Public Sub Add(item As UltraListViewItem)
            Dim items As New List(Of UltraListViewItem)
            If _owner.ItemSettings.SelectionType <> SelectionType.Single Then items.AddRange(_owner.Selection)
            If Not items.Contains(item) Then items.Add(item)
            _owner.SetSelection(items)
        End Sub
        Public Sub Clear()
            _owner.SetSelection(New List(Of UltraListViewItem))
        End Sub
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _owner.Selection.ToList().GetEnumerator()
        End Function
    End Class

    '------------------------------------------------------------------------------------------
    ' Groups
    '------------------------------------------------------------------------------------------

    Public Class UltraListViewGroup
        Friend Owner As UltraListView
        Friend ReadOnly ViewGroup As New ListViewGroup
        Private _visible As Boolean = True

        Public Sub New(key As String)
            Me.Key = key
            ViewGroup.Header = key
        End Sub
        Public ReadOnly Property Key As String
        Public Property Text As String
            Get
                Return ViewGroup.Header
            End Get
            Set(value As String)
                ViewGroup.Header = value
            End Set
        End Property
        ''' <summary>A hidden group is not shown, nor are its items.</summary>
        Public Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(value As Boolean)
                _visible = value
                If Owner IsNot Nothing Then Owner.SyncItems()
            End Set
        End Property
        ''' <summary>The list's items that belong to this group.</summary>
        Public ReadOnly Property Items As List(Of UltraListViewItem)
            Get
                If Owner Is Nothing Then Return New List(Of UltraListViewItem)
                Return Owner.Items.Where(Function(i) i.Group Is Me).ToList()
            End Get
        End Property
    End Class

    Public Class UltraListViewGroupsCollection
        Inherits KeyedItemsCollection(Of UltraListViewGroup)

        Private ReadOnly _owner As UltraListView
        Friend Sub New(owner As UltraListView)
            _owner = owner
        End Sub
        Protected Overrides Function KeyOf(item As UltraListViewGroup) As String
            Return item.Key
        End Function
        Public Overloads Function Add(key As String) As UltraListViewGroup
            Dim g As New UltraListViewGroup(key)
            Add(g)
            Return g
        End Function
        Protected Overrides Sub Own(item As UltraListViewGroup, owned As Boolean)
            item.Owner = If(owned, _owner, Nothing)
        End Sub
        Protected Overrides Sub Changed()
            _owner.SyncItems()
        End Sub
    End Class

    '------------------------------------------------------------------------------------------
    ' Settings (values the designers set; those the ListView has are handed on to it)
    '------------------------------------------------------------------------------------------

    Public Class UltraListViewItemSettings
        Public Property HideSelection As Boolean = True
        Public Property HotTracking As Boolean
        Public Property SelectionType As SelectionType
        Public Property Appearance As New Appearance
        Public Property SelectedAppearance As New Appearance
        Public Property DefaultImage As Image
    End Class

    Public Class UltraListViewViewSettings
        Public Property FullRowSelect As Boolean
        Public Property ImageSize As New Size(16, 16)
        Public Property AllowColumnMoving As Boolean = True
        Public Property AllowColumnSizing As Boolean = True
        Public Property AllowColumnSorting As Boolean = True
        Public Property AutoFitColumns As AutoFitColumns
        Public Property CheckBoxStyle As CheckBoxStyle
        Public Property ColumnHeaderAppearance As New Appearance
        Public Property ColumnHeaderStyle As HeaderStyle
        Public Property ColumnHeaderBorderStyle As UIElementBorderStyle
        Public Property MultiColumn As Boolean = True
        Public Property Spacing As Size
    End Class

    '------------------------------------------------------------------------------------------
    ' Events and elements
    '------------------------------------------------------------------------------------------

    Public Class ItemDoubleClickEventArgs
        Inherits EventArgs
        Public Sub New(item As UltraListViewItem)
            Me.Item = item
        End Sub
        Public ReadOnly Property Item As UltraListViewItem
    End Class

    Public Class ItemSelectionChangedEventArgs
        Inherits EventArgs
        Public Sub New(selectedItems As UltraListViewSelectedItemsCollection)
            Me.SelectedItems = selectedItems
        End Sub
        Public ReadOnly Property SelectedItems As UltraListViewSelectedItemsCollection
    End Class

    Public Class ItemCheckStateChangedEventArgs
        Inherits EventArgs
        Public Sub New(item As UltraListViewItem)
            Me.Item = item
        End Sub
        Public ReadOnly Property Item As UltraListViewItem
    End Class

    Public Class ItemActivatedEventArgs
        Inherits EventArgs
    End Class

    ''' <summary>The list's root element; the ListView draws the list.</summary>
    Public Class UltraListViewUIElement
        Inherits ControlUIElementBase
        Friend Sub New(owner As UltraListView)
            MyBase.New(owner)
        End Sub
    End Class

    Public Class UltraListViewColumnHeaderUIElement
        Inherits UIElement
        Public Sub New(parent As UIElement, column As UltraListViewColumnBase)
            MyBase.New(parent)
            Me.Column = column
        End Sub
        Public ReadOnly Property Column As UltraListViewColumnBase
    End Class

    '------------------------------------------------------------------------------------------
    ' The control
    '------------------------------------------------------------------------------------------

    ''' <summary>Items keyed by Key, shown in a WinForms ListView.</summary>
    Public Class UltraListView
        Inherits ListView
        Implements ISupportInitialize

        Private _view As UltraListViewStyle = UltraListViewStyle.Details
        Private _borderStyle As UIElementBorderStyle
        Private _showGroups As Boolean = True
        Private _groupHeadersVisible As DefaultableBoolean
        Private _selection As New List(Of UltraListViewItem)
        Private _mirroring As Boolean
        Private _takePending As Boolean
        Private _activeItem As UltraListViewItem
        Private ReadOnly _images As New ImageList With {.ColorDepth = ColorDepth.Depth32Bit, .ImageSize = New Size(16, 16)}
        Private ReadOnly _largeImages As New ImageList With {.ColorDepth = ColorDepth.Depth32Bit, .ImageSize = New Size(32, 32)}
        Private _imageCount As Integer

        Public Event ItemDoubleClick(sender As Object, e As ItemDoubleClickEventArgs)
        Public Shadows Event ItemSelectionChanged(sender As Object, e As ItemSelectionChangedEventArgs)
        Public Event ItemCheckStateChanged(sender As Object, e As ItemCheckStateChangedEventArgs)

        Public Sub New()
            MainColumn = New UltraListViewMainColumn With {.Owner = Me}
            SubItemColumns = New UltraListViewSubItemColumnsCollection(Me)
            Groups = New UltraListViewGroupsCollection(Me)
            Items = New UltraListViewItemsCollection(Me)
            SelectedItems = New UltraListViewSelectedItemsCollection(Me)
            ControlUIElement = New UltraListViewUIElement(Me)
            SmallImageList = _images
            LargeImageList = _largeImages
            ApplyView()
        End Sub

        Public Shadows ReadOnly Property Items As UltraListViewItemsCollection
        Public Shadows ReadOnly Property Groups As UltraListViewGroupsCollection
        Public Shadows ReadOnly Property SelectedItems As UltraListViewSelectedItemsCollection
        Public ReadOnly Property MainColumn As UltraListViewMainColumn
        Public ReadOnly Property SubItemColumns As UltraListViewSubItemColumnsCollection
        Public ReadOnly Property ControlUIElement As UltraListViewUIElement

        Public ReadOnly Property ItemSettings As New UltraListViewItemSettings
        Public ReadOnly Property ViewSettingsDetails As New UltraListViewViewSettings
        Public ReadOnly Property ViewSettingsList As New UltraListViewViewSettings
        ''' <summary>
        ''' ViewSettingsTiles is kept here but never read. In Infragistics it governs the Tiles
        ''' view, while in this stub that view takes its tile size from the list's width and never
        ''' shows checkboxes.
        ''' </summary>
        Public ReadOnly Property ViewSettingsTiles As New UltraListViewViewSettings
        Public Property Appearance As New Appearance
        Public Property GroupAppearance As New Appearance
        Public Property AutoKeyboardSearch As Boolean = True
        Public Property GesturesEnabled As DefaultableBoolean
        Public Property UseAppStyling As Boolean = True
        Public Property UseFlatMode As DefaultableBoolean
        Public Property UseOsThemes As DefaultableBoolean

        Public Shadows ReadOnly Property CheckedItems As List(Of UltraListViewItem)
            Get
                Return Items.Where(Function(i) i.CheckState = CheckState.Checked).ToList()
            End Get
        End Property

        Public Shadows Property View As UltraListViewStyle
            Get
                Return _view
            End Get
            Set(value As UltraListViewStyle)
                _view = value
                ApplyView()
            End Set
        End Property

        Public Shadows Property ShowGroups As Boolean
            Get
                Return _showGroups
            End Get
            Set(value As Boolean)
                _showGroups = value
                ApplyView()
            End Set
        End Property

        ''' <summary>False hides the group headers: the items then show as one list.</summary>
        Public Property GroupHeadersVisible As DefaultableBoolean
            Get
                Return _groupHeadersVisible
            End Get
            Set(value As DefaultableBoolean)
                _groupHeadersVisible = value
                ApplyView()
            End Set
        End Property

        Public Shadows Property BorderStyle As UIElementBorderStyle
            Get
                Return _borderStyle
            End Get
            Set(value As UIElementBorderStyle)
                _borderStyle = value
                Select Case value
                    Case UIElementBorderStyle.None : MyBase.BorderStyle = System.Windows.Forms.BorderStyle.None
                    Case UIElementBorderStyle.Default : MyBase.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
                    Case Else : MyBase.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
                End Select
            End Set
        End Property

        ''' <summary>The item that has the focus; it need not be selected.</summary>
        Friend Property ActiveItem As UltraListViewItem
            Get
                Return _activeItem
            End Get
            Set(value As UltraListViewItem)
                _activeItem = value
                If value IsNot Nothing AndAlso value.ViewItem.ListView Is Me Then FocusedItem = value.ViewItem
            End Set
        End Property

        Public Sub ResetActiveItem()
            ActiveItem = Nothing
        End Sub

        Public Function ItemFromPoint(point As Point) As UltraListViewItem
            Dim hit = GetItemAt(point.X, point.Y)
            Return If(hit Is Nothing, Nothing, DirectCast(hit.Tag, UltraListViewItem))
        End Function

        ''' <summary>Moves the selection (and the active item) among the shown items.</summary>
        Public Sub PerformAction(action As UltraListViewAction)
            Dim shown = ShownItems()
            If shown.Count = 0 Then Return
            Dim current = If(_activeItem, If(_selection.Count > 0, _selection(0), Nothing))
            Dim i = If(current Is Nothing, -1, shown.IndexOf(current))
            Select Case action
                Case UltraListViewAction.FirstVisibleItem : i = 0
                Case UltraListViewAction.NextVisibleItem : i = Math.Min(i + 1, shown.Count - 1)
                Case UltraListViewAction.PrevVisibleItem : i = Math.Max(i - 1, 0)
            End Select
            SetSelection(New List(Of UltraListViewItem) From {shown(i)})
            ActiveItem = shown(i)
            If IsHandleCreated Then shown(i).ViewItem.EnsureVisible()
        End Sub

        Private Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Private Sub EndInit() Implements ISupportInitialize.EndInit
            ApplyView()
        End Sub

        Protected Overrides Sub OnHandleCreated(e As EventArgs)
            MyBase.OnHandleCreated(e)
            ApplyView()
        End Sub

        Protected Overrides Sub OnSizeChanged(e As EventArgs)
            MyBase.OnSizeChanged(e)
            FitView()
        End Sub

        Protected Overrides Sub OnMouseDoubleClick(e As MouseEventArgs)
            MyBase.OnMouseDoubleClick(e)
            Dim item = ItemFromPoint(e.Location)
            If item IsNot Nothing Then RaiseEvent ItemDoubleClick(Me, New ItemDoubleClickEventArgs(item))
        End Sub

        ''' <summary>A selection made in the ListView (by the user) becomes the list's selection,
        ''' once the ListView has done all its changes for the click or key.</summary>
        Protected Overrides Sub OnSelectedIndexChanged(e As EventArgs)
            MyBase.OnSelectedIndexChanged(e)
            If _mirroring OrElse _takePending Then Return
            _takePending = True
            If IsHandleCreated Then BeginInvoke(New MethodInvoker(AddressOf TakeSelection)) Else TakeSelection()
        End Sub

        Private Sub TakeSelection()
            _takePending = False
            SetSelection((From lvi As ListViewItem In MyBase.Items Where lvi.Selected Select DirectCast(lvi.Tag, UltraListViewItem)).ToList())
        End Sub

        Protected Overrides Sub OnItemChecked(e As ItemCheckedEventArgs)
            MyBase.OnItemChecked(e)
            DirectCast(e.Item.Tag, UltraListViewItem).CheckState = If(e.Item.Checked, CheckState.Checked, CheckState.Unchecked)
        End Sub

        Friend Sub RaiseItemCheckStateChanged(item As UltraListViewItem)
            RaiseEvent ItemCheckStateChanged(Me, New ItemCheckStateChangedEventArgs(item))
        End Sub

        Friend ReadOnly Property Selection As List(Of UltraListViewItem)
            Get
                Return _selection
            End Get
        End Property

        ''' <summary>Makes these the selected items, shows them selected, and raises
        ''' ItemSelectionChanged when the selection differs from before.</summary>
        Friend Sub SetSelection(items As List(Of UltraListViewItem))
            Dim changed = items.Count <> _selection.Count OrElse items.Except(_selection).Any()
            _selection = items
            _mirroring = True
            For Each lvi As ListViewItem In MyBase.Items
                Dim selected = _selection.Contains(DirectCast(lvi.Tag, UltraListViewItem))
                If lvi.Selected <> selected Then lvi.Selected = selected
            Next
            _mirroring = False
            If changed Then RaiseEvent ItemSelectionChanged(Me, New ItemSelectionChangedEventArgs(SelectedItems))
        End Sub

        Private Function ShownItems() As List(Of UltraListViewItem)
            Return (From lvi As ListViewItem In MyBase.Items Select DirectCast(lvi.Tag, UltraListViewItem)).ToList()
        End Function

        ''' <summary>Hands the view settings to the ListView and shows columns and items afresh.</summary>
        Private Sub ApplyView()
            If Items Is Nothing Then Return
            Select Case _view
                Case UltraListViewStyle.List : MyBase.View = System.Windows.Forms.View.List
                Case UltraListViewStyle.Tiles : MyBase.View = System.Windows.Forms.View.Tile
                Case Else : MyBase.View = System.Windows.Forms.View.Details
            End Select
            Dim settings = If(_view = UltraListViewStyle.List, ViewSettingsList, ViewSettingsDetails)
            CheckBoxes = _view <> UltraListViewStyle.Tiles AndAlso settings.CheckBoxStyle = CheckBoxStyle.CheckBox
            FullRowSelect = ViewSettingsDetails.FullRowSelect
            MultiSelect = ItemSettings.SelectionType <> SelectionType.Single
            HideSelection = ItemSettings.HideSelection
            MyBase.ShowGroups = _showGroups AndAlso _groupHeadersVisible <> DefaultableBoolean.False
            SyncColumns()
            SyncItems()
        End Sub

        ''' <summary>The ListView's columns: the main column, then the sub-item columns.</summary>
        Friend Sub SyncColumns()
            If Items Is Nothing Then Return
            Columns.Clear()
            Columns.Add(MainColumn.Text, MainColumn.Width)
            For Each c In SubItemColumns
                Columns.Add(c.Text, c.Width)
            Next
            FitView()
            For Each i In Items
                i.RefreshView()
            Next
        End Sub

        ''' <summary>Tiles take the list's width; ResizeAllColumns shares it among the columns.</summary>
        Private Sub FitView()
            If Items Is Nothing Then Return
            If MyBase.View = System.Windows.Forms.View.Tile Then TileSize = New Size(Math.Max(ClientSize.Width - 24, 120), Font.Height * (SubItemColumns.Count + 1) + 8)
            If ViewSettingsDetails.AutoFitColumns <> AutoFitColumns.ResizeAllColumns Then Return
            For Each c As ColumnHeader In Columns
                c.Width = Math.Max((ClientSize.Width - 4) \ Columns.Count, 20)
            Next
        End Sub

        ''' <summary>Shows the visible items of visible groups, in Items order or sorted by their
        ''' text; hidden and removed items leave the selection.</summary>
        Friend Sub SyncItems()
            If Items Is Nothing Then Return
            Dim groups = Me.Groups.Where(Function(g) g.Visible).Select(Function(g) g.ViewGroup).ToList()
            Dim order As IEnumerable(Of UltraListViewItem) = Items
            If MainColumn.Sorting = UltraWinListView.Sorting.Ascending Then order = Items.OrderBy(Function(i) i.Text, StringComparer.CurrentCultureIgnoreCase)
            Dim shown As New List(Of ListViewItem)
            For Each i In order
                Dim g = GroupOf(i)
                If i.Visible AndAlso (g Is Nothing OrElse g.Visible) Then shown.Add(i.ViewItem)
            Next
            _mirroring = True
            If Not MyBase.Groups.Cast(Of ListViewGroup).SequenceEqual(groups) Then
                MyBase.Groups.Clear()
                MyBase.Groups.AddRange(groups.ToArray())
            End If
            If Not MyBase.Items.Cast(Of ListViewItem).SequenceEqual(shown) Then
                MyBase.Items.Clear()
                MyBase.Items.AddRange(shown.ToArray())
            End If
            For Each lvi In shown
                Dim g = GroupOf(DirectCast(lvi.Tag, UltraListViewItem))
                Dim viewGroup = If(g Is Nothing, Nothing, g.ViewGroup)
                If lvi.Group IsNot viewGroup Then lvi.Group = viewGroup
            Next
            _mirroring = False
            SetSelection(_selection.Where(Function(i) shown.Contains(i.ViewItem)).ToList())
        End Sub

        Private Function GroupOf(item As UltraListViewItem) As UltraListViewGroup
            Return If(item.Group IsNot Nothing AndAlso Groups.Contains(item.Group), item.Group, Nothing)
        End Function

        ''' <summary>Puts the item's image in the image lists under a key of the item's own.</summary>
        Friend Sub ShowImage(item As UltraListViewItem, img As Image)
            If item.ImageKey Is Nothing Then
                _imageCount += 1
                item.ImageKey = "item" & _imageCount
            End If
            For Each list In {_images, _largeImages}
                Dim i = list.Images.IndexOfKey(item.ImageKey)
                If i >= 0 Then list.Images.RemoveAt(i)
                If img IsNot Nothing Then list.Images.Add(item.ImageKey, img)
            Next
            item.ViewItem.ImageKey = If(img Is Nothing, "", item.ImageKey)
        End Sub
    End Class

End Namespace
