' Draws and manages the top band of the main MDI window: a row of navigation buttons and an e-shop
' info tile on the left, a search box pinned to the right, and five text menu captions painted
' along the bottom right that open popups from an assigned toolbar. The constructor builds the
' button list and child controls, then Render adds the children and runs Reposition to lay out the
' row. ValidateLicenceLevel and the extension interface call Reposition again after visibility
' changes. Menu zone rectangles are recomputed from the current captions and width on every
' access, so painting and mouse hit-testing share one geometry. Button-list clicks go first to the
' extension event and then, unless suppressed, to ClickButton.
Imports Core.UI.Controls.Graphic
Imports System.Windows.Forms
Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text
Public Class IMDIFormMainPanel
    Inherits Control
    Implements Infragistics.Win.UltraWinDock.IDockingArea
    Implements ITranslatable
    Implements ILicenceDependent
    Implements IMDIFormControlPanelExtensionSupport

    ''' <summary>
    ''' Shadows the base Visible so one property satisfies both interfaces while still reading and
    ''' writing the control's real visibility.
    ''' </summary>
    Public Shadows Property Visible As Boolean Implements ILicenceDependent.Visible, IMDIFormControlPanelExtensionSupport.Visible
        Get
            Return MyBase.Visible
        End Get
        Set(ByVal value As Boolean)
            MyBase.Visible = value
        End Set
    End Property

    Public Property AutoTranslate As Boolean = True
    ''' <summary>
    ''' Runs only at run time and only while AutoTranslate is True; otherwise the run-time captions
    ''' keep whatever they already hold, which starts as the empty strings below.
    ''' </summary>
    Public Sub Translate() Implements ITranslatable.Translate
        If Not DesignMode And AutoTranslate Then
            ' Each caption is loaded under its property name, with the design-time default passed
            ' as the third argument.
            Me.MenuHelp = TSaver.LoadObject(Me, NameOf(MenuHelp), Me.MenuHelpDefault)
            Me.MenuPanels = TSaver.LoadObject(Me, NameOf(MenuPanels), Me.MenuPanelsDefault)
            Me.MenuProgram = TSaver.LoadObject(Me, NameOf(MenuProgram), Me.MenuProgramDefault)
            Me.MenuTools = TSaver.LoadObject(Me, NameOf(MenuTools), Me.MenuToolsDefault)
            Me.MenuView = TSaver.LoadObject(Me, NameOf(MenuView), Me.MenuViewDefault)
            ' Button images are re-rendered and the whole control, children included, is
            ' invalidated, so new captions and zone widths show on the next paint.
            Me.Buttons.RenderImages()
            Me.Invalidate(True)
        End If
    End Sub

    Public Property LicenceLevel As Licencing.LicenceLevels = Licencing.LicenceLevels._independent

    ''' <summary>
    ''' Za jakých licencí komponenta prošla
    ''' </summary>
    Public Property LicencesAllowed As List(Of Licencing.LicenceLevels) = New List(Of Licencing.LicenceLevels)

    ''' <summary>
    ''' Only ever hides the e-shop tile; nothing here makes it visible again. Reposition then closes
    ''' the gap, because a hidden button does not advance the layout position.
    ''' </summary>
    Public Sub ValidateLicenceLevel() Implements ILicenceDependent.ValidateLicenceLevel
        If BtnEshopInfo.LicenceLevel > Licencing.Licencing.LicenceLevel Then
            BtnEshopInfo.Visible = False
        End If
        Reposition()
    End Sub

    Public ReadOnly Property PriorityLevel As Integer Implements Infragistics.Win.UltraWinDock.IDockingArea.PriorityLevel
        Get
            Return 1000
        End Get
    End Property

#Region "Buttons"

    ''' <summary>
    ''' Created in the constructor before Render, because Reposition reads its members; WithEvents
    ''' lets the panel hear the list's ClickButton.
    ''' </summary>
    Private WithEvents iButtons As IMDIFormMainPanelButtonList

    <DesignerSerializationVisibility(DesignerSerializationVisibility.Content),
    TypeConverter(GetType(ExpandableObjectConverter))>
    Public ReadOnly Property Buttons As IMDIFormMainPanelButtonList Implements IMDIFormControlPanelExtensionSupport.Buttons
        Get
            Return iButtons
        End Get
    End Property

    Delegate Sub ClickButtonEventHandler(ByVal Btn As IMDIFormMainPanelButton)
    Public Event ClickButton As ClickButtonEventHandler

    ''' <summary>
    ''' RaiseDefaultHandler starts False and is handed to the extension event. The public
    ''' ClickButton is raised only if the flag is still False after that event returns.
    ''' </summary>
    Private Sub iButtons_ClickButton(ByVal Btn As IMDIFormMainPanelButton) Handles iButtons.ClickButton
        Dim RaiseDefaultHandler As Boolean = False
        RaiseEvent IMDIFormControlPanelExtensionSupport_ClickButton(Btn, RaiseDefaultHandler)
        If Not RaiseDefaultHandler Then
            RaiseEvent ClickButton(Btn)
        End If
    End Sub

    ''' <summary>
    ''' Added as a child in Render and placed last in the left-hand button row by Reposition; its
    ''' Click raises ShowEshopOrders.
    ''' </summary>
    Friend WithEvents BtnEshopInfo As MainPanelEshopInfo

    ''' <summary>
    ''' Anchored top-right in Reposition, so it follows the panel's right edge when the panel
    ''' resizes.
    ''' </summary>
    Friend WithEvents TxtMainSearch As IMDIFormMainPanelSearchBox

    Private WithEvents ParentForm As IForm

    ''' <summary>
    ''' Supplies the popups for the painted menu captions; while it is Nothing, clicking a caption
    ''' only shows a message box.
    ''' </summary>
    Public Property MainToolbar As IToolbar
    Delegate Sub ShowEshopOrdersEventHandler()
    Public Event ShowEshopOrders As ShowEshopOrdersEventHandler

    ''' <summary>
    ''' Passes straight through to the e-shop tile; ValidateLicenceLevel compares this value with
    ''' the global licence level.
    ''' </summary>
    Public Property LicenceLevelEshopInfo As Licencing.LicenceLevels
        Get
            Return Me.BtnEshopInfo.LicenceLevel
        End Get
        Set(value As Licencing.LicenceLevels)
            Me.BtnEshopInfo.LicenceLevel = value
        End Set
    End Property

    Public ReadOnly Property EshopInfo As MainPanelEshopInfo
        Get
            Return BtnEshopInfo
        End Get
    End Property
#End Region

#Region "INIT"

    ''' <summary>
    ''' Order matters: the button list and both child controls must exist before Render, because
    ''' Render calls Reposition, which touches all of them.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        ' ResizeRedraw repaints on every resize, which the menu captions need because their zones
        ' are measured from the right edge.
        SetStyle(ControlStyles.ResizeRedraw Or
              ControlStyles.AllPaintingInWmPaint Or
              ControlStyles.OptimizedDoubleBuffer, True)

        Me.BackColor = ImageResources.IMDIBackColor

        iButtons = New IMDIFormMainPanelButtonList(Me)

        BtnEshopInfo = New MainPanelEshopInfo()
        ' Initial caption of the e-shop tile, kept until a caller sets new text.
        BtnEshopInfo.Text = "Eshop: 50"

        TxtMainSearch = New IMDIFormMainPanelSearchBox

        Me.MainToolbar = Nothing

        Render()

        Me.ParentForm = Nothing
    End Sub

    <EditorBrowsable(EditorBrowsableState.Never),
     Browsable(False),
    DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Overloads ReadOnly Property BackgroundImage As Image
        Get
            Return MyBase.BackgroundImage
        End Get
    End Property

    Private Sub Render()


        Me.Controls.Add(BtnEshopInfo)
        Me.Controls.Add(TxtMainSearch)
        Me.Reposition()
    End Sub


#End Region

#Region "Layout"
    ''' <summary>
    ''' Lays the buttons out left to right from x = 13 at y = 9, each visible one advancing the
    ''' position by its width plus 10. With Home 80 wide and visible, Dashboard starts at 13 + 80 +
    ''' 10 = 103. A hidden button still gets the current Left but does not advance it, so the next
    ''' visible button takes its place.
    ''' </summary>
    Private Sub Reposition() Implements IMDIFormControlPanelExtensionSupport.Reposition
        Dim LeftPos As Integer = 13

        With iButtons.Home
            .Shortcut = Keys.F1
            .Top = 9
            .Left = LeftPos
            If .Visible Then LeftPos += .Width + 10
        End With
        With iButtons.Dashboard
            .Shortcut = Keys.F2
            .Top = 9
            .Left = LeftPos
            If .Visible Then LeftPos += .Width + 10
        End With
        With iButtons.Scheduler
            .Shortcut = Keys.F3
            .Top = 9
            .Left = LeftPos
            If .Visible Then LeftPos += .Width + 10
        End With
        With iButtons.Calendar
            .Shortcut = Keys.F4
            .Top = 9
            .Left = LeftPos
            If .Visible Then LeftPos += .Width + 10
        End With
        With iButtons.MessageCenter
            .Shortcut = Keys.M
            .ShortcutControl = True
            .Top = 9
            .Left = LeftPos
            If .Visible Then LeftPos += .Width + 10
        End With
        With iButtons.Sellmanager
            .Shortcut = Keys.P
            .ShortcutControl = True
            .Top = 9
            .Left = LeftPos
            If .Visible Then LeftPos += .Width + 10
        End With
        With iButtons.Favorites
            .ShortcutControl = True
            .Top = 9
            .Left = LeftPos
            If .Visible Then LeftPos += .Width + 10
        End With
        With iButtons.Catalogs
            .ShortcutControl = True
            .Top = 9
            .Left = LeftPos
            If .Visible Then LeftPos += .Width + 10
        End With

        With BtnEshopInfo
            .Shortcut = Shortcut.CtrlE
            .ShortcutControl = True
            .Top = 9
            .Left = LeftPos
            If .Visible Then LeftPos += .Width + 10
        End With

        ' The search box sits 20 pixels from the right edge: in a 1000-wide panel with a 200-wide
        ' box, Left = 1000 - 200 - 20 = 780.
        With TxtMainSearch
            .Anchor = AnchorStyles.Top Or AnchorStyles.Right
            .Top = 15
            .Left = Me.Width - .Width - 20
        End With

    End Sub

    ''' <summary>
    ''' Forces the height to 83 on every layout pass. The menu zones depend on it: their top is 83 -
    ''' 35 = 48.
    ''' </summary>
    Private Sub IMDIFormMainPanel_Layout(sender As Object, e As LayoutEventArgs) Handles Me.Layout

        Me.Height = 83
    End Sub
#End Region

#Region "MENU"

    ''' <summary>
    ''' Odsazení menu od pravého okraje formu, podle velikosti šířky Buttonu
    ''' </summary>
    Public Property RGMenuOffset As Integer = 50

    ''' <summary>
    ''' Poddržku mezi položkami menu
    ''' </summary>
    Public Property RGMenuSpacing As Integer = 25

    ''' <summary>
    ''' Výška záhlaví menu
    ''' </summary>
    Public Property RGMenuHeight As Integer = 35

#Region "Texty"

    ''' <summary>
    ''' Text v menu pro HELP
    ''' </summary>

    Public Property MenuHelpDefault As String = "Nápověda"

    ''' <summary>
    '''  Text v menu pro View
    ''' </summary>

    Public Property MenuViewDefault As String = "Zobrazit"

    ''' <summary>
    ''' Text v menu pro Tools
    ''' </summary>

    Public Property MenuToolsDefault As String = "Nástroje"

    ''' <summary>
    ''' Text v menu pro Panels
    ''' </summary>

    Public Property MenuPanelsDefault As String = "Panely"

    ''' <summary>
    ''' Text v menu pro Settings
    ''' </summary>

    Public Property MenuProgramDefault As String = "Program"
#End Region

#Region "Texty-run-time"

    Public Property MenuHelp As String = ""
    Public Property MenuView As String = ""
    Public Property MenuTools As String = ""
    Public Property MenuPanels As String = ""
    Public Property MenuProgram As String = ""

#End Region

#Region "Texty-run-time"

    Public Property MenuHelpKey As String = ""
    Public Property MenuViewKey As String = ""
    Public Property MenuToolsKey As String = ""
    Public Property MenuPanelsKey As String = ""
    Public Property MenuProgramKey As String = ""

#End Region

    ''' <summary>
    ''' The Help zone is rightmost, ending RGMenuOffset pixels from the right edge. With Width 1000
    ''' and a caption measuring 60, width = 60 + 25 = 85 and Left = 1000 - 50 - 85 = 865.
    ''' </summary>
    ReadOnly Property RGMenuHelp As Rectangle
        Get

            Dim iWidth As Integer = MenuZoneWidth(Me.MenuHelp)
            Dim iPos As Integer = Me.Width - Me.RGMenuOffset - iWidth
            Return New Rectangle(iPos, Me.Height - Me.RGMenuHeight, iWidth, Me.RGMenuHeight)
        End Get
    End Property

    ''' <summary>
    ''' Placed directly left of Help: with a caption measuring 55, width = 80 and Left = 1000 - 50 -
    ''' 80 - 85 = 785, so its right edge meets Help's left edge at 865.
    ''' </summary>
    ReadOnly Property RGMenuView As Rectangle
        Get

            Dim iWidth As Integer = MenuZoneWidth(Me.MenuView)
            Dim iPos As Integer = Me.Width - Me.RGMenuOffset - iWidth - RGMenuHelp.Width
            Return New Rectangle(iPos, Me.Height - Me.RGMenuHeight, iWidth, Me.RGMenuHeight)
        End Get
    End Property

    ''' <summary>
    ''' Each zone further left subtracts the widths of all zones to its right, so every access
    ''' measures its own caption and every caption to its right again.
    ''' </summary>
    ReadOnly Property RGMenuTools As Rectangle
        Get

            Dim iWidth As Integer = MenuZoneWidth(Me.MenuTools)
            Dim iPos As Integer = Me.Width - Me.RGMenuOffset - iWidth - RGMenuHelp.Width - RGMenuView.Width
            Return New Rectangle(iPos, Me.Height - Me.RGMenuHeight, iWidth, Me.RGMenuHeight)
        End Get
    End Property

    ReadOnly Property RGMenuPanels As Rectangle
        Get

            Dim iWidth As Integer = MenuZoneWidth(Me.MenuPanels)
            Dim iPos As Integer = Me.Width - Me.RGMenuOffset - iWidth - RGMenuHelp.Width - RGMenuView.Width - RGMenuTools.Width
            Return New Rectangle(iPos, Me.Height - Me.RGMenuHeight, iWidth, Me.RGMenuHeight)
        End Get
    End Property

    ''' <summary>
    ''' Leftmost zone. Because the zones abut without overlapping, the hit-test order in MouseDown
    ''' does not change which zone a point falls in.
    ''' </summary>
    ReadOnly Property RGMenuProgram As Rectangle
        Get

            Dim iWidth As Integer = MenuZoneWidth(Me.MenuProgram)
            Dim iPos As Integer = Me.Width - Me.RGMenuOffset - iWidth - RGMenuHelp.Width - RGMenuView.Width - RGMenuTools.Width - RGMenuPanels.Width
            Return New Rectangle(iPos, Me.Height - Me.RGMenuHeight, iWidth, Me.RGMenuHeight)
        End Get
    End Property

#End Region

#Region "Events"
    ''' <summary>
    ''' The panel exposes no handler of its own for the tile's click; it just forwards it as
    ''' ShowEshopOrders.
    ''' </summary>
    Private Sub BtnEshopInfo_Click(sender As Object, e As EventArgs) Handles BtnEshopInfo.Click
        RaiseEvent ShowEshopOrders()
    End Sub


    ''' <summary>
    ''' Hit-tests the five menu zones. A left click with exactly Ctrl held opens the caption
    ''' translator, and only in on-demand translation mode; in other modes it does nothing. Any
    ''' other click, including right-clicks and Ctrl+Shift, opens the toolbar popup named by the
    ''' zone's key, just below the zone.
    ''' </summary>
    Private Sub IMDIFormMainPanel_MouseDown(sender As Object, e As MouseEventArgs) Handles Me.MouseDown

        ' vypočítám zónu pro program
        Dim znx As Rectangle = Me.RGMenuProgram

        ' znx still holds the Program zone computed above, so the popup in this branch anchors to
        ' it.
        If RGMenuProgram.Contains(e.Location) Then
            If e.Button = System.Windows.Forms.MouseButtons.Left And Control.ModifierKeys = Keys.Control Then
                If TSaver.EnableTranslationMode <> TSaver.TranslatorMode._TranslateOnDemand Then Exit Sub

                ' v review určuju capion
                Dim rev As New frmTranslator(Me, "MenuProgram", Me.MenuProgram)
                ' On OK the caption is reloaded for the active language, and the dialog is
                ' disposed either way.
                If rev.ShowDialog = Windows.Forms.DialogResult.OK Then
                    ' načtu definived value
                    Me.MenuProgram = TSaver.LoadObjectOnDemand(Me, "MenuProgram", Me.MenuProgram, TSaver.ActiveLanguage, True)
                End If
                rev.Dispose()
                Exit Sub
            Else
                ' The popup anchor is the zone's bottom-left corner, converted to screen
                ' coordinates because ShowPopup takes a screen point.
                Dim pntx As New Point(znx.Left, znx.Top + znx.Height)
                If Me.MainToolbar Is Nothing Then
                    MsgBox("Main toolbar not set")
                Else
                    Me.MainToolbar.ShowPopup(Me.MenuProgramKey, Me.PointToScreen(pntx))
                End If
            End If

            ' vypočítám zónu pro panely
        ElseIf RGMenuPanels.Contains(e.Location) Then
            ' znx is reassigned so the popup anchors to the Panels zone instead of the Program
            ' zone.
            znx = Me.RGMenuPanels

            If e.Button = System.Windows.Forms.MouseButtons.Left And Control.ModifierKeys = Keys.Control Then
                If TSaver.EnableTranslationMode <> TSaver.TranslatorMode._TranslateOnDemand Then Exit Sub

                ' v review určuju capion
                Dim rev As New frmTranslator(Me, "MenuPanels", Me.MenuPanels)
                If rev.ShowDialog = Windows.Forms.DialogResult.OK Then
                    ' načtu definived value
                    Me.MenuPanels = TSaver.LoadObjectOnDemand(Me, "MenuPanels", Me.MenuPanels, TSaver.ActiveLanguage, True)
                End If
                rev.Dispose()
            Else
                Dim pntx As New Point(znx.Left, znx.Top + znx.Height)
                If Me.MainToolbar Is Nothing Then
                    MsgBox("Main toolbar not set")
                Else
                    Me.MainToolbar.ShowPopup(Me.MenuPanelsKey, Me.PointToScreen(pntx))
                End If
            End If
            ' vypočítám zónu pro Tools
        ElseIf RGMenuTools.Contains(e.Location) Then

            ' Same flow as the branches above, but the popup anchor is taken from a fresh copy of
            ' the Tools zone.
            If e.Button = System.Windows.Forms.MouseButtons.Left And Control.ModifierKeys = Keys.Control Then
                If TSaver.EnableTranslationMode <> TSaver.TranslatorMode._TranslateOnDemand Then Exit Sub

                ' v review určuju capion
                Dim rev As New frmTranslator(Me, "MenuTools", Me.MenuTools)
                If rev.ShowDialog = Windows.Forms.DialogResult.OK Then
                    ' načtu definived value
                    Me.MenuTools = TSaver.LoadObjectOnDemand(Me, "MenuTools", Me.MenuTools, TSaver.ActiveLanguage, True)
                End If
                rev.Dispose()
            Else
                ' vypočítám zónu pro Tools
                Dim znx2 As Rectangle = Me.RGMenuTools

                Dim pntx As New Point(znx2.Left, znx2.Top + znx2.Height)
                If Me.MainToolbar Is Nothing Then
                    MsgBox("Main toolbar not set")
                Else
                    Me.MainToolbar.ShowPopup(Me.MenuToolsKey, Me.PointToScreen(pntx))
                End If
            End If


            ' vypočítám zónu pro View
        ElseIf RGMenuView.Contains(e.Location) Then

            ' Ctrl+left click opens the translator for the View caption; any other click opens the
            ' View popup.
            If e.Button = System.Windows.Forms.MouseButtons.Left And Control.ModifierKeys = Keys.Control Then
                If TSaver.EnableTranslationMode <> TSaver.TranslatorMode._TranslateOnDemand Then Exit Sub

                ' v review určuju capion
                Dim rev As New frmTranslator(Me, "MenuView", Me.MenuView)
                If rev.ShowDialog = Windows.Forms.DialogResult.OK Then
                    ' načtu definived value
                    Me.MenuView = TSaver.LoadObjectOnDemand(Me, "MenuView", Me.MenuView, TSaver.ActiveLanguage, True)
                End If
                rev.Dispose()
            Else
                ' vypočítám zónu pro View
                Dim znx2 As Rectangle = Me.RGMenuView

                Dim pntx As New Point(znx2.Left, znx2.Top + znx2.Height)
                If Me.MainToolbar Is Nothing Then
                    MsgBox("Main toolbar not set")
                Else
                    Me.MainToolbar.ShowPopup(Me.MenuViewKey, Me.PointToScreen(pntx))
                End If
            End If


        ElseIf RGMenuHelp.Contains(e.Location) Then
            ' The Help branch exits early when no toolbar is set; the effect is the same as the
            ' other branches, which simply end after the message box.
            If e.Button = System.Windows.Forms.MouseButtons.Left And Control.ModifierKeys = Keys.Control Then
                If TSaver.EnableTranslationMode <> TSaver.TranslatorMode._TranslateOnDemand Then Exit Sub

                ' v review určuju capion
                Dim rev As New frmTranslator(Me, "MenuHelp", Me.MenuHelp)
                If rev.ShowDialog = Windows.Forms.DialogResult.OK Then
                    ' načtu definived value
                    Me.MenuHelp = TSaver.LoadObjectOnDemand(Me, "MenuHelp", Me.MenuHelp, TSaver.ActiveLanguage, True)
                End If
                rev.Dispose()
            Else
                ' vypočítám zónu pro Help
                Dim znx2 As Rectangle = Me.RGMenuHelp

                Dim pntx As New Point(znx2.Left, znx2.Top + znx2.Height)
                If Me.MainToolbar Is Nothing Then
                    MsgBox("Main toolbar not set")
                    Exit Sub
                End If
                Me.MainToolbar.ShowPopup(Me.MenuHelpKey, Me.PointToScreen(pntx))
            End If

        End If

    End Sub

    ''' <summary>
    ''' Captions are drawn with the same zones and flags that MenuZoneWidth measures with, so the
    ''' text fits exactly where MouseDown hit-tests.
    ''' </summary>
    Private Sub IMDIFormMainPanel_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint

        e.Graphics.SmoothingMode = SmoothingMode.HighQuality
        e.Graphics.TextRenderingHint = TextRenderingHint.ClearTypeGridFit
        e.Graphics.CompositingQuality = CompositingQuality.HighQuality

        ' Using disposes the font that GetMenuFont creates fresh on each call.
        Using MF As Drawing.Font = Me.GetMenuFont()
            TextRenderer.DrawText(e.Graphics, Me.MenuHelp, MF, Me.RGMenuHelp, Color.White, Me.GetMenuFlags())
            TextRenderer.DrawText(e.Graphics, Me.MenuView, MF, Me.RGMenuView, Color.White, Me.GetMenuFlags())
            TextRenderer.DrawText(e.Graphics, Me.MenuTools, MF, Me.RGMenuTools, Color.White, Me.GetMenuFlags())
            TextRenderer.DrawText(e.Graphics, Me.MenuPanels, MF, Me.RGMenuPanels, Color.White, Me.GetMenuFlags())
            TextRenderer.DrawText(e.Graphics, Me.MenuProgram, MF, Me.RGMenuProgram, Color.White, Me.GetMenuFlags())

            ' The dropdown glyph is drawn 3 pixels to the right of each zone and 14 pixels below
            ' its top. Because captions are right-aligned, that puts it just after the text,
            ' inside the left-hand spacing of the next zone to the right.
            Using MPF As Bitmap = My.Resources.menu_rozbalit
                Dim intOddeleni As Integer = 3
                Dim top As Integer = RGMenuHelp.Top + 14
                e.Graphics.DrawImageUnscaled(MPF, RGMenuHelp.Left + RGMenuHelp.Width + intOddeleni, top)
                e.Graphics.DrawImageUnscaled(MPF, RGMenuView.Left + RGMenuView.Width + intOddeleni, top)
                e.Graphics.DrawImageUnscaled(MPF, RGMenuTools.Left + RGMenuTools.Width + intOddeleni, top)
                e.Graphics.DrawImageUnscaled(MPF, RGMenuPanels.Left + RGMenuPanels.Width + intOddeleni, top)
                e.Graphics.DrawImageUnscaled(MPF, RGMenuProgram.Left + RGMenuProgram.Width + intOddeleni, top)
            End Using
        End Using

    End Sub

    ''' <summary>
    ''' Returns a new Font on every call; the caller owns it and must dispose it, as the Using
    ''' blocks here do.
    ''' </summary>
    Private Function GetMenuFont() As Font

        Dim style As FontStyle = FontStyle.Regular

        Return New Font("Calibri", 10, style, GraphicsUnit.Point)
    End Function

    ''' <summary>
    ''' Width of a menu zone: the measured caption plus RGMenuSpacing.
    ''' </summary>
    Private Function MenuZoneWidth(Caption As String) As Integer
        ' The measuring font is disposed once the width is returned. An empty caption measures as
        ' an empty size, so its zone is just RGMenuSpacing (25) wide.
        Using MF As Drawing.Font = Me.GetMenuFont()
            Return TextRenderer.MeasureText(Caption, MF, Me.Size, Me.GetMenuFlags).Width + Me.RGMenuSpacing
        End Using
    End Function

    ''' <summary>
    ''' Right alignment pushes the text to the zone's right edge and leaves the spacing on its left.
    ''' WordEllipsis cuts text that does not fit.
    ''' </summary>
    Private Function GetMenuFlags() As TextFormatFlags

        Return TextFormatFlags.Right Or TextFormatFlags.VerticalCenter Or TextFormatFlags.WordEllipsis
    End Function

    Private WithEvents MainForm As IMDIForm
    ''' <summary>
    ''' The parent is assigned to an IMDIForm field, so the panel must be placed on an IMDIForm.
    ''' KeyPreview makes that form receive key events before its focused control.
    ''' </summary>
    Private Sub IMDIFormCaption_ParentChanged(sender As Object, e As EventArgs) Handles Me.ParentChanged
        If Me.Parent IsNot Nothing Then
            Me.MainForm = Me.Parent
            Me.MainForm.KeyPreview = True
        End If
    End Sub



    ''' <summary>
    ''' Implements the extension interface's click event. iButtons_ClickButton raises it before
    ''' deciding whether to raise the public ClickButton.
    ''' </summary>
    Event IMDIFormControlPanelExtensionSupport_ClickButton As IMDIFormControlPanelExtensionSupport.ClickButtonEventHandler Implements IMDIFormControlPanelExtensionSupport.ClickButton

#End Region

    ''' <summary>
    ''' Clickable tile showing text over a state image. Mouse handlers keep the pressed and hovered
    ''' flags current and repaint, and the style source repaints it when the shared style changes.
    ''' </summary>
    Public Class MainPanelEshopInfo
        Inherits Control

        Private WithEvents StyleControlEvents As IMDIStyle.StyleControl
        Private Sub StyleControlEvents_StyleChanged() Handles StyleControlEvents.StyleChanged
            Me.Invalidate()
        End Sub
        ''' <summary>
        ''' Setting the WithEvents field to Nothing detaches the StyleChanged handler, so the shared
        ''' style source stops calling into a disposed control.
        ''' </summary>
        Private Sub MeDisposed() Handles Me.Disposed
            Me.StyleControlEvents = Nothing
        End Sub

        Private WithEvents BtnShow As IFormButton


        Property Image As Image
        Property ImageHover As Image
        Property ImagePressed As Image

        ''' <summary>
        ''' Klávesová zkratka
        ''' </summary>
        Public Property Shortcut As Shortcut

        ''' <summary>
        ''' Zda je zkratka ve spojení s CTRL
        ''' </summary>
        Property ShortcutControl As Boolean

        ''' <summary>
        ''' Shadowed so that every text change also repaints, because the text is drawn in Paint
        ''' rather than by the base control.
        ''' </summary>
        Public Shadows Property Text As String
            Get
                Return MyBase.Text
            End Get
            Set(value As String)
                MyBase.Text = value
                Me.Invalidate()
            End Set
        End Property

        Property LicenceLevel As Licencing.LicenceLevels

        Enum ButtonState
            base = 1
            hover = 2
            pressed = 3
        End Enum

        Private Property IsPressed As Boolean
        Private Property IsHovered As Boolean
        Private Property iSelectionState As ButtonSelectionStates
        ''' <summary>
        ''' Stores the selection state and repaints on every set.
        ''' </summary>
        Public Property Selected As ButtonSelectionStates
            Get
                Return iSelectionState
            End Get
            Set(value As ButtonSelectionStates)
                Me.iSelectionState = value
                Me.Invalidate()
            End Set
        End Property


        ''' <summary>
        ''' The tile starts 120 x 28 with a 5-pixel bottom padding, no images, no shortcut and an
        ''' independent licence level.
        ''' </summary>
        Public Sub New()
            Me.StyleControlEvents = IMDIStyle.StyleControlEvents
            Me.BtnShow = New IFormButton
            Me.Image = Nothing
            Me.ImageHover = Nothing
            Me.ImagePressed = Nothing
            Me.Shortcut = Windows.Forms.Shortcut.None
            Me.ShortcutControl = False
            Me.LicenceLevel = Licencing.LicenceLevels._independent
            Me.IsPressed = False
            Me.IsHovered = False
            Me.iSelectionState = ButtonSelectionStates._base
            SetStyle(ControlStyles.AllPaintingInWmPaint Or
           ControlStyles.OptimizedDoubleBuffer, True)

            BtnShow.Dock = Windows.Forms.DockStyle.Right
            BtnShow.ColorModel = IFormButton.ColorModels.SeaGrass
            Me.BtnShow.Width = 35
            Me.BtnShow.Text = "..."

            Me.Padding = New Padding(0, 0, 0, 5)

            Me.Width = 120
            Me.Height = 28
        End Sub

        Private Sub Me_Layout(sender As Object, e As LayoutEventArgs) Handles Me.Layout
            ' The background image is reassigned on every layout pass.
            Me.BackgroundImage = ImageResources.IMDIMainFormControlPanelBackgroundImage

        End Sub

        Private Sub CaptionButton_MouseDown(sender As Object, e As MouseEventArgs) Handles Me.MouseDown
            Me.IsPressed = True
            Me.Invalidate()
        End Sub

        Private Sub CaptionButton_MouseUp(sender As Object, e As MouseEventArgs) Handles Me.MouseUp
            Me.IsPressed = False
            Me.Invalidate()
        End Sub

        Private Sub CaptionButton_MouseEnter(sender As Object, e As EventArgs) Handles Me.MouseEnter
            Me.IsHovered = True
            Me.Invalidate()
        End Sub

        Private Sub CaptionButton_MouseLeave(sender As Object, e As EventArgs) Handles Me.MouseLeave
            Me.IsHovered = False
            Me.Invalidate()
        End Sub

        ''' <summary>
        ''' Pressed takes priority over hovered: pressed draws ImagePressed, hovered but not pressed
        ''' draws ImageHover, and neither draws Image. A missing image for the current state simply
        ''' draws nothing, leaving the background visible.
        ''' </summary>
        Private Sub CaptionButton_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint

            If Me.IsHovered = False Then
                If Me.IsPressed = False Then
                    If Me.Image IsNot Nothing Then e.Graphics.DrawImageUnscaled(Me.Image, 0, 0)
                Else
                    If Me.ImagePressed IsNot Nothing Then e.Graphics.DrawImageUnscaled(Me.ImagePressed, 0, 0)
                End If

            Else

                If Me.IsPressed = False Then
                    If Me.ImageHover IsNot Nothing Then
                        e.Graphics.DrawImageUnscaled(Me.ImageHover, 0, 0)
                    End If
                Else
                    If Me.ImagePressed IsNot Nothing Then e.Graphics.DrawImageUnscaled(Me.ImagePressed, 0, 0)
                End If
            End If


            e.Graphics.SmoothingMode = SmoothingMode.HighQuality
            e.Graphics.TextRenderingHint = TextRenderingHint.ClearTypeGridFit
            e.Graphics.CompositingQuality = CompositingQuality.HighQuality


            ' Text is drawn left-aligned and vertically centred in RGSText, which for the default
            ' 120 x 28 tile is (20, 2, 95, 24).
            Using MF As Drawing.Font = Me.GetTextFont()
                TextRenderer.DrawText(e.Graphics, Me.Text, MF, Me.RGSText, Color.White, Me.GetTextFlags())
            End Using


        End Sub

        Private ReadOnly Property RGShortcut As Rectangle
            Get
                Return New Rectangle(2, 0, 15, 15)

            End Get
        End Property
        ''' <summary>
        ''' Leaves 20 pixels on the left and 5 on the right, and trims 2 pixels from the top and
        ''' bottom, so the text box follows the tile's size.
        ''' </summary>
        Private ReadOnly Property RGSText As Rectangle
            Get
                Return New Rectangle(20, 2, Me.Width - 25, Me.Height - 4)

            End Get
        End Property

        Private Function GetMenuFont() As Font

            Dim style As FontStyle = FontStyle.Regular

            Return New Font("Calibri", 7, style, GraphicsUnit.Point)
        End Function
        ''' <summary>
        ''' Returns a new 9-point font that the caller disposes.
        ''' </summary>
        Private Function GetTextFont() As Font

            Dim style As FontStyle = FontStyle.Regular

            Return New Font("Calibri", 9, style, GraphicsUnit.Point)
        End Function

        Private Function GetMenuFlags() As TextFormatFlags

            Return TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter
        End Function
        ''' <summary>
        ''' With no horizontal flag the text is left-aligned; it is only centred vertically.
        ''' </summary>
        Private Function GetTextFlags() As TextFormatFlags

            Return TextFormatFlags.VerticalCenter
        End Function

    End Class



End Class
