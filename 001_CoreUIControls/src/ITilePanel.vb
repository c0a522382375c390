' Lays out a grid of tiles over the control's client area and places ITailPanelContainer child
' controls so that each covers a block of whole tiles. Tile rectangles are not stored: the Tiles
' property recomputes them from Width, Height, GridSize and GridPadding on every read, and lookups
' by coordinates and by point rebuild the grid each time. Containers live in the Containers list,
' and RefreshContianers adds each one to Controls and sizes it over its tiles from its
' StartTileIndex. It runs after changes to grid size, padding, size, layout, parent or child
' controls. AddContainer finds the first free block in row-major order and registers a new
' container there, and in design time the grid is painted with each tile's index, column and row.
Imports System.ComponentModel
Imports System.Drawing.Imaging

Imports System.Windows.Forms.VisualStyles
Imports System.Windows.Forms.VisualStyles.VisualStyleElement

Imports System.Drawing.Drawing2D

Imports System.Windows.Forms.Design
Imports System.Drawing.Design

Public Class ITilePanel : Inherits Control


    ''' <summary>
    ''' Backing value for DesignTime, consulted only when the control is not hosted in the designer.
    ''' </summary>
    Private iDesignTime As Boolean

    ''' <summary>
    ''' Double buffering keeps the grid drawn in Paint from flickering on the frequent repaints.
    ''' With transparent back colours switched off, a transparent BackColor is rejected.
    ''' </summary>
    Public Sub New()
        Me.DoubleBuffered = True
        Me.SetStyle(ControlStyles.SupportsTransparentBackColor, False)
    End Sub

    ''' <summary>
    ''' Always True while DesignMode is True, otherwise the stored flag. Setting it repaints and
    ''' re-lays out containers, and Paint draws the grid only while it is True.
    ''' </summary>
    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> Public Property DesignTime() As Boolean
        Get
            If Me.DesignMode = True Then Return True
            Return iDesignTime
        End Get
        Set(ByVal value As Boolean)
            iDesignTime = value

            Invalidate()

            RefreshContianers()
        End Set
    End Property

    ''' <summary>
    ''' Raised on every mouse move with the tile under the cursor, or Nothing when the cursor is
    ''' outside every padded tile rectangle. It fires again even when the tile has not changed.
    ''' </summary>
    Public Event MouseOverTile(ByVal Tile As Tile)

    ''' <summary>
    ''' Row and column counts of the grid. Each setter repaints the owner and re-lays out its
    ''' containers. Because start indices are row-major, changing Columns moves containers: index 8
    ''' is column 2, row 2 with 6 columns but column 4, row 2 with 4 columns.
    ''' </summary>
    Public Class TileGridSize

        Public Property Rows As Integer
            Get
                Return iRows
            End Get
            Set(value As Integer)
                iRows = value

                If Owner IsNot Nothing Then
                    Owner.Invalidate()

                    Owner.RefreshContianers()
                End If
            End Set
        End Property

        Public Property Columns As Integer
            Get
                Return iColumns
            End Get
            Set(value As Integer)
                iColumns = value

                If Owner IsNot Nothing Then
                    Owner.Invalidate()

                    Owner.RefreshContianers()
                End If
            End Set
        End Property

        ''' <summary>
        ''' Defaults that hold only until the constructor assigns the passed values.
        ''' </summary>
        Private iRows As Integer = 1
        Private iColumns As Integer = 1

        Private Owner As ITilePanel = Nothing

        ''' <summary>
        ''' Owner is set first so the Rows and Columns assignments below already refresh the panel.
        ''' </summary>
        Public Sub New(ByVal Owner As ITilePanel, ByVal Rows As Integer, ByVal Columns As Integer)
            Me.Owner = Owner

            Me.Rows = Rows
            Me.Columns = Columns
        End Sub

    End Class

    ''' <summary>
    ''' Pixel gap between neighbouring tiles and between the outer tiles and the control's edges.
    ''' The setters refresh the owner as in TileGridSize.
    ''' </summary>
    Public Class TileGridPadding

        Public Property Horizontal As Integer
            Get
                Return iHorizontal
            End Get
            Set(value As Integer)
                iHorizontal = value

                If Owner IsNot Nothing Then
                    Owner.Invalidate()

                    Owner.RefreshContianers()
                End If
            End Set
        End Property

        Public Property Vertical As Integer
            Get
                Return iVertical
            End Get
            Set(value As Integer)
                iVertical = value

                If Owner IsNot Nothing Then
                    Owner.Invalidate()

                    Owner.RefreshContianers()
                End If
            End Set
        End Property

        Private iHorizontal As Integer = 10
        Private iVertical As Integer = 10

        Private Owner As ITilePanel = Nothing

        Public Sub New(ByVal Owner As ITilePanel, ByVal Horizontal As Integer, ByVal Vertical As Integer)
            Me.Owner = Owner

            Me.Horizontal = Horizontal
            Me.Vertical = Vertical
        End Sub

    End Class

    ''' <summary>
    ''' Defaults to 4 rows and 6 columns with 10 pixel padding. The objects are read-only, so the
    ''' designer serialises and edits their inner values rather than replacing them.
    ''' </summary>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Content), TypeConverter(GetType(ExpandableObjectConverter))> Public ReadOnly Property GridSize As New TileGridSize(Me, 4, 6)
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Content), TypeConverter(GetType(ExpandableObjectConverter))> Public ReadOnly Property GridPadding As New TileGridPadding(Me, 10, 10)

    ''' <summary>
    ''' Defaults to True; the setter only repaints and does not re-lay out containers.
    ''' </summary>
    Private iEditMode As Boolean = True
    Public Property EditMode() As Boolean
        Get
            Return iEditMode
        End Get
        Set(ByVal value As Boolean)
            iEditMode = value

            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Declared after GridSize and GridPadding, so it is still Nothing while their constructors
    ''' call back into the panel. RefreshContianers therefore tests it for Nothing.
    ''' </summary>
    Private iContainers As New List(Of ITailPanelContainer)

    ''' <summary>
    ''' One grid cell, built by Tiles. Its rectangle is fixed at creation, but the edge, neighbour
    ''' and availability properties read the owner's current grid size and containers. A tile kept
    ''' across a resize can therefore disagree with a fresh one.
    ''' </summary>
    Public Class Tile

        Public ReadOnly Property Index As Integer = -1
        Public ReadOnly Property Rectangle As New Rectangle
        ''' <summary>
        ''' Grows the tile by the padding on every side. With padding 10, neighbouring padded
        ''' rectangles each reach across the whole 10 pixel gap and overlap there, and the outer
        ''' margin belongs to the edge tiles.
        ''' </summary>
        Public ReadOnly Property RectangleIncludePadding As Rectangle
            Get
                Dim Rect As New Rectangle(Rectangle.Location, Rectangle.Size)
                Rect.Inflate(Owner.GridPadding.Horizontal, Owner.GridPadding.Vertical)
                Return Rect
            End Get
        End Property

        Private Owner As ITilePanel = Nothing
        Protected Friend Sub New(ByRef Owner As ITilePanel, ByVal Index As Integer, ByVal Column As Integer, ByVal Row As Integer, ByVal Rect As Rectangle)
            Me.Owner = Owner

            Me.Index = Index
            Me.Rectangle = Rect

            Me.Column = Column
            Me.Row = Row
        End Sub

        ''' <summary>
        ''' Positions are 1-based: column 1 is leftmost and row 1 is the top row.
        ''' </summary>
        Friend ReadOnly Property Column As Integer = -1
        Friend ReadOnly Property Row As Integer = -1

        Public ReadOnly Property IsFirstInRow As Boolean
            Get
                If Column = 1 Then Return True
                Return False
            End Get
        End Property

        ''' <summary>
        ''' Compares with the owner's current column count, not the count in force when the tile was
        ''' built.
        ''' </summary>
        Public ReadOnly Property IsLastInRow As Boolean
            Get
                If Column = Owner.GridSize.Columns Then Return True
                Return False
            End Get
        End Property

        Public ReadOnly Property IsFirstInColumn As Boolean
            Get
                If Row = 1 Then Return True
                Return False
            End Get
        End Property

        Public ReadOnly Property IsLastInColumn As Boolean
            Get
                If Row = Owner.GridSize.Rows Then Return True
                Return False
            End Get
        End Property

        ''' <summary>
        ''' Returns Nothing at the grid edge, as the coordinate lookup would for a cell outside the
        ''' grid.
        ''' </summary>
        Public ReadOnly Property NextInRow As Tile
            Get
                If IsLastInRow = True Then Return Nothing
                Return Owner.TileFromCoordinates(Column + 1, Row)
            End Get
        End Property

        Public ReadOnly Property NextInRow(ByVal Offset As Integer) As Tile
            Get
                ' This returns the last tile of a span Offset columns wide that starts here, and
                ' Offset 1 is this tile. It returns Nothing when the span passes the last column.
                Return Owner.TileFromCoordinates(Column + Offset - 1, Row)
            End Get
        End Property

        Public ReadOnly Property PreviousInRow As Tile
            Get
                If IsFirstInRow = True Then Return Nothing
                Return Owner.TileFromCoordinates(Column - 1, Row)
            End Get
        End Property

        Public ReadOnly Property NextInColumn As Tile
            Get
                If IsLastInColumn = True Then Return Nothing
                Return Owner.TileFromCoordinates(Column, Row + 1)
            End Get
        End Property

        Public ReadOnly Property NextInColumn(ByVal Offset As Integer) As Tile
            Get
                ' This returns the last tile of a span Offset rows high that starts here. It
                ' returns Nothing when the span passes the last row.
                Return Owner.TileFromCoordinates(Column, Row + Offset - 1)
            End Get
        End Property

        Public ReadOnly Property PreviousInColumn As Tile
            Get
                If IsFirstInColumn = True Then Return Nothing
                Return Owner.TileFromCoordinates(Column, Row - 1)
            End Get
        End Property

        ''' <summary>
        ''' A tile is taken when any container's CoveredTails holds its index. With no containers
        ''' every tile is available.
        ''' </summary>
        Public ReadOnly Property IsAvailable As Boolean
            Get
                For Each Container As ITailPanelContainer In Owner.Containers
                    If Container.CoveredTails.Contains(Index) = True Then Return False
                Next

                Return True
            End Get
        End Property

        ''' <summary>
        ''' Skips Except, so a container's own tiles count as free when a span is tested for it.
        ''' Passing Nothing tests against all containers, as AddContainer does.
        ''' </summary>
        Public ReadOnly Property IsAvailable(ByVal Except As ITailPanelContainer) As Boolean
            Get
                For Each Container As ITailPanelContainer In Owner.Containers
                    If Container Is Except Then Continue For
                    If Container.CoveredTails.Contains(Index) = True Then Return False
                Next

                Return True
            End Get
        End Property

        ''' <summary>
        ''' True when every tile of the Columns by Rows block that starts here exists and is free,
        ''' with the tiles that Except covers counted as free.
        ''' </summary>
        Friend Function IsSpanAvailable(ByVal Columns As Integer, ByVal Rows As Integer, ByVal Except As ITailPanelContainer) As Boolean
            ' Each step is a separate coordinate lookup that rebuilds the grid, so a 2 by 2 span
            ' builds it four times.
            For j As Integer = 0 To Columns - 1
                For i As Integer = 0 To Rows - 1
                    Dim T As Tile = Owner.TileFromCoordinates(Column + j, Row + i)
                    If T Is Nothing OrElse Not T.IsAvailable(Except) Then Return False
                Next
            Next
            Return True
        End Function

    End Class

    ''' <summary>
    ''' Rebuilds every tile on each read, so callers needing several tiles should read it once. Keys
    ''' are the 1-based row-major indices. With zero rows or columns the loops do not run and the
    ''' list is empty. When the padding exceeds the control's size, the cell sizes come out
    ''' negative.
    ''' </summary>
    Public ReadOnly Property Tiles As SortedList(Of Integer, Tile)
        Get
            Dim TileList As New SortedList(Of Integer, Tile)

            ' The space left after Columns + 1 gaps is shared equally. Example: Width 500, 6
            ' columns and padding 10 give 500 - 70 = 430, so each column is about 71.67 wide.
            Dim WidthRemaining As Integer = Width - GridPadding.Horizontal * (GridSize.Columns + 1)
            Dim ColumnWidth As Double = WidthRemaining / (GridSize.Columns)
            Dim HeightRemaining As Integer = Height - GridPadding.Vertical * (GridSize.Rows + 1)
            Dim RowHeight As Double = HeightRemaining / (GridSize.Rows)

            For Row As Integer = 0 To GridSize.Rows - 1
                ' Positions are computed as Double and rounded on assignment to Integer, each
                ' straight from the row or column number, so rounding does not build up along the
                ' grid. Example: column 1 starts at 10 + 81.67 = 91.67, stored as 92.
                Dim Ypos As Integer = GridPadding.Vertical + (RowHeight + GridPadding.Vertical) * Row
                Dim Ybot As Integer = Ypos + RowHeight
                For Column As Integer = 0 To GridSize.Columns - 1
                    Dim Xpos As Integer = GridPadding.Horizontal + (ColumnWidth + GridPadding.Horizontal) * Column
                    Dim Xright As Integer = Xpos + ColumnWidth

                    Dim TileRect As New Rectangle(Xpos, Ypos, ColumnWidth, RowHeight)
                    ' The index is the running count plus one, so with 6 columns the tile in
                    ' column 3 of row 2 gets 6 + 3 = 9.
                    Dim tt As New Tile(Me, TileList.Count + 1, Column + 1, Row + 1, TileRect)

                    TileList.Add(tt.Index, tt)
                Next
            Next

            Return TileList
        End Get
    End Property

    ''' <summary>
    ''' Col and Row are 1-based, and any pair outside the grid, including 0 or negatives, gives
    ''' Nothing. Each call rebuilds the whole grid and scans it in order.
    ''' </summary>
    Public ReadOnly Property TileFromCoordinates(ByVal Col As Integer, Row As Integer) As Tile
        Get
            For Each Tile As Tile In Tiles.Values
                If Tile.Column = Col And Tile.Row = Row Then Return Tile
            Next

            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' Invalidate(False) repaints the panel without its children, which then get new bounds from
    ''' RefreshContianers.
    ''' </summary>
    Private Sub IDashboardPanel_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        Invalidate(False)

        RefreshContianers()
    End Sub

    Private Sub IDashboardPanel_MouseMove(sender As Object, e As MouseEventArgs) Handles Me.MouseMove
        ' Uses the current cursor position converted to client coordinates, not the event's own
        ' location.
        RaiseEvent MouseOverTile(TileFromPoint(PointToClient(MousePosition)))
    End Sub

    ''' <summary>
    ''' Point is in client coordinates. The first match in index order wins, so a point in the gap
    ''' between two tiles, where padded rectangles overlap, goes to the left or upper tile.
    ''' </summary>
    Public ReadOnly Property TileFromPoint(ByVal Point As Point) As Tile
        Get
            For Each Tile As Tile In Tiles.Values
                If Tile.RectangleIncludePadding.Contains(Point) Then Return Tile
            Next

            Return Nothing
        End Get
    End Property

    Private Sub IDashboardPanel_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint
        ' At run time nothing is drawn here.
        If DesignTime = False Then Return

        ' Read once so the grid is built only once per paint.
        Dim t As SortedList(Of Integer, Tile) = Tiles

        For Each Tile As Tile In t.Values
            ' Dark outline of the tile itself, without its padding.
            Using Pen As New Pen(Color.FromArgb(40, 40, 40))
                e.Graphics.DrawRectangle(Pen, Tile.Rectangle)
            End Using

            ' Lighter 3 pixel ticks at each of the four corners, one horizontal and one vertical
            ' line per corner.
            Using Pen As New Pen(Color.FromArgb(100, 100, 100))
                Dim P1 As New Point(Tile.Rectangle.X, Tile.Rectangle.Y)
                Dim P2 As New Point(Tile.Rectangle.X + 3, Tile.Rectangle.Y)
                Dim P3 As New Point(Tile.Rectangle.X, Tile.Rectangle.Y + 3)
                Dim P4 As New Point(Tile.Rectangle.X, Tile.Rectangle.Y)
                e.Graphics.DrawLine(Pen, P1, P2)
                e.Graphics.DrawLine(Pen, P3, P4)

                P1 = New Point(Tile.Rectangle.X + Tile.Rectangle.Width - 3, Tile.Rectangle.Y)
                P2 = New Point(Tile.Rectangle.X + Tile.Rectangle.Width, Tile.Rectangle.Y)
                P3 = New Point(Tile.Rectangle.X + Tile.Rectangle.Width, Tile.Rectangle.Y + 3)
                P4 = New Point(Tile.Rectangle.X + Tile.Rectangle.Width, Tile.Rectangle.Y)
                e.Graphics.DrawLine(Pen, P1, P2)
                e.Graphics.DrawLine(Pen, P3, P4)

                P1 = New Point(Tile.Rectangle.X + Tile.Rectangle.Width - 3, Tile.Rectangle.Y + Tile.Rectangle.Height)
                P2 = New Point(Tile.Rectangle.X + Tile.Rectangle.Width, Tile.Rectangle.Y + Tile.Rectangle.Height)
                P3 = New Point(Tile.Rectangle.X + Tile.Rectangle.Width, Tile.Rectangle.Y + Tile.Rectangle.Height - 3)
                P4 = New Point(Tile.Rectangle.X + Tile.Rectangle.Width, Tile.Rectangle.Y + Tile.Rectangle.Height)
                e.Graphics.DrawLine(Pen, P1, P2)
                e.Graphics.DrawLine(Pen, P3, P4)

                P1 = New Point(Tile.Rectangle.X, Tile.Rectangle.Y + Tile.Rectangle.Height)
                P2 = New Point(Tile.Rectangle.X + 3, Tile.Rectangle.Y + Tile.Rectangle.Height)
                P3 = New Point(Tile.Rectangle.X, Tile.Rectangle.Y + Tile.Rectangle.Height - 3)
                P4 = New Point(Tile.Rectangle.X, Tile.Rectangle.Y + Tile.Rectangle.Height)
                e.Graphics.DrawLine(Pen, P1, P2)
                e.Graphics.DrawLine(Pen, P3, P4)

                e.Graphics.TextRenderingHint = Drawing.Text.TextRenderingHint.SingleBitPerPixel
                e.Graphics.SmoothingMode = SmoothingMode.AntiAlias
                e.Graphics.CompositingQuality = CompositingQuality.HighQuality

                ' The text area is the tile inset by 5 pixels on each side. The index is drawn
                ' large in the centre, the column small at top centre and the row small at the
                ' left middle.
                Dim TextBoxRect As New Rectangle(Tile.Rectangle.X + 5, Tile.Rectangle.Y + 5, Tile.Rectangle.Width - 10, Tile.Rectangle.Height - 10)
                Dim TF As TextFormatFlags = TextFormatFlags.HorizontalCenter Or TextFormatFlags.NoPrefix Or TextFormatFlags.VerticalCenter Or TextFormatFlags.WordEllipsis
                Using SpaceFont As New Font("Tahoma", 15, FontStyle.Regular, GraphicsUnit.Point)
                    TextRenderer.DrawText(e.Graphics, Tile.Index, SpaceFont, TextBoxRect, Color.LightGray, TF)
                End Using

                Using SpaceFont As New Font("Tahoma", 7, FontStyle.Regular, GraphicsUnit.Point)
                    TF = TextFormatFlags.Top Or TextFormatFlags.HorizontalCenter Or TextFormatFlags.NoPrefix Or TextFormatFlags.WordEllipsis
                    TextRenderer.DrawText(e.Graphics, Tile.Column, SpaceFont, TextBoxRect, Color.Gray, TF)

                    TF = TextFormatFlags.NoPrefix Or TextFormatFlags.VerticalCenter Or TextFormatFlags.WordEllipsis
                    TextRenderer.DrawText(e.Graphics, Tile.Row, SpaceFont, TextBoxRect, Color.Gray, TF)
                End Using
            End Using
        Next
    End Sub

    ''' <summary>
    ''' The designer serialises the list's content through the custom converter and editor.
    ''' Assigning a new list does not re-lay out; containers move on the next event that calls
    ''' RefreshContianers.
    ''' </summary>
    <Browsable(True), DesignerSerializationVisibility(DesignerSerializationVisibility.Content), TypeConverter(GetType(ITailPanelContainerConverter)), EditorAttribute(GetType(ITailPanelContainerEditor), GetType(UITypeEditor)), EditorBrowsable(EditorBrowsableState.Always)> Public Property Containers() As List(Of ITailPanelContainer)
        Get
            Return iContainers
        End Get
        Set(ByVal value As List(Of ITailPanelContainer))
            iContainers = value
        End Set
    End Property

    ''' <summary>
    ''' Hidden from serialisation so child controls are not written out on their own. Containers
    ''' come back from the Containers list, which RefreshContianers adds to Controls.
    ''' </summary>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> Public Shadows ReadOnly Property Controls As Control.ControlCollection
        Get
            Return MyBase.Controls
        End Get
    End Property

    ''' <summary>
    ''' Places a new container of Columns by Rows tiles at the first free block and hands it back
    ''' through obj. Returns 0 on success and 9 when no block fits; in that case obj is unchanged
    ''' and nothing is added.
    ''' </summary>
    Public Function AddContainer(ByVal Columns As Integer, ByVal Rows As Integer, ByRef obj As ITailPanelContainer) As Integer
        Dim IndexTile As Integer = -1

        For Each T As Tile In Tiles.Values
            ' Every tile of the span is tested. Tiles are scanned in index order, so the first fit
            ' in row-major order wins.
            If T.IsAvailable = True And T.NextInRow(Columns) IsNot Nothing And T.NextInColumn(Rows) IsNot Nothing Then
                ' Example: on a 6 by 4 grid with tiles 1 and 2 taken, a 2 by 2 request skips both
                ' and fits at tile 3, covering tiles 3, 4, 9 and 10. Tile 6 would fail the check
                ' above, because column 7 does not exist.
                If T.IsSpanAvailable(Columns, Rows, Nothing) Then
                    IndexTile = T.Index
                    Exit For
                End If
            End If
        Next

        If IndexTile = -1 Then
            'No available space
            Return 9
        End If

        ' The container takes Columns, then Rows. RefreshContianers places it using the start
        ' index set next.
        Dim TC As New ITailPanelContainer(Me, Columns, Rows)
        TC.StartTileIndex = IndexTile
        Containers.Add(TC)

        obj = TC

        ' Adds the container to Controls and gives it its bounds.
        RefreshContianers()

        Return 0
    End Function

    ''' <summary>
    ''' Removing a child also raises ControlRemoved, which re-runs the layout.
    ''' </summary>
    Public Sub Removecontainer(ByVal c As ITailPanelContainer)
        Containers.Remove(c)
        Controls.Remove(c)

        Invalidate()

        RefreshContianers()
    End Sub

    ''' <summary>
    ''' Controls.Clear removes every child control, including any that are not containers.
    ''' </summary>
    Public Sub ClearContainers()
        Containers.Clear()
        Controls.Clear()

        Invalidate()

        RefreshContianers()
    End Sub

    ''' <summary>
    ''' Adds each listed container to Controls if needed, then moves and sizes it over its block. A
    ''' container keeps its previous bounds if its start index is no longer in the grid or its block
    ''' would run past the right or bottom edge.
    ''' </summary>
    Friend Sub RefreshContianers()
        If iContainers Is Nothing Then Exit Sub

        For Each Container As ITailPanelContainer In Containers
            ' Adding a control raises ControlAdded, which re-enters this method. The nested pass
            ' walks the same list without changing it, so this enumeration continues.
            If Me.Controls.Contains(Container) = False Then Me.Controls.Add(Container)


            ' Overwrites, on every pass, any BackColor given to a container elsewhere.
            Container.BackColor = Color.FromArgb(80, 80, 80)

            ' Each read of Tiles, and each neighbour lookup below, rebuilds the grid.
            If Tiles.ContainsKey(Container.StartTileIndex) = True Then
                Dim TopLeft As Tile = Tiles(Container.StartTileIndex)
                Dim BotRight As Tile = TopLeft.NextInRow(Container.Columns)
                Dim BotRightB As Tile = TopLeft.NextInColumn(Container.Rows)

                If TopLeft IsNot Nothing And BotRight IsNot Nothing And BotRightB IsNot Nothing Then
                    Dim Pos As New Point(TopLeft.Rectangle.Location.X, TopLeft.Rectangle.Location.Y)
                    ' Width runs from the first tile's left to the last column's right edge,
                    ' taking the first tile's width since all tiles are equal. Example: 72 wide
                    ' tiles, padding 10, 2 columns from column 1 give 92 + 72 - 10 = 154, both
                    ' tiles plus the gap. Height is worked out the same way from the last row's
                    ' tile.
                    Dim Size As New Size(BotRight.Rectangle.X + TopLeft.Rectangle.Width - TopLeft.Rectangle.Left, BotRightB.Rectangle.Y + BotRightB.Rectangle.Height - TopLeft.Rectangle.Top)

                    Container.Location = Pos
                    Container.Size = Size
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Adding, removing, layout and reparenting all re-run RefreshContianers so containers stay on
    ''' their tiles.
    ''' </summary>
    Private Sub IDashboardPanel_ControlAdded(sender As Object, e As ControlEventArgs) Handles Me.ControlAdded
        RefreshContianers()
    End Sub

    Private Sub IDashboardPanel_ControlRemoved(sender As Object, e As ControlEventArgs) Handles Me.ControlRemoved
        RefreshContianers()
    End Sub

    Private Sub IDashboardPanel_Layout(sender As Object, e As LayoutEventArgs) Handles Me.Layout
        RefreshContianers()
    End Sub

    Private Sub IDashboardPanel_ParentChanged(sender As Object, e As EventArgs) Handles Me.ParentChanged
        RefreshContianers()
    End Sub

End Class
