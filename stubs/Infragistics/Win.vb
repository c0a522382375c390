' Stand-in for the Infragistics WinForms suite (Infragistics.Win): the shared types of the
' suite, written from the project's callers. Rendering (appearances, draw and creation filters,
' themes) keeps its values and draws nothing of its own; no filter is ever called.
Imports System.ComponentModel

Namespace Infragistics.Win

    Public Enum DefaultableBoolean
        [Default] = 0
        [True] = 1
        [False] = 2
    End Enum

    Public Enum UIElementBorderStyle
        [Default]
        None
        Solid
        Dashed
        Raised
        InsetSoft
        Etched
        Rounded1
        Rounded1Etched
        Rounded2
        ThickSolid
    End Enum

    Public Enum UIElementButtonStyle
        Button
        FlatBorderless
        Borderless
        WindowsVistaButton
        WindowsVista
        Button2D
    End Enum

    ''' <summary>Phases of drawing an element; a draw filter names the ones it wants.</summary>
    <Flags>
    Public Enum DrawPhase
        None
        BeforeDrawElement
        AfterDrawElement
        BeforeDrawBackColor
        BeforeDrawImageBackground
        AfterDrawImageBackground
        BeforeDrawImage
        BeforeDrawForeground
        BeforeDrawBorders
        BeforeDrawFocus
        AfterDrawFocus
        BeforeDrawTheme
    End Enum

    Public Enum Alpha
        [Default] = 0
        Opaque = 1
        Transparent = 2
    End Enum

    Public Enum GradientStyle
        None
        Vertical
        ForwardDiagonal
        BackwardDiagonal
        Elliptical
        VerticalBump
    End Enum

    Public Enum GradientAlignment
        [Default] = 0
        Element = 1
        Client = 2
        Form = 3
        Container = 4
    End Enum

    Public Enum HAlign
        [Default] = 0
        Left = 1
        Center = 2
        Right = 3
    End Enum

    Public Enum VAlign
        [Default] = 0
        Top = 1
        Middle = 2
        Bottom = 3
    End Enum

    Public Enum ButtonDisplayStyle
        Always = 0
        OnMouseEnter = 1
        Never = 5
    End Enum

    Public Enum EmbeddableElementDisplayStyle
        VisualStudio2005
    End Enum

    Public Enum HeaderStyle
        [Default] = 0
        Standard = 1
        WindowsXPCommand = 2
        Office2007 = 4
        Office2010 = 5
    End Enum

    Public Enum DropDownStyle
        [Default] = 0
        DropDown = 1
        DropDownList = 2
    End Enum

    Public Enum ValueListSortStyle
        None = 0
        Ascending = 1
    End Enum

    Public Enum TextRenderingMode
        [Default] = 0
        GDI = 1
        GDIPlus = 2
    End Enum

    Public Enum SpinButtonDisplayStyle
        None = 0
        OnRight = 1
    End Enum

    Public Enum EditCheckStyle
        [Default] = 0
        Check = 1
        Button = 2
        Custom = 3
    End Enum

    Public Enum DropDownResizeHandleStyle
        [Default] = 0
        None = 1
        DiagonalResize = 2
    End Enum

    Public Enum AutoSuggestFilterMode
        [Default] = 0
        StartsWith = 1
        Contains = 2
    End Enum

    Public Enum AutoCompleteMode
        [Default] = 0
        None = 1
        Append = 2
        Suggest = 3
    End Enum

    <Flags>
    Public Enum AppearancePropFlags As Long
        None
    End Enum

    ''' <summary>A whole number that may be left at its default.</summary>
    Public Structure DefaultableInteger
        Private _value As Integer
        Public Sub New(value As Integer)
            _value = value
        End Sub
        Public ReadOnly Property Value As Integer
            Get
                Return _value
            End Get
        End Property
        Public Shared ReadOnly Property [Default] As DefaultableInteger
            Get
                Return New DefaultableInteger
            End Get
        End Property
        Public Shared Widening Operator CType(value As Integer) As DefaultableInteger
            Return New DefaultableInteger(value)
        End Operator
    End Structure

    Public Class Margins
        Public Sub New()
        End Sub
        Public Sub New(left As Integer, top As Integer, right As Integer, bottom As Integer)
            Me.Left = left : Me.Top = top : Me.Right = right : Me.Bottom = bottom
        End Sub
        Public Property Left As Integer
        Public Property Top As Integer
        Public Property Right As Integer
        Public Property Bottom As Integer
    End Class

    ''' <summary>Font settings of an appearance; the *AsString forms are what designers write.</summary>
    <TypeConverter(GetType(ExpandableObjectConverter))>
    Public Class FontData
        Public Property Name As String
        Public Property SizeInPoints As Single
        Public Property Bold As DefaultableBoolean
        Public Property Italic As DefaultableBoolean
        Public Property Underline As DefaultableBoolean

        Public Property BoldAsString As String
            Get
                Return Bold.ToString()
            End Get
            Set(value As String)
                Bold = ParseDefaultable(value)
            End Set
        End Property
        Public Property ItalicAsString As String
            Get
                Return Italic.ToString()
            End Get
            Set(value As String)
                Italic = ParseDefaultable(value)
            End Set
        End Property
        Public Property UnderlineAsString As String
            Get
                Return Underline.ToString()
            End Get
            Set(value As String)
                Underline = ParseDefaultable(value)
            End Set
        End Property

        Private Shared Function ParseDefaultable(value As String) As DefaultableBoolean
            Return CType([Enum].Parse(GetType(DefaultableBoolean), value, True), DefaultableBoolean)
        End Function

        ''' <summary>The font these settings give on top of a base font.</summary>
        Public Function ToFont(baseFont As Font) As Font
            Dim style = baseFont.Style
            If Bold = DefaultableBoolean.True Then style = style Or FontStyle.Bold
            If Bold = DefaultableBoolean.False Then style = style And Not FontStyle.Bold
            If Italic = DefaultableBoolean.True Then style = style Or FontStyle.Italic
            If Underline = DefaultableBoolean.True Then style = style Or FontStyle.Underline
            Dim size = If(SizeInPoints > 0, SizeInPoints, baseFont.SizeInPoints)
            Return New Font(If(String.IsNullOrEmpty(Name), baseFont.FontFamily.Name, Name), size, style, GraphicsUnit.Point)
        End Function
    End Class

    ''' <summary>Visual settings of a control part: kept as values; only text-related ones are applied.</summary>
    <TypeConverter(GetType(ExpandableObjectConverter))>
    Public Class Appearance
        Inherits Component

        Public Sub New()
        End Sub
        Public Sub New(key As String)
            Me.Key = key
        End Sub

        Public Property Key As String
        Public Property Image As Object
        Public Property ImageBackground As Image
        Public Property ImageBackgroundStyle As ImageBackgroundStyle
        Public Property ImageHAlign As HAlign
        Public Property ImageVAlign As VAlign
        Public Property BackColor As Color = Color.Empty
        Public Property BackColor2 As Color = Color.Empty
        Public Property BackColorDisabled2 As Color = Color.Empty
        Public Property BackColorAlpha As Alpha
        Public Property BackGradientStyle As GradientStyle
        Public Property BackGradientAlignment As GradientAlignment
        Public Property ForeColor As Color = Color.Empty
        Public Property ForeColorDisabled As Color = Color.Empty
        Public Property BorderColor As Color = Color.Empty
        Public Property BorderColor2 As Color = Color.Empty
        Public Property BorderColor3DBase As Color = Color.Empty
        Public Property TextHAlign As HAlign
        Public Property TextVAlign As VAlign
        Public Property Cursor As Cursor
        Public Property TextHAlignAsString As String
            Get
                Return TextHAlign.ToString()
            End Get
            Set(value As String)
                TextHAlign = CType([Enum].Parse(GetType(HAlign), value, True), HAlign)
            End Set
        End Property
        Public Property TextVAlignAsString As String
            Get
                Return TextVAlign.ToString()
            End Get
            Set(value As String)
                TextVAlign = CType([Enum].Parse(GetType(VAlign), value, True), VAlign)
            End Set
        End Property
        Public ReadOnly Property FontData As New FontData
    End Class

    Public Enum ImageBackgroundStyle
        [Default] = 0
        Centered = 1
        Stretched = 2
        Tiled = 3
    End Enum

    ''' <summary>The resolved appearance values of an element while it is drawn.</summary>
    Public Structure AppearanceData
        Public Property BackColor As Color
        Public Property ForeColor As Color
        Public Property BorderColor As Color
        Public Property BorderColor2 As Color
        Public Property BorderColor3DBase As Color
        Public Property ImageBackground As Image
        Public Property ImageBackgroundAlpha As Alpha
        Public Property ThemedElementAlpha As Alpha
    End Structure

    Public Class ValueListItem
        Public Sub New()
        End Sub
        Public Sub New(dataValue As Object)
            Me.New(dataValue, If(dataValue Is Nothing, "", dataValue.ToString()))
        End Sub
        Public Sub New(dataValue As Object, displayText As String)
            Me.DataValue = dataValue
            Me.DisplayText = displayText
        End Sub
        Public Property DataValue As Object
        Public Property DisplayText As String
        Public Property Tag As Object
        Public Property CheckState As CheckState
        Public ReadOnly Property Appearance As New Appearance
        Public Overrides Function ToString() As String
            Return If(DisplayText, If(DataValue Is Nothing, "", DataValue.ToString()))
        End Function
    End Class

    ''' <summary>The items of a value list; an owner list box or combo shows them.</summary>
    Public Class ValueListItemsCollection
        Inherits System.Collections.ObjectModel.Collection(Of ValueListItem)

        Friend Changed As Action

        Public Overloads Function Add(dataValue As Object, displayText As String) As ValueListItem
            Dim item As New ValueListItem(dataValue, displayText)
            Add(item)
            Return item
        End Function
        Public Overloads Function Add(dataValue As Object) As ValueListItem
            Return Add(dataValue, If(dataValue Is Nothing, "", dataValue.ToString()))
        End Function
        Public Sub AddRange(items As ValueListItem())
            For Each i In items
                Add(i)
            Next
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, item As ValueListItem)
            MyBase.InsertItem(index, item)
            If Changed IsNot Nothing Then Changed()
        End Sub
        Protected Overrides Sub RemoveItem(index As Integer)
            MyBase.RemoveItem(index)
            If Changed IsNot Nothing Then Changed()
        End Sub
        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            If Changed IsNot Nothing Then Changed()
        End Sub
        Protected Overrides Sub SetItem(index As Integer, item As ValueListItem)
            MyBase.SetItem(index, item)
            If Changed IsNot Nothing Then Changed()
        End Sub
    End Class

    ''' <summary>A list of data values with display texts.</summary>
    Public Class ValueList
        Public Sub New()
        End Sub
        Public Sub New(key As String)
            Me.Key = key
        End Sub
        Public Property Key As String
        Public Property SortStyle As ValueListSortStyle
        Public Property DisplayStyle As Integer
        Public ReadOnly Property ValueListItems As New ValueListItemsCollection
        Public Property SelectedIndex As Integer = -1
        Public ReadOnly Property Appearance As New Appearance
    End Class

    Public Class PropertyChangedEventArgs
        Inherits EventArgs
        Public Sub New(changeInfo As Infragistics.Shared.PropChangeInfo)
            Me.ChangeInfo = changeInfo
        End Sub
        Public ReadOnly Property ChangeInfo As Infragistics.Shared.PropChangeInfo
    End Class

    Public Delegate Sub PropertyChangedEventHandler(sender As Object, e As PropertyChangedEventArgs)

    '------------------------------------------------------------------------------------------
    ' Elements: the suite draws its controls as trees of UIElements. Here they exist so that the
    ' project's filters and element classes compile; the stand-in controls draw through WinForms.
    '------------------------------------------------------------------------------------------

    Public Class UIElementsCollection
        Inherits List(Of UIElement)
    End Class

    Public Class UIElementEventArgs
        Inherits EventArgs
        Public Sub New(element As UIElement)
            Me.Element = element
        End Sub
        Public ReadOnly Property Element As UIElement
    End Class

    Public Delegate Sub UIElementEventHandler(sender As Object, e As UIElementEventArgs)

    Public MustInherit Class UIElement
        Protected Sub New(parent As UIElement)
            _parent = parent
        End Sub

        Private _parent As UIElement
        Public Overridable ReadOnly Property Parent As UIElement
            Get
                Return _parent
            End Get
        End Property
        Public Property Rect As Rectangle
        Public Overridable ReadOnly Property RectInsideBorders As Rectangle
            Get
                Return Rect
            End Get
        End Property
        Public Overridable Property Enabled As Boolean = True
        Public ReadOnly Property ChildElements As New UIElementsCollection
        Public Overridable ReadOnly Property Control As Control
            Get
                Return If(_parent Is Nothing, Nothing, _parent.Control)
            End Get
        End Property
        Public Property PrimaryContext As Object

        ''' <summary>The nearest context object of the given type, looked for here and up the parents.</summary>
        Public Overridable Function GetContext(type As Type) As Object
            Return GetContext(type, True)
        End Function
        Public Overridable Function GetContext(type As Type, checkParentElementContexts As Boolean) As Object
            Dim e As UIElement = Me
            While e IsNot Nothing
                If e.PrimaryContext IsNot Nothing AndAlso type.IsInstanceOfType(e.PrimaryContext) Then Return e.PrimaryContext
                If Not checkParentElementContexts Then Exit While
                e = e.Parent
            End While
            Dim c = Control
            While c IsNot Nothing
                If type.IsInstanceOfType(c) Then Return c
                c = c.Parent
            End While
            Return Nothing
        End Function
        Public Function GetContext() As Object
            Return PrimaryContext
        End Function

        Public Function GetAncestor(type As Type) As UIElement
            Dim e = Parent
            While e IsNot Nothing
                If type.IsInstanceOfType(e) Then Return e
                e = e.Parent
            End While
            Return Nothing
        End Function

        Public Function GetDescendant(type As Type) As UIElement
            For Each c In ChildElements
                If type.IsInstanceOfType(c) Then Return c
                Dim d = c.GetDescendant(type)
                If d IsNot Nothing Then Return d
            Next
            Return Nothing
        End Function
        Public Function GetDescendant(type As Type, context As Object) As UIElement
            For Each c In ChildElements
                If type.IsInstanceOfType(c) AndAlso Object.Equals(c.PrimaryContext, context) Then Return c
                Dim d = c.GetDescendant(type, context)
                If d IsNot Nothing Then Return d
            Next
            Return Nothing
        End Function

        Public Sub Invalidate()
            If Control IsNot Nothing Then Control.Invalidate(Rect)
        End Sub
        ''' <summary>
        ''' The recalcRects argument is ignored here and the call only repaints Rect; in the suite,
        ''' True also makes the element lay out its child elements again.
        ''' </summary>
        Public Sub Invalidate(recalcRects As Boolean)
            Invalidate()
        End Sub
        ''' <summary>
        ''' Draws nothing in this stub, unlike the suite, where Draw paints the element and its
        ''' child elements into the given graphics.
        ''' </summary>
        Public Sub Draw(graphics As Graphics, invalidRectangle As Rectangle, doubleBuffer As Boolean, alphaBlendMode As Integer)
        End Sub

        Protected Overridable Sub InitAppearance(ByRef appearance As AppearanceData, ByRef requestedProps As AppearancePropFlags)
        End Sub
        ''' <summary>
        ''' These hooks have empty bodies and nothing in this stub calls them; in the suite, drawing
        ''' an element calls them to paint its background, image, borders and foreground, and
        ''' PositionChildElements builds its child elements.
        ''' </summary>
        Protected Overridable Sub DrawBackColor(ByRef drawParams As UIElementDrawParams)
        End Sub
        Protected Overridable Sub DrawImageBackground(ByRef drawParams As UIElementDrawParams)
        End Sub
        Protected Overridable Sub DrawBorders(ByRef drawParams As UIElementDrawParams)
        End Sub
        Protected Overridable Sub DrawImage(ByRef drawParams As UIElementDrawParams)
        End Sub
        Protected Overridable Sub DrawForeground(ByRef drawParams As UIElementDrawParams)
        End Sub
        Protected Overridable Sub PositionChildElements()
        End Sub
    End Class

    ''' <summary>A control's root element: the control draws itself, so no element tree is built
    ''' beneath it and a point finds only a child that was added to it.</summary>
    Public MustInherit Class ControlUIElementBase
        Inherits UIElement
        Private ReadOnly _control As Control
        Protected Sub New(control As Control)
            MyBase.New(Nothing)
            _control = control
        End Sub
        Public Overrides ReadOnly Property Control As Control
            Get
                Return _control
            End Get
        End Property
        ''' <summary>
        ''' Looks only at the direct children and returns the first whose Rect holds the point; the
        ''' suite's ElementFromPoint goes down the whole element tree to the deepest element at that
        ''' point.
        ''' </summary>
        Public Overridable Function ElementFromPoint(point As Point) As UIElement
            For Each c In ChildElements
                If c.Rect.Contains(point) Then Return c
            Next
            Return Nothing
        End Function
    End Class

    ''' <summary>An element that acts as a button; no element is created here (no filter is called).</summary>
    Public Class ButtonUIElementBase
        Inherits UIElement
        Public Sub New(parent As UIElement)
            MyBase.New(parent)
        End Sub
        Public Property HotTracking As Boolean
        Public Property IsHotTracked As Boolean
        Public Property ButtonStyle As UIElementButtonStyle
        ''' <summary>
        ''' Nothing in this stub raises ElementClick; in the suite, a click on the button element
        ''' raises it.
        ''' </summary>
        Public Event ElementClick As UIElementEventHandler
    End Class

    Public Class ButtonUIElement
        Inherits ButtonUIElementBase
        Public Sub New(parent As UIElement)
            MyBase.New(parent)
        End Sub
    End Class

    Public Class TextUIElement
        Inherits UIElement
        Public Sub New(parent As UIElement, text As String)
            MyBase.New(parent)
            Me.Text = text
        End Sub
        Public Property Text As String
    End Class

    Public Class ImageUIElement
        Inherits UIElement
        Public Sub New(parent As UIElement, image As Image)
            MyBase.New(parent)
            Me.Image = image
        End Sub
        Public Property Image As Image
    End Class

    Public Class ImageAndTextUIElementEx
        Inherits UIElement
        Public Sub New(parent As UIElement)
            MyBase.New(parent)
        End Sub
    End Class

    Public Class ImageAndTextUIElement
        Inherits UIElement
        Public Sub New(parent As UIElement)
            MyBase.New(parent)
        End Sub
        Public Class ImageAndTextDependentTextUIElement
            Inherits TextUIElement
            Public Sub New(parent As UIElement, text As String)
                MyBase.New(parent, text)
            End Sub
        End Class
    End Class

    ''' <summary>What a draw filter gets: the element, its graphics and its resolved appearance.</summary>
    Public Structure UIElementDrawParams
        Public Property Element As UIElement
        Public Property Graphics As Graphics
        Public AppearanceData As AppearanceData
        Public Property TextRenderingMode As TextRenderingMode

        ''' <summary>
        ''' Every drawing method of this structure has an empty body, so nothing is painted, while
        ''' the suite's draw parameters paint with the element's graphics and resolved appearance.
        ''' </summary>
        Public Sub DrawBackColor(rect As Rectangle)
        End Sub
        Public Sub DrawBackColor(ByRef appearance As AppearanceData, rect As Rectangle, clipRect As Rectangle, drawGradient As Boolean)
        End Sub
        Public Sub DrawBorders(style As UIElementBorderStyle, sides As Border3DSide)
        End Sub
        Public Sub DrawBorders(style As UIElementBorderStyle, sides As Border3DSide, rect As Rectangle)
        End Sub
        Public Sub DrawBorders(style As UIElementBorderStyle, sides As Border3DSide, borderColor As Color, rect As Rectangle, clipRect As Rectangle)
        End Sub
        Public Sub DrawImage(image As Image, rect As Rectangle, scaleImage As Boolean, attributes As Imaging.ImageAttributes)
        End Sub
        Public Sub DrawImageBackground()
        End Sub

        Public Shared ReadOnly Property Office2013RadioButtonGlyphInfo As Object = "Office2013RadioButtonGlyphInfo"
    End Structure

    Public Interface IUIElementDrawFilter
        Function GetPhasesToFilter(ByRef drawParams As UIElementDrawParams) As DrawPhase
        Function DrawElement(drawPhase As DrawPhase, ByRef drawParams As UIElementDrawParams) As Boolean
    End Interface

    Public Interface IUIElementCreationFilter
        Sub AfterCreateChildElements(parent As UIElement)
        Function BeforeCreateChildElements(parent As UIElement) As Boolean
    End Interface

    Public Interface IUIElementTextProvider
    End Interface

End Namespace

Namespace Infragistics.Win.FormattedLinkLabel
    Public Class TextSectionUIElement
        Inherits Infragistics.Win.UIElement
        Public Sub New(parent As Infragistics.Win.UIElement)
            MyBase.New(parent)
        End Sub
    End Class
End Namespace

Namespace Infragistics.Shared
    ''' <summary>Which property of a control part changed, and the change below it.</summary>
    Public Class PropChangeInfo
        Public Sub New(source As Object, propId As [Enum], trigger As PropChangeInfo)
            Me.Source = source
            Me.PropId = propId
            Me.Trigger = trigger
        End Sub
        Public ReadOnly Property Source As Object
        Public ReadOnly Property PropId As [Enum]
        Public ReadOnly Property Trigger As PropChangeInfo
        ''' <summary>This change or the one below it whose property is the given one.</summary>
        Public Function FindPropId(propId As [Enum]) As PropChangeInfo
            Dim p = Me
            While p IsNot Nothing
                If Object.Equals(p.PropId, propId) Then Return p
                p = p.Trigger
            End While
            Return Nothing
        End Function
    End Class
End Namespace

Namespace Infragistics.Win
    ''' <summary>
    ''' The items of an owner (a list, a tab control, a bar, a toolbars manager): an item added is
    ''' given to the owner, one removed is taken from it, and the owner is told of each change.
    ''' </summary>
    Public MustInherit Class OwnedItemsCollection(Of T)
        Inherits System.Collections.ObjectModel.Collection(Of T)

        ''' <summary>Gives the item to the owner (True) or takes it away (False).</summary>
        Protected MustOverride Sub Own(item As T, owned As Boolean)
        ''' <summary>Shows the owner its changed items.</summary>
        Protected MustOverride Sub Changed()

        Protected Overrides Sub InsertItem(index As Integer, item As T)
            MyBase.InsertItem(index, item)
            Own(item, True)
            Changed()
        End Sub
        Protected Overrides Sub RemoveItem(index As Integer)
            Own(Me(index), False)
            MyBase.RemoveItem(index)
            Changed()
        End Sub
        Protected Overrides Sub ClearItems()
            For Each i In Items
                Own(i, False)
            Next
            MyBase.ClearItems()
            Changed()
        End Sub
        Protected Overrides Sub SetItem(index As Integer, item As T)
            Own(Me(index), False)
            MyBase.SetItem(index, item)
            Own(item, True)
            Changed()
        End Sub
    End Class

    ''' <summary>Owned items that are also found by their key (compared as written).</summary>
    Public MustInherit Class KeyedItemsCollection(Of T)
        Inherits OwnedItemsCollection(Of T)

        Protected MustOverride Function KeyOf(item As T) As String

        Default Public Overloads ReadOnly Property Item(key As String) As T
            Get
                For Each i In Items
                    If KeyOf(i) = key Then Return i
                Next
                Throw New KeyNotFoundException("No " & GetType(T).Name & " with key '" & key & "'.")
            End Get
        End Property
        Public Function Exists(key As String) As Boolean
            Return Items.Any(Function(i) KeyOf(i) = key)
        End Function
    End Class
End Namespace
