' Restyles an Infragistics explorer bar into a dark side menu with fixed spacing, hot-track
' colours and text sizes, and adds connector lines down the left of each group's items. The
' constructor installs a draw filter and a creation filter and sets the appearance. Many base
' properties are shadowed so the designer never shows or serializes them, and most shadowed
' setters ignore the caller's value and write a fixed one. While painting, the draw filter finds
' the owning menu through GetContext and reads ShowItemConnector, which is the one piece of state
' the control and its filter share. A style-changed event from the shared IMDIStyle source
' invalidates the control, and disposal drops that subscription.
Imports Infragistics.Win.UltraWinExplorerBar
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinScrollBar
Partial Public Class IMDIFormMenu : Inherits IExplorerBar
    ''' <summary>
    ''' Taken from the shared IMDIStyle event source; because the field is WithEvents, the Handles
    ''' clause below attaches when the field is assigned and detaches when it is set to another
    ''' value.
    ''' </summary>
    Private WithEvents StyleControlEvents As IMDIStyle.StyleControl = IMDIStyle.StyleControlEvents
    ''' <summary>
    ''' Defaults to True; the draw filter reads it on every paint to decide whether to draw item
    ''' connector lines and the vertical line through separators.
    ''' </summary>
    Private iShowItemConnector As Boolean = True
    ''' <summary>
    ''' Repaints so the draw filter runs again against whatever the shared style now supplies.
    ''' </summary>
    Private Sub StyleControlEvents_StyleChanged() Handles StyleControlEvents.StyleChanged
        Invalidate()
    End Sub
    ''' <summary>
    ''' Setting a WithEvents field to Nothing removes its Handles subscriptions, so the shared
    ''' source keeps no reference to a disposed menu and never calls Invalidate on it.
    ''' </summary>
    Private Sub MeDisposed() Handles Me.Disposed
        StyleControlEvents = Nothing
    End Sub
    ''' <summary>
    ''' Controls the connector lines drawn by IMDIFormMenuDrawFilter for Default-style items and the
    ''' vertical stroke through separators.
    ''' </summary>
    Public Property ShowItemConnector() As Boolean
        Get
            Return iShowItemConnector
        End Get
        Set(ByVal Value As Boolean)
            iShowItemConnector = Value
            ' The connectors exist only in the draw filter's output, so a repaint is needed for
            ' the new value to show.
            Invalidate()
        End Set
    End Property
    ''' <summary>
    ''' Hidden from the property grid and from designer serialization, so designer code never writes
    ''' it; get and set go straight to the base.
    ''' </summary>
    <System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden), System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Always)>
    Public Shadows Property Style() As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarStyle
        Get
            Return MyBase.Style
        End Get
        Set(ByVal Value As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarStyle)
            MyBase.Style = Value
        End Set
    End Property
    ''' <summary>
    ''' Pass-through like Style; the constructor fills it in, and hiding it keeps designer code from
    ''' overwriting those values.
    ''' </summary>
    <System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden), System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Always)>
    Public Shadows Property Appearance() As Infragistics.Win.Appearance
        Get
            Return MyBase.Appearance
        End Get
        Set(ByVal Value As Infragistics.Win.Appearance)
            MyBase.Appearance = Value
        End Set
    End Property
    ''' <summary>
    ''' Hidden from the designer and pinned at zero.
    ''' </summary>
    <System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden), System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Always)>
    Public Shadows Property ColumnCount() As Integer
        Get
            Return MyBase.ColumnCount
        End Get
        Set(ByVal Value As Integer)
            ' The incoming value is discarded; every assignment stores 0, so setting 3 still
            ' leaves ColumnCount at 0.
            MyBase.ColumnCount = 0
        End Set
    End Property
    <System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden), System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Always)>
    Public Shadows Property ColumnSpacing() As Integer
        Get
            Return MyBase.ColumnSpacing
        End Get
        Set(ByVal Value As Integer)
            ' Discards the value and always stores 0.
            MyBase.ColumnSpacing = 0
        End Set
    End Property
    ''' <summary>
    ''' Read-only and hidden from serialization, so only the constructor's changes to the returned
    ''' settings object take effect.
    ''' </summary>
    <System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden), System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Always)>
    Public Shadows ReadOnly Property GroupSettings() As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroupSettings
        Get
            Return MyBase.GroupSettings
        End Get
    End Property
    ''' <summary>
    ''' Same pattern as GroupSettings; the constructor configures the item look through the returned
    ''' object.
    ''' </summary>
    <System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden), System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Always)>
    Public Shadows ReadOnly Property ItemSettings() As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItemSettings
        Get
            Return MyBase.ItemSettings
        End Get
    End Property
    <System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden), System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Always)>
    Public Shadows Property UseAppStyling() As Boolean
        Get
            Return MyBase.UseAppStyling
        End Get
        Set(ByVal Value As Boolean)
            ' Always stores False, whatever is passed, so application styling can never replace
            ' the look set here.
            MyBase.UseAppStyling = False
        End Set
    End Property
    <System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden), System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Always)>
    Public Shadows Property UseOsThemes() As Infragistics.Win.DefaultableBoolean
        Get
            Return MyBase.UseOsThemes
        End Get
        Set(ByVal Value As Infragistics.Win.DefaultableBoolean)
            ' Always stores DefaultableBoolean.False, so OS themes stay off whatever the caller
            ' passes.
            MyBase.UseOsThemes = Infragistics.Win.DefaultableBoolean.False
        End Set
    End Property
    <System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden), System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Always)>
    Public Shadows Property UseFlatMode() As Infragistics.Win.DefaultableBoolean
        Get
            Return MyBase.UseFlatMode
        End Get
        Set(ByVal Value As Infragistics.Win.DefaultableBoolean)
            ' Pinned to DefaultableBoolean.True; the incoming value is never stored.
            MyBase.UseFlatMode = Infragistics.Win.DefaultableBoolean.True
        End Set
    End Property
    <System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden), System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Always)>
    Public Shadows Property UseLargeGroupHeaderImages() As Infragistics.Win.DefaultableBoolean
        Get
            Return MyBase.UseLargeGroupHeaderImages
        End Get
        Set(ByVal Value As Infragistics.Win.DefaultableBoolean)
            ' Pinned to DefaultableBoolean.False regardless of the argument.
            MyBase.UseLargeGroupHeaderImages = Infragistics.Win.DefaultableBoolean.False
        End Set
    End Property
    <System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden), System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Always)>
    Public Shadows Property UseLargeNavigationOverflowButtonImages() As Boolean
        Get
            Return MyBase.UseLargeNavigationOverflowButtonImages
        End Get
        Set(ByVal Value As Boolean)
            ' Pinned to False; the incoming value is ignored.
            MyBase.UseLargeNavigationOverflowButtonImages = False
        End Set
    End Property
    <System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden), System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Always)>
    Public Shadows Property ShowDefaultContextMenu() As Boolean
        Get
            Return MyBase.ShowDefaultContextMenu
        End Get
        Set(ByVal Value As Boolean)
            ' Pinned to False, so the library's built-in context menu cannot be switched back on.
            MyBase.ShowDefaultContextMenu = False
        End Set
    End Property
    <System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden), System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Always)>
    Public Shadows Property ViewStyle() As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarViewStyle
        Get
            Return MyBase.ViewStyle
        End Get
        Set(ByVal Value As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarViewStyle)
            ' Every assignment stores UltraExplorerBarViewStyle.Default, whatever value is passed.
            MyBase.ViewStyle = Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarViewStyle.Default
        End Set
    End Property
    ''' <summary>
    ''' Read-only pass-through; the constructor zeroes each side on the returned object.
    ''' </summary>
    <System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden), System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Always)>
    Public Shadows ReadOnly Property Margins() As Infragistics.Win.Margins
        Get
            Return MyBase.Margins
        End Get
    End Property
    <System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden), System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Always)>
    Public Shadows Property GroupSpacing() As Integer
        Get
            Return MyBase.GroupSpacing
        End Get
        Set(ByVal Value As Integer)
            ' Discards the value and stores 0, so groups always sit flush against each other.
            MyBase.GroupSpacing = 0
        End Set
    End Property
    ''' <summary>
    ''' Attaches the two filters first, so every later paint goes through them, then applies the
    ''' fixed menu look. Inside the class, the unqualified names of shadowed properties resolve to
    ''' the shadowing members, so their pinned setters run here too.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        ' Any exception is traced and swallowed, so construction still succeeds but keeps only the
        ' settings applied before the failing line.
        Try
            ' From here on every element paint is routed through DrawElement for the phases that
            ' GetPhasesToFilter asks for.
            DrawFilter = New IMDIFormMenuDrawFilter()
            ' Its BeforeCreateChildElements returns False and AfterCreateChildElements is empty,
            ' so the element tree the library builds is left as it is.
            CreationFilter = New IMDIFormMenuCreationFilter()
            ' Double buffering with all painting in WM_PAINT limits flicker from the many custom
            ' fills and lines the draw filter does on each paint.
            SetStyle(ControlStyles.SupportsTransparentBackColor Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer, True)
            With Appearance
                .BackColor = Color.FromArgb(40, 55, 65)
                .ImageBackground = Core.UI.Controls.Graphic.ImageResources.IMDIMainFormMenuBackgroundImage
                .ForeColor = Color.White
                .FontData.Bold = DefaultableBoolean.True
            End With
            ' Goes through the shadowing Style property, which passes the value to the base
            ' unchanged.
            Me.Style = UltraExplorerBarStyle.ExplorerBar
            ViewStyle = UltraExplorerBarViewStyle.Office2003
            ' All four margins are zeroed so the groups fill the control edge to edge.
            Margins.Top = 0
            Margins.Left = 0
            Margins.Bottom = 0
            Margins.Right = 0
            ' These assignments go through the shadowed setters, which store their fixed values no
            ' matter what is written here.
            UseLargeGroupHeaderImages = DefaultableBoolean.False
            UseAppStyling = False
            UseOsThemes = DefaultableBoolean.False
            AnimationEnabled = False
            GroupSpacing = 0
            BorderStyle = UIElementBorderStyle.None
            ShowDefaultContextMenu = False
            With GroupSettings
                .AllowDrag = Infragistics.Win.DefaultableBoolean.False
                .AllowEdit = Infragistics.Win.DefaultableBoolean.False
                .AllowItemDrop = Infragistics.Win.DefaultableBoolean.False
                .AllowItemUncheck = Infragistics.Win.DefaultableBoolean.False
                .BorderStyleItemArea = UIElementBorderStyle.None
                .HeaderVisible = DefaultableBoolean.True
                .Style = Infragistics.Win.UltraWinExplorerBar.GroupStyle.LargeImages
                .HeaderButtonStyle = UIElementButtonStyle.Borderless
                .ShowExpansionIndicator = DefaultableBoolean.False
                ' The inner right margin of 7 and the outer left margin of 5 leave room beside the
                ' items; the draw filter paints a 4-pixel textured strip at the left edge of the
                ' outer item area.
                .ItemAreaInnerMargins.Top = 5
                .ItemAreaInnerMargins.Left = 0
                .ItemAreaInnerMargins.Bottom = 5
                .ItemAreaInnerMargins.Right = 7
                .ItemAreaOuterMargins.Top = 0
                .ItemAreaOuterMargins.Left = 5
                .ItemAreaOuterMargins.Bottom = 0
                .ItemAreaOuterMargins.Right = 0
                With .AppearancesSmall
                    ' Header font and colours; the draw filter repaints collapsed, hot-tracked and
                    ' pressed headers itself, so this mainly feeds the header text.
                    With .HeaderAppearance
                        .ImageBackground = Core.UI.Controls.Graphic.ImageResources.IMDIMainFormMenuHeaderBackgroundImage
                        .ForeColor = Color.White
                        .FontData.SizeInPoints = 11
                        .FontData.Bold = DefaultableBoolean.False
                        .BorderColor = Color.Transparent
                    End With
                    With .ItemAreaAppearance
                        ' The colour comes from the shared image-resource class, so it follows
                        ' that resource rather than a literal.
                        .BackColor = Core.UI.Controls.Graphic.ImageResources.IMDIMainFormMenuItemAreaBackgroundColor
                    End With
                End With
            End With
            With ItemSettings
                .Style = ItemStyle.Button
                ' At a height of 26 the connector's horizontal tick lands on Y + 13, the exact
                ' middle of each item.
                .Height = 26
                ' These hot-track colours (89,104,113 fill and 39,54,63 border) match the ones the
                ' draw filter uses for hot-tracked headers and the scroll thumb, so change them
                ' together.
                .HotTrackStyle = ItemHotTrackStyle.HighlightEntireItem
                .UseDefaultImage = DefaultableBoolean.False
                .ReserveImageSpace = DefaultableBoolean.False
                .HotTrackBorderStyle = UIElementBorderStyle.Solid
                ' The draw filter overwrites the Indent of Label items with 2 on each foreground
                ' paint, so this value holds only for other item styles.
                .Indent = 6
                With .AppearancesSmall
                    With .Appearance
                        .FontData.Bold = DefaultableBoolean.False
                        .FontData.SizeInPoints = 10
                        .ForeColor = Color.FromArgb(230, 230, 230)
                        .BackColor = Color.Transparent
                        .BorderColor = Color.Transparent
                    End With
                    With .HotTrackAppearance
                        .FontData.Underline = DefaultableBoolean.False
                        .BackColor = Color.FromArgb(89, 104, 113)
                        .BorderColor = Color.FromArgb(39, 54, 63)
                    End With
                End With
            End With
        Catch ex As Exception
            ' Only records the failure; no exception reaches the caller.
            System.Diagnostics.Trace.TraceError(ex.ToString())
        End Try
    End Sub
    ''' <summary>
    ''' BeginUpdate and EndUpdate wrap the loop, so all the collapse changes reach the screen in one
    ''' repaint instead of one per group.
    ''' </summary>
    Private Sub CollapseAll()
        BeginUpdate()
        For Each g As UltraExplorerBarGroup In Groups
            g.Expanded = False
        Next
        EndUpdate()
    End Sub
    ''' <summary>
    ''' Same update bracketing as CollapseAll, with every group expanded.
    ''' </summary>
    Private Sub ExpandAll()
        BeginUpdate()
        For Each g As UltraExplorerBarGroup In Groups
            g.Expanded = True
        Next
        EndUpdate()
    End Sub
    ''' <summary>
    ''' Counts visible items that are neither Separator nor Label. Example: Label, visible A,
    ''' Separator, hidden B, visible C gives 2; an empty group gives 0.
    ''' </summary>
    Private Function GetGroupVisibleItems(ByVal g As UltraExplorerBarGroup) As Integer
        Dim iCount As Integer = 0
        For Each i As UltraExplorerBarItem In g.Items
            If i.Settings.Style <> ItemStyle.Separator And i.Settings.Style <> ItemStyle.Label Then
                If i.Visible Then iCount += 1
            End If
        Next
        Return iCount
    End Function
    ''' <summary>
    ''' Tidies each visible group by hiding Label or Separator items that head nothing. Example:
    ''' [Label1, Separator, ItemX, Label2] hides Label1, whose next visible item is the Separator,
    ''' and hides Label2 because it is last; the Separator and ItemX stay.
    ''' </summary>
    Private Sub RemoveEmptyLabels()
        For Each g As UltraExplorerBarGroup In Groups
            ' Hidden groups are skipped, so their items keep their current visibility.
            If g.Visible Then
                For i As Integer = 0 To g.Items.Count - 1
                    ' The last item is judged by style alone: a trailing Label or Separator is
                    ' hidden even when nothing before it is visible.
                    If i = g.Items.Count - 1 Then
                        If g.Items(i).Settings.Style = ItemStyle.Label Or g.Items(i).Settings.Style = ItemStyle.Separator Then g.Items(i).Visible = False
                    ElseIf i < g.Items.Count - 1 Then
                        If g.Items(i).Settings.Style = ItemStyle.Label Or g.Items(i).Settings.Style = ItemStyle.Separator Then
                            ' Items before i play no part, so in a run such as Label, Label, Item
                            ' only the first Label is hidden and the one right above the item
                            ' stays.
                            Dim vi As UltraExplorerBarItem = GetNextVisibleItem(g, i)
                            If vi IsNot Nothing Then
                                If vi.Settings.Style = ItemStyle.Label Or vi.Settings.Style = ItemStyle.Separator Then g.Items(i).Visible = False
                            Else
                                g.Items(i).Visible = False
                            End If
                        End If
                    End If
                Next
            End If
        Next
    End Sub
    ''' <summary>
    ''' Scans from index 0 and returns the first visible item past CurrentIndex, or Nothing.
    ''' Starting at 0 each time makes RemoveEmptyLabels quadratic in the group's item count.
    ''' </summary>
    Private Function GetNextVisibleItem(ByVal g As UltraExplorerBarGroup, ByVal CurrentIndex As Integer) As UltraExplorerBarItem
        For i As Integer = 0 To g.Items.Count - 1
            If i > CurrentIndex And g.Items(i).Visible Then Return g.Items(i)
        Next
        Return Nothing
    End Function
    ''' <summary>
    ''' Custom painter for the menu. GetPhasesToFilter chooses which phases reach DrawElement for
    ''' each element type; DrawElement returns True when it has handled a phase, so the library
    ''' skips its default drawing, and False to let the default draw, often with adjusted rectangles
    ''' or appearance data.
    ''' </summary>
    Public Class IMDIFormMenuDrawFilter : Implements Infragistics.Win.IUIElementDrawFilter
        Public Function DrawElement(ByVal drawPhase As Infragistics.Win.DrawPhase, ByRef drawParams As Infragistics.Win.UIElementDrawParams) As Boolean Implements Infragistics.Win.IUIElementDrawFilter.DrawElement
            ' The image phase is requested for group headers, items and the inner, outer and
            ' middle item areas.
            If drawPhase = Infragistics.Win.DrawPhase.BeforeDrawImage Then
                If TypeOf drawParams.Element Is UltraExplorerBarGroupHeaderUIElement Then
                    Dim GroupHeader As UltraExplorerBarGroupHeaderUIElement = drawParams.Element
                    ' Every group except the last gets a bottom border while collapsed, so stacked
                    ' collapsed headers look separated but the final header has no line under it.
                    If GroupHeader.Group.Index < GroupHeader.ExplorerBar.Groups.Count - 1 Then
                        If Not CType(drawParams.Element, UltraExplorerBarGroupHeaderUIElement).Group.Expanded Then
                            drawParams.DrawBorders(Infragistics.Win.UIElementBorderStyle.Solid, System.Windows.Forms.Border3DSide.Bottom, Color.FromArgb(41, 58, 66), Color.Crimson, drawParams.Element.RectInsideBorders, drawParams.Element.RectInsideBorders)
                        End If
                    End If
                    With drawParams
                        ' The header icon is moved to x = 7 and 7 pixels below the header's inner
                        ' top, at 16 x 16; x is an absolute control coordinate, not an offset from
                        ' the header's left.
                        Dim microImg As ImageUIElement = drawParams.Element.GetDescendant(GetType(ImageUIElement))
                        If microImg IsNot Nothing Then
                            Dim ir As New Rectangle(New Point(7, drawParams.Element.RectInsideBorders.Location.Y + 7), New Size(16, 16))
                            microImg.Rect = ir
                        End If
                        Dim textElement As EditorWithTextUIElement = drawParams.Element.GetDescendant(GetType(EditorWithTextUIElement))
                        If textElement IsNot Nothing Then
                            ' With no icon the text starts at x = 7 and is 10 narrower than the
                            ' inner area; with an icon it starts at 26 (7 + 16 + 3) and is 30
                            ' narrower. For an inner width of 200 that gives 7 to 197, or 26 to
                            ' 196.
                            If microImg Is Nothing Then
                                Dim ar As New Rectangle(New Point(7, drawParams.Element.RectInsideBorders.Location.Y), New Size(drawParams.Element.RectInsideBorders.Width - 10, drawParams.Element.RectInsideBorders.Height))
                                textElement.Rect = ar
                            Else
                                Dim tr As New Rectangle(New Point(26, drawParams.Element.RectInsideBorders.Location.Y), New Size(drawParams.Element.RectInsideBorders.Width - 30, drawParams.Element.RectInsideBorders.Height))
                                textElement.Rect = tr
                            End If
                        End If
                        ' Hot tracking is checked before pressed, so a header that is both is
                        ' painted in the hot colour.
                        If GroupHeader.IsHotTracked Then
                            .AppearanceData.BackColor = Color.FromArgb(89, 104, 113)
                            .AppearanceData.BorderColor = Color.FromArgb(39, 54, 63)
                            .DrawBackColor(.AppearanceData, .Element.Rect, .Element.Rect, True)
                            .DrawBorders(UIElementBorderStyle.Solid, System.Windows.Forms.Border3DSide.All)
                        ElseIf GroupHeader.IsPressed Then
                            .AppearanceData.BackColor = Color.FromArgb(69, 84, 93)
                            .AppearanceData.BorderColor = Color.FromArgb(39, 54, 63)
                            .DrawBackColor(.AppearanceData, .Element.Rect, .Element.Rect, True)
                            .DrawBorders(UIElementBorderStyle.Solid, System.Windows.Forms.Border3DSide.All)
                        ElseIf Not GroupHeader.Group.Expanded Then
                            Using bkImg As Bitmap = Core.UI.Controls.Graphic.ImageResources.IMDIMainFormMenuHeaderBackgroundImage, bkTxt As New TextureBrush(bkImg)
                                Dim hRect As Rectangle = .Element.Rect
                                ' The fill is one pixel taller than the element. For Y = 0 and
                                ' Height = 30, hRect is 31 high and the line is drawn at y = 29,
                                ' the header's own bottom row.
                                hRect.Height += 1
                                .Graphics.FillRectangle(bkTxt, hRect)
                                Using p As New Pen(Core.UI.Controls.Graphic.ImageResources.IMDIMainFormMenuBorderColor)
                                    .Graphics.DrawLine(p, New Point(hRect.X, (hRect.Y + hRect.Height) - 2), New Point(hRect.X + hRect.Width, (hRect.Y + hRect.Height) - 2))
                                End Using
                            End Using
                        End If
                    End With
                    Return True '// I'll do something that you don't want after draw the element
                ElseIf TypeOf drawParams.Element Is ItemUIElement Then
                    Dim ta As ItemTextAreaUIElement = drawParams.Element.GetDescendant(GetType(ItemTextAreaUIElement))
                    If ta IsNot Nothing Then
                        ' Default items get their text area moved 5 right and made 10 narrower;
                        ' Labels get theirs moved 2 left and made 10 narrower. With an inner rect
                        ' at X = 20 and width 180, that is 25/170 for Default and 18/170 for
                        ' Label; other styles are left alone.
                        Select Case CType(drawParams.Element, ItemUIElement).Item.Settings.Style
                            Case ItemStyle.Default
                                If ta IsNot Nothing Then
                                    Dim tr As Rectangle = drawParams.Element.RectInsideBorders
                                    tr.X += 5
                                    tr.Width -= 10
                                    ta.Rect = tr
                                End If
                            Case ItemStyle.Label
                                If ta IsNot Nothing Then
                                    Dim tr As Rectangle = drawParams.Element.RectInsideBorders
                                    tr.X -= 2
                                    tr.Width -= 10
                                    ta.Rect = tr
                                End If
                        End Select
                    End If
                    Dim hideJustificationBox As Boolean = False
                    ' Resolves the owning menu from the element's context; if none is found, no
                    ' connectors are drawn.
                    Dim w As IMDIFormMenu = drawParams.Element.GetContext(GetType(IMDIFormMenu))
                    If w IsNot Nothing Then
                        If w.ShowItemConnector And hideJustificationBox = False Then
                            Dim topConnect As Boolean = False
                            Dim bottomConnect As Boolean = False
                            Dim bottomAligns As Boolean = False
                            ' The item's position among its siblings decides the connector shape.
                            ' topConnect is set for the first child, for a sibling before it that
                            ' is not an item, or for a preceding item of any style other than
                            ' Default.
                            Dim ci As Integer = drawParams.Element.Parent.ChildElements.IndexOf(drawParams.Element)
                            If ci = 0 Then
                                topConnect = True
                            Else
                                If TypeOf drawParams.Element.Parent.ChildElements(ci - 1) Is ItemUIElement Then
                                    If CType(drawParams.Element.Parent.ChildElements(ci - 1), ItemUIElement).Item.Settings.Style <> ItemStyle.Default Then topConnect = True
                                    If CType(drawParams.Element.Parent.ChildElements(ci - 1), ItemUIElement).Item.Settings.Style = ItemStyle.Label Then topConnect = True
                                Else
                                    topConnect = True
                                End If
                            End If
                            ' bottomConnect is set only for the last child or when the next
                            ' sibling is a Label item; any other following sibling leaves it
                            ' False.
                            If ci = drawParams.Element.Parent.ChildElements.Count - 1 Then
                                bottomConnect = True
                            Else
                                If TypeOf drawParams.Element.Parent.ChildElements(ci + 1) Is ItemUIElement Then
                                    If CType(drawParams.Element.Parent.ChildElements(ci + 1), ItemUIElement).Item.Settings.Style = ItemStyle.Label Then bottomConnect = True
                                End If
                            End If
                            Dim connectorColor As Color = Core.UI.Controls.Graphic.ImageResources.IMDIMainFormMenuConnectorColor
                            ' Only Default-style items get connectors. All four branches draw a
                            ' 4-pixel tick at mid-height from the element's left edge. The
                            ' vertical line runs the full height when bottomConnect is False and
                            ' stops at the middle when it is True, so the branches differ only by
                            ' bottomConnect.
                            If CType(drawParams.Element, ItemUIElement).Item.Settings.Style = ItemStyle.Default Then
                                If topConnect = False And bottomConnect = False Then
                                    'Middle Item
                                    Using p As New Pen(connectorColor)
                                        ' The first point is the element's top-left and the second
                                        ' its bottom-left; both sit on Rect.X, the item's left
                                        ' edge.
                                        Dim BottomV As New Point(drawParams.Element.Rect.Location.X, drawParams.Element.Rect.Location.Y)
                                        Dim TopV As New Point(drawParams.Element.Rect.Location.X, drawParams.Element.Rect.Location.Y + drawParams.Element.Rect.Height)
                                        drawParams.Graphics.DrawLine(p, BottomV, TopV)
                                        ' The / operator yields a Double, which is rounded when it
                                        ' becomes a Point coordinate; for Y = 100 and Height = 26
                                        ' the tick runs from (X, 113) to (X + 4, 113).
                                        Dim lineV As New Point(drawParams.Element.Rect.Location.X, drawParams.Element.Rect.Location.Y + (drawParams.Element.Rect.Height / 2))
                                        Dim endV As New Point(drawParams.Element.Rect.Location.X + 4, drawParams.Element.Rect.Location.Y + (drawParams.Element.Rect.Height / 2))
                                        drawParams.Graphics.DrawLine(p, lineV, endV)
                                    End Using
                                ElseIf topConnect = True And bottomConnect = True Then
                                    'Single Menu Command
                                    Using p As New Pen(connectorColor)
                                        Dim BottomV As New Point(drawParams.Element.Rect.Location.X, drawParams.Element.Rect.Location.Y)
                                        Dim TopV As New Point(drawParams.Element.Rect.Location.X, drawParams.Element.Rect.Location.Y + (drawParams.Element.Rect.Height / 2))
                                        drawParams.Graphics.DrawLine(p, BottomV, TopV)
                                        Dim lineV As New Point(drawParams.Element.Rect.Location.X, drawParams.Element.Rect.Location.Y + (drawParams.Element.Rect.Height / 2))
                                        Dim endV As New Point(drawParams.Element.Rect.Location.X + 4, drawParams.Element.Rect.Location.Y + (drawParams.Element.Rect.Height / 2))
                                        drawParams.Graphics.DrawLine(p, lineV, endV)
                                    End Using
                                ElseIf topConnect = True And bottomConnect = False Then
                                    'Top Item
                                    Using p As New Pen(connectorColor)
                                        Dim BottomV As New Point(drawParams.Element.Rect.Location.X, drawParams.Element.Rect.Location.Y)
                                        Dim TopV As New Point(drawParams.Element.Rect.Location.X, drawParams.Element.Rect.Location.Y + drawParams.Element.Rect.Height)
                                        drawParams.Graphics.DrawLine(p, BottomV, TopV)
                                        Dim lineV As New Point(drawParams.Element.Rect.Location.X, drawParams.Element.Rect.Location.Y + (drawParams.Element.Rect.Height / 2))
                                        Dim endV As New Point(drawParams.Element.Rect.Location.X + 4, drawParams.Element.Rect.Location.Y + (drawParams.Element.Rect.Height / 2))
                                        drawParams.Graphics.DrawLine(p, lineV, endV)
                                    End Using
                                ElseIf topConnect = False And bottomConnect = True Then
                                    'End Item
                                    Using p As New Pen(connectorColor)
                                        Dim BottomV As New Point(drawParams.Element.Rect.Location.X, drawParams.Element.Rect.Location.Y)
                                        Dim TopV As New Point(drawParams.Element.Rect.Location.X, drawParams.Element.Rect.Location.Y + (drawParams.Element.Rect.Height / 2))
                                        drawParams.Graphics.DrawLine(p, BottomV, TopV)
                                        Dim lineV As New Point(drawParams.Element.Rect.Location.X, drawParams.Element.Rect.Location.Y + (drawParams.Element.Rect.Height / 2))
                                        Dim endV As New Point(drawParams.Element.Rect.Location.X + 4, drawParams.Element.Rect.Location.Y + (drawParams.Element.Rect.Height / 2))
                                        drawParams.Graphics.DrawLine(p, lineV, endV)
                                    End Using
                                End If
                            End If
                        End If
                    End If
                    ' Lets the library draw the item's image after the connector lines.
                    Return False
                ElseIf TypeOf drawParams.Element Is ItemAreaInnerUIElement Then
                    ' The inner item area's image phase is suppressed entirely.
                    Return True
                ElseIf TypeOf drawParams.Element Is ItemAreaOuterUIElement Then
                    ' Fills a 4-pixel-wide strip down the left of the outer item area with
                    ' IMDIStyle's background texture, then suppresses the default image. Because
                    ' the outer area also requests BeforeDrawBackColor, which falls through to the
                    ' final Return True, its default back colour is suppressed too.
                    Using bkImg As Bitmap = IMDIStyle.ImageBackground, texBkg As New TextureBrush(bkImg)
                        drawParams.Graphics.FillRectangle(texBkg, New Rectangle(drawParams.Element.Rect.Location, New Size(4, drawParams.Element.Rect.Height)))
                    End Using
                    Return True
                ElseIf TypeOf drawParams.Element Is ItemAreaMiddleUIElement Then
                    ' The middle item area keeps its default image drawing.
                    Return False
                Else
                    ' Any other element that reaches the image phase has its default image
                    ' suppressed.
                    Return True
                End If
            ElseIf drawPhase = Infragistics.Win.DrawPhase.BeforeDrawElement Then
                ' When an item has a small image, its image area and the ImageUIElement inside it
                ' start 8 pixels right of the item's left, so an item at X = 10 shows its image at
                ' 18. No return follows; the element falls through to the Else at the end of this
                ' phase and draws normally at the new place.
                If TypeOf drawParams.Element Is ItemImageAreaUIElement Then
                    If drawParams.Element.GetAncestor(GetType(ItemUIElement)) IsNot Nothing Then
                        Dim item As ItemUIElement = drawParams.Element.GetAncestor(GetType(ItemUIElement))
                        Dim i As UltraExplorerBarItem = item.Item
                        If i IsNot Nothing Then
                            If i.Settings.AppearancesSmall.Appearance.Image IsNot Nothing Then
                                Dim t As Rectangle = drawParams.Element.Rect
                                t.X = item.Rect.X + 8
                                drawParams.Element.Rect = t
                                drawParams.Element.GetDescendant(GetType(ImageUIElement)).Rect = t
                            End If
                        End If
                    End If
                End If
                ' When an item has a small image, its display text starts 26 right of the item's
                ' left and is 26 narrower than its parent; an item at X = 10 inside a 180-wide
                ' parent gets text at 36, width 154.
                If TypeOf drawParams.Element Is EditorWithTextDisplayTextUIElement Then
                    If drawParams.Element.GetAncestor(GetType(ItemUIElement)) IsNot Nothing Then
                        Dim iu As ItemUIElement = drawParams.Element.GetAncestor(GetType(ItemUIElement))
                        Dim i As UltraExplorerBarItem = iu.Item
                        If i IsNot Nothing Then
                            If i.Settings.AppearancesSmall.Appearance.Image IsNot Nothing Then
                                Dim iu2 As ImageUIElement = iu.GetDescendant(GetType(ImageUIElement))
                                Dim textRect As Rectangle = drawParams.Element.Rect
                                textRect.X = iu.Rect.X + 26
                                textRect.Width = drawParams.Element.Parent.Rect.Width - 26
                                drawParams.Element.Rect = textRect
                            End If
                        End If
                    End If
                End If
                ' A separator is drawn as a horizontal line inset 10 pixels from each side at
                ' mid-height, plus, when connectors are on, a full-height vertical line at its
                ' left edge so the connector runs through it. Returning True suppresses the
                ' library's own separator.
                If TypeOf drawParams.Element Is SeparatorUIElement Then
                    Dim BottomV As New Point(drawParams.Element.Rect.X + 10, drawParams.Element.Rect.Y + (drawParams.Element.Rect.Height / 2))
                    Dim TopV As New Point(drawParams.Element.Rect.X + drawParams.Element.Rect.Width - 10, drawParams.Element.Rect.Y + (drawParams.Element.Rect.Height / 2))
                    Dim BottomV2 As New Point(drawParams.Element.Rect.Location.X, drawParams.Element.Rect.Location.Y)
                    Dim TopV2 As New Point(drawParams.Element.Rect.Location.X, drawParams.Element.Rect.Location.Y + drawParams.Element.Rect.Height)
                    Using p As New Pen(Color.FromArgb(79, 94, 103))
                        drawParams.Graphics.DrawLine(p, BottomV, TopV)
                        Dim w As IMDIFormMenu = drawParams.Element.GetContext(GetType(IMDIFormMenu))
                        If w.ShowItemConnector Then drawParams.Graphics.DrawLine(p, BottomV2, TopV2)
                    End Using
                    Return True
                ElseIf TypeOf drawParams.Element Is ScrollArrowUIElement Then
                    With drawParams.AppearanceData
                        .BackColor = Color.Black
                        .ImageBackground = My.Resources.S_menu_bg
                        .BorderColor = Color.Transparent
                        .BorderColor2 = Color.Transparent
                        .BorderColor3DBase = Color.Transparent
                        If CType(drawParams.Element, ScrollArrowUIElement).IsHotTracked Then
                            .ForeColor = Color.White
                        Else
                            .ForeColor = Color.Gray
                        End If
                    End With
                    Return False
                ElseIf TypeOf drawParams.Element Is ScrollTrackUIElement Then
                    With CType(drawParams.Element, ScrollTrackUIElement)
                        With drawParams.AppearanceData
                            .ImageBackground = My.Resources.S_menu_bg
                            .BackColor = Color.FromArgb(89, 104, 113)
                            .BorderColor = Color.Transparent
                        End With
                    End With
                    Return False
                ElseIf TypeOf drawParams.Element Is ScrollThumbUIElement Then
                    With CType(drawParams.Element, ScrollThumbUIElement)
                        If Not .IsHotTracked Then
                            With drawParams.AppearanceData
                                .BackColor = Color.FromArgb(89, 104, 113)
                                .BorderColor = Color.FromArgb(39, 54, 63)
                                drawParams.DrawBackColor(drawParams.AppearanceData, drawParams.Element.Rect, drawParams.Element.Rect, True)
                                drawParams.DrawBorders(UIElementBorderStyle.Solid, System.Windows.Forms.Border3DSide.All)
                            End With
                        Else
                            With drawParams.AppearanceData
                                .BackColor = Color.FromArgb(99, 114, 123)
                                .BorderColor = Color.FromArgb(39, 54, 63)
                                drawParams.DrawBackColor(drawParams.AppearanceData, drawParams.Element.Rect, drawParams.Element.Rect, True)
                                drawParams.DrawBorders(UIElementBorderStyle.Solid, System.Windows.Forms.Border3DSide.All)
                            End With
                        End If
                    End With
                    Return True
                ElseIf TypeOf drawParams.Element Is ScrollTrackSubAreaUIElement Then
                    Return True
                Else
                    Return False
                End If
            ElseIf drawPhase = Infragistics.Win.DrawPhase.BeforeDrawForeground Then
                If TypeOf drawParams.Element Is ItemUIElement Then
                    ' These values are written to the item's own Settings, not to drawParams, so
                    ' they stay on the item after the paint and set every Label's colour, size and
                    ' indent, whatever it was given.
                    If CType(drawParams.Element, ItemUIElement).Item.Settings.Style = ItemStyle.Label Then
                        With CType(drawParams.Element, ItemUIElement)
                            .Item.Settings.AppearancesSmall.Appearance.ForeColor = Color.FromArgb(119, 134, 143)
                            .Item.Settings.AppearancesSmall.Appearance.FontData.Bold = DefaultableBoolean.False
                            .Item.Settings.AppearancesSmall.Appearance.FontData.SizeInPoints = 10
                            .Item.Settings.Indent = 2
                        End With
                    End If
                End If
                If TypeOf drawParams.Element Is TextUIElement Then
                    ' Sets ClearType grid-fitting on the Graphics used for this paint before the
                    ' text is drawn.
                    drawParams.Graphics.TextRenderingHint = Drawing.Text.TextRenderingHint.ClearTypeGridFit
                End If
                Return False
            ElseIf drawPhase = Infragistics.Win.DrawPhase.BeforeDrawFocus Then
                ' Items keep their default focus drawing; every other element that gets this phase
                ' reaches the final Return True, which suppresses its focus rectangle.
                If TypeOf drawParams.Element Is ItemUIElement Then
                    Return False
                End If
            End If
            Return True '// I'll do something that you don't want before draw any element
        End Function
        ''' <summary>
        ''' The first matching TypeOf test wins, so put a derived element type above its base. Every
        ''' element not listed still gets BeforeDrawFocus, so focus drawing reaches DrawElement for
        ''' all elements.
        ''' </summary>
        Public Function GetPhasesToFilter(ByRef drawParams As Infragistics.Win.UIElementDrawParams) As Infragistics.Win.DrawPhase Implements Infragistics.Win.IUIElementDrawFilter.GetPhasesToFilter
            If TypeOf drawParams.Element Is UltraExplorerBarGroupHeaderUIElement Then Return DrawPhase.BeforeDrawImage Or DrawPhase.BeforeDrawFocus
            If TypeOf drawParams.Element Is ItemAreaInnerUIElement Then Return DrawPhase.BeforeDrawImage
            If TypeOf drawParams.Element Is ItemAreaOuterUIElement Then Return DrawPhase.BeforeDrawImage Or DrawPhase.BeforeDrawBackColor
            If TypeOf drawParams.Element Is ItemAreaMiddleUIElement Then Return DrawPhase.BeforeDrawImage
            ' Items ask for the image phase (text area and connectors), the foreground phase
            ' (Label styling and text hint) and the focus phase (default focus kept).
            If TypeOf drawParams.Element Is ItemUIElement Then Return DrawPhase.BeforeDrawImage Or DrawPhase.BeforeDrawForeground Or DrawPhase.BeforeDrawFocus
            If TypeOf drawParams.Element Is SeparatorUIElement Then Return DrawPhase.BeforeDrawElement Or DrawPhase.BeforeDrawFocus
            If TypeOf drawParams.Element Is EditorWithTextDisplayTextUIElement Then Return DrawPhase.BeforeDrawElement Or DrawPhase.BeforeDrawFocus
            If TypeOf drawParams.Element Is ItemTextAreaUIElement Then Return DrawPhase.BeforeDrawElement Or DrawPhase.BeforeDrawFocus
            If TypeOf drawParams.Element Is ItemImageAreaUIElement Then Return DrawPhase.BeforeDrawElement Or DrawPhase.BeforeDrawFocus
            If TypeOf drawParams.Element Is ScrollArrowUIElement Then Return DrawPhase.BeforeDrawElement
            If TypeOf drawParams.Element Is ScrollTrackUIElement Then Return DrawPhase.BeforeDrawElement
            If TypeOf drawParams.Element Is ScrollThumbUIElement Then Return DrawPhase.BeforeDrawElement
            If TypeOf drawParams.Element Is ScrollTrackSubAreaUIElement Then Return DrawPhase.BeforeDrawElement
            ' The fallback phase for unlisted elements; DrawElement answers True for it, so their
            ' focus rectangles are not drawn.
            Return DrawPhase.BeforeDrawFocus
        End Function
    End Class
    Partial Private Class IMDIFormMenuCreationFilter : Implements Infragistics.Win.IUIElementCreationFilter
        ''' <summary>
        ''' Returns False in every case, so the library always builds its default child elements
        ''' under each parent.
        ''' </summary>
        Public Function BeforeCreateChildElements(ByVal parent As Infragistics.Win.UIElement) As Boolean Implements Infragistics.Win.IUIElementCreationFilter.BeforeCreateChildElements
            If TypeOf parent Is SeparatorUIElement Then Return False
            Return False
        End Function
        Public Sub AfterCreateChildElements(ByVal parent As Infragistics.Win.UIElement) Implements Infragistics.Win.IUIElementCreationFilter.AfterCreateChildElements
        End Sub
    End Class
End Class
