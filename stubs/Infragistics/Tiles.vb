' Stand-in for the Infragistics WinForms suite (Infragistics.Win.Misc, tiles): a panel that lays
' its tiles out in a grid, each tile a captioned frame showing the tile's Control, written from the
' project's callers. Large tiles share the main area and the others line up beside them. Draw and
' creation filters are kept and never called, so no tile elements are built.
Imports Infragistics.Win

Namespace Infragistics.Win.Misc

    Public Enum TileState
        Normal = 0
        Large = 1
    End Enum

    Public Class UltraTileSettings
        ''' <summary>
        ''' BorderStyle, Appearance, HeaderAppearance and ShowTileShadow are only stored, and the
        ''' frames keep the default WinForms look, while Infragistics draws its tiles with these
        ''' settings.
        ''' </summary>
        Public Property BorderStyle As UIElementBorderStyle
        Public ReadOnly Property Appearance As New Appearance
        Public ReadOnly Property HeaderAppearance As New Appearance
        Public Property HeaderExtent As Integer
        Public Property ShowTileShadow As DefaultableBoolean
    End Class

    ''' <summary>One tile: a caption and a control, shown by the panel that holds it.</summary>
    Public Class UltraTile
        Friend Panel As UltraTilePanel
        Friend ReadOnly Frame As New Panel With {.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle}
        Private ReadOnly Header As New Label With {.Dock = DockStyle.Top, .Height = 20, .TextAlign = ContentAlignment.MiddleLeft}

        Public Sub New()
            Frame.Controls.Add(Header)
        End Sub
        Public Sub New(caption As String)
            Me.New()
            Me.Caption = caption
        End Sub

        ''' <summary>
        ''' Kept only: the user cannot drag tiles in this stub, while Infragistics lets the user
        ''' move a tile when this is True.
        ''' </summary>
        Public Property AllowMoving As Boolean = True

        Public Property Caption As String
            Get
                Return Header.Text
            End Get
            Set(value As String)
                Header.Text = value
            End Set
        End Property

        Private _control As Control
        Public Property Control As Control
            Get
                Return _control
            End Get
            Set(value As Control)
                If _control IsNot Nothing Then Frame.Controls.Remove(_control)
                _control = value
                If value IsNot Nothing Then
                    value.Dock = DockStyle.Fill
                    Frame.Controls.Add(value)
                    value.BringToFront()
                End If
            End Set
        End Property

        Private _state As TileState
        Public Property State As TileState
            Get
                Return _state
            End Get
            Set(value As TileState)
                _state = value
                If Panel IsNot Nothing Then Panel.StateChanged(Me)
            End Set
        End Property

        Friend Sub Place(bounds As Rectangle, headerExtent As Integer)
            If headerExtent > 0 Then Header.Height = headerExtent
            Frame.Bounds = bounds
        End Sub
    End Class

    Public Class TileCollection
        Inherits System.Collections.ObjectModel.Collection(Of UltraTile)

        Private ReadOnly Owner As UltraTilePanel
        Friend Sub New(owner As UltraTilePanel)
            Me.Owner = owner
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, item As UltraTile)
            MyBase.InsertItem(index, item)
            item.Panel = Owner
            Owner.Controls.Add(item.Frame)
            Owner.PerformLayout()
        End Sub
        Protected Overrides Sub RemoveItem(index As Integer)
            Dim item = Me(index)
            MyBase.RemoveItem(index)
            item.Panel = Nothing
            Owner.Controls.Remove(item.Frame)
            Owner.PerformLayout()
        End Sub
        Protected Overrides Sub ClearItems()
            For Each t In Me
                t.Panel = Nothing
                Owner.Controls.Remove(t.Frame)
            Next
            MyBase.ClearItems()
            Owner.PerformLayout()
        End Sub
    End Class

    ''' <summary>Lays its tiles out in a grid; Large tiles take the main area.</summary>
    Public Class UltraTilePanel
        Inherits Panel

        Public Sub New()
            Tiles = New TileCollection(Me)
        End Sub

        Public ReadOnly Property Tiles As TileCollection
        Public ReadOnly Property TileSettings As New UltraTileSettings
        Public Property Appearance As Appearance = New Appearance
        ''' <summary>
        ''' Kept only: tiles jump straight to their new places here, while Infragistics animates the
        ''' change when this is True.
        ''' </summary>
        Public Property AnimationsEnabled As Boolean = True
        Public Property MaximumVisibleLargeTiles As Integer
        Public Property UseOsThemes As DefaultableBoolean
        ''' <summary>
        ''' Neither filter is ever called in this stub, while Infragistics passes its tile elements
        ''' through them as it creates and draws them.
        ''' </summary>
        Public Property DrawFilter As IUIElementDrawFilter
        Public Property CreationFilter As IUIElementCreationFilter

        ''' <summary>
        ''' Never raised in this stub; Infragistics raises these as the pointer moves over and off
        ''' the tile's elements.
        ''' </summary>
        Public Event MouseEnterElement As UIElementEventHandler
        Public Event MouseLeaveElement As UIElementEventHandler

        Public ReadOnly Property LargeTiles As List(Of UltraTile)
            Get
                Dim l As New List(Of UltraTile)
                For Each t In Tiles
                    If t.State = TileState.Large Then l.Add(t)
                Next
                Return l
            End Get
        End Property

        ''' <summary>Keeps at most MaximumVisibleLargeTiles large, the newest one included.</summary>
        Friend Sub StateChanged(tile As UltraTile)
            Dim large = LargeTiles
            If tile.State = TileState.Large AndAlso MaximumVisibleLargeTiles > 0 AndAlso large.Count > MaximumVisibleLargeTiles Then
                large.Remove(tile)
                large(0).State = TileState.Normal
            End If
            PerformLayout()
        End Sub

        Protected Overrides Sub OnLayout(e As LayoutEventArgs)
            MyBase.OnLayout(e)
            Dim large = LargeTiles
            Dim normal As New List(Of UltraTile)
            For Each t In Tiles
                If t.State <> TileState.Large Then normal.Add(t)
            Next
            Dim area = DisplayRectangle
            If large.Count = 0 Then
                PlaceGrid(normal, area, 0)
            Else
                Dim side = If(normal.Count = 0, 0, Math.Max(area.Width \ 5, 120))
                PlaceGrid(large, New Rectangle(area.X, area.Y, area.Width - side, area.Height), 0)
                PlaceGrid(normal, New Rectangle(area.Right - side, area.Y, side, area.Height), 1)
            End If
        End Sub

        ''' <summary>Equal cells, as many columns as rows (or the given columns), 2 px apart.</summary>
        Private Sub PlaceGrid(tiles As List(Of UltraTile), area As Rectangle, columns As Integer)
            If tiles.Count = 0 Then Return
            Dim cols = If(columns > 0, columns, CInt(Math.Ceiling(Math.Sqrt(tiles.Count))))
            Dim rows = CInt(Math.Ceiling(tiles.Count / cols))
            Dim w = area.Width \ cols, h = area.Height \ rows
            For i = 0 To tiles.Count - 1
                Dim cell As New Rectangle(area.X + (i Mod cols) * w, area.Y + (i \ cols) * h, w, h)
                cell.Inflate(-2, -2)
                tiles(i).Place(cell, TileSettings.HeaderExtent)
            Next
        End Sub
    End Class

    Public Class TileHeaderUIElement
        Inherits UIElement
        Public Sub New(parent As UIElement)
            MyBase.New(parent)
        End Sub
    End Class

    Public Class TileCaptionUIElement
        Inherits UIElement
        Public Sub New(parent As UIElement)
            MyBase.New(parent)
        End Sub
    End Class

    Public Class TileHeaderButtonUIElement
        Inherits ButtonUIElementBase
        Public Sub New(parent As UIElement)
            MyBase.New(parent)
        End Sub
    End Class

End Namespace

Namespace Infragistics.Win
    ''' <summary>The pointer state of a button element, as tile draw filters read it.</summary>
    Partial Public Class ButtonUIElementBase
        Public Property IsMouseOver As Boolean
        Public Property IsPressed As Boolean
    End Class
End Namespace
