' Stand-in for the Infragistics WinForms suite (Infragistics.Win.UltraWinGrid): the data grid,
' written from the project's callers. It is a WinForms DataGridView in virtual mode whose cells
' read and write its data source (DataTable, DataSet, DataView, UltraDataSource, lists): band 0
' holds a column per data field, rows hold cells, and selection, editing and summaries work on
' them and raise the grid's events. Appearances, themes and styling are kept as plain
' values and not drawn; no draw or creation filter is called.
Imports System.Collections
Imports System.ComponentModel
Imports System.Linq
Imports Infragistics.Win

Namespace Infragistics.Win.UltraWinGrid

    Public Enum SummaryType
        Average = 0
        Sum = 1
        Count = 2
        Minimum = 3
        Maximum = 4
    End Enum

    Public Enum SummaryPosition
        [Default] = 0
        Left = 1
        Center = 2
        Right = 3
        UseSummaryPositionColumn = 4
    End Enum

    ''' <summary>Where summaries show; the grid draws the bottom ones in a footer.</summary>
    <Flags>
    Public Enum SummaryDisplayAreas
        [Default] = 0
        Top = 1
        Bottom = 16
    End Enum

    Public Enum SelectType
        [Default] = 0
        None = 1
        [Single] = 2
        Extended = 3
    End Enum

    Public Enum CellClickAction
        [Default] = 0
        Edit = 1
        EditAndSelectText = 4
    End Enum

    Public Enum HeaderClickAction
        [Default] = 0
        [Select] = 1
    End Enum

    Public Enum Activation
        AllowEdit = 0
        NoEdit = 2
        Disabled = 3
    End Enum

    ''' <summary>What an emptied cell stores in the data source.</summary>
    Public Enum Nullable
        Automatic = 0
        Null = 1
        EmptyString = 2
        [Nothing] = 3
    End Enum

    Public Enum AllowColMoving
        [Default] = 0
        NotAllowed = 1
    End Enum

    Public Enum AllowGroupSwapping
        [Default] = 0
        NotAllowed = 1
    End Enum

    Public Enum GroupBySummaryDisplayStyle
        [Default] = 0
        Text = 1
        SummaryCells = 2
    End Enum

    Public Enum GroupByRowExpansionStyle
        [Default] = 0
        Disabled = 1
    End Enum

    Public Enum ViewStyle
        SingleBand = 1
    End Enum

    Public Enum AutoFitStyle
        None = 0
        ResizeAllColumns = 1
    End Enum

    Public Enum RowLayoutStyle
        None = 0
        ColumnLayout = 1
    End Enum

    Public Enum ButtonDisplayStyle
        [Default] = 0
        Always = 1
        OnMouseEnter = 2
    End Enum

    Public Enum UltraGridAction
        ExitEditMode = 0
        EnterEditMode = 1
        AboveCell = 2
        BelowCell = 3
    End Enum

    '------------------------------------------------------------------------------------------
    ' Event arguments
    '------------------------------------------------------------------------------------------

    Public Class InitializeLayoutEventArgs
        Inherits EventArgs
        Public Sub New(layout As UltraGridLayout)
            Me.Layout = layout
        End Sub
        Public ReadOnly Property Layout As UltraGridLayout
    End Class

    Public Class InitializeRowEventArgs
        Inherits EventArgs
        Public Sub New(row As UltraGridRow, reInitialize As Boolean)
            Me.Row = row
            Me.ReInitialize = reInitialize
        End Sub
        Public ReadOnly Property Row As UltraGridRow
        Public ReadOnly Property ReInitialize As Boolean
    End Class

    Public Class AfterSelectChangeEventArgs
        Inherits EventArgs
        Public Sub New(type As Type)
            Me.Type = type
        End Sub
        Public ReadOnly Property Type As Type
    End Class

    Public Class AfterRowFilterChangedEventArgs
        Inherits EventArgs
    End Class

    Public Class CellEventArgs
        Inherits EventArgs
        Public Sub New(cell As UltraGridCell)
            Me.Cell = cell
        End Sub
        Public ReadOnly Property Cell As UltraGridCell
    End Class

    ''' <summary>A property change of a grid part; its text is "SourceType.Property".</summary>
    Friend Class GridPropChangeInfo
        Inherits Infragistics.Shared.PropChangeInfo
        Private ReadOnly _property As String
        Public Sub New(source As Object, [property] As String)
            MyBase.New(source, Nothing, Nothing)
            _property = [property]
        End Sub
        Public Overrides Function ToString() As String
            Return Source.GetType().Name & "." & _property
        End Function
    End Class

    Public Module PropChangeInfoExtensions
        ''' <summary>The source of this change, or of the change below it, of the given type.</summary>
        <System.Runtime.CompilerServices.Extension>
        Public Function FindSource(info As Infragistics.Shared.PropChangeInfo, type As Type) As Object
            While info IsNot Nothing
                If type.IsInstanceOfType(info.Source) Then Return info.Source
                info = info.Trigger
            End While
            Return Nothing
        End Function
    End Module

    '------------------------------------------------------------------------------------------
    ' The grid
    '------------------------------------------------------------------------------------------

    Public Class GridEventManager
        Public Property AllEventsEnabled As Boolean = True
    End Class

    Public Class UltraGrid
        Inherits DataGridView
        Implements ISupportInitialize

        Private _dataSource As Object
        Private _list As IList
        Private _bindingList As IBindingList
        Private _initializing As Boolean
        Private _bindPending As Boolean
        Private _rebuilding As Boolean
        Private _itemChangeSeen As Boolean
        Private _mouse As Point?
        Private _editor As Control
        Private _editRequested As Boolean
        Private _inInitializeRow As Boolean
        Friend ReadOnly GridRows As New List(Of UltraGridRow)
        Private ReadOnly _footer As SummaryFooter

        Public Sub New()
            VirtualMode = True
            AllowUserToAddRows = False
            AllowUserToDeleteRows = False
            ClipboardCopyMode = DataGridViewClipboardCopyMode.Disable
            SelectionMode = DataGridViewSelectionMode.FullRowSelect
            ' Cells go into edit mode only where the click action says Edit (OnCellClick) or
            ' through PerformAction.
            EditMode = DataGridViewEditMode.EditProgrammatically
            BackgroundColor = SystemColors.Window
            DisplayLayout = New UltraGridLayout(Me)
            Rows = New RowsCollection(Me)
            Selected = New Selected(Me)
            _footer = New SummaryFooter(Me)
            Controls.Add(_footer)
        End Sub

        Public ReadOnly Property DisplayLayout As UltraGridLayout
        Public Shadows ReadOnly Property Rows As RowsCollection
        Public ReadOnly Property Selected As Selected
        Public ReadOnly Property EventManager As New GridEventManager
        Public Property TextRenderingMode As TextRenderingMode
        Public Property UseOsThemes As DefaultableBoolean

        Public Event InitializeLayout As EventHandler(Of InitializeLayoutEventArgs)
        Public Event InitializeRow As EventHandler(Of InitializeRowEventArgs)
        Public Event AfterSelectChange As EventHandler(Of AfterSelectChangeEventArgs)
        ''' <summary>
        ''' This stub never raises this event, since it has no row filtering. The Infragistics grid
        ''' raises it after a column's filter conditions change.
        ''' </summary>
        Public Event AfterRowFilterChanged As EventHandler(Of AfterRowFilterChangedEventArgs)
        Public Event CellChange As EventHandler(Of CellEventArgs)
        Public Event PropertyChanged As Infragistics.Win.PropertyChangedEventHandler

        ''' <summary>The rows' source; bound at once, or at EndInit while the designer initialises.</summary>
        Public Shadows Property DataSource As Object
            Get
                Return _dataSource
            End Get
            Set(value As Object)
                _dataSource = value
                If _initializing Then _bindPending = True Else DataBind()
            End Set
        End Property

        Private Sub BeginInit() Implements ISupportInitialize.BeginInit
            _initializing = True
        End Sub

        Private Sub EndInit() Implements ISupportInitialize.EndInit
            _initializing = False
            If _bindPending Then DataBind() Else BuildColumns()
            _bindPending = False
        End Sub

        ''' <summary>Reads the data source anew: band 0's columns, the rows, then InitializeLayout and InitializeRow.</summary>
        Public Sub DataBind()
            If _bindingList IsNot Nothing Then RemoveHandler _bindingList.ListChanged, AddressOf SourceListChanged
            _list = Nothing
            _bindingList = Nothing
            If _dataSource IsNot Nothing Then
                Dim member = ""
                Dim source = TryCast(_dataSource, IListSource)
                If source IsNot Nothing AndAlso source.ContainsListCollection Then
                    ' A DataSet shows its first table.
                    Dim lists = ListBindingHelper.GetListItemProperties(_dataSource)
                    If lists.Count > 0 Then member = lists(0).Name
                End If
                _list = TryCast(ListBindingHelper.GetList(_dataSource, member), IList)
                DisplayLayout.Bind(ListBindingHelper.GetListItemProperties(If(_list, _dataSource)))
                _bindingList = TryCast(_list, IBindingList)
                If _bindingList IsNot Nothing Then AddHandler _bindingList.ListChanged, AddressOf SourceListChanged
            End If
            BuildColumns()
            RebuildRows(False)
            If _dataSource IsNot Nothing AndAlso EventManager.AllEventsEnabled Then
                RaiseEvent InitializeLayout(Me, New InitializeLayoutEventArgs(DisplayLayout))
            End If
            ApplyLayout()
            If _dataSource IsNot Nothing Then
                For Each r In GridRows.ToArray()
                    OnInitializeRow(r, False)
                Next
            End If
        End Sub

        Private Sub SourceListChanged(sender As Object, e As ListChangedEventArgs)
            Select Case e.ListChangedType
                Case ListChangedType.ItemChanged
                    _itemChangeSeen = True
                    If e.NewIndex >= 0 AndAlso e.NewIndex < GridRows.Count Then
                        Dim r = GridRows(e.NewIndex)
                        ApplyRowVisibility(r)
                        If e.NewIndex < MyBase.Rows.Count Then InvalidateRow(e.NewIndex)
                        OnInitializeRow(r, True)
                    End If
                    RefreshFooter()
                Case ListChangedType.PropertyDescriptorAdded, ListChangedType.PropertyDescriptorChanged, ListChangedType.PropertyDescriptorDeleted
                    DataBind()
                Case Else
                    RebuildRows(True)
            End Select
        End Sub

        Private Sub BuildColumns()
            MyBase.Columns.Clear()
            If DisplayLayout.Bands.Count = 0 Then Return
            For Each c In DisplayLayout.Bands(0).Columns
                Dim dc As DataGridViewColumn
                If c.DataType Is GetType(Boolean) Then dc = New DataGridViewCheckBoxColumn Else dc = New DataGridViewTextBoxColumn
                dc.Name = c.Key
                dc.ValueType = c.DataType
                dc.SortMode = DataGridViewColumnSortMode.NotSortable
                dc.Tag = c
                MyBase.Columns.Add(dc)
                c.GridColumn = dc
            Next
            For Each c In DisplayLayout.Bands(0).Columns
                SyncColumn(c, True)
            Next
        End Sub

        Private Sub RebuildRows(raiseEvents As Boolean)
            _rebuilding = True
            Try
                GridRows.Clear()
                MyBase.Rows.Clear()
                If _list IsNot Nothing AndAlso DisplayLayout.Bands.Count > 0 Then
                    For i = 0 To _list.Count - 1
                        GridRows.Add(New UltraGridRow(Me, DisplayLayout.Bands(0), i))
                    Next
                    If GridRows.Count > 0 AndAlso MyBase.Columns.Count > 0 Then MyBase.RowCount = GridRows.Count
                End If
                For Each r In GridRows
                    If r.IsFilteredOut Then ApplyRowVisibility(r)
                Next
                ' New rows start unselected (the DataGridView would select its current row).
                ClearSelection()
            Finally
                _rebuilding = False
            End Try
            If raiseEvents Then
                For Each r In GridRows.ToArray()
                    OnInitializeRow(r, False)
                Next
                OnSelectionChanged(EventArgs.Empty)
            End If
            RefreshFooter()
        End Sub

        Friend Function ListItem(index As Integer) As Object
            If _list Is Nothing OrElse index < 0 OrElse index >= _list.Count Then Return Nothing
            Return _list(index)
        End Function

        Friend Function GridRow(index As Integer) As DataGridViewRow
            If index < 0 OrElse index >= MyBase.Rows.Count Then Return Nothing
            Return MyBase.Rows(index)
        End Function

        ''' <summary>Raises InitializeRow; values a handler writes raise no nested one.</summary>
        Private Sub OnInitializeRow(row As UltraGridRow, reInitialize As Boolean)
            If _inInitializeRow OrElse Not EventManager.AllEventsEnabled Then Return
            _inInitializeRow = True
            Try
                RaiseEvent InitializeRow(Me, New InitializeRowEventArgs(row, reInitialize))
            Finally
                _inInitializeRow = False
            End Try
        End Sub

        '--- layout values applied to the DataGridView ---

        ''' <summary>Puts the layout's behaviour settings (selection, row selectors, fitting) on the grid.</summary>
        Friend Sub ApplyLayout()
            Dim o = DisplayLayout.Override
            Dim bo = If(DisplayLayout.Bands.Count > 0, DisplayLayout.Bands(0).Override, o)
            Dim sel = If(bo.SelectTypeRow <> SelectType.Default, bo.SelectTypeRow, o.SelectTypeRow)
            MultiSelect = sel <> SelectType.Single AndAlso sel <> SelectType.None
            Dim selectors = If(bo.RowSelectors <> DefaultableBoolean.Default, bo.RowSelectors, o.RowSelectors)
            RowHeadersVisible = selectors <> DefaultableBoolean.False
            AllowUserToOrderColumns = o.AllowColMoving <> AllowColMoving.NotAllowed
            If SelectionMode <> DataGridViewSelectionMode.FullRowSelect Then SelectionMode = DataGridViewSelectionMode.FullRowSelect
            Dim fitMode = If(DisplayLayout.AutoFitStyle = AutoFitStyle.ResizeAllColumns, DataGridViewAutoSizeColumnsMode.Fill, DataGridViewAutoSizeColumnsMode.None)
            Dim refit = AutoSizeColumnsMode <> fitMode
            AutoSizeColumnsMode = fitMode
            If DisplayLayout.Bands.Count > 0 Then
                For Each c In DisplayLayout.Bands(0).Columns
                    SyncColumn(c, refit)
                Next
            End If
            RefreshFooter()
        End Sub

        ''' <summary>Puts a column's caption, visibility, format and edit state on its grid column,
        ''' and with geometry its widths and position (which the user may have changed since).</summary>
        Friend Sub SyncColumn(c As UltraGridColumn, geometry As Boolean)
            Dim dc = c.GridColumn
            If dc Is Nothing OrElse dc.DataGridView IsNot Me Then Return
            dc.HeaderText = c.Header.Caption
            dc.Visible = Not c.Hidden AndAlso Not c.IsChaptered
            dc.ReadOnly = c.IsReadOnly
            dc.DefaultCellStyle.Format = c.Format
            If c.NullText IsNot Nothing Then dc.DefaultCellStyle.NullValue = c.NullText
            If Not geometry Then Return
            If c.MinWidth > 0 Then dc.MinimumWidth = Math.Max(2, c.MinWidth)
            ' Fitted columns share the width by their set widths; a column whose widths are
            ' pinned (MaxWidth not above MinWidth) keeps its own.
            Dim fixedWidth = c.MaxWidth > 0 AndAlso c.MaxWidth <= c.MinWidth
            Dim fill = DisplayLayout.AutoFitStyle = AutoFitStyle.ResizeAllColumns
            dc.AutoSizeMode = If(fill AndAlso fixedWidth, DataGridViewAutoSizeColumnMode.None, DataGridViewAutoSizeColumnMode.NotSet)
            If fixedWidth Then
                dc.Width = c.MaxWidth
            ElseIf c.WidthSet AndAlso fill Then
                dc.FillWeight = Math.Max(1, c.WidthValue)
            ElseIf c.WidthSet Then
                dc.Width = Math.Max(dc.MinimumWidth, c.WidthValue)
            End If
            If c.Header.VisiblePosition >= 0 AndAlso c.Header.VisiblePosition < MyBase.Columns.Count Then
                dc.DisplayIndex = c.Header.VisiblePosition
            End If
        End Sub

        Public Overrides Sub Refresh()
            ApplyLayout()
            MyBase.Refresh()
        End Sub

        Protected Overrides Sub OnEnter(e As EventArgs)
            ApplyLayout()
            MyBase.OnEnter(e)
        End Sub

        Friend Sub OnHeaderCaptionChanged(header As ColumnHeader)
            SyncColumn(header.Column, False)
            If EventManager.AllEventsEnabled Then
                RaiseEvent PropertyChanged(Me, New Infragistics.Win.PropertyChangedEventArgs(New GridPropChangeInfo(header, "Caption")))
            End If
        End Sub

        '--- cells ---

        Private Function ColumnAt(index As Integer) As UltraGridColumn
            If index < 0 OrElse index >= MyBase.Columns.Count Then Return Nothing
            Return TryCast(MyBase.Columns(index).Tag, UltraGridColumn)
        End Function

        Protected Overrides Sub OnCellValueNeeded(e As DataGridViewCellValueEventArgs)
            Dim c = ColumnAt(e.ColumnIndex)
            If c IsNot Nothing AndAlso e.RowIndex >= 0 AndAlso e.RowIndex < GridRows.Count Then
                e.Value = GridRows(e.RowIndex).Cells(c).Value
            End If
            MyBase.OnCellValueNeeded(e)
        End Sub

        Protected Overrides Sub OnCellValuePushed(e As DataGridViewCellValueEventArgs)
            MyBase.OnCellValuePushed(e)
            Dim c = ColumnAt(e.ColumnIndex)
            If c IsNot Nothing AndAlso e.RowIndex >= 0 AndAlso e.RowIndex < GridRows.Count Then
                GridRows(e.RowIndex).Cells(c).Value = e.Value
            End If
        End Sub

        ''' <summary>Writes a cell's value to its source item and shows it.</summary>
        Friend Sub StoreValue(cell As UltraGridCell, value As Object)
            Dim pd = cell.Column.PropertyDescriptor
            Dim item = cell.Row.ListObject
            If pd Is Nothing OrElse item Is Nothing Then
                cell.UnboundValue = value
            Else
                _itemChangeSeen = False
                pd.SetValue(item, ToSourceValue(cell.Column, item, value))
                Dim editable = TryCast(item, IEditableObject)
                If editable IsNot Nothing Then editable.EndEdit()
            End If
            Dim r = cell.Row
            If r.Index < MyBase.Rows.Count Then InvalidateRow(r.Index)
            If Not _itemChangeSeen Then
                ApplyRowVisibility(r)
                OnInitializeRow(r, True)
                RefreshFooter()
            End If
        End Sub

        Private Shared Function ToSourceValue(column As UltraGridColumn, item As Object, value As Object) As Object
            Dim type = column.DataType
            Dim emptyText = TypeOf value Is String AndAlso CStr(value) = ""
            If value Is Nothing OrElse TypeOf value Is DBNull OrElse (emptyText AndAlso type IsNot GetType(String)) Then
                Select Case column.Nullable
                    Case Nullable.EmptyString
                        If type Is GetType(String) OrElse type Is GetType(Object) Then Return ""
                        Return DBNull.Value
                    Case Nullable.Null
                        Return DBNull.Value
                    Case Nullable.Nothing
                        Return Nothing
                    Case Else
                        ' Rows of a DataTable store DBNull; plain objects store Nothing.
                        Return If(TypeOf item Is ICustomTypeDescriptor, DirectCast(DBNull.Value, Object), Nothing)
                End Select
            End If
            If type Is GetType(Object) OrElse type.IsInstanceOfType(value) Then Return value
            Try
                Return Convert.ChangeType(value, type, Globalization.CultureInfo.CurrentCulture)
            Catch ex As Exception
                Return value
            End Try
        End Function

        ''' <summary>Commits the row's edit to its source item.</summary>
        Friend Function CommitRow(row As UltraGridRow) As Boolean
            If IsCurrentCellInEditMode AndAlso CurrentCell IsNot Nothing AndAlso CurrentCell.RowIndex = row.Index Then
                If Not CommitEdit(DataGridViewDataErrorContexts.Commit) Then Return False
            End If
            Dim editable = TryCast(row.ListObject, IEditableObject)
            If editable IsNot Nothing Then editable.EndEdit()
            Return True
        End Function

        Protected Overrides Sub OnEditingControlShowing(e As DataGridViewEditingControlShowingEventArgs)
            MyBase.OnEditingControlShowing(e)
            If _editor IsNot Nothing Then RemoveHandler _editor.TextChanged, AddressOf EditorTextChanged
            _editor = e.Control
            If _editor IsNot Nothing Then AddHandler _editor.TextChanged, AddressOf EditorTextChanged
        End Sub

        Private Sub EditorTextChanged(sender As Object, e As EventArgs)
            If IsCurrentCellInEditMode Then RaiseCellChange()
        End Sub

        Protected Overrides Sub OnCurrentCellDirtyStateChanged(e As EventArgs)
            MyBase.OnCurrentCellDirtyStateChanged(e)
            If IsCurrentCellDirty AndAlso TypeOf CurrentCell Is DataGridViewCheckBoxCell Then RaiseCellChange()
        End Sub

        Private Sub RaiseCellChange()
            Dim c = If(CurrentCell Is Nothing, Nothing, ColumnAt(CurrentCell.ColumnIndex))
            If c Is Nothing OrElse CurrentCell.RowIndex >= GridRows.Count OrElse Not EventManager.AllEventsEnabled Then Return
            RaiseEvent CellChange(Me, New CellEventArgs(GridRows(CurrentCell.RowIndex).Cells(c)))
        End Sub

        ''' <summary>A click on a cell whose click action is Edit starts editing it.</summary>
        Protected Overrides Sub OnCellClick(e As DataGridViewCellEventArgs)
            MyBase.OnCellClick(e)
            Dim c = ColumnAt(e.ColumnIndex)
            If c Is Nothing OrElse e.RowIndex < 0 OrElse c.IsReadOnly OrElse IsCurrentCellInEditMode Then Return
            Dim action = c.CellClickAction
            If action = CellClickAction.Default Then action = c.Band.Override.CellClickAction
            If action = CellClickAction.Default Then action = DisplayLayout.Override.CellClickAction
            If action = CellClickAction.Edit OrElse action = CellClickAction.EditAndSelectText Then
                StartEdit(action = CellClickAction.EditAndSelectText)
            End If
        End Sub

        Private Function StartEdit(selectAll As Boolean) As Boolean
            _editRequested = True
            Try
                Return BeginEdit(selectAll)
            Finally
                _editRequested = False
            End Try
        End Function

        ''' <summary>Only the grid's own edit starts go through (a DataGridView also starts one on a second click).</summary>
        Protected Overrides Sub OnCellBeginEdit(e As DataGridViewCellCancelEventArgs)
            If Not _editRequested Then e.Cancel = True
            MyBase.OnCellBeginEdit(e)
        End Sub

        Public Function PerformAction(action As UltraGridAction) As Boolean
            Select Case action
                Case UltraGridAction.ExitEditMode
                    Return EndEdit()
                Case UltraGridAction.EnterEditMode
                    Return CurrentCell IsNot Nothing AndAlso StartEdit(True)
                Case UltraGridAction.AboveCell, UltraGridAction.BelowCell
                    If CurrentCell Is Nothing Then Return False
                    Dim stepBy = If(action = UltraGridAction.AboveCell, -1, 1)
                    Dim i = CurrentCell.RowIndex + stepBy
                    While i >= 0 AndAlso i < MyBase.Rows.Count AndAlso Not MyBase.Rows(i).Visible
                        i += stepBy
                    End While
                    If i < 0 OrElse i >= MyBase.Rows.Count Then Return False
                    CurrentCell = MyBase.Rows(i).Cells(CurrentCell.ColumnIndex)
                    Return True
            End Select
            Return False
        End Function

        '--- keys, mouse, selection ---

        ''' <summary>Enter outside edit mode stays a plain key (KeyDown, KeyPress) and moves no row.</summary>
        Protected Overrides Function ProcessDialogKey(keyData As Keys) As Boolean
            If keyData = Keys.Enter AndAlso Not IsCurrentCellInEditMode Then Return False
            Return MyBase.ProcessDialogKey(keyData)
        End Function

        Protected Overrides Function ProcessDataGridViewKey(e As KeyEventArgs) As Boolean
            If e.KeyData = Keys.Enter AndAlso Not IsCurrentCellInEditMode Then Return False
            Return MyBase.ProcessDataGridViewKey(e)
        End Function

        Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
            _mouse = e.Location
            MyBase.OnMouseMove(e)
        End Sub

        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            _mouse = e.Location
            MyBase.OnMouseDown(e)
        End Sub

        Protected Overrides Sub OnMouseLeave(e As EventArgs)
            _mouse = Nothing
            MyBase.OnMouseLeave(e)
        End Sub

        Friend ReadOnly Property MouseLocation As Point?
            Get
                Return _mouse
            End Get
        End Property

        Protected Overrides Sub OnSelectionChanged(e As EventArgs)
            MyBase.OnSelectionChanged(e)
            If Not _rebuilding AndAlso EventManager.AllEventsEnabled Then
                ' The type passed here is always UltraGridRow, even when only cells were selected.
                ' The Infragistics grid passes the type of the items whose selection changed, for
                ' example UltraGridCell for cells.
                RaiseEvent AfterSelectChange(Me, New AfterSelectChangeEventArgs(GetType(UltraGridRow)))
            End If
        End Sub

        Friend Function SelectedGridRows() As List(Of UltraGridRow)
            Dim out As New List(Of UltraGridRow)
            For Each r In GridRows
                Dim gr = GridRow(r.Index)
                If gr IsNot Nothing AndAlso gr.Selected Then out.Add(r)
            Next
            Return out
        End Function

        Friend Function SelectedGridCells() As List(Of UltraGridCell)
            Dim out As New List(Of UltraGridCell)
            For Each dc As DataGridViewCell In SelectedCells
                If dc.RowIndex < 0 OrElse dc.RowIndex >= GridRows.Count OrElse MyBase.Rows(dc.RowIndex).Selected Then Continue For
                Dim c = ColumnAt(dc.ColumnIndex)
                If c IsNot Nothing Then out.Add(GridRows(dc.RowIndex).Cells(c))
            Next
            Return out
        End Function

        '--- filters and summaries ---

        Friend Sub ApplyRowVisibility(row As UltraGridRow)
            Dim gr = GridRow(row.Index)
            If gr Is Nothing Then Return
            Dim show = Not row.Hidden AndAlso Not row.IsFilteredOut
            If gr.Visible = show Then Return
            If Not show AndAlso CurrentCell IsNot Nothing AndAlso CurrentCell.RowIndex = row.Index Then CurrentCell = Nothing
            gr.Visible = show
        End Sub

        Friend Sub RefreshFooter()
            If _footer Is Nothing Then Return
            Dim area = DisplayLayout.Override.SummaryDisplayArea
            ' Only a footer under the rows exists in this stub, so a SummaryDisplayArea of Top
            ' alone hides the footer. The Infragistics grid shows such summaries above the rows
            ' instead.
            Dim bottom = area = SummaryDisplayAreas.Default OrElse (area And SummaryDisplayAreas.Bottom) <> 0
            _footer.Visible = bottom AndAlso GridRows.Count > 0 AndAlso DisplayLayout.Bands.Count > 0 AndAlso DisplayLayout.Bands(0).Summaries.Count > 0
            PlaceFooter()
            _footer.Invalidate()
        End Sub

        ''' <summary>Keeps the footer along the bottom, above a shown horizontal scroll bar.</summary>
        Private Sub PlaceFooter()
            If _footer Is Nothing Then Return
            Dim bottom = ClientSize.Height
            If HorizontalScrollBar IsNot Nothing AndAlso HorizontalScrollBar.Visible Then bottom = HorizontalScrollBar.Top
            _footer.SetBounds(0, bottom - _footer.Height, ClientSize.Width, _footer.Height)
            _footer.BringToFront()
        End Sub

        Protected Overrides Sub OnSizeChanged(e As EventArgs)
            MyBase.OnSizeChanged(e)
            PlaceFooter()
        End Sub

        Protected Overrides Sub OnScroll(e As ScrollEventArgs)
            MyBase.OnScroll(e)
            _footer.Invalidate()
        End Sub

        Protected Overrides Sub OnColumnWidthChanged(e As DataGridViewColumnEventArgs)
            MyBase.OnColumnWidthChanged(e)
            If _footer IsNot Nothing Then _footer.Invalidate()
        End Sub
    End Class

    ''' <summary>The strip under the rows that shows band 0's summaries under their columns.</summary>
    Friend Class SummaryFooter
        Inherits Control

        Private ReadOnly _grid As UltraGrid

        Public Sub New(grid As UltraGrid)
            _grid = grid
            DoubleBuffered = True
            Height = 22
            Visible = False
            BackColor = SystemColors.Control
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            If _grid.DisplayLayout.Bands.Count = 0 Then Return
            For Each s In _grid.DisplayLayout.Bands(0).Summaries
                Dim dc = If(s.SourceColumn Is Nothing, Nothing, s.SourceColumn.GridColumn)
                If dc Is Nothing OrElse dc.DataGridView IsNot _grid OrElse Not dc.Visible Then Continue For
                ' SummaryPosition is ignored here: each summary is drawn right-aligned in its
                ' source column's slot. The Infragistics grid places the summary by its position
                ' (left, center, right or a chosen column).
                Dim r = _grid.GetColumnDisplayRectangle(dc.Index, False)
                If r.Width <= 4 Then Continue For
                Dim fore = If(s.Appearance.ForeColor.IsEmpty, ForeColor, s.Appearance.ForeColor)
                TextRenderer.DrawText(e.Graphics, s.SummaryText, Font, New Rectangle(r.X + 2, 0, r.Width - 4, Height), fore,
                                      TextFormatFlags.Right Or TextFormatFlags.VerticalCenter Or TextFormatFlags.EndEllipsis)
            Next
        End Sub
    End Class

    '------------------------------------------------------------------------------------------
    ' Layout: bands, columns, headers, overrides
    '------------------------------------------------------------------------------------------

    Public Class GroupByBox
        Public Property Prompt As String = ""
    End Class

    ''' <summary>Settings for the whole grid or one band; Default values defer to the grid's.</summary>
    Public Class UltraGridOverride
        Public Property SelectTypeRow As SelectType
        Public Property SelectTypeCell As SelectType
        Public Property CellClickAction As CellClickAction
        Public Property HeaderClickAction As HeaderClickAction
        Public Property RowSelectors As DefaultableBoolean
        Public Property RowSelectorStyle As HeaderStyle
        Public Property AllowColMoving As AllowColMoving
        ''' <summary>
        ''' The group-by settings are kept only, because this stub never groups rows. The
        ''' Infragistics grid, where allowed, groups rows by the columns dragged into the group-by
        ''' box.
        ''' </summary>
        Public Property AllowGroupBy As DefaultableBoolean
        Public Property AllowGroupSwapping As AllowGroupSwapping
        Public Property AllowRowFiltering As DefaultableBoolean
        Public Property GroupByColumnsHidden As DefaultableBoolean
        Public Property GroupBySummaryDisplayStyle As GroupBySummaryDisplayStyle
        Public Property GroupByRowExpansionStyle As GroupByRowExpansionStyle
        Public Property SummaryDisplayArea As SummaryDisplayAreas
        Public Property SummaryFooterCaptionVisible As DefaultableBoolean
        Public Property SummaryFooterSpacingAfter As Integer
        Public Property SummaryFooterSpacingBefore As Integer
        Public Property BorderStyleSummaryValue As UIElementBorderStyle
        Public Property BorderStyleHeader As UIElementBorderStyle
        Public Property ActiveCellBorderThickness As Integer
        Public Property SummaryFooterAppearance As New Appearance
        Public Property SummaryValueAppearance As New Appearance
        Public Property ActiveCellAppearance As New Appearance
        Public Property CardAreaAppearance As New Appearance
        Public Property RowAppearance As New Appearance
        Public Property SelectedRowAppearance As New Appearance
    End Class

    Public Class UltraGridLayout
        Friend ReadOnly Grid As UltraGrid

        Friend Sub New(grid As UltraGrid)
            Me.Grid = grid
            Bands = New BandsCollection(Me)
            UIElement = New UltraGridUIElement(grid)
        End Sub

        Public ReadOnly Property Bands As BandsCollection
        ''' <summary>Where the designer adds the bands it lays out; they are the layout's bands.</summary>
        Public ReadOnly Property BandsSerializer As BandsCollection
            Get
                Return Bands
            End Get
        End Property
        Public ReadOnly Property Override As New UltraGridOverride
        Public ReadOnly Property GroupByBox As New GroupByBox
        Public ReadOnly Property UIElement As UltraGridUIElement
        Public Property ViewStyle As ViewStyle
        Public Property AutoFitStyle As AutoFitStyle
        Public Property Appearance As New Appearance

        ''' <summary>Band 0 takes a column per field of the source; a column already there under the key is kept.</summary>
        Friend Sub Bind(fields As PropertyDescriptorCollection)
            ' Only band 0 is ever built here, so a field that holds a list gets a hidden column
            ' and no child band. The Infragistics grid shows such lists as child bands under each
            ' row.
            If Bands.Count = 0 Then Bands.Add(New UltraGridBand("Band 0", -1))
            Dim band = Bands(0)
            Dim cols As New List(Of UltraGridColumn)
            For Each pd As PropertyDescriptor In fields
                Dim c = If(band.Columns.Contains(pd.Name), band.Columns(pd.Name), New UltraGridColumn(pd.Name))
                c.PropertyDescriptor = pd
                cols.Add(c)
            Next
            ' Any column with no matching field is dropped here, so unbound columns do not survive
            ' a bind. The Infragistics grid keeps unbound columns alongside the bound ones.
            band.Columns.Clear()
            For Each c In cols
                band.Columns.Add(c)
            Next
        End Sub
    End Class

    Public Class BandsCollection
        Inherits System.Collections.ObjectModel.Collection(Of UltraGridBand)
        Private ReadOnly _layout As UltraGridLayout
        Friend Sub New(layout As UltraGridLayout)
            _layout = layout
        End Sub
        Protected Overrides Sub InsertItem(index As Integer, item As UltraGridBand)
            item.Layout = _layout
            MyBase.InsertItem(index, item)
        End Sub
    End Class

    Public Class UltraGridBand
        Friend Layout As UltraGridLayout

        Public Sub New(key As String, parentIndex As Integer)
            ' The parent index is not kept, so no band in this stub has a parent. The Infragistics
            ' band takes the band at that index as its parent, with -1 for the root band.
            Me.Key = key
            Columns = New ColumnsCollection(Me)
            Summaries = New SummariesCollection(Me)
            ColumnFilters = New ColumnFiltersCollection(Me)
        End Sub

        Public ReadOnly Property Key As String
        Public ReadOnly Property Index As Integer
            Get
                Return If(Layout Is Nothing, -1, Layout.Bands.IndexOf(Me))
            End Get
        End Property
        Public ReadOnly Property Columns As ColumnsCollection
        Public ReadOnly Property Summaries As SummariesCollection
        Public ReadOnly Property ColumnFilters As ColumnFiltersCollection
        Public ReadOnly Property Override As New UltraGridOverride
        Public Property GroupHeadersVisible As Boolean = True
        Public Property HeaderVisible As Boolean
        Public Property ColHeaderLines As Integer = 1
        Public Property IndentationGroupByRow As Integer
        Public Property RowLayoutStyle As RowLayoutStyle

        Friend ReadOnly Property Grid As UltraGrid
            Get
                Return If(Layout Is Nothing, Nothing, Layout.Grid)
            End Get
        End Property
    End Class

    Public Class ColumnsCollection
        Inherits System.Collections.ObjectModel.KeyedCollection(Of String, UltraGridColumn)
        Private ReadOnly _band As UltraGridBand
        Friend Sub New(band As UltraGridBand)
            MyBase.New(StringComparer.OrdinalIgnoreCase)
            _band = band
        End Sub
        Protected Overrides Function GetKeyForItem(item As UltraGridColumn) As String
            Return item.Key
        End Function
        Protected Overrides Sub InsertItem(index As Integer, item As UltraGridColumn)
            item.Band = _band
            MyBase.InsertItem(index, item)
        End Sub
        Public Function Exists(key As String) As Boolean
            Return key IsNot Nothing AndAlso Contains(key)
        End Function
        Public Sub AddRange(columns As Object())
            For Each c In columns
                Add(DirectCast(c, UltraGridColumn))
            Next
        End Sub
    End Class

    Public Class RowLayoutColumnInfo
        Public Property PreferredCellSize As Size
    End Class

    Public Class UltraGridColumn
        Private _hidden As Boolean
        Private _format As String = ""
        Private _nullText As String
        Private _width, _minWidth, _maxWidth As Integer
        Private _activation As Activation
        Friend PropertyDescriptor As PropertyDescriptor
        Friend GridColumn As DataGridViewColumn
        Friend WidthSet As Boolean

        Public Sub New(key As String)
            Me.Key = key
            Header = New ColumnHeader(Me)
        End Sub

        Public ReadOnly Property Key As String
        Public Property Band As UltraGridBand
            Get
                Return _band
            End Get
            Friend Set(value As UltraGridBand)
                _band = value
            End Set
        End Property
        Private _band As UltraGridBand
        Public ReadOnly Property Header As ColumnHeader
        Public Property CellClickAction As CellClickAction
        Public Property AllowGroupBy As DefaultableBoolean
        Public Property AllowRowFiltering As DefaultableBoolean
        Public Property Nullable As Nullable
        Public Property ButtonDisplayStyle As ButtonDisplayStyle
        Public ReadOnly Property CellAppearance As New Appearance
        Public ReadOnly Property RowLayoutColumnInfo As New RowLayoutColumnInfo

        ''' <summary>A column whose field is itself a list (a child relation): never shown as a cell.</summary>
        Public ReadOnly Property IsChaptered As Boolean
            Get
                Return PropertyDescriptor IsNot Nothing AndAlso Not PropertyDescriptor.PropertyType.IsArray AndAlso
                    GetType(IList).IsAssignableFrom(PropertyDescriptor.PropertyType)
            End Get
        End Property

        Public Property Hidden As Boolean
            Get
                Return _hidden
            End Get
            Set(value As Boolean)
                _hidden = value
                Changed()
            End Set
        End Property
        Public Property Format As String
            Get
                Return _format
            End Get
            Set(value As String)
                _format = value
                Changed()
            End Set
        End Property
        Public Property NullText As String
            Get
                Return _nullText
            End Get
            Set(value As String)
                _nullText = value
                Changed()
            End Set
        End Property
        Public Property CellActivation As Activation
            Get
                Return _activation
            End Get
            Set(value As Activation)
                _activation = value
                Changed()
            End Set
        End Property
        Public Property Width As Integer
            Get
                If GridColumn IsNot Nothing AndAlso GridColumn.DataGridView IsNot Nothing Then Return GridColumn.Width
                Return _width
            End Get
            Set(value As Integer)
                _width = value
                WidthSet = True
                Changed(True)
            End Set
        End Property
        Friend ReadOnly Property WidthValue As Integer
            Get
                Return _width
            End Get
        End Property
        Public Property MinWidth As Integer
            Get
                Return _minWidth
            End Get
            Set(value As Integer)
                _minWidth = value
                Changed(True)
            End Set
        End Property
        Public Property MaxWidth As Integer
            Get
                Return _maxWidth
            End Get
            Set(value As Integer)
                _maxWidth = value
                Changed(True)
            End Set
        End Property

        Friend ReadOnly Property DataType As Type
            Get
                If PropertyDescriptor Is Nothing Then Return GetType(Object)
                Return If(System.Nullable.GetUnderlyingType(PropertyDescriptor.PropertyType), PropertyDescriptor.PropertyType)
            End Get
        End Property

        Friend ReadOnly Property IsReadOnly As Boolean
            Get
                ' NoEdit and Disabled both only make the grid column read-only here. In the
                ' Infragistics grid, Disabled also keeps the cell from being activated and draws
                ' it disabled.
                Return _activation <> Activation.AllowEdit OrElse (PropertyDescriptor IsNot Nothing AndAlso PropertyDescriptor.IsReadOnly)
            End Get
        End Property

        Friend Sub Changed(Optional geometry As Boolean = False)
            If _band IsNot Nothing AndAlso _band.Grid IsNot Nothing Then _band.Grid.SyncColumn(Me, geometry)
        End Sub
    End Class

    Public Class ColumnHeader
        Private _caption As String
        Private _visiblePosition As Integer = -1

        Friend Sub New(column As UltraGridColumn)
            Me.Column = column
        End Sub

        Public ReadOnly Property Column As UltraGridColumn
        Public ReadOnly Property Band As UltraGridBand
            Get
                Return Column.Band
            End Get
        End Property
        Public ReadOnly Property Appearance As New Appearance

        ''' <summary>The header text; the column's key until set. A change raises the grid's PropertyChanged.</summary>
        Public Property Caption As String
            Get
                Return If(_caption, Column.Key)
            End Get
            Set(value As String)
                If String.Equals(value, Caption) Then Return
                _caption = value
                Dim grid = If(Band Is Nothing, Nothing, Band.Grid)
                If grid IsNot Nothing Then grid.OnHeaderCaptionChanged(Me)
            End Set
        End Property

        Public Property VisiblePosition As Integer
            Get
                Return _visiblePosition
            End Get
            Set(value As Integer)
                _visiblePosition = value
                Column.Changed(True)
            End Set
        End Property
    End Class

    '------------------------------------------------------------------------------------------
    ' Rows and cells
    '------------------------------------------------------------------------------------------

    Public Class RowEnumerator
        Implements IEnumerator
        Private ReadOnly _rows As List(Of UltraGridRow)
        Private _index As Integer = -1
        Friend Sub New(rows As List(Of UltraGridRow))
            _rows = rows
        End Sub
        Public ReadOnly Property Current As UltraGridRow
            Get
                Return _rows(_index)
            End Get
        End Property
        Private ReadOnly Property CurrentObject As Object Implements IEnumerator.Current
            Get
                Return Current
            End Get
        End Property
        Public Function MoveNext() As Boolean Implements IEnumerator.MoveNext
            _index += 1
            Return _index < _rows.Count
        End Function
        Public Sub Reset() Implements IEnumerator.Reset
            _index = -1
        End Sub
    End Class

    ''' <summary>The grid's rows in display order.</summary>
    Public Class RowsCollection
        Implements IEnumerable
        Private ReadOnly _grid As UltraGrid
        Friend Sub New(grid As UltraGrid)
            _grid = grid
        End Sub
        Public ReadOnly Property Count As Integer
            Get
                Return _grid.GridRows.Count
            End Get
        End Property
        Default Public ReadOnly Property Item(index As Integer) As UltraGridRow
            Get
                Return _grid.GridRows(index)
            End Get
        End Property
        Public Function GetEnumerator() As RowEnumerator
            Return New RowEnumerator(New List(Of UltraGridRow)(_grid.GridRows))
        End Function
        Private Function GetEnumeratorObject() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function
        Public ReadOnly Property FilteredInRowCount As Integer
            Get
                Return _grid.GridRows.Where(Function(r) Not r.IsFilteredOut).Count()
            End Get
        End Property
        Public Function GetFilteredInNonGroupByRows() As UltraGridRow()
            Return _grid.GridRows.Where(Function(r) Not r.IsFilteredOut).ToArray()
        End Function
    End Class

    Public Class UltraGridRow
        Private ReadOnly _grid As UltraGrid
        Private _hidden As Boolean

        Friend Sub New(grid As UltraGrid, band As UltraGridBand, index As Integer)
            _grid = grid
            Me.Band = band
            Me.Index = index
            Cells = New CellsCollection(Me)
        End Sub

        Public ReadOnly Property Band As UltraGridBand
        Public ReadOnly Property Index As Integer
        Public ReadOnly Property Cells As CellsCollection
        ''' <summary>
        ''' Always True in this stub, which builds no group-by rows. The Infragistics grid gives
        ''' False for group-by rows.
        ''' </summary>
        Public ReadOnly Property IsDataRow As Boolean = True

        ''' <summary>The source item this row shows (a DataRowView for a DataTable).</summary>
        Public ReadOnly Property ListObject As Object
            Get
                Return _grid.ListItem(Index)
            End Get
        End Property

        Friend ReadOnly Property Grid As UltraGrid
            Get
                Return _grid
            End Get
        End Property

        Public Property Selected As Boolean
            Get
                Dim gr = _grid.GridRow(Index)
                Return gr IsNot Nothing AndAlso gr.Selected
            End Get
            Set(value As Boolean)
                Dim gr = _grid.GridRow(Index)
                If gr IsNot Nothing Then gr.Selected = value
            End Set
        End Property

        Public Property Hidden As Boolean
            Get
                Return _hidden
            End Get
            Set(value As Boolean)
                _hidden = value
                _grid.ApplyRowVisibility(Me)
            End Set
        End Property

        ''' <summary>No row is filtered out: the project adds no filter conditions.</summary>
        Public ReadOnly Property IsFilteredOut As Boolean

        ''' <summary>Commits the row's pending edit to the data source.</summary>
        Public Function Update() As Boolean
            Return _grid.CommitRow(Me)
        End Function
    End Class

    Public Class CellsCollection
        Private ReadOnly _row As UltraGridRow
        Private ReadOnly _cells As New Dictionary(Of UltraGridColumn, UltraGridCell)
        Friend Sub New(row As UltraGridRow)
            _row = row
        End Sub
        Default Public ReadOnly Property Item(key As String) As UltraGridCell
            Get
                Return Item(_row.Band.Columns(key))
            End Get
        End Property
        Default Public ReadOnly Property Item(column As UltraGridColumn) As UltraGridCell
            Get
                Dim c As UltraGridCell = Nothing
                If Not _cells.TryGetValue(column, c) Then
                    c = New UltraGridCell(_row, column)
                    _cells.Add(column, c)
                End If
                Return c
            End Get
        End Property
        Public Function Exists(key As String) As Boolean
            Return _row.Band.Columns.Exists(key)
        End Function
    End Class

    Public Class UltraGridCell
        Friend UnboundValue As Object

        Friend Sub New(row As UltraGridRow, column As UltraGridColumn)
            Me.Row = row
            Me.Column = column
        End Sub

        Public ReadOnly Property Row As UltraGridRow
        Public ReadOnly Property Column As UltraGridColumn
        Public ReadOnly Property Band As UltraGridBand
            Get
                Return Row.Band
            End Get
        End Property

        ''' <summary>The field's value in the row's source item; setting it writes the item.</summary>
        Public Property Value As Object
            Get
                Dim item = Row.ListObject
                If Column.PropertyDescriptor Is Nothing OrElse item Is Nothing Then Return UnboundValue
                Return Column.PropertyDescriptor.GetValue(item)
            End Get
            Set(value As Object)
                Row.Grid.StoreValue(Me, value)
            End Set
        End Property
    End Class

    '------------------------------------------------------------------------------------------
    ' Selection
    '------------------------------------------------------------------------------------------

    ''' <summary>A read view over a list the grid computes when asked.</summary>
    Public Class GridItemsView(Of T)
        Implements IEnumerable(Of T)
        Private ReadOnly _items As Func(Of List(Of T))
        Friend Sub New(items As Func(Of List(Of T)))
            _items = items
        End Sub
        Public ReadOnly Property Count As Integer
            Get
                Return _items().Count
            End Get
        End Property
        Default Public ReadOnly Property Item(index As Integer) As T
            Get
                Return _items()(index)
            End Get
        End Property
        Public Function GetEnumerator() As IEnumerator(Of T) Implements IEnumerable(Of T).GetEnumerator
            Return _items().GetEnumerator()
        End Function
        Private Function GetEnumeratorObject() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function
    End Class

    Public Class SelectedRowsCollection
        Inherits GridItemsView(Of UltraGridRow)
        Friend Sub New(grid As UltraGrid)
            MyBase.New(AddressOf grid.SelectedGridRows)
        End Sub
        ''' <summary>Selects the given rows too.</summary>
        Public Sub AddRange(rows As UltraGridRow(), ensureOrder As Boolean, fireSelectionChange As Boolean)
            ' ensureOrder and fireSelectionChange are ignored here, and each row's change goes
            ' through the DataGridView's own selection handling. With fireSelectionChange False,
            ' the Infragistics grid raises no selection-change events for this call.
            For Each r In rows
                r.Selected = True
            Next
        End Sub
    End Class

    ''' <summary>The grid's selected rows (in display order) and selected cells outside them.</summary>
    Public Class Selected
        Friend Sub New(grid As UltraGrid)
            Rows = New SelectedRowsCollection(grid)
            Cells = New GridItemsView(Of UltraGridCell)(AddressOf grid.SelectedGridCells)
        End Sub
        Public ReadOnly Property Rows As SelectedRowsCollection
        Public ReadOnly Property Cells As GridItemsView(Of UltraGridCell)
    End Class

    '------------------------------------------------------------------------------------------
    ' Summaries
    '------------------------------------------------------------------------------------------

    Public Class SummariesCollection
        Inherits System.Collections.ObjectModel.Collection(Of SummarySettings)
        Private ReadOnly _band As UltraGridBand
        Friend Sub New(band As UltraGridBand)
            _band = band
        End Sub
        Public Overloads Function Add(summaryType As SummaryType, sourceColumn As UltraGridColumn, summaryPosition As SummaryPosition) As SummarySettings
            Dim s As New SummarySettings(_band, summaryType, sourceColumn, summaryPosition)
            Add(s)
            Return s
        End Function
        Protected Overrides Sub InsertItem(index As Integer, item As SummarySettings)
            MyBase.InsertItem(index, item)
            Changed()
        End Sub
        Protected Overrides Sub RemoveItem(index As Integer)
            MyBase.RemoveItem(index)
            Changed()
        End Sub
        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            Changed()
        End Sub
        Private Sub Changed()
            If _band.Grid IsNot Nothing Then _band.Grid.RefreshFooter()
        End Sub
    End Class

    ''' <summary>A summary of one column over the band's filtered-in rows.</summary>
    Public Class SummarySettings
        Private ReadOnly _band As UltraGridBand

        Friend Sub New(band As UltraGridBand, summaryType As SummaryType, sourceColumn As UltraGridColumn, summaryPosition As SummaryPosition)
            _band = band
            Me.SummaryType = summaryType
            Me.SourceColumn = sourceColumn
            Me.SummaryPosition = summaryPosition
        End Sub

        Public ReadOnly Property SummaryType As SummaryType
        Public ReadOnly Property SourceColumn As UltraGridColumn
        Public ReadOnly Property SummaryPosition As SummaryPosition
        Public ReadOnly Property Appearance As New Appearance
        Public Property DisplayFormat As String = "{0}"

        ''' <summary>Sum, Average, Minimum and Maximum of the numeric values; Count of the rows.</summary>
        Friend Function Compute() As Object
            Dim values As New List(Of Double)
            Dim count = 0
            Dim grid = _band.Grid
            If grid IsNot Nothing Then
                For Each r In grid.GridRows
                    If r.Band IsNot _band OrElse r.Hidden OrElse r.IsFilteredOut Then Continue For
                    count += 1
                    Dim v = r.Cells(SourceColumn).Value
                    If v IsNot Nothing AndAlso Not TypeOf v Is DBNull AndAlso IsNumeric(v) Then values.Add(CDbl(v))
                Next
            End If
            Select Case SummaryType
                Case SummaryType.Count
                    Return count
                Case SummaryType.Sum
                    Return values.Sum()
                Case SummaryType.Average
                    Return If(values.Count = 0, 0.0, values.Average())
                Case SummaryType.Minimum
                    Return If(values.Count = 0, Nothing, CObj(values.Min()))
                Case Else
                    Return If(values.Count = 0, Nothing, CObj(values.Max()))
            End Select
        End Function

        Friend ReadOnly Property SummaryText As String
            Get
                Dim v = Compute()
                If v Is Nothing Then Return ""
                Return String.Format(If(String.IsNullOrEmpty(DisplayFormat), "{0}", DisplayFormat), v)
            End Get
        End Property
    End Class

    '------------------------------------------------------------------------------------------
    ' Row filters
    '------------------------------------------------------------------------------------------

    ''' <summary>The band's filter of each column.</summary>
    Public Class ColumnFiltersCollection
        Implements IEnumerable(Of ColumnFilter)
        Private ReadOnly _band As UltraGridBand
        Private ReadOnly _filters As New Dictionary(Of String, ColumnFilter)(StringComparer.OrdinalIgnoreCase)

        Friend Sub New(band As UltraGridBand)
            _band = band
        End Sub

        Private ReadOnly Property Item(key As String) As ColumnFilter
            Get
                Dim f As ColumnFilter = Nothing
                If Not _filters.TryGetValue(key, f) Then
                    f = New ColumnFilter(_band, key)
                    _filters.Add(key, f)
                End If
                Return f
            End Get
        End Property

        Public Sub ClearAllFilters()
            For Each f In _filters.Values
                f.FilterConditions.Clear()
            Next
        End Sub

        Public Function GetEnumerator() As IEnumerator(Of ColumnFilter) Implements IEnumerable(Of ColumnFilter).GetEnumerator
            Dim all As New List(Of ColumnFilter)
            For Each c In _band.Columns
                all.Add(Item(c.Key))
            Next
            Return all.GetEnumerator()
        End Function
        Private Function GetEnumeratorObject() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function
    End Class

    Public Class ColumnFilter
        Private ReadOnly _band As UltraGridBand
        Friend ReadOnly Key As String

        Friend Sub New(band As UltraGridBand, key As String)
            _band = band
            Me.Key = key
        End Sub

        Public ReadOnly Property Column As UltraGridColumn
            Get
                Return If(_band.Columns.Exists(Key), _band.Columns(Key), Nothing)
            End Get
        End Property
        Public ReadOnly Property FilterConditions As New FilterConditionsCollection
    End Class

    ''' <summary>A column's filter conditions: the project counts and clears them and adds none.</summary>
    Public Class FilterConditionsCollection
        Inherits System.Collections.ObjectModel.Collection(Of Object)
    End Class

    '------------------------------------------------------------------------------------------
    ' Elements: what lies under a point of the grid
    '------------------------------------------------------------------------------------------

    Public Class UltraGridUIElement
        Inherits ControlUIElementBase
        Private ReadOnly _grid As UltraGrid

        Friend Sub New(grid As UltraGrid)
            MyBase.New(grid)
            _grid = grid
        End Sub

        ''' <summary>A header's text element (its parent a HeaderUIElement), a cell element (its
        ''' parent a RowUIElement), a RowUIElement for a row selector, else this element.</summary>
        Public Overrides Function ElementFromPoint(point As Point) As UIElement
            Rect = _grid.ClientRectangle
            Dim hit = _grid.HitTest(point.X, point.Y)
            Dim column As UltraGridColumn = Nothing
            If hit.ColumnIndex >= 0 AndAlso hit.ColumnIndex < _grid.Columns.Count Then column = TryCast(_grid.Columns(hit.ColumnIndex).Tag, UltraGridColumn)
            Select Case hit.Type
                Case DataGridViewHitTestType.ColumnHeader
                    If column Is Nothing Then Exit Select
                    Dim header As New HeaderUIElement(Me, column.Header)
                    header.Rect = _grid.GetCellDisplayRectangle(hit.ColumnIndex, -1, False)
                    Dim text As New TextUIElement(header, column.Header.Caption) With {.Rect = header.Rect}
                    header.ChildElements.Add(text)
                    Return text
                Case DataGridViewHitTestType.Cell, DataGridViewHitTestType.RowHeader
                    If hit.RowIndex < 0 OrElse hit.RowIndex >= _grid.GridRows.Count Then Exit Select
                    Dim row As New RowUIElement(Me, _grid.GridRows(hit.RowIndex))
                    row.Rect = _grid.GetRowDisplayRectangle(hit.RowIndex, False)
                    If column Is Nothing OrElse hit.Type = DataGridViewHitTestType.RowHeader Then Return row
                    Dim cell As New CellUIElement(row, row.Row.Cells(column))
                    cell.Rect = _grid.GetCellDisplayRectangle(hit.ColumnIndex, hit.RowIndex, False)
                    row.ChildElements.Add(cell)
                    Return cell
            End Select
            Return Me
        End Function

        ''' <summary>The element under the mouse's last position over the grid.</summary>
        Public ReadOnly Property LastElementEntered As UIElement
            Get
                Dim p = _grid.MouseLocation
                Return If(p.HasValue, ElementFromPoint(p.Value), Nothing)
            End Get
        End Property
    End Class

    Public Class HeaderUIElement
        Inherits UIElement
        Friend Sub New(parent As UIElement, header As ColumnHeader)
            MyBase.New(parent)
            Me.Header = header
            PrimaryContext = header
        End Sub
        Public ReadOnly Property Header As ColumnHeader
    End Class

    Public Class RowUIElement
        Inherits UIElement
        Friend Sub New(parent As UIElement, row As UltraGridRow)
            MyBase.New(parent)
            Me.Row = row
            PrimaryContext = row
        End Sub
        Public ReadOnly Property Row As UltraGridRow
    End Class

    Public Class CellUIElement
        Inherits UIElement
        Friend Sub New(parent As UIElement, cell As UltraGridCell)
            MyBase.New(parent)
            Me.Cell = cell
            PrimaryContext = cell
        End Sub
        Public ReadOnly Property Cell As UltraGridCell
    End Class

End Namespace
