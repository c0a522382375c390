' Gives the base tab control a fixed look and adds a per-tab count badge and an optional add
' button. The constructor installs a draw filter and a creation filter, and the Layout handler
' reapplies fonts, colors, padding and image size on every layout pass. Many base appearance
' properties are shadowed as read-only and hidden from the designer. Indicator counts, keyed by
' tab key, live in a sorted list: setting one swaps the tab image, and the draw filter reads the
' same list to paint the number over that image. When ShowAddButton is on, the creation filter
' places a button after the tab row, and its click raises AddTab through AddTabClickEvent.
Imports System.ComponentModel
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinTabs
Imports Infragistics.Win.UltraWinTabControl
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.Windows.Forms.VisualStyles

''' <summary>
''' Shared state reaches the nested filters only through the control instance. The filters recover
''' it from each UI element's Control property or context and convert it to ITab, so they expect to
''' be installed on an ITab.
''' </summary>
Public Class ITab

    Inherits ITabControl

    ''' <summary>
    ''' Takes no parameters, so AddTab subscribers learn only that the add button was clicked, not
    ''' where. Nothing in this class adds a tab when the event is raised.
    ''' </summary>
    Public Delegate Sub AddTabEventHandler()

#Region " Private Fields "

    ''' <summary>
    ''' Backing value for DisplayStyle. The Layout handler reads it to choose colors, and the draw
    ''' filter reads it to choose the selected-tab decoration.
    ''' </summary>
    Private iDisplayStyle As TabDisplayStyle = TabDisplayStyle._Default
    ''' <summary>
    ''' Indicator counts keyed by tab key. The setter adds a key only if Tabs.Exists confirms it,
    ''' and nothing in this class removes entries. A zero or negative value stays stored but clears
    ''' the tab image, and the draw filter paints no number for it.
    ''' </summary>
    Private iTabIndicators As New SortedList(Of String, Integer)
    ''' <summary>
    ''' Starts horizontal, but a field initializer does not run the Orientation setter, so
    ''' TabOrientation and text alignment are not pushed to the base until Orientation is assigned.
    ''' </summary>
    Private iOrientation As Orientations = Orientations.horizontal

    ''' <summary>
    ''' Shared style notifier taken from IMDIStyle. WithEvents wires StyleChanged to a repaint, and
    ''' MeDisposed detaches it by setting the field to Nothing.
    ''' </summary>
    Private WithEvents StyleControlEvents As IMDIStyle.StyleControl = IMDIStyle.StyleControlEvents
    ''' <summary>
    ''' Backing value for ShowAddButton. The creation filter reads it each time it rebuilds the tab
    ''' row's children.
    ''' </summary>
    Private iShowAddButton As Boolean = False

#End Region


    Public Sub New()

        ' All painting in WM_PAINT plus optimized double buffering keeps the several custom draw
        ' passes per element from showing as intermediate frames.
        MyBase.SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer, True)
        ' Each control gets its own filter instances. Neither filter holds fields; both read
        ' everything they need from the ITab found through each element.
        MyBase.DrawFilter = New ITabDrawFilter()
        MyBase.CreationFilter = New ITabCreationFilter()
        ' TextOrientation is assigned only here. The shadowed property below exposes it read-only.
        MyBase.TextOrientation = Infragistics.Win.UltraWinTabs.TextOrientation.Horizontal

    End Sub

#Region " Overridden "

    ''' <summary>
    ''' Setting it only invalidates. The draw filter uses the new value at the next paint, while the
    ''' colors chosen in the Layout handler change at the next layout pass.
    ''' </summary>
    Public Property DisplayStyle() As TabDisplayStyle
        Get
            Return Me.iDisplayStyle
        End Get
        Set(ByVal value As TabDisplayStyle)
            Me.iDisplayStyle = value
            Me.Invalidate(False)
        End Set
    End Property
    ''' <summary>
    ''' Default property, so callers can write control("key") = 3. In design mode the getter returns
    ''' 0 and the setter does nothing, so indicators exist only at run time. The getter also returns
    ''' 0 for a key that was never set, and the setter shows a message box when no tab has the key.
    ''' </summary>
    Default Public Property TabIndicator(ByVal Tab As String) As Integer
        Get
            ' If not in design mode ...
            If Not Me.DesignMode Then
                ' And the tab indicator exists ...
                If Me.iTabIndicators.ContainsKey(Tab) Then
                    Return Me.iTabIndicators.Item(Tab)
                Else
                    Return 0
                End If
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Integer)
            ' If not in design mode ...
            If Not Me.DesignMode Then
                ' And the tab exists ...
                If MyBase.Tabs.Exists(Tab) Then
                    ' If the tab already indicated ...
                    If Me.iTabIndicators.ContainsKey(Tab) Then
                        Me.iTabIndicators.Item(Tab) = value
                    Else
                        Me.iTabIndicators.Add(Tab, value)
                    End If
                    ' Switch based on the existence in the tab indicator list and the value ...
                    If Me.iTabIndicators.ContainsKey(Tab) Then
                        ' The image follows the sign of the stored value: 3 shows the numb
                        ' resource image, while 0 or -1 clears it.
                        If Me.iTabIndicators.Item(Tab) > 0 Then
                            ' The image reserves the space behind the badge. The number itself is
                            ' painted over it by the draw filter's text phase, which looks up
                            ' iTabIndicators with the same tab key.
                            MyBase.Tabs(Tab).Appearance.Image = My.Resources.numb
                        Else
                            MyBase.Tabs(Tab).Appearance.Image = Nothing
                        End If
                    Else
                        MyBase.Tabs(Tab).Appearance.Image = Nothing
                    End If
                    ' Invalidate the control ...
                    Me.Invalidate(False)
                Else
                    ' No tab ...
                    MsgBox("Tab " & Tab & " not found.")
                End If
            End If
        End Set
    End Property
    Private Sub ITab_ControlAdded(sender As Object, e As System.Windows.Forms.ControlEventArgs) Handles Me.ControlAdded
    End Sub
    ''' <summary>
    ''' Runs on every layout pass, so any of the values assigned here that a caller changed through
    ''' the base class is set back. New DisplayStyle and Orientation choices take visual effect
    ''' through this handler. Assignments go through MyBase because the same-named properties on
    ''' ITab are shadowed as read-only.
    ''' </summary>
    Private Sub ITab_Layout(ByVal sender As Object, ByVal e As System.Windows.Forms.LayoutEventArgs) Handles Me.Layout

        ' ~~~~~~~~~~
        ' DEFAULTS
        ' ~~~~~~~~~~

        ' Setup the style ...
        MyBase.UseOsThemes = Infragistics.Win.DefaultableBoolean.False
        MyBase.UseAppStyling = False
        MyBase.UseFlatMode = Infragistics.Win.DefaultableBoolean.False
        MyBase.ViewStyle = Infragistics.Win.UltraWinTabControl.ViewStyle.Office2003
        MyBase.Appearance.BackGradientStyle = Infragistics.Win.GradientStyle.None
        ' Setup the font ...
        MyBase.Appearance.FontData.Name = "Calibri"
        ' The tab text font is fixed here. The badge number uses its own 9-point Calibri, built by
        ' the draw filter's GetFont.
        MyBase.Appearance.FontData.SizeInPoints = 10
        MyBase.TextRenderingMode = Infragistics.Win.TextRenderingMode.GDIPlus

        ' Setup the orientation specific details ...
        Select Case Me.Orientation
            ' The 38x16 right-aligned image leaves room for the badge. The draw filter paints the
            ' number in a 34-pixel-wide box that starts 41 pixels left of the button's right edge.
            Case Orientations.horizontal
                ' Setup the tab padding
                MyBase.TabPadding = New Size(10, 8)
                ' Setup the image size ...
                MyBase.ImageSize = New Size(38, 16)
                ' Setup the image alignment within the cell to the right ...
                MyBase.Appearance.ImageHAlign = Infragistics.Win.HAlign.Right
            ' Vertical tabs use a square 16x16 image on the left and a vertical padding of 1,
            ' which gives compact stacked rows.
            Case Orientations.vertical
                ' Setup the tab padding
                MyBase.TabPadding = New Size(10, 1)
                ' Setup the image size ...
                MyBase.ImageSize = New Size(16, 16)
                ' Setup the image alignment within the cell to the left ...
                MyBase.Appearance.ImageHAlign = Infragistics.Win.HAlign.Left

        End Select


        ' Assigned through MyBase because ITab's Style has no setter. The same holds for
        ' InterTabSpacing, TabButtonStyle and the other shadowed properties set below.
        MyBase.Style = UltraTabControlStyle.VisualStudio
        MyBase.InterTabSpacing = 0
        MyBase.TabLayoutStyle = Infragistics.Win.UltraWinTabs.TabLayoutStyle.SingleRowAutoSize
        ' Setup the selected appearance ...
        MyBase.SelectedTabAppearance.FontData.Bold = Infragistics.Win.DefaultableBoolean.False
        MyBase.SelectedTabAppearance.BackColor = IStyle.BaseBackColor
        'Margins
        Me.TabPageMargins.Left = 0
        Me.TabPageMargins.Top = 0
        Me.TabPageMargins.Bottom = 0
        Me.TabPageMargins.Right = 0

        ' Transparent borders on hot-tracked and selected tabs leave the draw filter's own lines
        ' as the visible separators.
        MyBase.HotTrackAppearance.BorderColor = Color.Transparent
        MyBase.HotTrackAppearance.BorderColor2 = Color.Transparent
        MyBase.HotTrackAppearance.BorderColor3DBase = Color.Transparent

        MyBase.SelectedTabAppearance.BorderColor = Color.Transparent
        MyBase.SelectedTabAppearance.BorderColor2 = Color.Transparent
        MyBase.SelectedTabAppearance.BorderColor3DBase = Color.Transparent
        ' Only the two declared styles are handled. Any other value cast to TabDisplayStyle leaves
        ' these colors as they were.
        Select Case Me.DisplayStyle
            Case TabDisplayStyle._Default

                MyBase.Appearance.BackColor = Color.WhiteSmoke
                MyBase.ActiveTabAppearance.BorderColor = Color.WhiteSmoke
                MyBase.ActiveTabAppearance.BorderColor2 = Color.WhiteSmoke
                MyBase.ActiveTabAppearance.BorderColor3DBase = Color.WhiteSmoke
                MyBase.TabHeaderAreaAppearance.BackColor = IStyle.BaseBackColor

                MyBase.Appearance.BorderColor = Color.WhiteSmoke
                MyBase.Appearance.BorderColor2 = Color.WhiteSmoke
                MyBase.Appearance.BorderColor3DBase = Color.WhiteSmoke
                MyBase.TabHeaderAreaAppearance.BackColor = IStyle.BaseBackColor

                ' These assignments come after the WhiteSmoke ones in the same branch and replace
                ' them. The _Default style therefore ends with IStyle.BaseBackColor as back color
                ' and red in all three Appearance border colors.
                MyBase.Appearance.BackColor = IStyle.BaseBackColor
                MyBase.Appearance.BorderColor = Color.Red
                MyBase.Appearance.BorderColor2 = Color.Red
                MyBase.Appearance.BorderColor3DBase = Color.Red

            ' HeaderExtender keeps WhiteSmoke backgrounds and borders. Its look comes from the
            ' 2-pixel underline that the draw filter paints under the selected tab.
            Case TabDisplayStyle.HeaderExtender

                MyBase.Appearance.BackColor = Color.WhiteSmoke
                MyBase.ActiveTabAppearance.BorderColor = Color.WhiteSmoke
                MyBase.ActiveTabAppearance.BorderColor2 = Color.WhiteSmoke
                MyBase.ActiveTabAppearance.BorderColor3DBase = Color.WhiteSmoke
                MyBase.TabHeaderAreaAppearance.BackColor = IStyle.BaseBackColor

                MyBase.Appearance.BorderColor = Color.WhiteSmoke
                MyBase.Appearance.BorderColor2 = Color.WhiteSmoke
                MyBase.Appearance.BorderColor3DBase = Color.WhiteSmoke

        End Select

        ' Setup the button style for the tab button to flat ...
        MyBase.TabButtonStyle = UIElementButtonStyle.FlatBorderless
        MyBase.UseMnemonics = Infragistics.Win.DefaultableBoolean.False

    End Sub

    ''' <summary>
    ''' Shadows hides the base setter on ITab, the attributes keep the property out of the property
    ''' grid and serialization, and the getter returns a fixed value. Code holding the control
    ''' through its base type still reaches the base setter, which is how the Layout handler assigns
    ''' it.
    ''' </summary>
    <Browsable(False)> _
    <EditorBrowsable(EditorBrowsableState.Always)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public Shadows ReadOnly Property Style() As UltraTabControlStyle
        Get
            Return UltraTabControlStyle.VisualStudio
        End Get
    End Property
    ''' <summary>
    ''' Reports FlatBorderless, the same value the Layout handler assigns to the base property.
    ''' </summary>
    <Browsable(False)> _
    <EditorBrowsable(EditorBrowsableState.Always)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public Shadows ReadOnly Property TabButtonStyle() As UIElementButtonStyle
        Get
            Return UIElementButtonStyle.FlatBorderless
        End Get
    End Property
    ''' <summary>
    ''' Returns the live base Appearance object, so callers can still change its members. The Layout
    ''' handler reapplies its font, colors and alignment on the next layout pass.
    ''' </summary>
    <Browsable(False)> _
    <EditorBrowsable(EditorBrowsableState.Always)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public Shadows ReadOnly Property Appearance() As Infragistics.Win.Appearance
        Get
            Return MyBase.Appearance
        End Get
    End Property
    ''' <summary>
    ''' Live base object. The Layout handler sets its Bold to False, its back color to
    ''' IStyle.BaseBackColor and its borders to transparent.
    ''' </summary>
    <Browsable(False)> _
       <EditorBrowsable(EditorBrowsableState.Always)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public Shadows ReadOnly Property SelectedTabAppearance() As Infragistics.Win.Appearance
        Get
            Return MyBase.SelectedTabAppearance
        End Get
    End Property
    <Browsable(False)> _
         <EditorBrowsable(EditorBrowsableState.Always)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public Shadows ReadOnly Property TabPageMargins() As Infragistics.Win.Margins
        Get
            Return MyBase.TabPageMargins
        End Get
    End Property
    ''' <summary>
    ''' Live base object. The Layout handler sets its three border colors to WhiteSmoke for both
    ''' display styles.
    ''' </summary>
    <Browsable(False)> _
         <EditorBrowsable(EditorBrowsableState.Always)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public Shadows ReadOnly Property ActiveTabAppearance() As Infragistics.Win.Appearance
        Get
            Return MyBase.ActiveTabAppearance
        End Get
    End Property
    <Browsable(False)> _
         <EditorBrowsable(EditorBrowsableState.Always)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public Shadows ReadOnly Property ScrollTrackAppearance() As Infragistics.Win.Appearance
        Get
            Return MyBase.ScrollTrackAppearance
        End Get
    End Property
    <Browsable(False)> _
         <EditorBrowsable(EditorBrowsableState.Always)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public Shadows ReadOnly Property ClientAreaAppearance() As Infragistics.Win.Appearance
        Get
            Return MyBase.ClientAreaAppearance
        End Get
    End Property
    <Browsable(False)> _
         <EditorBrowsable(EditorBrowsableState.Always)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public Shadows ReadOnly Property CloseButtonAppearance() As Infragistics.Win.Appearance
        Get
            Return MyBase.CloseButtonAppearance
        End Get
    End Property
    ''' <summary>
    ''' Live base object whose border colors the Layout handler makes transparent on every layout
    ''' pass.
    ''' </summary>
    <Browsable(False)> _
         <EditorBrowsable(EditorBrowsableState.Always)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public Shadows ReadOnly Property HotTrackAppearance() As Infragistics.Win.Appearance
        Get
            Return MyBase.HotTrackAppearance
        End Get
    End Property
    <Browsable(False)> _
         <EditorBrowsable(EditorBrowsableState.Always)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public Shadows ReadOnly Property HotTrackCloseButtonAppearance() As Infragistics.Win.Appearance
        Get
            Return MyBase.HotTrackCloseButtonAppearance
        End Get
    End Property
    <Browsable(False)> _
         <EditorBrowsable(EditorBrowsableState.Always)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public Shadows ReadOnly Property PressedCloseButtonAppearance() As Infragistics.Win.Appearance
        Get
            Return MyBase.PressedCloseButtonAppearance
        End Get
    End Property
    ''' <summary>
    ''' Live base object. Its back color is set to IStyle.BaseBackColor in Layout, and for vertical
    ''' tabs the draw filter overrides it at paint time.
    ''' </summary>
    <Browsable(False)> _
         <EditorBrowsable(EditorBrowsableState.Always)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public Shadows ReadOnly Property TabHeaderAreaAppearance() As Infragistics.Win.Appearance
        Get
            Return MyBase.TabHeaderAreaAppearance
        End Get
    End Property
    <Browsable(False)> _
         <EditorBrowsable(EditorBrowsableState.Always)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public Shadows ReadOnly Property TabListButtonAppearance() As Infragistics.Win.Appearance
        Get
            Return MyBase.TabListButtonAppearance
        End Get
    End Property
    <Browsable(False)> _
         <EditorBrowsable(EditorBrowsableState.Always)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public Shadows ReadOnly Property ScrollButtonAppearance() As Infragistics.Win.Appearance
        Get
            Return MyBase.ScrollButtonAppearance
        End Get
    End Property
    ''' <summary>
    ''' Returns the base value, which Layout sets per orientation: 10x8 for horizontal and 10x1 for
    ''' vertical.
    ''' </summary>
    <Browsable(False)> _
         <EditorBrowsable(EditorBrowsableState.Always)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public Shadows ReadOnly Property TabPadding() As Size
        Get
            Return MyBase.TabPadding
        End Get
    End Property
    <Browsable(False)> _
         <EditorBrowsable(EditorBrowsableState.Always)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public Shadows ReadOnly Property TabSize() As Size
        Get
            Return MyBase.TabSize
        End Get
    End Property
    ''' <summary>
    ''' Reports False, matching the value Layout assigns to the base property. UseMnemonics and
    ''' UseOsThemes below follow the same pattern.
    ''' </summary>
    <Browsable(False)> _
         <EditorBrowsable(EditorBrowsableState.Always)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public Shadows ReadOnly Property UseAppStyling() As Boolean
        Get
            Return False
        End Get
    End Property
    <Browsable(False)> _
         <EditorBrowsable(EditorBrowsableState.Always)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public Shadows ReadOnly Property UseMnemonics() As Boolean
        Get
            Return False
        End Get
    End Property
    <Browsable(False)> _
         <EditorBrowsable(EditorBrowsableState.Always)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public Shadows ReadOnly Property UseOsThemes() As Boolean
        Get
            Return False
        End Get
    End Property
    <Browsable(False)> _
         <EditorBrowsable(EditorBrowsableState.Always)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public Shadows ReadOnly Property ViewStyle() As Infragistics.Win.UltraWinTabControl.ViewStyle
        Get
            Return Infragistics.Win.UltraWinTabControl.ViewStyle.Office2003
        End Get
    End Property
    ''' <summary>
    ''' Unlike its neighbours this property keeps a setter. Layout replaces any value set here on
    ''' the next pass with 38x16 or 16x16, depending on Orientation.
    ''' </summary>
    <Browsable(False)> _
         <EditorBrowsable(EditorBrowsableState.Always)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public Shadows Property ImageSize() As Size
        Get
            Return MyBase.ImageSize
        End Get
        Set(ByVal value As Size)
            MyBase.ImageSize = value
        End Set
    End Property
    ''' <summary>
    ''' Returns a constant 0 converted to DefaultableInteger, matching the base spacing Layout
    ''' assigns.
    ''' </summary>
    <Browsable(False)> _
         <EditorBrowsable(EditorBrowsableState.Always)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public Shadows ReadOnly Property InterTabSpacing() As Infragistics.Win.DefaultableInteger
        Get
            Return 0
        End Get
    End Property
    ''' <summary>
    ''' Returns 0 whatever the base value is. Layout does not assign the base InterRowSpacing.
    ''' </summary>
    <Browsable(False)> _
         <EditorBrowsable(EditorBrowsableState.Always)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public Shadows ReadOnly Property InterRowSpacing() As Infragistics.Win.DefaultableInteger
        Get
            Return 0
        End Get
    End Property
    <Browsable(False)> _
         <EditorBrowsable(EditorBrowsableState.Always)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public Shadows ReadOnly Property TextOrientation() As Infragistics.Win.UltraWinTabs.TextOrientation
        Get
            Return MyBase.TextOrientation
        End Get
    End Property
    ''' <summary>
    ''' Reflects the base value set by the Orientation setter: TopLeft for horizontal and LeftTop
    ''' for vertical.
    ''' </summary>
    <Browsable(False)> _
         <EditorBrowsable(EditorBrowsableState.Always)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public Shadows ReadOnly Property TabOrientation() As Infragistics.Win.UltraWinTabs.TabOrientation
        Get
            Return MyBase.TabOrientation
        End Get
    End Property

#End Region

    ''' <summary>
    ''' Unlike DisplayStyle, the setter pushes tab placement and text alignment straight to the base
    ''' control. Padding and image size follow on the next Layout. The draw filter reads this value
    ''' on every paint to choose between its vertical and horizontal decorations.
    ''' </summary>
    Public Property Orientation() As Orientations
        Get
            Return Me.iOrientation
        End Get
        Set(ByVal value As Orientations)
            Me.iOrientation = value
            Select Case value
                Case Orientations.horizontal
                    ' Horizontal tabs run along the top from the left, with centered text.
                    MyBase.TabOrientation = Infragistics.Win.UltraWinTabs.TabOrientation.TopLeft
                    MyBase.Appearance.TextHAlign = Infragistics.Win.HAlign.Center
                Case Orientations.vertical
                    ' Vertical tabs stack down the left side with left-aligned text, which matches
                    ' the left-aligned image set in Layout.
                    MyBase.TabOrientation = Infragistics.Win.UltraWinTabs.TabOrientation.LeftTop
                    MyBase.Appearance.TextHAlign = Infragistics.Win.HAlign.Left
            End Select
        End Set
    End Property
    Private Sub StyleControlEvents_StyleChanged() Handles StyleControlEvents.StyleChanged
        ' Repaints without invalidating child controls, so the shared background image that the
        ' draw filter reads from IMDIStyle is drawn again.
        Me.Invalidate(False)
    End Sub
    Private Sub MeDisposed() Handles Me.Disposed
        ' Clearing a WithEvents field removes its handlers, so the shared notifier no longer calls
        ' into the disposed control.
        StyleControlEvents = Nothing
    End Sub

    ''' <summary>
    ''' At run time the new value is used when the creation filter next rebuilds the tab row. In
    ''' design mode the setter calls the filter's AfterCreateChildElements directly on the current
    ''' tab row element and then repaints, so the designer shows the change at once.
    ''' </summary>
    Public Property ShowAddButton() As Boolean
        Get
            Return Me.iShowAddButton
        End Get
        Set(ByVal value As Boolean)
            Me.iShowAddButton = value
            If Me.DesignMode Then
                ' GetDescendant returns the first TabRowUIElement under the control's main
                ' element. The filter removes any earlier add button and adds a new one if the
                ' flag is on.
                MyBase.CreationFilter.AfterCreateChildElements(Me.ControlUIElement.GetDescendant(GetType(Infragistics.Win.UltraWinTabs.TabRowUIElement)))
                Me.Invalidate(False)
            End If
        End Set
    End Property

#Region " FILTERS "

#Region " Draw Filter "

    ''' <summary>
    ''' GetPhasesToFilter names the phases wanted for four element types. DrawElement then adjusts
    ''' backgrounds, draws separators and underlines, sets the text rendering hint, and paints badge
    ''' numbers, reading Orientation, DisplayStyle and the indicator list from the owning ITab.
    ''' </summary>
    Public Class ITabDrawFilter
        Implements IUIElementDrawFilter

        ''' <summary>
        ''' The numbers returned are phase masks cast to DrawPhase. DrawElement is called only for
        ''' the phases named here and compares drawPhase against single values, so any phase newly
        ''' handled in DrawElement must also be in the mask for that element type.
        ''' </summary>
        Public Function GetPhasesToFilter(ByRef drawParams As Infragistics.Win.UIElementDrawParams) As Infragistics.Win.DrawPhase Implements Infragistics.Win.IUIElementDrawFilter.GetPhasesToFilter
            If TypeOf (drawParams.Element) Is Infragistics.Win.UltraWinTabs.TabItemButtonUIElement Then
                Return CType(32904, DrawPhase)
            ElseIf TypeOf (drawParams.Element) Is Infragistics.Win.UltraWinTabControl.TabHeaderAreaUIElement Then
                Return CType(136, DrawPhase)
            ElseIf TypeOf (drawParams.Element) Is Infragistics.Win.ImageAndTextUIElementEx Then
                Return CType(2048, DrawPhase)
            ElseIf TypeOf (drawParams.Element) Is Infragistics.Win.ImageAndTextUIElement.ImageAndTextDependentTextUIElement Then
                Return CType(1024, DrawPhase)
            Else
                Return DrawPhase.None
            End If
        End Function
        ''' <summary>
        ''' The background branch returns False so the library goes on painting the background with
        ''' the BackColor just set. Every other path ends at Return True. Any exception raised
        ''' inside is caught and ignored, and the method still returns True.
        ''' </summary>
        Public Function DrawElement(ByVal drawPhase As Infragistics.Win.DrawPhase, ByRef drawParams As Infragistics.Win.UIElementDrawParams) As Boolean Implements Infragistics.Win.IUIElementDrawFilter.DrawElement
            Try

                ' Is this the background phase ? ...
                If drawPhase = CType(8, DrawPhase) Then
                    If TypeOf (drawParams.Element) Is Infragistics.Win.UltraWinTabs.TabItemButtonUIElement Then
                        ' The element's Control is converted to ITab with no type check, so this
                        ' filter depends on being installed on an ITab.
                        Dim theTabControl As ITab = drawParams.Element.Control
                        ' GetContext returns Nothing for a button that has no tab context, which
                        ' the check below handles.
                        Dim theTab As UltraTab = drawParams.Element.GetContext(GetType(UltraTab))
                        If Not theTab Is Nothing Then
                            If theTab.Selected Then
                                ' Only vertical tabs get custom back colors here: grey 215 for the
                                ' selected tab and grey 235 for the others. The 235 matches the
                                ' header area set below, so unselected vertical tabs blend into
                                ' it.
                                If theTabControl.Orientation = Orientations.vertical Then
                                    drawParams.AppearanceData.BackColor = Color.FromArgb(215, 215, 215)
                                End If
                            Else
                                If theTabControl.Orientation = Orientations.vertical Then
                                    drawParams.AppearanceData.BackColor = Color.FromArgb(235, 235, 235)
                                End If
                            End If
                        End If
                    End If
                    If TypeOf (drawParams.Element) Is Infragistics.Win.UltraWinTabControl.TabHeaderAreaUIElement Then
                        Dim theTabControl As ITab = drawParams.Element.Control
                        If theTabControl.Orientation = Orientations.vertical Then
                            drawParams.AppearanceData.BackColor = Color.FromArgb(235, 235, 235)
                        End If
                    End If
                    Return False
                End If

                ' Is this the border phase ? ...
                If drawPhase = CType(128, DrawPhase) Then
                    If TypeOf (drawParams.Element) Is Infragistics.Win.UltraWinTabs.TabItemButtonUIElement Then
                        Dim theTabButtonUIElement As Infragistics.Win.UltraWinTabs.TabItemButtonUIElement = drawParams.Element
                        Dim theTabControl As ITab = theTabButtonUIElement.Control
                        ' The tab is looked up by the tab item's index in the owning control's
                        ' Tabs collection.
                        Dim theTab As UltraTab = theTabControl.Tabs(theTabButtonUIElement.TabItem.Index)
                        If Not theTab Is Nothing Then
                            If theTab.Selected Then
                                Select Case theTabControl.Orientation
                                    Case Orientations.horizontal
                                        ' The separator rectangle is inset 8 pixels at top and
                                        ' bottom. For example, a 30-pixel-high button gets a
                                        ' 14-pixel line starting 8 pixels down.
                                        Dim theBtnRect As New Rectangle(drawParams.Element.Rect.X, drawParams.Element.Rect.Y + 8, _
                                                                        drawParams.Element.Rect.Width, drawParams.Element.Rect.Height - 16)
                                        ' For a selected horizontal tab, every tab after the first
                                        ' gets a left separator and the first tab gets none.
                                        If theTab.Index > 0 Then
                                            drawParams.DrawBorders( _
                                                UIElementBorderStyle.Solid, _
                                                Border3DSide.Left, _
                                                Color.FromArgb(180, 180, 180), _
                                                theBtnRect, theBtnRect)
                                        ElseIf theTab.Index > 1 Then
                                            drawParams.DrawBorders( _
                                                UIElementBorderStyle.Solid, _
                                                Border3DSide.Right, _
                                                Color.FromArgb(180, 180, 180), _
                                                theBtnRect, theBtnRect)
                                        End If

                                    Case Orientations.vertical
                                        ' Vertical separators use the full button rectangle and a
                                        ' lighter grey than the horizontal ones.
                                        Dim theBtnRect As New Rectangle(drawParams.Element.Rect.X, drawParams.Element.Rect.Y, _
                                                                        drawParams.Element.Rect.Width, drawParams.Element.Rect.Height)
                                        If theTab.Index > 0 Then
                                            drawParams.DrawBorders( _
                                                UIElementBorderStyle.Solid, _
                                                Border3DSide.Top, _
                                                Color.FromArgb(210, 210, 210), _
                                                theBtnRect, theBtnRect)
                                        ElseIf theTab.Index > 1 Then
                                            drawParams.DrawBorders( _
                                                UIElementBorderStyle.Solid, _
                                                Border3DSide.Bottom, _
                                                Color.FromArgb(210, 210, 210), _
                                                theBtnRect, theBtnRect)
                                        End If
                                End Select

                                Select Case theTabControl.DisplayStyle
                                    Case ITab.TabDisplayStyle._Default

                                        Select Case theTabControl.Orientation
                                            Case Orientations.horizontal
                                                ' The fill starts 3 pixels above the button's bottom
                                                ' edge. For example, a button at Y=0 with Height 30
                                                ' starts the fill at Y=27, so only its top 3 rows
                                                ' overlap the button itself.
                                                Dim thePenPoint_X1 = drawParams.Element.Rect.X
                                                Dim thePenPoint_Y1 = drawParams.Element.Rect.Y + drawParams.Element.Rect.Height - 3
                                                Dim theBackgroundRectangle As New Rectangle(thePenPoint_X1, thePenPoint_Y1, _
                                                                               drawParams.Element.Rect.Width, drawParams.Element.Rect.Height - 3)

                                                ' TileFlipXY tiles the shared background image with
                                                ' mirroring. The brush and its image are disposed right
                                                ' after the fill.
                                                Using theBackgroundImage As Bitmap = IMDIStyle.ImageBackground, theBackgroundBrush As New TextureBrush(theBackgroundImage, Drawing2D.WrapMode.TileFlipXY)
                                                    drawParams.Graphics.FillRectangle(theBackgroundBrush, theBackgroundRectangle)
                                                End Using

                                            Case Orientations.vertical


                                                Dim thePenRectangle_2 As New Rectangle(drawParams.Element.Rect.X + drawParams.Element.Rect.Width - 2, _
                                                                                       drawParams.Element.Rect.Y, _
                                                                                       2, _
                                                                                       drawParams.Element.Rect.Height)
                                                ' A 1-pixel line on the button's rightmost column
                                                ' marks the selected vertical tab. It runs from one
                                                ' pixel below the top to one pixel past the bottom.
                                                Using thePen2 As New Pen(Color.FromArgb(180, 180, 180), 1)
                                                    drawParams.Graphics.DrawLine(thePen2, _
                                                                                 drawParams.Element.Rect.X + drawParams.Element.Rect.Width - 1, _
                                                                                 drawParams.Element.Rect.Y + 1, _
                                                                                 drawParams.Element.Rect.X + drawParams.Element.Rect.Width - 1, _
                                                                                 drawParams.Element.Rect.Y + drawParams.Element.Rect.Height + 1)
                                                End Using

                                                ' The arrow is placed 15 pixels from the right edge
                                                ' and centered vertically. For example, Height 30
                                                ' gives a Y offset of (30-16)/2 = 7.
                                                Using theArrowImage As Image = My.Resources.IFormNavigator_ArrowActive
                                                    drawParams.DrawImage(theArrowImage, _
                                                                         New Rectangle(drawParams.Element.Rect.X + drawParams.Element.Rect.Width - 15, _
                                                                                       drawParams.Element.Rect.Y + ((drawParams.Element.Rect.Height - 16) / 2), _
                                                                                       16, 16), _
                                                                         False, Nothing)

                                                End Using

                                        End Select
                                    Case ITab.TabDisplayStyle.HeaderExtender
                                        ' HeaderExtender underlines the selected tab with a
                                        ' 2-pixel line centered on Height-3+1, two pixels above
                                        ' the bottom edge.
                                        Using thePen2 As New Pen(Color.FromArgb(180, 180, 180), 2)
                                            Dim thePenPoint_X1 = drawParams.Element.Rect.X
                                            Dim thePenPoint_Y1 = drawParams.Element.Rect.Y + drawParams.Element.Rect.Height - 3
                                            Dim thePenPoint_X2 = drawParams.Element.Rect.X + drawParams.Element.Rect.Width
                                            Dim thePenPoint_Y2 = drawParams.Element.Rect.Y + drawParams.Element.Rect.Height - 3
                                            drawParams.Graphics.DrawLine(thePen2, thePenPoint_X1, _
                                                                         thePenPoint_Y1 + 1, _
                                                                         thePenPoint_X2, _
                                                                         thePenPoint_Y2 + 1)
                                        End Using
                                End Select

                            Else
                                Select Case theTabControl.Orientation
                                    Case Orientations.horizontal
                                        Dim theBtnRect As New Rectangle(drawParams.Element.Rect.X, drawParams.Element.Rect.Y + 8, _
                                                                        drawParams.Element.Rect.Width, drawParams.Element.Rect.Height - 16)
                                        ' Separators between unselected tabs are drawn only while
                                        ' some tab is selected.
                                        If Not theTabControl.SelectedTab Is Nothing Then
                                            If theTab.Index > 0 Then
                                                drawParams.DrawBorders( _
                                                    UIElementBorderStyle.Solid, _
                                                    Border3DSide.Left, _
                                                    Color.FromArgb(180, 180, 180), _
                                                    theBtnRect, theBtnRect)
                                            End If
                                        End If

                                        ' A light 1-pixel line at Height-2+1, one pixel above the
                                        ' bottom edge, continues the header area's baseline under
                                        ' unselected tabs. The selected tab draws its own
                                        ' decoration in place of this line.
                                        Using thePen2 As New Pen(Color.FromArgb(200, 200, 200), 1)
                                            Dim thePenPoint_X1 = drawParams.Element.Rect.X
                                            Dim thePenPoint_Y1 = drawParams.Element.Rect.Y + drawParams.Element.Rect.Height - 2
                                            Dim thePenPoint_X2 = drawParams.Element.Rect.X + drawParams.Element.Rect.Width
                                            Dim thePenPoint_Y2 = drawParams.Element.Rect.Y + drawParams.Element.Rect.Height - 2
                                            drawParams.Graphics.DrawLine(thePen2, thePenPoint_X1, _
                                                                         thePenPoint_Y1 + 1, _
                                                                         thePenPoint_X2, _
                                                                         thePenPoint_Y2 + 1)
                                        End Using
                                    ' Unselected vertical tabs get the same top separator and
                                    ' right-edge line as the selected ones, without the arrow.
                                    Case Orientations.vertical
                                        Dim theBtnRect As New Rectangle(drawParams.Element.Rect.X, drawParams.Element.Rect.Y, _
                                                                        drawParams.Element.Rect.Width, drawParams.Element.Rect.Height)
                                        If Not theTabControl.SelectedTab Is Nothing Then
                                            If theTab.Index > 0 Then
                                                drawParams.DrawBorders( _
                                                    UIElementBorderStyle.Solid, _
                                                    Border3DSide.Top, _
                                                    Color.FromArgb(210, 210, 210), _
                                                    theBtnRect, theBtnRect)
                                            End If
                                        End If

                                        Using thePen2 As New Pen(Color.FromArgb(180, 180, 180), 1)
                                            drawParams.Graphics.DrawLine(thePen2, _
                                                                         drawParams.Element.Rect.X + drawParams.Element.Rect.Width - 1, _
                                                                         drawParams.Element.Rect.Y + 1, _
                                                                         drawParams.Element.Rect.X + drawParams.Element.Rect.Width - 1, _
                                                                         drawParams.Element.Rect.Y + drawParams.Element.Rect.Height + 1)
                                        End Using
                                End Select
                            End If
                        End If

                    End If
                    If TypeOf (drawParams.Element) Is Infragistics.Win.UltraWinTabControl.TabHeaderAreaUIElement Then
                        Dim theElement As Infragistics.Win.UltraWinTabControl.TabHeaderAreaUIElement = drawParams.Element
                        Dim theTabControl As ITab = theElement.Control
                        Select Case theTabControl.Orientation
                            Case Orientations.horizontal
                                ' Uses the same offset as the line under unselected tabs, so the
                                ' header baseline and the tab lines form one continuous row.
                                Using thePen2 As New Pen(Color.FromArgb(200, 200, 200), 1)
                                    Dim thePenPoint_X1 = drawParams.Element.Rect.X
                                    Dim thePenPoint_Y1 = drawParams.Element.Rect.Y + drawParams.Element.Rect.Height - 2
                                    Dim thePenPoint_X2 = drawParams.Element.Rect.X + drawParams.Element.Rect.Width
                                    Dim thePenPoint_Y2 = drawParams.Element.Rect.Y + drawParams.Element.Rect.Height - 2
                                    drawParams.Graphics.DrawLine(thePen2, thePenPoint_X1, _
                                                                 thePenPoint_Y1 + 1, _
                                                                 thePenPoint_X2, _
                                                                 thePenPoint_Y2 + 1)
                                End Using
                            Case Orientations.vertical
                                ' Matches the right-edge line of vertical tabs, so the header and
                                ' the tab column share one divider.
                                Using thePen2 As New Pen(Color.FromArgb(180, 180, 180), 1)
                                    drawParams.Graphics.DrawLine(thePen2, _
                                                                 drawParams.Element.Rect.X + drawParams.Element.Rect.Width - 1, _
                                                                 drawParams.Element.Rect.Y + 1, _
                                                                 drawParams.Element.Rect.X + drawParams.Element.Rect.Width - 1, _
                                                                 drawParams.Element.Rect.Y + drawParams.Element.Rect.Height + 1)
                                End Using
                        End Select
                    End If

                End If

                ' For this element the filter only changes the text rendering hint before the
                ' method returns.
                If ((drawPhase = CType(2048, DrawPhase)) And (TypeOf (drawParams.Element) Is Infragistics.Win.ImageAndTextUIElementEx)) Then
                    ' Switches this Graphics to single-bit, grid-fitted glyphs with no
                    ' anti-aliasing for the text drawn after it.
                    drawParams.Graphics.TextRenderingHint = Drawing.Text.TextRenderingHint.SingleBitPerPixelGridFit

                End If

                If drawPhase = CType(1024, DrawPhase) Then

                    If TypeOf (drawParams.Element) Is Infragistics.Win.ImageAndTextUIElement.ImageAndTextDependentTextUIElement Then

                        ' The text element sits inside a tab button. Its TabItemButtonUIElement
                        ' ancestor supplies both the owning control and the tab index.
                        Dim uiButtonElement As Infragistics.Win.UltraWinTabs.TabItemButtonUIElement = drawParams.Element.GetAncestor(GetType(Infragistics.Win.UltraWinTabs.TabItemButtonUIElement))
                        Dim tabControl As UltraTabControl = uiButtonElement.Control
                        Dim theTab As UltraTab = tabControl.Tabs(uiButtonElement.TabItem.Index)
                        Dim theIndicatorValue As Integer = 0
                        ' iTabIndicators is private to ITab but reachable here because this filter
                        ' is nested in ITab. A tab whose key was never set keeps 0 and gets no
                        ' number.
                        If CType(tabControl, ITab).iTabIndicators.ContainsKey(theTab.Key) Then
                            theIndicatorValue = CType(tabControl, ITab).iTabIndicators.Item(theTab.Key)
                        End If
                        If theIndicatorValue > 0 Then

                            ' The box starts 41 pixels left of the button's right edge and is 34
                            ' wide, covering the right-aligned badge image. For example, a button
                            ' at X=100 with Width 120 gives a box from X=179 to X=213.
                            Dim thePoint_X = uiButtonElement.Rect.X + uiButtonElement.Rect.Width - 41
                            Dim thePoint_Y = 0
                            Dim thePoint As Point = New Point(thePoint_X, thePoint_Y)
                            Using format = New StringFormat
                                format.Alignment = StringAlignment.Center
                                format.LineAlignment = StringAlignment.Center
                                format.Trimming = StringTrimming.None

                                ' The box is the button height plus 2 tall, starting at Y=0, and
                                ' the number is centered in it on both axes.
                                Dim theRectangle = New RectangleF(thePoint, New SizeF(34, uiButtonElement.Rect.Height + 2))
                                Using theFont As Font = GetFont()
                                    ' The Integer is converted implicitly to its decimal text, so
                                    ' a count of 12 is drawn as "12". GetFont creates a new Font
                                    ' on each call, which is why it is disposed right after
                                    ' drawing.
                                    drawParams.Graphics.DrawString(theIndicatorValue, theFont, Brushes.Black, theRectangle, format)
                                End Using
                            End Using
                        End If

                    End If
                End If
            Catch ex As Exception

            End Try

            Return True
        End Function

        Private Function GetFlags() As TextFormatFlags
            Return TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter Or TextFormatFlags.WordEllipsis
        End Function

        ''' <summary>
        ''' Returns a new 9-point regular Calibri font. The caller owns it and must dispose it.
        ''' </summary>
        Private Function GetFont() As Font
            Dim fontStyle As FontStyle = FontStyle.Regular
            Return New Font("Calibri", 9, fontStyle, GraphicsUnit.Point)
        End Function
    End Class

#End Region

#Region " Creation Filter "
    ''' <summary>
    ''' The library calls BeforeCreateChildElements, which lets the default children be built, and
    ''' then AfterCreateChildElements, where the add button is removed and, if ShowAddButton is on,
    ''' added again.
    ''' </summary>
    Private Class ITabCreationFilter
        Implements IUIElementCreationFilter

        ''' <summary>
        ''' The button that AfterCreateChildElements places after the tab row. It draws a grey hover
        ''' box, a left separator line and a centered image, and a click raises AddTab on the owning
        ''' ITab.
        ''' </summary>
        Public Class ITabCustomButton
            Inherits ButtonUIElement

            Public Property Image As Image
            Public Property ImageHotTrack As Image

            Public Sub New(ByVal parent As Infragistics.Win.UIElement)
                MyBase.New(parent)
                Image = Nothing
                ImageHotTrack = Nothing
                ' Both images come from the same Add_10x10 resource, so hovering changes only the
                ' background, not the icon.
                ImageHotTrack = My.Resources.Add_10x10
                Image = My.Resources.Add_10x10
                Me.HotTracking = True
            End Sub
            Public ReadOnly Property SelectableItem() As Boolean
                Get
                    Return True
                End Get
            End Property

            Protected Overrides Sub InitAppearance(ByRef appearance As Infragistics.Win.AppearanceData, ByRef requestedProps As Infragistics.Win.AppearancePropFlags)
                MyBase.InitAppearance(appearance, requestedProps)


            End Sub

            '' Override the DrawBackColor method to draw the background
            '' every time the button is drawn
            Protected Overrides Sub DrawBackColor(ByRef drawParams As Infragistics.Win.UIElementDrawParams)

                If Not Me.IsHotTracked Then

                    ' Set the backcolor to transparent ...
                    drawParams.AppearanceData.BackColor = Color.Transparent
                    '' Call the base class's 'DrawBackColor' function
                    '' to raise the corresponding event and to paint the background with
                    '' the above back color
                    MyBase.DrawBackColor(drawParams)
                Else
                    drawParams.AppearanceData.BackColor = Color.FromArgb(230, 230, 230)
                    drawParams.AppearanceData.BorderColor = Color.FromArgb(180, 180, 180)
                    Dim thePenRectangle_2 As Rectangle = drawParams.Element.Rect
                    ' The hover box is inset 7 pixels horizontally and 6 vertically. For example,
                    ' a 40x30 button gets a 26x18 box starting 7 and 6 pixels in.
                    thePenRectangle_2.Inflate(-7, -6)
                    drawParams.DrawBackColor(thePenRectangle_2)
                    drawParams.DrawBorders(UIElementBorderStyle.Solid, Border3DSide.All, thePenRectangle_2)
                End If

            End Sub
            Protected Overrides Sub DrawBorders(ByRef drawParams As Infragistics.Win.UIElementDrawParams)
                ' The separator runs along the inner left edge at fixed y values: from y=8 to 9
                ' pixels above the inner height. For example, an inner height of 30 gives a line
                ' from y=8 to y=21.
                Dim firstPoint As Point = New Point(Me.RectInsideBorders.X + 1, 8)
                Dim secondPoint As Point = New Point(Me.RectInsideBorders.X + 1, Me.RectInsideBorders.Height - 9)
                Using p As New Pen(Color.FromArgb(185, 185, 185))
                    drawParams.Graphics.DrawLine(p, firstPoint, secondPoint)
                End Using
            End Sub
            Protected Overrides Sub DrawImage(ByRef drawParams As Infragistics.Win.UIElementDrawParams)
                Using imageAttributes = New ImageAttributes

                    Dim location As Point = New Point
                    ' Centering uses the outer Rect size but offsets from RectInsideBorders. The /
                    ' operator yields a Double that is rounded when stored, so (40-10)/2 gives 15,
                    ' and 35/2 = 17.5 becomes 18.
                    location.X = (drawParams.Element.Rect.Width - Me.Image.Width) / 2
                    location.Y = (drawParams.Element.Rect.Height - Me.Image.Height) / 2

                    Dim theRectangle As Rectangle = New Rectangle(Me.RectInsideBorders.X + location.X, Me.RectInsideBorders.Y + location.Y, Me.Image.Size.Width, Me.Image.Size.Height)
                    If Not Me.IsHotTracked Then
                        drawParams.DrawImage(Me.Image, theRectangle, False, imageAttributes)
                    Else
                        drawParams.DrawImage(Me.ImageHotTrack, theRectangle, False, imageAttributes)
                    End If

                End Using
            End Sub

            ''' <summary>
            ''' Finds the owning ITab through the parent element's context. If none is found the
            ''' click does nothing. AddTabClickEvent is Protected but callable here because this
            ''' class is nested in ITab.
            ''' </summary>
            Private Sub CaptionButtonUIElement_ElementClick(sender As Object, e As Infragistics.Win.UIElementEventArgs) Handles Me.ElementClick

                ' Resolve the ITabControl ...
                Dim theITabControl As ITab = Me.Parent.GetContext(GetType(ITab))
                ' If this is a tab ...
                If Not theITabControl Is Nothing Then
                    ' Invoke this ...
                    theITabControl.AddTabClickEvent()
                End If

            End Sub

        End Class
        ''' <summary>
        ''' Identical to ITabCustomButton except that its hover branch fills the grey box without
        ''' drawing a border around it.
        ''' </summary>
        Public Class ITabItemCustomButton
            Inherits ButtonUIElement

            Public Property Image As Image
            Public Property ImageHotTrack As Image

            Public Sub New(ByVal parent As Infragistics.Win.UIElement)
                MyBase.New(parent)
                Image = Nothing
                ImageHotTrack = Nothing
                ImageHotTrack = My.Resources.Add_10x10
                Image = My.Resources.Add_10x10
                Me.HotTracking = True
            End Sub
            Public ReadOnly Property SelectableItem() As Boolean
                Get
                    Return True
                End Get
            End Property

            Protected Overrides Sub InitAppearance(ByRef appearance As Infragistics.Win.AppearanceData, ByRef requestedProps As Infragistics.Win.AppearancePropFlags)
                MyBase.InitAppearance(appearance, requestedProps)


            End Sub

            '' Override the DrawBackColor method to draw the background
            '' every time the button is drawn
            Protected Overrides Sub DrawBackColor(ByRef drawParams As Infragistics.Win.UIElementDrawParams)

                If Not Me.IsHotTracked Then

                    ' Set the backcolor to transparent ...
                    drawParams.AppearanceData.BackColor = Color.Transparent
                    '' Call the base class's 'DrawBackColor' function
                    '' to raise the corresponding event and to paint the background with
                    '' the above back color
                    MyBase.DrawBackColor(drawParams)
                Else
                    drawParams.AppearanceData.BackColor = Color.FromArgb(230, 230, 230)
                    drawParams.AppearanceData.BorderColor = Color.FromArgb(180, 180, 180)
                    Dim thePenRectangle_2 As Rectangle = drawParams.Element.Rect
                    thePenRectangle_2.Inflate(-7, -6)
                    drawParams.DrawBackColor(thePenRectangle_2)
                End If

            End Sub
            Protected Overrides Sub DrawBorders(ByRef drawParams As Infragistics.Win.UIElementDrawParams)
                Dim firstPoint As Point = New Point(Me.RectInsideBorders.X + 1, 8)
                Dim secondPoint As Point = New Point(Me.RectInsideBorders.X + 1, Me.RectInsideBorders.Height - 9)
                Using p As New Pen(Color.FromArgb(185, 185, 185))
                    drawParams.Graphics.DrawLine(p, firstPoint, secondPoint)
                End Using
            End Sub
            Protected Overrides Sub DrawImage(ByRef drawParams As Infragistics.Win.UIElementDrawParams)
                Using imageAttributes = New ImageAttributes

                    Dim location As Point = New Point
                    location.X = (drawParams.Element.Rect.Width - Me.Image.Width) / 2
                    location.Y = (drawParams.Element.Rect.Height - Me.Image.Height) / 2

                    Dim theRectangle As Rectangle = New Rectangle(Me.RectInsideBorders.X + location.X, Me.RectInsideBorders.Y + location.Y, Me.Image.Size.Width, Me.Image.Size.Height)
                    If Not Me.IsHotTracked Then
                        drawParams.DrawImage(Me.Image, theRectangle, False, imageAttributes)
                    Else
                        drawParams.DrawImage(Me.ImageHotTrack, theRectangle, False, imageAttributes)
                    End If

                End Using
            End Sub

            Private Sub CaptionButtonUIElement_ElementClick(sender As Object, e As Infragistics.Win.UIElementEventArgs) Handles Me.ElementClick

                ' Resolve the ITabControl ...
                Dim theITabControl As ITab = Me.Parent.GetContext(GetType(ITab))
                ' If this is a tab ...
                If Not theITabControl Is Nothing Then
                    ' Invoke this ...
                    theITabControl.AddTabClickEvent()
                End If

            End Sub
        End Class
        ''' <summary>
        ''' Runs after the library builds a TabRowUIElement's children, and also when ShowAddButton
        ''' is set in design mode. The button goes into the row's parent rather than the row. Any
        ''' button from an earlier pass is removed first, and at most one is added per pass.
        ''' </summary>
        Public Sub AfterCreateChildElements(parent As Infragistics.Win.UIElement) Implements Infragistics.Win.IUIElementCreationFilter.AfterCreateChildElements
            ' Alter the add children event ...
            If TypeOf (parent) Is Infragistics.Win.UltraWinTabs.TabRowUIElement Then
                Dim theITabControl As ITab = parent.GetContext(GetType(ITab))
                ' Remove the button of an earlier rebuild ...
                For Each theChild As Infragistics.Win.UIElement In parent.Parent.ChildElements
                    ' If the element is a button ...
                    If TypeOf (theChild) Is ITabCustomButton Then
                        ' Leaving the loop right after Remove stops enumeration of a collection
                        ' that has just changed.
                        parent.Parent.ChildElements.Remove(theChild)
                        theChild.Dispose()
                        Exit For
                    End If
                Next
                If theITabControl.ShowAddButton Then
                    ' The button's X is the sum of the widths of the row's children. For example,
                    ' tabs of 80, 95 and 70 pixels put the 40-pixel button at X=245.
                    Dim theWidth As Integer = 0
                    For Each theUIElement As Infragistics.Win.UIElement In parent.ChildElements
                        theWidth = theWidth + theUIElement.Rect.Width
                    Next
                    ' If the new width is bigger then the rectangle ...
                    If theWidth + 40 > parent.Parent.Rect.Width Then
                        theWidth = parent.Parent.Rect.Width - 40
                        Dim theRectangle As Rectangle = parent.Rect
                        theRectangle.Width = theWidth
                        parent.Rect = theRectangle
                    End If
                    Dim theButtonRectangle As Rectangle = New Rectangle(theWidth, 0, 40, parent.Rect.Height)
                    ' The button is built with the row as its parent element, which the click
                    ' handler uses to find the ITab, but it is added to the row parent's children
                    ' so it sits beside the row.
                    Dim theCustomButton As ITabCustomButton = New ITabCustomButton(parent)
                    theCustomButton.Rect = theButtonRectangle
                    theCustomButton.HotTracking = True

                    ' Add the son ...
                    parent.Parent.ChildElements.Add(theCustomButton)
                End If
            End If
        End Sub
        ''' <summary>
        ''' Both branches return False, so the library creates the default children each time and
        ''' then calls AfterCreateChildElements.
        ''' </summary>
        Public Function BeforeCreateChildElements(parent As Infragistics.Win.UIElement) As Boolean Implements Infragistics.Win.IUIElementCreationFilter.BeforeCreateChildElements
            If TypeOf (parent) Is Infragistics.Win.UltraWinTabs.TabRowUIElement Then

                Return False

            Else

                ' Return the default flags ...
                Return False

            End If
        End Function
    End Class

#End Region


#End Region


#Region " Content Loading Events "

    ''' <summary>
    ''' Raised only from the add button's click, synchronously inside the element's click handling.
    ''' </summary>
    Public Event AddTab As AddTabEventHandler

    ''' <summary>
    ''' Protected, so outside code cannot raise AddTab. The nested button classes reach it because
    ''' nested types can use their container's members.
    ''' </summary>
    Protected Sub AddTabClickEvent()
        RaiseEvent AddTab()
    End Sub
#End Region

    ''' <summary>
    ''' Every Select Case on orientation in this class handles exactly these two values. Any other
    ''' value cast to Orientations skips all orientation-specific settings and decorations.
    ''' </summary>
    Public Enum Orientations As Integer
        horizontal = 0
        vertical = 1
    End Enum

    ''' <summary>
    ''' Numbering starts at 1, so a zero-valued TabDisplayStyle matches no member. That is why
    ''' iDisplayStyle is initialized to _Default explicitly.
    ''' </summary>
    Public Enum TabDisplayStyle As Integer
        _Default = 1
        HeaderExtender = 2
    End Enum

End Class
