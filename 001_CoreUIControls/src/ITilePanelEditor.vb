''' <summary>
''' Editor form for the containers of an ITilePanel: it lists them, adds and deletes them from a
''' toolbar, and edits the selected one in a property grid and with move and resize buttons.
''' LoadItems rebuilds the list from Owner.Containers and stores each container in its item's Tag.
''' Selecting an item puts that container into PropertyGrid1.SelectedObject, which every move and
''' resize handler then reads. After each change, SetButtons and SetButtonLayout recompute which
''' controls are enabled. ItemAdded and ItemRemoved pass the toolbar event's sender and the affected
''' container to outside listeners.
''' </summary>
Public Class ITilePanelEditor
#Region "Základ"
    Public Event ItemAdded(ByVal sender As Object, ByVal item As Object)
    Public Event ItemRemoved(ByVal sender As Object, ByVal item As Object)
    Private _Owner As ITilePanel

    ReadOnly Property Owner As ITilePanel
        Get
            Return _Owner
        End Get
    End Property

    ''' <summary>
    ''' InitializeComponent must run first so that lstTiles and IToolbar1 exist. _Owner must be set
    ''' before LoadItems, because LoadItems reads Owner.Containers.
    ''' </summary>
    Sub New(ByRef Owner As ITilePanel)
        ' Volání z designeru
        InitializeComponent()
        _Owner = Owner
        LoadItems()

    End Sub

#End Region

#Region "Metody prekresleni"
    Private Sub LoadItems()
        'Procedura napolni seznam prvky grid rozlozeni
        lstTiles.Items.Clear()
        Dim Item As Infragistics.Win.UltraWinListView.UltraListViewItem
        For Each Container As ITailPanelContainer In Owner.Containers
            ' The container name serves as both the item key and its text.
            Item = lstTiles.Items.Add(Container.Name.ToString, Container.Name.ToString)
            ' For example, a container with 2 rows and 3 columns starting at tile 5 shows "2 x 3"
            ' and "Square: 5".
            Item.SubItems("Size").Value = Container.Rows & " x " & Container.Columns
            Item.SubItems("StartIndex").Value = "Square: " & Container.StartTileIndex
            ' The Tag holds the container itself, which the selection, delete and move handlers
            ' cast back and use.
            Item.Tag = Container
        Next
        SetButtonLayout()
    End Sub

    Private Sub SetButtonLayout()
        'procedura nastaví tlačítka pouze podle počtu vybraných polozek.
        'Nastaví na smazání polozek
        'Pokud není vybrána žadná polozka nebo více než jedna, jsou tlačítka vypnuty
        If lstTiles.Items.Count = 0 Then
            IToolbar1.Tools("Delete").SharedProps.Enabled = False

            IToolbar1.Tools("DeleteAll").SharedProps.Enabled = False

        Else
            ' An empty list always has zero selected items, so this branch gives the same result
            ' as the empty-list branch above.
            If lstTiles.SelectedItems.Count = 0 Then
                IToolbar1.Tools("Delete").SharedProps.Enabled = False

                IToolbar1.Tools("DeleteAll").SharedProps.Enabled = False
            ElseIf lstTiles.SelectedItems.Count = 1 Then
                IToolbar1.Tools("Delete").SharedProps.Enabled = True

                IToolbar1.Tools("DeleteAll").SharedProps.Enabled = True
            Else
                IToolbar1.Tools("Delete").SharedProps.Enabled = False

                IToolbar1.Tools("DeleteAll").SharedProps.Enabled = False
            End If
        End If
    End Sub

#End Region

    Private Sub IListView1_ItemSelectionChanged(sender As Object, e As Infragistics.Win.UltraWinListView.ItemSelectionChangedEventArgs) Handles lstTiles.ItemSelectionChanged
        'Pokud je vybrána pouze jedna položka, bude vybrána v mřížce
        If lstTiles.SelectedItems.Count = 1 Then
            ' The grid edits the container object directly, so its changes reach the owner with no
            ' copy step.
            PropertyGrid1.SelectedObject = lstTiles.SelectedItems(0).Tag
        Else
            PropertyGrid1.SelectedObject = Nothing
        End If
        ' SetButtons reads PropertyGrid1.SelectedObject, so it must run after the grid has been
        ' updated above.
        SetButtons()
        SetButtonLayout()
    End Sub

    Private Sub IToolbar1_ToolClick(sender As Object, e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles IToolbar1.ToolClick
        Select Case e.Tool.Key
            Case "Add"
                'Přidá položku
                Dim PanelAdded As ITailPanelContainer = Nothing
                ' The form's Text receives AddContainer's return value. The event then carries
                ' whatever PanelAdded holds after the call, and it starts as Nothing.
                Text = Owner.AddContainer(1, 1, PanelAdded)
                RaiseEvent ItemAdded(sender, PanelAdded)
                ' The list is reloaded and the owner is repainted so that the new container shows
                ' in both.
                LoadItems()
                Owner.Invalidate()
                Owner.RefreshContianers()
                SetButtonLayout()
            Case "Delete"
                'Smaže vybranou položku
                For Each itm As Infragistics.Win.UltraWinListView.UltraListViewItem In lstTiles.SelectedItems
                    ' For each selected item, the container is removed from the owner and
                    ' announced, then only its list row is dropped instead of reloading the whole
                    ' list.
                    Owner.Removecontainer(itm.Tag)
                    RaiseEvent ItemRemoved(sender, itm.Tag)
                    lstTiles.Items.Remove(itm)
                Next
                SetButtonLayout()
            Case "DeleteAll"
                'Smaže vše položky
                For Each dls As ITailPanelContainer In Owner.Containers
                    RaiseEvent ItemRemoved(sender, dls)
                Next
                Owner.ClearContainers()
                lstTiles.Items.Clear()
                SetButtonLayout()
        End Select
    End Sub

    ''' <summary>
    ''' Each move handler sets StartTileIndex to the index of a neighbouring tile, then calls
    ''' SetButtons to recheck the new position. SetButtons enables a move button only when that
    ''' neighbour exists and IsAvailable accepts the container, so these handlers rely on it having
    ''' done so.
    ''' </summary>
    Private Sub btnMoveRight_Click(sender As Object, e As EventArgs) Handles btnMoveRight.Click
        If PropertyGrid1.SelectedObject IsNot Nothing Then
            Dim Itm As ITailPanelContainer = CType(PropertyGrid1.SelectedObject, ITailPanelContainer)
            ' For example, moving right from start tile 5 sets StartTileIndex to the Index of tile
            ' 5's NextInRow.
            Itm.StartTileIndex = Itm.Owner.Tiles(Itm.StartTileIndex).NextInRow.Index
            SetButtons()
        End If
    End Sub

    Private Sub btnMoveTop_Click(sender As Object, e As EventArgs) Handles btnMoveTop.Click
        If PropertyGrid1.SelectedObject IsNot Nothing Then
            Dim Itm As ITailPanelContainer = CType(PropertyGrid1.SelectedObject, ITailPanelContainer)
            ' Moving up uses the previous tile in the column, and moving down uses the next one.
            Itm.StartTileIndex = Itm.Owner.Tiles(Itm.StartTileIndex).PreviousInColumn.Index
            SetButtons()
        End If
    End Sub

    Private Sub btnMoveLeft_Click(sender As Object, e As EventArgs) Handles btnMoveLeft.Click
        If PropertyGrid1.SelectedObject IsNot Nothing Then
            Dim Itm As ITailPanelContainer = CType(PropertyGrid1.SelectedObject, ITailPanelContainer)
            Itm.StartTileIndex = Itm.Owner.Tiles(Itm.StartTileIndex).PreviousInRow.Index
            SetButtons()
        End If
    End Sub

    Private Sub btnMoveDown_Click(sender As Object, e As EventArgs) Handles btnMoveDown.Click
        If PropertyGrid1.SelectedObject IsNot Nothing Then
            Dim Itm As ITailPanelContainer = CType(PropertyGrid1.SelectedObject, ITailPanelContainer)
            Itm.StartTileIndex = Itm.Owner.Tiles(Itm.StartTileIndex).NextInColumn.Index
            SetButtons()
        End If
    End Sub

    ''' <summary>
    ''' Each resize handler changes Columns or Rows by one. The list's Size column keeps its old
    ''' text until LoadItems runs again.
    ''' </summary>
    Private Sub btnRemoveHorizontal_Click(sender As Object, e As EventArgs) Handles btnRemoveHorizontal.Click
        If PropertyGrid1.SelectedObject IsNot Nothing Then
            Dim Itm As ITailPanelContainer = CType(PropertyGrid1.SelectedObject, ITailPanelContainer)
            Itm.Columns -= 1
            SetButtons()
        End If
    End Sub

    Private Sub btnRemoveVertical_Click(sender As Object, e As EventArgs) Handles btnRemoveVertical.Click
        If PropertyGrid1.SelectedObject IsNot Nothing Then
            Dim Itm As ITailPanelContainer = CType(PropertyGrid1.SelectedObject, ITailPanelContainer)
            Itm.Rows -= 1
            SetButtons()
        End If
    End Sub

    Private Sub btnAddHorizontal_Click(sender As Object, e As EventArgs) Handles btnAddHorizontal.Click
        If PropertyGrid1.SelectedObject IsNot Nothing Then
            Dim Itm As ITailPanelContainer = CType(PropertyGrid1.SelectedObject, ITailPanelContainer)
            Itm.Columns += 1
            SetButtons()
        End If
    End Sub

    Private Sub btnAddVertical_Click(sender As Object, e As EventArgs) Handles btnAddVertical.Click
        If PropertyGrid1.SelectedObject IsNot Nothing Then
            Dim Itm As ITailPanelContainer = CType(PropertyGrid1.SelectedObject, ITailPanelContainer)
            Itm.Rows += 1
            SetButtons()
        End If
    End Sub

    ''' <summary>
    ''' All eight buttons are first disabled. Only the four move buttons can then be re-enabled
    ''' here, so this method leaves the resize buttons disabled.
    ''' </summary>
    Private Sub SetButtons()
        If PropertyGrid1.SelectedObject IsNot Nothing Then
            btnAddHorizontal.Enabled = False
            btnAddVertical.Enabled = False
            btnRemoveHorizontal.Enabled = False
            btnRemoveVertical.Enabled = False
            btnMoveDown.Enabled = False
            btnMoveLeft.Enabled = False
            btnMoveRight.Enabled = False
            btnMoveTop.Enabled = False

            Dim Itm As ITailPanelContainer = CType(PropertyGrid1.SelectedObject, ITailPanelContainer)
            ' Each direction is checked in two steps: the neighbour must exist, and it must report
            ' itself available for this container.
            If Itm.Owner.Tiles(Itm.StartTileIndex).NextInRow IsNot Nothing Then
                If Itm.Owner.Tiles(Itm.StartTileIndex).NextInRow.IsAvailable(Itm) Then
                    btnMoveRight.Enabled = True
                End If
            End If

            If Itm.Owner.Tiles(Itm.StartTileIndex).PreviousInRow IsNot Nothing Then
                If Itm.Owner.Tiles(Itm.StartTileIndex).PreviousInRow.IsAvailable(Itm) Then
                    btnMoveLeft.Enabled = True
                End If
            End If

            If Itm.Owner.Tiles(Itm.StartTileIndex).NextInColumn IsNot Nothing Then
                If Itm.Owner.Tiles(Itm.StartTileIndex).NextInColumn.IsAvailable(Itm) Then
                    btnMoveDown.Enabled = True
                End If
            End If

            If Itm.Owner.Tiles(Itm.StartTileIndex).PreviousInColumn IsNot Nothing Then
                If Itm.Owner.Tiles(Itm.StartTileIndex).PreviousInColumn.IsAvailable(Itm) Then
                    btnMoveTop.Enabled = True
                End If
            End If
        Else
            ' With nothing in the grid, there is no container to move or resize, so every button
            ' stays off.
            btnAddHorizontal.Enabled = False
            btnAddVertical.Enabled = False
            btnRemoveHorizontal.Enabled = False
            btnRemoveVertical.Enabled = False
            btnMoveDown.Enabled = False
            btnMoveLeft.Enabled = False
            btnMoveRight.Enabled = False
            btnMoveTop.Enabled = False
        End If
    End Sub
End Class
