' Stand-in for the Infragistics WinForms suite (Infragistics.Win.UltraWinExplorerBar): a bar of
' groups and items, written from the project's callers. The control lays the visible groups out
' one under another (header, then the items of an expanded group), paints their texts and item
' images, scrolls, and takes clicks: a header click expands or collapses its group. Appearances,
' styles and filters are kept as plain values; no filter is called.
Imports System.Linq
Imports Infragistics.Win

Namespace Infragistics.Win.UltraWinExplorerBar

    ''' <summary>
    ''' Any change to an item's or group's text or visibility, or to a group's Expanded flag, is
    ''' passed up through its owner to the bar's Changed. Changed lays all visible groups out again
    ''' and repaints, unless a BeginUpdate count is open. OnLayout stores header and item rectangles
    ''' in unscrolled bar coordinates, and painting, hit testing and clicks all read those caches.
    ''' The enums carry only some of the library's members. ViewStyle and hot tracking are stored
    ''' but never drawn, unlike Infragistics, which renders them.
    ''' </summary>
    Public Enum UltraExplorerBarStyle
        [Default] = 0
        ExplorerBar = 1
    End Enum

    Public Enum UltraExplorerBarViewStyle
        [Default] = 0
        Standard = 1
        Office2003 = 2
    End Enum

    Public Enum GroupStyle
        [Default] = 0
        LargeImages = 1
    End Enum

    Public Enum ItemStyle
        [Default] = 0
        Button = 1
        Label = 2
        Separator = 3
    End Enum

    Public Enum ItemHotTrackStyle
        [Default] = 0
        HighlightEntireItem = 1
    End Enum

    ''' <summary>The appearances of a group or item part.</summary>
    Public Class ExplorerBarAppearances
        Public Property Appearance As New Appearance
        Public Property HeaderAppearance As New Appearance
        Public Property ActiveHeaderAppearance As New Appearance
        Public Property ItemAreaAppearance As New Appearance
        Public Property HotTrackAppearance As New Appearance
    End Class

    Public Class UltraExplorerBarGroupSettings
        Public Property AllowDrag As DefaultableBoolean
        Public Property AllowEdit As DefaultableBoolean
        Public Property AllowItemDrop As DefaultableBoolean
        Public Property AllowItemUncheck As DefaultableBoolean
        Public Property ShowExpansionIndicator As DefaultableBoolean
        Public Property HotTracking As DefaultableBoolean
        ''' <summary>False hides the group header (on the bar: every group's).</summary>
        Public Property HeaderVisible As DefaultableBoolean
        Public Property BorderStyleItemArea As UIElementBorderStyle
        Public Property HeaderButtonStyle As UIElementButtonStyle
        Public Property Style As GroupStyle
        Public ReadOnly Property ItemAreaInnerMargins As New Margins
        Public ReadOnly Property ItemAreaOuterMargins As New Margins
        Public ReadOnly Property AppearancesSmall As New ExplorerBarAppearances
        Public ReadOnly Property AppearancesLarge As New ExplorerBarAppearances
    End Class

    Public Class UltraExplorerBarItemSettings
        ''' <summary>Label and Separator items are not clickable; a separator shows as a line.</summary>
        Public Property Style As ItemStyle
        ''' <summary>Height of an item in pixels; 0 takes the height of the font.</summary>
        Public Property Height As Integer
        Public Property Indent As Integer
        Public Property HotTrackStyle As ItemHotTrackStyle
        Public Property HotTrackBorderStyle As UIElementBorderStyle
        Public Property HotTracking As DefaultableBoolean
        Public Property UseDefaultImage As DefaultableBoolean
        Public Property ReserveImageSpace As DefaultableBoolean
        Public ReadOnly Property AppearancesSmall As New ExplorerBarAppearances
    End Class

    Public Class UltraExplorerBarItem
        Friend GroupOwner As UltraExplorerBarGroup
        Private _text As String = ""
        Private _visible As Boolean = True

        Public Property Key As String = ""
        Public ReadOnly Property Settings As New UltraExplorerBarItemSettings
        Public Property Text As String
            Get
                Return _text
            End Get
            Set(value As String)
                _text = value
                Changed()
            End Set
        End Property
        Public Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(value As Boolean)
                _visible = value
                Changed()
            End Set
        End Property
        Public ReadOnly Property Group As UltraExplorerBarGroup
            Get
                Return GroupOwner
            End Get
        End Property
        Public ReadOnly Property Index As Integer
            Get
                Return If(GroupOwner Is Nothing, -1, GroupOwner.Items.IndexOf(Me))
            End Get
        End Property
        Private Sub Changed()
            If GroupOwner IsNot Nothing Then GroupOwner.Changed()
        End Sub
    End Class

    Public Class UltraExplorerBarItemsCollection
        Inherits OwnedItemsCollection(Of UltraExplorerBarItem)

        Private ReadOnly _group As UltraExplorerBarGroup
        Friend Sub New(group As UltraExplorerBarGroup)
            _group = group
        End Sub
        Protected Overrides Sub Own(item As UltraExplorerBarItem, owned As Boolean)
            item.GroupOwner = If(owned, _group, Nothing)
        End Sub
        Protected Overrides Sub Changed()
            _group.Changed()
        End Sub
    End Class

    Public Class UltraExplorerBarGroup
        Friend Owner As UltraExplorerBar
        Private _text As String = ""
        Private _expanded As Boolean = True
        Private _visible As Boolean = True

        Public Sub New()
            Items = New UltraExplorerBarItemsCollection(Me)
        End Sub

        Public Property Key As String = ""
        Public ReadOnly Property Items As UltraExplorerBarItemsCollection
        Public ReadOnly Property Settings As New UltraExplorerBarGroupSettings
        Public Property Text As String
            Get
                Return _text
            End Get
            Set(value As String)
                _text = value
                Changed()
            End Set
        End Property
        Public Property Expanded As Boolean
            Get
                Return _expanded
            End Get
            Set(value As Boolean)
                _expanded = value
                Changed()
            End Set
        End Property
        Public Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(value As Boolean)
                _visible = value
                Changed()
            End Set
        End Property
        Public ReadOnly Property Index As Integer
            Get
                Return If(Owner Is Nothing, -1, Owner.Groups.IndexOf(Me))
            End Get
        End Property
        Friend Sub Changed()
            If Owner IsNot Nothing Then Owner.Changed()
        End Sub
    End Class

    Public Class UltraExplorerBarGroupsCollection
        Inherits OwnedItemsCollection(Of UltraExplorerBarGroup)

        Private ReadOnly _owner As UltraExplorerBar
        Friend Sub New(owner As UltraExplorerBar)
            _owner = owner
        End Sub
        Protected Overrides Sub Own(item As UltraExplorerBarGroup, owned As Boolean)
            item.Owner = If(owned, _owner, Nothing)
        End Sub
        Protected Overrides Sub Changed()
            _owner.Changed()
        End Sub
    End Class

    ''' <summary>The bar: groups under one another, scrolled when they do not fit.</summary>
    Public Class UltraExplorerBar
        Inherits ScrollableControl

        Private _updating As Integer
        Private ReadOnly _headerRects As New Dictionary(Of UltraExplorerBarGroup, Rectangle)
        Private ReadOnly _itemRects As New Dictionary(Of UltraExplorerBarItem, Rectangle)

        Public Sub New()
            Groups = New UltraExplorerBarGroupsCollection(Me)
            SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
            AutoScroll = True
            BackColor = SystemColors.Window
        End Sub

        Public ReadOnly Property Groups As UltraExplorerBarGroupsCollection
        Public ReadOnly Property GroupSettings As New UltraExplorerBarGroupSettings
        Public ReadOnly Property ItemSettings As New UltraExplorerBarItemSettings
        Public ReadOnly Property Margins As New Margins
        Public Property Appearance As New Appearance
        Public Property Style As UltraExplorerBarStyle
        Public Property ViewStyle As UltraExplorerBarViewStyle
        Public Property BorderStyle As UIElementBorderStyle
        ''' <summary>Pixels between two groups.</summary>
        Public Property GroupSpacing As Integer
        Public Property ColumnCount As Integer
        Public Property ColumnSpacing As Integer
        Public Property ImageSizeLarge As Size
        Public Property AnimationEnabled As Boolean
        Public Property ShowDefaultContextMenu As Boolean
        Public Property UseAppStyling As Boolean = True
        Public Property UseOsThemes As DefaultableBoolean
        Public Property UseFlatMode As DefaultableBoolean
        Public Property UseLargeGroupHeaderImages As DefaultableBoolean
        Public Property UseLargeNavigationOverflowButtonImages As Boolean
        Public Property DrawFilter As IUIElementDrawFilter
        Public Property CreationFilter As IUIElementCreationFilter

        Public Sub BeginUpdate()
            _updating += 1
        End Sub
        Public Sub EndUpdate()
            _updating = Math.Max(_updating - 1, 0)
            Changed()
        End Sub

        ''' <summary>Lays the bar out again and repaints it, unless an update is in progress.</summary>
        Friend Sub Changed()
            If _updating > 0 Then Return
            PerformLayout()
            Invalidate()
        End Sub

        Public Function ItemFromPoint(point As Point) As UltraExplorerBarItem
            Dim p = ToBar(point)
            Return _itemRects.Where(Function(kv) kv.Value.Contains(p)).Select(Function(kv) kv.Key).FirstOrDefault()
        End Function

        ''' <summary>The group whose header is at the point.</summary>
        Public Function GroupFromPoint(point As Point) As UltraExplorerBarGroup
            Dim p = ToBar(point)
            Return _headerRects.Where(Function(kv) kv.Value.Contains(p)).Select(Function(kv) kv.Key).FirstOrDefault()
        End Function

        Private Function ToBar(point As Point) As Point
            Return New Point(point.X - AutoScrollPosition.X, point.Y - AutoScrollPosition.Y)
        End Function

        Private Function StyleOf(item As UltraExplorerBarItem) As ItemStyle
            Return If(item.Settings.Style <> ItemStyle.Default, item.Settings.Style, ItemSettings.Style)
        End Function

        Protected Overrides Sub OnLayout(e As LayoutEventArgs)
            MyBase.OnLayout(e)
            _headerRects.Clear()
            _itemRects.Clear()
            Dim width = ClientSize.Width
            Dim headerHeight = Font.Height + 12
            Dim itemHeight = If(ItemSettings.Height > 0, ItemSettings.Height, Font.Height + 8)
            Dim indent = ItemSettings.Indent + 8
            Dim y = 0
            For Each g In Groups.Where(Function(x) x.Visible)
                If g.Settings.HeaderVisible <> DefaultableBoolean.False AndAlso GroupSettings.HeaderVisible <> DefaultableBoolean.False Then
                    _headerRects(g) = New Rectangle(0, y, width, headerHeight)
                    y += headerHeight
                End If
                If g.Expanded Then
                    For Each i In g.Items.Where(Function(x) x.Visible)
                        Dim h = If(StyleOf(i) = ItemStyle.Separator, 7, itemHeight)
                        _itemRects(i) = New Rectangle(indent, y, Math.Max(width - indent, 0), h)
                        y += h
                    Next
                End If
                y += GroupSpacing
            Next
            If AutoScrollMinSize.Height <> y Then AutoScrollMinSize = New Size(0, y)
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim offset = AutoScrollPosition
            Using bold As New Font(Font, FontStyle.Bold)
                For Each kv In _headerRects
                    Dim r = kv.Value
                    r.Offset(offset)
                    e.Graphics.FillRectangle(SystemBrushes.ControlLight, r)
                    r.Inflate(-6, 0)
                    TextRenderer.DrawText(e.Graphics, kv.Key.Text, bold, r, ForeColor, TextFormatFlags.VerticalCenter Or TextFormatFlags.EndEllipsis)
                Next
            End Using
            For Each kv In _itemRects
                Dim r = kv.Value
                r.Offset(offset)
                Dim style = StyleOf(kv.Key)
                If style = ItemStyle.Separator Then
                    e.Graphics.DrawLine(SystemPens.ControlDark, r.Left, r.Top + r.Height \ 2, r.Right - 8, r.Top + r.Height \ 2)
                    Continue For
                End If
                Dim image = TryCast(kv.Key.Settings.AppearancesSmall.Appearance.Image, Image)
                If image IsNot Nothing Then
                    e.Graphics.DrawImage(image, r.Left, r.Top + (r.Height - 16) \ 2, 16, 16)
                    r = New Rectangle(r.Left + 20, r.Top, Math.Max(r.Width - 20, 0), r.Height)
                End If
                TextRenderer.DrawText(e.Graphics, kv.Key.Text, Font, r, If(style = ItemStyle.Label, SystemColors.GrayText, ForeColor), TextFormatFlags.VerticalCenter Or TextFormatFlags.EndEllipsis)
            Next
        End Sub

        ''' <summary>
        ''' Only a left click on a group header does anything here, and no click, expand or collapse
        ''' events are raised, unlike Infragistics, whose bar raises events such as ItemClick.
        ''' </summary>
        Protected Overrides Sub OnMouseClick(e As MouseEventArgs)
            MyBase.OnMouseClick(e)
            If e.Button <> MouseButtons.Left Then Return
            Dim group = GroupFromPoint(e.Location)
            If group IsNot Nothing Then group.Expanded = Not group.Expanded
        End Sub
    End Class

    '------------------------------------------------------------------------------------------
    ' Elements, for the project's draw and creation filters
    '------------------------------------------------------------------------------------------

    Public Class UltraExplorerBarGroupHeaderUIElement
        Inherits UIElement
        Public Sub New(parent As UIElement, group As UltraExplorerBarGroup)
            MyBase.New(parent)
            Me.Group = group
        End Sub
        Public ReadOnly Property Group As UltraExplorerBarGroup
        Public ReadOnly Property ExplorerBar As UltraExplorerBar
            Get
                Return Group.Owner
            End Get
        End Property
        Public Property IsHotTracked As Boolean
        Public Property IsPressed As Boolean
    End Class

    Public Class ItemUIElement
        Inherits UIElement
        Public Sub New(parent As UIElement, item As UltraExplorerBarItem)
            MyBase.New(parent)
            Me.Item = item
        End Sub
        Public ReadOnly Property Item As UltraExplorerBarItem
    End Class

    Public Class GroupUIElement
        Inherits UIElement
        Public Sub New(parent As UIElement)
            MyBase.New(parent)
        End Sub
    End Class

    Public Class ItemAreaOuterUIElement
        Inherits UIElement
        Public Sub New(parent As UIElement)
            MyBase.New(parent)
        End Sub
    End Class

    Public Class ItemAreaMiddleUIElement
        Inherits UIElement
        Public Sub New(parent As UIElement)
            MyBase.New(parent)
        End Sub
    End Class

    Public Class ItemAreaInnerUIElement
        Inherits UIElement
        Public Sub New(parent As UIElement)
            MyBase.New(parent)
        End Sub
    End Class

    Public Class ItemTextAreaUIElement
        Inherits UIElement
        Public Sub New(parent As UIElement)
            MyBase.New(parent)
        End Sub
    End Class

    Public Class ItemImageAreaUIElement
        Inherits UIElement
        Public Sub New(parent As UIElement)
            MyBase.New(parent)
        End Sub
    End Class

    Public Class SeparatorUIElement
        Inherits UIElement
        Public Sub New(parent As UIElement)
            MyBase.New(parent)
        End Sub
    End Class

End Namespace

Namespace Infragistics.Win
    Public Enum AlphaBlendMode
        Optimized = 0
    End Enum

    Partial Public MustInherit Class UIElement
        ''' <summary>The part of the element that may be drawn: here all of it.</summary>
        Public ReadOnly Property ClipRect As Rectangle
            Get
                Return Rect
            End Get
        End Property
    End Class

    Partial Public Structure UIElementDrawParams
        ''' <summary>
        ''' The body is empty, so nothing is drawn in this stub, unlike Infragistics, where this
        ''' draws the element's borders in the given style and colors.
        ''' </summary>
        Public Sub DrawBorders(style As UIElementBorderStyle, sides As Border3DSide, borderColor As Color, borderColor2 As Color, rect As Rectangle, clipRect As Rectangle)
        End Sub
    End Structure
End Namespace
