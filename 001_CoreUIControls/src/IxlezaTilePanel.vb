' Builds a tile panel whose tile headers carry a custom row of up to seven image buttons in place
' of the built-in header buttons, plus a coloured bar and a self-drawn caption. The constructor
' installs two filters. TileCreationFilter rebuilds each header's child elements, adding one
' CaptionButtonUIElement per enabled Show* flag and recording a slot count in the tile's
' VisibleButtons. TileDrawFilter paints the bar, the caption text narrowed by ReserverButtonSpace,
' and the button images. A click on a caption button is routed by its Key to a panel event
' carrying the tile, then to the matching argument-less tile event, and tile moving is switched
' off while the pointer rests on such a button.
Imports Infragistics.Win
Imports Infragistics.Win.Misc
Imports Infragistics.Win.UltraWinMaskedEdit
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinEditors

''' <summary>
''' Subclass of UltraTilePanel; the custom header behaviour comes from the two filters set in the
''' constructor and from the mouse handlers further down.
''' </summary>
Public Class IxlezaTilePanel
    Inherits Infragistics.Win.Misc.UltraTilePanel

#Region " Definice IxlezaTileButtonKeys "

    ''' <summary>
    ''' Adds through the shadowed Tiles property, which returns the base collection, so callers can
    ''' still add tiles although Tiles is hidden from the designer.
    ''' </summary>
    Public Sub AddTile(Tile As IxlezaTilePanel.IxlezaTile)
        Me.Tiles.Add(Tile)
    End Sub
    ''' <summary>
    ''' Tile type the filters work with: both look up an IxlezaTile in an element's context and read
    ''' its Show* flags, PanelColor, Caption and VisibleButtons from it.
    ''' </summary>
    Public Class IxlezaTile
        Inherits Infragistics.Win.Misc.UltraTile
        Public Sub New(Caption As String)
            MyBase.New(Caption)
        End Sub
        Public Sub New()
        End Sub
        ''' <summary>
        ''' Set to the clicked element by the Close click handler just before the close events fire,
        ''' so handlers can reach the button; stays Nothing until the first close click.
        ''' </summary>
        Public Property CloseButton As Infragistics.Win.ButtonUIElement = Nothing
        ''' <summary>
        ''' Set to the clicked element by the Refresh click handler just before the refresh events
        ''' fire; Nothing until the first refresh click.
        ''' </summary>
        Public Property RefreshButton As Infragistics.Win.ButtonUIElement = Nothing


        ''' <summary>
        ''' Colour of the 5-pixel vertical bar TileDrawFilter draws at the left edge of the caption.
        ''' </summary>
        Private _PanelColor As Color = Color.RoyalBlue
        Public Property PanelColor As Color
            Get
                Return Me._PanelColor
            End Get
            Set(value As Color)
                Me._PanelColor = value
            End Set
        End Property

        ''' <summary>
        ''' Each Show* flag is read by TileCreationFilter whenever the header's child elements are
        ''' rebuilt; the setters only store the value and do not request a rebuild themselves.
        ''' </summary>
        Private _ShowCloseButton As Boolean = True
        Public Property ShowCloseButton As Boolean
            Get
                Return Me._ShowCloseButton
            End Get
            Set(value As Boolean)
                Me._ShowCloseButton = value
            End Set
        End Property

        ''' <summary>
        ''' Maximize is the only button added even while another tile is large; its image switches
        ''' to the minimize icon while this tile is large.
        ''' </summary>
        Private _ShowMaxButton As Boolean = True
        Public Property ShowMaxButton As Boolean
            Get
                Return Me._ShowMaxButton
            End Get
            Set(value As Boolean)
                Me._ShowMaxButton = value
            End Set
        End Property

        Private _ShowConfigureButton As Boolean = True
        Public Property ShowConfigureButton As Boolean
            Get
                Return Me._ShowConfigureButton
            End Get
            Set(value As Boolean)
                Me._ShowConfigureButton = value
            End Set
        End Property

        Private _ShowRefreshButton As Boolean = True
        Public Property ShowRefreshButton As Boolean
            Get
                Return Me._ShowRefreshButton
            End Get
            Set(value As Boolean)
                Me._ShowRefreshButton = value
            End Set
        End Property

        ''' <summary>
        ''' Export, print and menu start hidden, while close, maximize, configure and refresh start
        ''' visible.
        ''' </summary>
        Private _ShowExportButton As Boolean = False
        Public Property ShowExportButton As Boolean
            Get
                Return Me._ShowExportButton
            End Get
            Set(value As Boolean)
                Me._ShowExportButton = value
            End Set
        End Property

        Private _ShowPrintButton As Boolean = False
        Public Property ShowPrintButton As Boolean
            Get
                Return Me._ShowPrintButton
            End Get
            Set(value As Boolean)
                Me._ShowPrintButton = value
            End Set
        End Property

        Private _ShowMenuButton As Boolean = False
        Public Property ShowMenuButton As Boolean
            Get
                Return Me._ShowMenuButton
            End Get
            Set(value As Boolean)
                Me._ShowMenuButton = value
            End Set
        End Property

        ''' <summary>
        ''' Written by TileCreationFilter with its slot counter after the last button, which is one
        ''' more than the number of buttons it added; zero until the first header build.
        ''' </summary>
        Friend VisibleButtons As Integer = 0
        ''' <summary>
        ''' Width in pixels taken off the caption text rectangle so the text stops before the
        ''' buttons. Example: close, maximize, configure and refresh shown gives VisibleButtons 5,
        ''' so 5*26-55 = 75. With no buttons VisibleButtons is 1 and the result is -29, which widens
        ''' the text rectangle; before any header build it is -55.
        ''' </summary>
        Public ReadOnly Property ReserverButtonSpace As Integer
            Get
                Return (VisibleButtons * 26) - 55
            End Get
        End Property


#Region " Definice událostí CaptionButtons "
        ''' <summary>
        ''' Tile-level events carry no arguments; CaptionButtonUIElement's click handler fires each
        ''' one right after the matching panel-level event.
        ''' </summary>
        Public Event OnCloseClick()
        Friend Sub RaiseOnCloseClick()
            RaiseEvent OnCloseClick()
        End Sub

        Public Event OnMaximizeClick()
        Friend Sub RaiseOnMaximizeClick()
            RaiseEvent OnMaximizeClick()
        End Sub

        Public Event OnConfigureClick()
        Friend Sub RaiseOnConfigureClick()
            RaiseEvent OnConfigureClick()
        End Sub

        Public Event OnRefreshClick()
        Friend Sub RaiseOnRefreshClick()
            RaiseEvent OnRefreshClick()
        End Sub

        Public Event OnExportClick()
        Friend Sub RaiseOnExportClick()
            RaiseEvent OnExportClick()
        End Sub

        Public Event OnPrintClick()
        Friend Sub RaiseOnPrintClick()
            RaiseEvent OnPrintClick()
        End Sub

        Public Event OnMenuClick()
        Friend Sub RaiseOnMenuClick()
            RaiseEvent OnMenuClick()
        End Sub

#End Region

    End Class

#End Region

#Region " Použitá třída TileDrawFilter "


    ''' <summary>
    ''' Draw filter installed by the constructor; it paints the tile caption itself and replaces the
    ''' look of caption buttons and of text elements.
    ''' </summary>
    Public Class TileDrawFilter
        Implements Infragistics.Win.IUIElementDrawFilter

        ''' <summary>
        ''' Tells the control which draw phases to route to DrawElement for each element type;
        ''' returning 0 leaves every other element to default drawing. CaptionButtonUIElement
        ''' derives from ButtonUIElement, so it receives the full phase set of that branch.
        ''' </summary>
        Public Function GetPhasesToFilter(ByRef drawParams As Infragistics.Win.UIElementDrawParams) As Infragistics.Win.DrawPhase Implements Infragistics.Win.IUIElementDrawFilter.GetPhasesToFilter
            If TypeOf drawParams.Element Is Infragistics.Win.Misc.TileCaptionUIElement Then
                Return Infragistics.Win.DrawPhase.AfterDrawImageBackground Or Infragistics.Win.DrawPhase.BeforeDrawForeground
            ElseIf TypeOf drawParams.Element Is Infragistics.Win.FormattedLinkLabel.TextSectionUIElement Then
                Return DrawPhase.BeforeDrawForeground
            ElseIf TypeOf drawParams.Element Is Infragistics.Win.ButtonUIElement Then
                Return Infragistics.Win.DrawPhase.BeforeDrawElement Or
                       Infragistics.Win.DrawPhase.BeforeDrawBackColor Or
                       Infragistics.Win.DrawPhase.BeforeDrawImageBackground Or
                       Infragistics.Win.DrawPhase.BeforeDrawBorders Or
                       Infragistics.Win.DrawPhase.BeforeDrawTheme Or
                       Infragistics.Win.DrawPhase.BeforeDrawImage Or
                       Infragistics.Win.DrawPhase.BeforeDrawForeground Or
                       Infragistics.Win.DrawPhase.AfterDrawElement
            ElseIf TypeOf drawParams.Element Is Infragistics.Win.TextUIElement Then

                Return Infragistics.Win.DrawPhase.BeforeDrawElement Or
                       Infragistics.Win.DrawPhase.BeforeDrawBackColor Or
                       Infragistics.Win.DrawPhase.BeforeDrawImageBackground Or
                       Infragistics.Win.DrawPhase.BeforeDrawBorders Or
                       Infragistics.Win.DrawPhase.BeforeDrawTheme Or
                       Infragistics.Win.DrawPhase.BeforeDrawImage Or
                       Infragistics.Win.DrawPhase.BeforeDrawForeground Or
                       Infragistics.Win.DrawPhase.AfterDrawElement
            Else
                Return 0
            End If

        End Function


        ''' <summary>
        ''' For Before* phases, True tells the control the phase is handled and skips its own
        ''' drawing, while False lets default drawing go ahead. Elements and phases not matched
        ''' below, and any exception raised while drawing, end at the final Return True.
        ''' </summary>
        Public Function DrawElement(drawPhase As Infragistics.Win.DrawPhase, ByRef drawParams As Infragistics.Win.UIElementDrawParams) As Boolean Implements Infragistics.Win.IUIElementDrawFilter.DrawElement
            Try
                ' Looked up from the parent element's context; the caption branches below read
                ' PanelColor, ReserverButtonSpace and Caption from it.
                Dim tile As IxlezaTile = drawParams.Element.Parent.GetContext(GetType(IxlezaTile))

                If drawPhase = Infragistics.Win.DrawPhase.AfterDrawImageBackground And
                   TypeOf drawParams.Element Is Infragistics.Win.Misc.TileCaptionUIElement Then

                    drawParams.Graphics.TextRenderingHint = Drawing.Text.TextRenderingHint.SingleBitPerPixelGridFit
                    Using pen As New Pen(tile.PanelColor, 5)
                        drawParams.Graphics.DrawLine(pen,
                                        drawParams.Element.Rect.X + 2,
                                        drawParams.Element.Rect.Y,
                                        drawParams.Element.Rect.X + 2,
                                        drawParams.Element.Rect.Y + drawParams.Element.Rect.Height)
                    End Using
                End If

                ' Phase value 2048 on the caption: draws the caption text here, then falls through
                ' to the final Return True so the control skips its own drawing for this phase.
                If drawPhase = 2048 And
                   TypeOf drawParams.Element Is Infragistics.Win.Misc.TileCaptionUIElement Then

                    Using stringF As StringFormat = New StringFormat(), br As Brush = New SolidBrush(Color.Black)
                        stringF.Alignment = Drawing.StringAlignment.Near
                        stringF.LineAlignment = Drawing.StringAlignment.Center
                        stringF.Trimming = Drawing.StringTrimming.Character
                        stringF.FormatFlags = StringFormatFlags.NoWrap
                        ' The text box starts 10 pixels in to clear the colour bar and is narrowed
                        ' by ReserverButtonSpace. Example: a 300-pixel caption with four buttons
                        ' gives 300-10-75 = 215 pixels; NoWrap with character trimming cuts longer
                        ' captions at that width.
                        Dim capdis As Rectangle = New Rectangle(drawParams.Element.Rect.X + 10,
                                                                drawParams.Element.Rect.Y,
                                                                drawParams.Element.Rect.Width - 10 - tile.ReserverButtonSpace,
                                                                drawParams.Element.Rect.Height)

                        ' Switches to ClearType for the caption text, after the single-bit hint
                        ' used while drawing the bar.
                        drawParams.Graphics.TextRenderingHint = Drawing.Text.TextRenderingHint.ClearTypeGridFit
                        drawParams.Graphics.SmoothingMode = Drawing.Drawing2D.SmoothingMode.HighQuality

                        Using f As Font = GetFont()
                            drawParams.Graphics.DrawString(tile.Caption, f, br, capdis, stringF)
                        End Using
                    End Using
                End If

                ' The same phase on a formatted text section is reported as handled, so nothing is
                ' drawn for it.
                If drawPhase = 2048 And
                   TypeOf drawParams.Element Is Infragistics.Win.FormattedLinkLabel.TextSectionUIElement Then

                    Return True

                End If

                'Nastavení vzhledu pro vlastní button
                If TypeOf drawParams.Element Is CaptionButtonUIElement Then
                    ' Caption buttons: background image, theme and foreground are suppressed,
                    ' element, border and back colour drawing stay default, and the image is drawn
                    ' here instead.
                    Select Case drawPhase
                        Case Infragistics.Win.DrawPhase.BeforeDrawImageBackground
                            Return True
                        Case Infragistics.Win.DrawPhase.BeforeDrawTheme
                            Return True
                        Case Infragistics.Win.DrawPhase.BeforeDrawElement
                            Return False
                        Case Infragistics.Win.DrawPhase.AfterDrawElement
                            Return False
                        Case Infragistics.Win.DrawPhase.BeforeDrawForeground
                            Return True
                        Case Infragistics.Win.DrawPhase.BeforeDrawImage
                            ' Uses the hot-track image while the pointer is over the button and
                            ' the plain image otherwise, shifting it 1 pixel right and down while
                            ' pressed to give a pushed look.
                            Using imgAttr As New Drawing.Imaging.ImageAttributes()
                                Dim btnElement As CaptionButtonUIElement = CType(drawParams.Element, CaptionButtonUIElement)
                                If btnElement.IsMouseOver Then
                                    If btnElement.IsPressed = True Then
                                        drawParams.DrawImage(btnElement.ImageHotTrack, CalculateImageRect(drawParams.Element.RectInsideBorders, btnElement.ImageHotTrack, 1), False, imgAttr)
                                    Else
                                        drawParams.DrawImage(btnElement.ImageHotTrack, CalculateImageRect(drawParams.Element.RectInsideBorders, btnElement.ImageHotTrack, 0), False, imgAttr)
                                    End If
                                Else
                                    If btnElement.IsPressed = True Then
                                        drawParams.DrawImage(btnElement.Image, CalculateImageRect(drawParams.Element.RectInsideBorders, btnElement.Image, 1), False, imgAttr)
                                    Else
                                        drawParams.DrawImage(btnElement.Image, CalculateImageRect(drawParams.Element.RectInsideBorders, btnElement.Image, 0), False, imgAttr)
                                    End If
                                End If
                            End Using
                            ' True stops the control from drawing its own image over the one just
                            ' drawn.
                            Return True
                        Case Infragistics.Win.DrawPhase.BeforeDrawBorders
                            Return False
                        Case Infragistics.Win.DrawPhase.BeforeDrawBackColor
                            Return False
                    End Select

                End If


                'Nastavení vzhledu pro text v buttons
                If TypeOf drawParams.Element Is Infragistics.Win.TextUIElement Then
                    ' Text elements: only the foreground is suppressed, so their text is not drawn
                    ' while the rest of the element paints normally.
                    Select Case drawPhase
                        Case Infragistics.Win.DrawPhase.BeforeDrawImageBackground
                            Return False
                        Case Infragistics.Win.DrawPhase.BeforeDrawTheme
                            Return False
                        Case Infragistics.Win.DrawPhase.BeforeDrawElement
                            Return False
                        Case Infragistics.Win.DrawPhase.AfterDrawElement
                            Return False
                        Case Infragistics.Win.DrawPhase.BeforeDrawForeground
                            Return True
                        Case Infragistics.Win.DrawPhase.BeforeDrawImage

                            Return False
                        Case Infragistics.Win.DrawPhase.BeforeDrawBorders
                            Return False
                        Case Infragistics.Win.DrawPhase.BeforeDrawBackColor
                            Return False
                    End Select
                End If


            Catch ex As Exception

            End Try


            ' Reached by elements and phases not handled above, and after any exception in the Try
            ' block.
            Return True
        End Function


#Region " Private Procedury Metody Vlastnosti "


        ''' <summary>
        ''' Centres Img in rect and shifts both coordinates by Offset. Example: a 26x26 rect at
        ''' (0,0) with a 16x16 image gives (5,5) at Offset 0 and (6,6) at Offset 1. The divisions
        ''' are floating point and are converted to Integer on assignment, so an odd difference gets
        ''' rounded.
        ''' </summary>
        Private Function CalculateImageRect(rect As Rectangle, Img As Drawing.Image, Offset As Integer) As Rectangle
            Dim iRect As Rectangle = New Rectangle(rect.Left + (rect.Width - Img.Width) / 2 + Offset, _
                                               rect.Top + (rect.Height - Img.Height) / 2 + Offset, Img.Width, Img.Height)
            Return iRect
        End Function
        ''' <summary>
        ''' Returns a new 10-point regular Arial font on each call; the caller owns it and disposes
        ''' it through Using.
        ''' </summary>
        Private Function GetFont() As Font
            Dim acf As FontStyle = FontStyle.Regular
            Dim f As New Font("Arial", 10, acf, GraphicsUnit.Point)
            Return f
        End Function
#End Region
    End Class

#End Region

#Region " Použitá třída TileCreationFilter "

    ''' <summary>
    ''' Creation filter that replaces the header's built-in buttons: BeforeCreateChildElements
    ''' blocks the originals and AfterCreateChildElements adds the custom ones each time the
    ''' header's children are rebuilt.
    ''' </summary>
    Private Class TileCreationFilter
        Implements Infragistics.Win.IUIElementCreationFilter

        ' Each My.Resources access returns a new Bitmap, so the images are loaded once and
        ' shared by every header rebuild.
        Private Shared ReadOnly ImgClose As Drawing.Image = My.Resources.S_cross
        Private Shared ReadOnly ImgCloseHot As Drawing.Image = My.Resources.S_cross_red
        Private Shared ReadOnly ImgMin As Drawing.Image = My.Resources.Toolbar_Minimize_16_grey_A
        Private Shared ReadOnly ImgMinHot As Drawing.Image = My.Resources.Toolbar_Minimize_16_blue2_A
        Private Shared ReadOnly ImgMax As Drawing.Image = My.Resources.Toolbar_Maximize_16_grey_A
        Private Shared ReadOnly ImgMaxHot As Drawing.Image = My.Resources.Toolbar_Maximize_16_blue2_A
        Private Shared ReadOnly ImgConfigure As Drawing.Image = My.Resources.Toolbar_Configure_16_grey
        Private Shared ReadOnly ImgConfigureHot As Drawing.Image = My.Resources.Toolbar_Configure_16_blue2
        Private Shared ReadOnly ImgRefresh As Drawing.Image = My.Resources.Toolbar_Refresh_16_grey_C
        Private Shared ReadOnly ImgRefreshHot As Drawing.Image = My.Resources.Toolbar_Refresh_16_blue2_C
        Private Shared ReadOnly ImgExport As Drawing.Image = My.Resources.Toolbar_Save_16_grey
        Private Shared ReadOnly ImgExportHot As Drawing.Image = My.Resources.Toolbar_Save_16_blue2
        Private Shared ReadOnly ImgPrint As Drawing.Image = My.Resources.Toolbar_Print_16_grey
        Private Shared ReadOnly ImgPrintHot As Drawing.Image = My.Resources.Toolbar_Print_16_blue2
        Private Shared ReadOnly ImgMenu As Drawing.Image = My.Resources.iko_hlavni_menu
        Private Shared ReadOnly ImgMenuHot As Drawing.Image = My.Resources.iko_hlavni_menu_blue2


        ''' <summary>
        ''' Lays buttons out right to left in 26x26 slots along the header top, with cSpace as the
        ''' 1-based slot index. Example: a 300-pixel-wide header puts close at x 274, maximize at
        ''' 248 and configure at 222. Every button except maximize is added only when this tile is
        ''' large or no tile in the panel is large, so while another tile is large, normal tiles
        ''' show only maximize. The order of the If blocks fixes the order of the buttons.
        ''' </summary>
        Public Sub AfterCreateChildElements(parent As Infragistics.Win.UIElement) Implements Infragistics.Win.IUIElementCreationFilter.AfterCreateChildElements

            If TypeOf (parent) Is Infragistics.Win.Misc.TileHeaderUIElement Then
                Dim tilePanel As IxlezaTilePanel = parent.GetContext(GetType(IxlezaTilePanel))
                Dim Tile As IxlezaTile = parent.GetContext(GetType(IxlezaTile))

                Dim R As Rectangle
                Dim cSpace As Integer = 1


                Dim cb As CaptionButtonUIElement

                If Tile.ShowCloseButton And (Tile.State = TileState.Large Or tilePanel.LargeTiles.Count = 0) Then
                    cb = New CaptionButtonUIElement(parent, ImgClose, ImgCloseHot, "Close")
                    cb.HotTracking = True
                    R = parent.RectInsideBorders
                    R.Width = 26
                    R.Height = 26
                    R.Location = New Drawing.Point(parent.RectInsideBorders.Width - (26 * cSpace), 0)
                    cSpace += 1
                    cb.Rect = R
                    parent.ChildElements.Add(cb)
                End If


                If Tile.ShowMaxButton Then
                    If Tile.State = TileState.Large Then
                        ' Both images share the Key "Maximize"; the click handler toggles between
                        ' Large and Normal, and the next header rebuild picks the matching icon.
                        cb = New CaptionButtonUIElement(parent, ImgMin, ImgMinHot, "Maximize")
                    Else
                        cb = New CaptionButtonUIElement(parent, ImgMax, ImgMaxHot, "Maximize")
                    End If
                    R = parent.RectInsideBorders
                    R.Width = 26
                    R.Height = 26
                    R.Location = New Drawing.Point(parent.RectInsideBorders.Width - (26 * cSpace), 0)
                    cSpace += 1
                    cb.Rect = R
                    parent.ChildElements.Add(cb)
                End If

                If Tile.ShowConfigureButton And (Tile.State = TileState.Large Or tilePanel.LargeTiles.Count = 0) Then
                    cb = New CaptionButtonUIElement(parent, ImgConfigure, ImgConfigureHot, "Configure")
                    R = parent.RectInsideBorders
                    R.Width = 26
                    R.Height = 26
                    R.Location = New Drawing.Point(parent.RectInsideBorders.Width - (26 * cSpace), 0)
                    cSpace += 1
                    cb.Rect = R
                    parent.ChildElements.Add(cb)
                End If


                If Tile.ShowRefreshButton And (Tile.State = TileState.Large Or tilePanel.LargeTiles.Count = 0) Then
                    cb = New CaptionButtonUIElement(parent, ImgRefresh, ImgRefreshHot, "Refresh")
                    R = parent.RectInsideBorders
                    R.Width = 26
                    R.Height = 26
                    R.Location = New Drawing.Point(parent.RectInsideBorders.Width - (26 * cSpace), 0)
                    cSpace += 1
                    cb.Rect = R
                    parent.ChildElements.Add(cb)
                End If

                If Tile.ShowExportButton And (Tile.State = TileState.Large Or tilePanel.LargeTiles.Count = 0) Then
                    cb = New CaptionButtonUIElement(parent, ImgExport, ImgExportHot, "Export")
                    R = parent.RectInsideBorders
                    R.Width = 26
                    R.Height = 26
                    R.Location = New Drawing.Point(parent.RectInsideBorders.Width - (26 * cSpace), 0)
                    cSpace += 1
                    cb.Rect = R
                    parent.ChildElements.Add(cb)
                End If

                If Tile.ShowPrintButton And (Tile.State = TileState.Large Or tilePanel.LargeTiles.Count = 0) Then
                    cb = New CaptionButtonUIElement(parent, ImgPrint, ImgPrintHot, "Print")
                    R = parent.RectInsideBorders
                    R.Width = 26
                    R.Height = 26
                    R.Location = New Drawing.Point(parent.RectInsideBorders.Width - (26 * cSpace), 0)
                    cSpace += 1
                    cb.Rect = R
                    parent.ChildElements.Add(cb)
                End If

                If Tile.ShowMenuButton And (Tile.State = TileState.Large Or tilePanel.LargeTiles.Count = 0) Then
                    cb = New CaptionButtonUIElement(parent, ImgMenu, ImgMenuHot, "Menu")
                    R = parent.RectInsideBorders
                    R.Width = 26
                    R.Height = 26
                    R.Location = New Drawing.Point(parent.RectInsideBorders.Width - (26 * cSpace), 0)
                    cSpace += 1
                    cb.Rect = R
                    parent.ChildElements.Add(cb)
                End If
                ' Stores the next free slot index, one more than the buttons added, which
                ' ReserverButtonSpace turns into the caption's reserved width.
                Tile.VisibleButtons = cSpace
            End If
        End Sub

        Public Function BeforeCreateChildElements(parent As Infragistics.Win.UIElement) As Boolean Implements Infragistics.Win.IUIElementCreationFilter.BeforeCreateChildElements
            If TypeOf (parent) Is TileHeaderButtonUIElement Then
                Return True ' Flag to not create the original caption button   
            End If
            ' Every other element builds its children normally.
            Return False
        End Function
    End Class

#End Region

#Region " Vytvoření Vlastností pro řízení Tiles "


    ''' <summary>
    ''' These shadowed properties hide the base members from the property grid and from designer
    ''' serialization, while reads and writes still pass through to the base.
    ''' </summary>
    <System.ComponentModel.Browsable(False)>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Shadows Property Appearance As Infragistics.Win.Appearance

        Get
            Return MyBase.Appearance
        End Get
        Set(value As Infragistics.Win.Appearance)
            MyBase.Appearance = value
        End Set
    End Property

    <System.ComponentModel.Browsable(False)>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Shadows ReadOnly Property TileSettings As Infragistics.Win.Misc.UltraTileSettings

        Get
            Return MyBase.TileSettings
        End Get

    End Property

    ''' <summary>
    ''' Any value written is replaced by False, so OS themes stay off; the constructor's assignment
    ''' of Default also ends up as False.
    ''' </summary>
    <System.ComponentModel.Browsable(False)>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Shadows Property UseOsThemes As Infragistics.Win.DefaultableBoolean

        Get
            Return MyBase.UseOsThemes
        End Get
        Set(value As Infragistics.Win.DefaultableBoolean)
            MyBase.UseOsThemes = DefaultableBoolean.False
        End Set
    End Property


    <System.ComponentModel.Browsable(False)>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Shadows ReadOnly Property Tiles As Infragistics.Win.Misc.TileCollection

        Get
            Return MyBase.Tiles
        End Get

    End Property

#End Region

#Region " Konstruktor IxlezaTilePanel "


    ''' <summary>
    ''' Installs both filters before styling. A header extent of 26 matches the 26-pixel caption
    ''' buttons the creation filter places at y 0, and at most two tiles can be large at once.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        Me.DrawFilter = New TileDrawFilter()
        Me.CreationFilter = New TileCreationFilter()

        Me.Appearance.BackColor = IStyle.BaseBackColor
        Me.TileSettings.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.TileSettings.Appearance.BorderColor = Color.FromArgb(200, 200, 200)
        Me.TileSettings.Appearance.BackColor = Color.White
        Me.TileSettings.ShowTileShadow = DefaultableBoolean.False
        Me.TileSettings.HeaderExtent = 26
        Me.TileSettings.HeaderAppearance.BackColor = Color.FromArgb(235, 235, 235)
        Me.UseOsThemes = Infragistics.Win.DefaultableBoolean.Default
        Me.AnimationsEnabled = False
        Me.MaximumVisibleLargeTiles = 2


    End Sub


#End Region

#Region " Metody vyvolávající vlastní události "


#Region " Close Button "
    ''' <summary>
    ''' Panel-level events pass the tile whose button was clicked and fire before that tile's own
    ''' event.
    ''' </summary>
    Public Event OnCloseClick(ByVal p As Infragistics.Win.Misc.UltraTile)

    Friend Sub RaiseOnCloseClick(ByVal p As Infragistics.Win.Misc.UltraTile)
        RaiseEvent OnCloseClick(p)

    End Sub
#End Region

#Region " Maximize Button "
    Public Event OnMaximizeClick(ByVal p As Infragistics.Win.Misc.UltraTile)
    Friend Sub RaiseOnMaximizeClick(ByVal p As Infragistics.Win.Misc.UltraTile)
        RaiseEvent OnMaximizeClick(p)
    End Sub
#End Region

#Region " Configure Button "
    Public Event OnConfigureClick(ByVal p As Infragistics.Win.Misc.UltraTile)
    Friend Sub RaiseOnConfigureClick(ByVal p As Infragistics.Win.Misc.UltraTile)
        RaiseEvent OnConfigureClick(p)
    End Sub
#End Region

#Region " Refresh Button "
    Public Event OnRefreshClick(ByVal p As Infragistics.Win.Misc.UltraTile)
    Friend Sub RaiseOnRefreshClick(ByVal p As Infragistics.Win.Misc.UltraTile)
        RaiseEvent OnRefreshClick(p)
    End Sub
#End Region

#Region " Export Button "
    Public Event OnExportClick(ByVal p As Infragistics.Win.Misc.UltraTile)
    Friend Sub RaiseOnExportClick(ByVal p As Infragistics.Win.Misc.UltraTile)
        RaiseEvent OnExportClick(p)
    End Sub
#End Region

#Region " Print Button "
    Public Event OnPrintClick(ByVal p As Infragistics.Win.Misc.UltraTile)
    Friend Sub RaiseOnPrintClick(ByVal p As Infragistics.Win.Misc.UltraTile)
        RaiseEvent OnPrintClick(p)
    End Sub
#End Region

#Region " Menu Button "
    Public Event OnMenuClick(ByVal p As Infragistics.Win.Misc.UltraTile)
    Friend Sub RaiseOnMenuClick(ByVal p As Infragistics.Win.Misc.UltraTile)
        RaiseEvent OnMenuClick(p)
    End Sub
#End Region

#End Region


#Region " Implementace konstruktorů AddTile Výhrůh AddTilePanel "

    ''' <summary>
    ''' Switching moving off while the pointer is over a caption button keeps a press on it from
    ''' starting a tile drag, and MouseLeaveElement switches it back on. Invalidate repaints the
    ''' button so the draw filter swaps between plain and hot-track images.
    ''' </summary>
    Private Sub ITilePanel_MouseEnterElement(sender As Object, e As Infragistics.Win.UIElementEventArgs) Handles Me.MouseEnterElement
        If TypeOf e.Element Is CaptionButtonUIElement Then
            Dim T As IxlezaTile = CType(e.Element.GetContext(GetType(IxlezaTile)), IxlezaTile)
            T.AllowMoving = False
            e.Element.Invalidate()
        End If
    End Sub


    Private Sub ITilePanel_MouseLeaveElement(sender As Object, e As Infragistics.Win.UIElementEventArgs) Handles Me.MouseLeaveElement
        If TypeOf e.Element Is CaptionButtonUIElement Then
            Dim T As IxlezaTile = CType(e.Element.GetContext(GetType(IxlezaTile)), IxlezaTile)
            T.AllowMoving = True
            e.Element.Invalidate()
        End If
    End Sub


#End Region

    ''' <summary>
    ''' Header button created by TileCreationFilter. Key selects which pair of events its click
    ''' raises, and TileDrawFilter draws Image and ImageHotTrack in place of the base button
    ''' visuals.
    ''' </summary>
    Private Class CaptionButtonUIElement
        Inherits Infragistics.Win.ButtonUIElement

        Public Sub New(parent As Infragistics.Win.UIElement, Img As Drawing.Image, ImgHotTrack As Drawing.Image, Key As String)
            MyBase.New(parent)
            Image = Nothing
            ImageHotTrack = Nothing
            _Key = "no_key"
            Me.Image = Img
            Me.ImageHotTrack = ImgHotTrack
            Me.Key = Key
            Me.HotTracking = True
        End Sub


        Public Property Image As Drawing.Image
        Public Property ImageHotTrack As Drawing.Image

        Public Property Key As String


        Protected Overrides Sub InitAppearance(ByRef appearance As Infragistics.Win.AppearanceData, ByRef requestedProps As Infragistics.Win.AppearancePropFlags)
            MyBase.InitAppearance(appearance, requestedProps)

        End Sub

        ''' <summary>
        ''' Resolves the panel and the tile from the header's context, then raises the panel event
        ''' before the tile event for the button's Key; a Key outside the listed cases does nothing.
        ''' </summary>
        Private Sub CaptionButtonUIElement_ElementClick(sender As Object, e As UIElementEventArgs) Handles MyBase.ElementClick
            Dim tilePanel As IxlezaTilePanel = CType((Me.Parent.GetContext(GetType(IxlezaTilePanel))), IxlezaTilePanel)
            Dim Tile As IxlezaTile = CType((Me.Parent.GetContext(GetType(IxlezaTile))), IxlezaTile)

            Select Case Key
                Case "Close"
                    ' Close does not remove the tile here; it records the button and leaves the
                    ' response to the event handlers.
                    Tile.CloseButton = Me
                    tilePanel.RaiseOnCloseClick(Tile)
                    Tile.RaiseOnCloseClick()
                ' The tile state is toggled only after both events have fired, so handlers still
                ' see the state from before the click.
                Case "Maximize"
                    tilePanel.RaiseOnMaximizeClick(Tile)
                    Tile.RaiseOnMaximizeClick()
                    If Tile.State = TileState.Large Then
                        Tile.State = TileState.Normal
                    Else
                        Tile.State = TileState.Large
                    End If
                Case "Configure"
                    tilePanel.RaiseOnConfigureClick(Tile)
                    Tile.RaiseOnConfigureClick()
                Case "Refresh"
                    Tile.RefreshButton = Me
                    tilePanel.RaiseOnRefreshClick(Tile)
                    Tile.RaiseOnRefreshClick()
                Case "Export"
                    tilePanel.RaiseOnExportClick(Tile)
                    Tile.RaiseOnExportClick()
                Case "Print"
                    tilePanel.RaiseOnPrintClick(Tile)
                    Tile.RaiseOnPrintClick()
                Case "Menu"
                    tilePanel.RaiseOnMenuClick(Tile)
                    Tile.RaiseOnMenuClick()

            End Select

        End Sub

    End Class

End Class
