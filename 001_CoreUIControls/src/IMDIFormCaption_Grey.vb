' Draws a 32-pixel dark grey caption strip for a custom form. It shows a logo at the left, a
' centred caption, and a row of image buttons docked at the right that close, minimise, restore or
' maximise the parent form, toggle a tools area and a maximised workplace, and open settings. The
' strip reads and sets the parent's window state directly and reports the tools and workplace
' toggles through events; F11 and F12 on the parent form trigger the same toggles. A language
' popup menu is built at construction on an IToolbar whose state buttons share one option set.
' Nested button controls paint their own hover, pressed and blinking highlight states from
' resource images, and the menu buttons open an IToolbar popup below themselves and keep a pressed
' look until that toolbar reports a closeup.
Imports System.ComponentModel
Imports Core.UI.Culture
Imports Core.UI.Controls.Graphic
Imports Infragistics.Win.UltraWinToolbars

'Tato verze se od předchozí liší pouze tmavě šedým pozadím
Public Class IMDIFormCaption_Grey
    Inherits Panel
    Implements Infragistics.Win.UltraWinDock.IDockingArea

    ''' <summary>
    ''' Holds the language selector menu and its option set, which CreateBaseMenu fills at
    ''' construction after the toolbar has been docked within this panel.
    ''' </summary>
    Private WithEvents ITools As IToolbar = New IToolbar

    ''' <summary>
    ''' A constant reported through IDockingArea; it does not change with any state of the caption.
    ''' </summary>
    Public ReadOnly Property PriorityLevel As Integer Implements Infragistics.Win.UltraWinDock.IDockingArea.PriorityLevel
        Get
            Return 1000
        End Get
    End Property

    ''' <summary>
    ''' The three window buttons are private, while the three below are public so the host can reach
    ''' them; all six clicks are still handled inside this class.
    ''' </summary>
    Private WithEvents BtnClose As CaptionButton = New CaptionButton
    Private WithEvents BtnRestore As CaptionButton = New CaptionButton
    Private WithEvents BtnMinimize As CaptionButton = New CaptionButton
    Public WithEvents BtnFullscreen As CaptionButton = New CaptionButton
    Public WithEvents BtnTools As CaptionButton = New CaptionButton
    Public WithEvents BtnSettings As CaptionButton = New CaptionButton

    ''' <summary>
    ''' Backing text for Caption; it starts empty, so Paint draws no caption text until Caption is
    ''' set.
    ''' </summary>
    Private iCaption As String = ""

    ''' <summary>
    ''' Each button is docked right and then brought to the front in turn. Docked controls are laid
    ''' out in reverse z-order, so BtnClose, added first, ends up at the far right, and BtnSettings,
    ''' added last, is leftmost. From left to right the row reads Settings, Tools, Fullscreen,
    ''' Minimize, Restore, Close. RGCaption relies on BtnSettings being the leftmost button of that
    ''' row.
    ''' </summary>
    Public Sub New()
        ' Double buffering keeps the logo and caption from flickering when Caption invalidates
        ' part of the strip.
        Me.DoubleBuffered = True
        Me.SetStyle(ControlStyles.ContainerControl, True)
        ' Double-clicks are handled in MouseDown only, so the DoubleClick event is not raised.
        Me.SetStyle(ControlStyles.StandardDoubleClick, False)

        ITools.DockWithinContainer = Me
        With BtnClose
            .Dock = DockStyle.Right
            ' Every caption button gets three images: normal, hover and pressed. CaptionButton
            ' picks one on each paint from its mouse state.
            .Image = My.Resources.top_iko_cancel1
            .ImageHover = My.Resources.top_iko_cancel2
            .ImagePressed = My.Resources.top_iko_cancel3
            Controls.Add(BtnClose)
            .BringToFront()
        End With
        With BtnRestore
            .Dock = DockStyle.Right
            ' These start as the Normal-state restore icons that SetButtonImages also uses; the
            ' first Resize with an IForm parent replaces them to match the real window state.
            .Image = My.Resources.top_iko_win_back1
            .ImageHover = My.Resources.top_iko_win_back2
            .ImagePressed = My.Resources.top_iko_win_back3
            Controls.Add(BtnRestore)
            .BringToFront()
        End With
        With BtnMinimize
            .Dock = DockStyle.Right
            .Image = My.Resources.top_iko_mini1
            .ImageHover = My.Resources.top_iko_mini2
            .ImagePressed = My.Resources.top_iko_mini3
            Controls.Add(BtnMinimize)
            .BringToFront()
        End With
        With BtnFullscreen
            .Dock = DockStyle.Right
            ' Starts with the non-maximised workplace icons, which matches the initial False of
            ' iWorkplaceMaximized.
            .Image = My.Resources.top_iko_full1
            .ImageHover = My.Resources.top_iko_full2
            .ImagePressed = My.Resources.top_iko_full3
            Controls.Add(BtnFullscreen)
            .BringToFront()
        End With
        With BtnTools
            .Dock = DockStyle.Right
            .Image = My.Resources.top_iko_tools1
            .ImageHover = My.Resources.top_iko_tools2
            .ImagePressed = My.Resources.top_iko_tools3
            Controls.Add(BtnTools)
            .BringToFront()
        End With
        With BtnSettings
            .Dock = DockStyle.Right
            .Image = My.Resources.top_iko_set1
            .ImageHover = My.Resources.top_iko_set2
            .ImagePressed = My.Resources.top_iko_set3
            Controls.Add(BtnSettings)
            .BringToFront()
        End With

        ' Called last, so the language menu exists once the constructor returns.
        CreateBaseMenu()
    End Sub

    ''' <summary>
    ''' Removes each of the six caption buttons from the panel's control collection once the panel
    ''' is disposed.
    ''' </summary>
    Private Sub IMDIFormCaption_Disposed(sender As Object, e As EventArgs) Handles Me.Disposed
        Me.Controls.Remove(BtnClose)
        Me.Controls.Remove(BtnRestore)
        Me.Controls.Remove(BtnMinimize)
        Me.Controls.Remove(BtnFullscreen)
        Me.Controls.Remove(BtnTools)
        Me.Controls.Remove(BtnSettings)
    End Sub

#Region "Language Selector"
    ''' <summary>
    ''' Adds six languages in a fixed order. AddLanguageOption appends each one to the menu, so the
    ''' popup lists them in this order.
    ''' </summary>
    Private Sub CreateBaseMenu()
        AddLanguageOption(Core.UI.Culture.Languages.en)
        AddLanguageOption(Core.UI.Culture.Languages.fr)
        AddLanguageOption(Core.UI.Culture.Languages.es)
        AddLanguageOption(Core.UI.Culture.Languages.de)
        AddLanguageOption(Core.UI.Culture.Languages.ru)
        AddLanguageOption(Core.UI.Culture.Languages.cs)
    End Sub
    ''' <summary>
    ''' Creates the popup menu and the option set on the first call only, then adds one state button
    ''' for the given language. The Exists check on the tool key makes a repeated call for the same
    ''' language do nothing, so the menu gets no duplicates. The key is built with &amp;, which
    ''' turns the enum into its number, while the caption uses ToString upper-cased; for example,
    ''' member en shows as EN.
    ''' </summary>
    Private Sub AddLanguageOption(Lang As Core.UI.Culture.Languages)
        If ITools.Tools.Exists("LanguageSelector") = False Then
            ITools.Tools.Add(New PopupMenuTool("LanguageSelector"))
        End If
        If ITools.OptionSets.Exists("LanguageSelectorChoice") = False Then
            ' Every language button joins this one option set, so checking one language unchecks
            ' the one checked before.
            ITools.OptionSets.Add(False, "LanguageSelectorChoice")
        End If

        Dim mnu As PopupMenuTool = ITools.Tools("LanguageSelector")
        ' The caption is reassigned on every call, but with the same value each time.
        mnu.SharedProps.Caption = "Volba jazyka"

        If ITools.Tools.Exists("Language_" & Lang) = False Then
            Dim tl As New StateButtonTool("Language_" & Lang)
            tl.SharedProps.Caption = Lang.ToString.ToUpper
            ITools.Tools.Add(tl)
            ' The tool goes into the toolbar's collection first and is then referenced from the
            ' menu by key. Each menu entry therefore has a tool behind it.
            mnu.Tools.AddTool("Language_" & Lang)
            tl.SharedProps.AppearancesSmall.PressedAppearance.BorderColor = Color.Transparent

            tl.OptionSet = ITools.OptionSets("LanguageSelectorChoice")
            ' Only the language equal to TSaver.ActiveLanguage starts checked; if none of the six
            ' matches, nothing starts checked.
            If Lang = TSaver.ActiveLanguage Then
                tl.Checked = True
            End If
        End If

    End Sub
#End Region

    ''' <summary>
    ''' Toggles the parent between Maximized and Normal. A Minimized parent, or a parent that is not
    ''' an IForm, is left as it is.
    ''' </summary>
    Private Sub IMDIFormCaption_DoubleClick(sender As Object, e As EventArgs) Handles Me.DoubleClick
        If Parent IsNot Nothing Then
            If TypeOf Parent Is IForm Then
                If CType(Parent, IForm).WindowState = FormWindowState.Maximized Then
                    CType(Parent, IForm).WindowState = FormWindowState.Normal
                ElseIf CType(Parent, IForm).WindowState = FormWindowState.Normal Then
                    CType(Parent, IForm).WindowState = FormWindowState.Maximized
                End If
            End If
        End If
    End Sub

    Private Sub IMDIFormCaption_Layout(sender As Object, e As LayoutEventArgs) Handles Me.Layout
        ' Re-applied on every layout pass, so any outside change to the height or padding is
        ' undone at the next layout; the background is set while it is empty. The 120 px left
        ' padding keeps docked children clear of the logo that Paint draws at x 15..87.
        Me.Height = 32
        If Me.BackgroundImage Is Nothing Then Me.BackgroundImage = My.Resources.gray_bg
        Me.Padding = New Padding(120, 0, 0, 0)
    End Sub

#Region "Move Form"
    ''' <summary>
    ''' Only the left button acts here. e.Clicks is 2 on the second press within the system
    ''' double-click time and distance, and such a press toggles the parent's window state. Any
    ''' other left press is passed on as a window message for the parent.
    ''' </summary>
    Private Sub me_MouseDown(sender As Object, e As MouseEventArgs) Handles Me.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Left Then
            ' Capture is released before either branch, so this control does not keep holding the
            ' mouse while the parent processes the press.
            Me.Capture = False
            If e.Clicks = 2 Then ' Nejsou zde detekovány programové kliky, tedy malé odskoky myši se nepřiřazují jako poklepání  https://msdn.microsoft.com/en-us/library/system.windows.forms.control.doubleclick(v=vs.110).aspx
                ' Same Maximized/Normal toggle as BtnRestore; it has no effect when the parent is
                ' Minimized or is not an IForm.
                If Me.Parent IsNot Nothing Then
                    If TypeOf Parent Is IForm Then
                        If CType(Parent, IForm).WindowState = FormWindowState.Maximized Then
                            CType(Parent, IForm).WindowState = FormWindowState.Normal
                        ElseIf CType(Parent, IForm).WindowState = FormWindowState.Normal Then
                            CType(Parent, IForm).WindowState = FormWindowState.Maximized
                        End If
                    End If
                End If
            Else
                ' For a single press, a message addressed to the parent's handle goes to the
                ' default window procedure, so Windows handles the press for the parent window and
                ' not for this panel.
                Dim m As Message = Message.Create(Parent.Handle, &HA1, New IntPtr(2), IntPtr.Zero)
                Me.DefWndProc(m)
            End If
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Setting the caption repaints only RGCaption, the area left of the button row, so the buttons
    ''' are not redrawn.
    ''' </summary>
    Property Caption As String
        Get
            Return iCaption
        End Get
        Set(value As String)
            iCaption = value
            Me.Invalidate(RGCaption)
        End Set
    End Property

    ''' <summary>
    ''' Draws the logo at x 15, y 8, scaled to 72 by 18. The caption then goes on top, centred in
    ''' RGCaption in bold 10 pt Calibri in Gainsboro, and WordEllipsis trims a caption that does not
    ''' fit.
    ''' </summary>
    Private Sub IMDIFormCaption_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint

        Using canvasLogo As Bitmap = ImageResources.IMDIMainWindowLogo
            e.Graphics.DrawImage(canvasLogo, 15, 8, 72, 18)
        End Using

        e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
        e.Graphics.TextRenderingHint = Drawing.Text.TextRenderingHint.ClearTypeGridFit
        e.Graphics.CompositingQuality = Drawing2D.CompositingQuality.HighQuality
        Using fMnu As Font = GetMenuFont()
            TextRenderer.DrawText(e.Graphics, iCaption, fMnu, RGCaption, Color.Gainsboro, GetMenuFlags)
        End Using

    End Sub

    ''' <summary>
    ''' Returns a new Font on each call. The caller owns it and disposes it with Using, as Paint
    ''' does.
    ''' </summary>
    Private Function GetMenuFont() As Font
        Dim style As FontStyle = FontStyle.Bold
        Dim tfont As New Font("Calibri", 10, style, GraphicsUnit.Point)
        Return tfont
    End Function
    Private Function GetMenuFlags() As TextFormatFlags
        Dim flags As TextFormatFlags = TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter Or TextFormatFlags.WordEllipsis
        Return flags
    End Function

    ''' <summary>
    ''' Width - 0 - (Width - BtnSettings.Left) reduces to BtnSettings.Left, so the area runs from x
    ''' 0 up to the left edge of the button row, at full height. With a width of 1000 and
    ''' BtnSettings.Left at 808, it is 808 by 32, and the caption centres near x 404. The 120 px
    ''' layout padding plays no part here.
    ''' </summary>
    Private ReadOnly Property RGCaption As Rectangle
        Get
            Dim rec As New Rectangle(0, 0, Me.Width - 0 - (Me.Width - BtnSettings.Left), Me.Height)
            Return rec
        End Get
    End Property

#Region "Window buttons click"
    ''' <summary>
    ''' Each window button handler casts Parent to IForm without a check. These handlers therefore
    ''' require the panel to sit directly on an IForm.
    ''' </summary>
    Private Sub BtnClose_Click(sender As Object, e As EventArgs) Handles BtnClose.Click
        CType(Parent, Core.UI.Controls.IForm).Close()
    End Sub
    Private Sub BtnMinimize_Click(sender As Object, e As EventArgs) Handles BtnMinimize.Click
        CType(Parent, Core.UI.Controls.IForm).WindowState = FormWindowState.Minimized
    End Sub
    ''' <summary>
    ''' Toggles between Maximized and Normal; a Minimized parent is left unchanged.
    ''' </summary>
    Private Sub BtnRestore_Click(sender As Object, e As EventArgs) Handles BtnRestore.Click
        If CType(Parent, Core.UI.Controls.IForm).WindowState = FormWindowState.Maximized Then
            CType(Parent, Core.UI.Controls.IForm).WindowState = FormWindowState.Normal
        ElseIf CType(Parent, Core.UI.Controls.IForm).WindowState = FormWindowState.Normal Then
            CType(Parent, Core.UI.Controls.IForm).WindowState = FormWindowState.Maximized
        End If
    End Sub
#End Region

#Region "SetButtonImages"
    ''' <summary>
    ''' Makes the icons follow state. The restore button shows the win_back set while the parent is
    ''' Normal and the win set while it is Maximized, and keeps its current icons while Minimized.
    ''' The fullscreen button shows the full set while the workplace is not maximised and the
    ''' full_back set while it is. ToolsVisible changes no image here. Parent must be an IForm
    ''' because the first tests cast it.
    ''' </summary>
    Private Sub SetButtonImages()
        '3 obrázky
        If CType(Parent, Core.UI.Controls.IForm).WindowState = FormWindowState.Normal Then
            BtnRestore.Image = My.Resources.top_iko_win_back1
            BtnRestore.ImageHover = My.Resources.top_iko_win_back2
            BtnRestore.ImagePressed = My.Resources.top_iko_win_back3
        ElseIf CType(Parent, Core.UI.Controls.IForm).WindowState = FormWindowState.Maximized Then
            BtnRestore.Image = My.Resources.top_iko_win1
            BtnRestore.ImageHover = My.Resources.top_iko_win2
            BtnRestore.ImagePressed = My.Resources.top_iko_win3
        End If
        '2 obrázky
        If WorkplaceMaximized = False Then
            'obrázky placu
            With BtnFullscreen
                .Dock = DockStyle.Right
                .Image = My.Resources.top_iko_full1
                .ImageHover = My.Resources.top_iko_full2
                .ImagePressed = My.Resources.top_iko_full3
            End With
        Else
            'obrázky placu
            With BtnFullscreen
                .Dock = DockStyle.Right
                .Image = My.Resources.top_iko_full_back1
                .ImageHover = My.Resources.top_iko_full_back2
                .ImagePressed = My.Resources.top_iko_full_back3
            End With
        End If
        'Invalidate ne refresh - vyhnout se problikávání!
        Me.Invalidate
    End Sub


    ''' <summary>
    ''' The guard is needed because SetButtonImages casts Parent to IForm. While the panel has no
    ''' parent or sits on another kind of container, a resize leaves the icons as they are.
    ''' </summary>
    Private Sub IMDIFormCaption_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        If Me.Parent IsNot Nothing AndAlso TypeOf Me.Parent Is IForm Then SetButtonImages()
    End Sub
#End Region

#Region "Maximalizace"
    ''' <summary>
    ''' Both events carry the new value and are raised after every toggle, whether it comes from a
    ''' button click or from F11/F12.
    ''' </summary>
    Public Event OnToolsVisibleChanged(ByVal Visible As Boolean)
    Public Event OnWorkplaceMaximize(ByVal Maximized As Boolean)
    ''' <summary>
    ''' The initial values are False for the workplace and True for the tools. The first toggle
    ''' therefore maximises the workplace, or hides the tools.
    ''' </summary>
    Private iWorkplaceMaximized As Boolean = False
    Private iToolsVisible As Boolean = True
    ReadOnly Property WorkplaceMaximized As Boolean
        Get
            Return iWorkplaceMaximized
        End Get
    End Property
    ReadOnly Property ToolsVisible As Boolean
        Get
            Return iToolsVisible
        End Get
    End Property
#End Region

    ''' <summary>
    ''' Flips iToolsVisible and raises OnToolsVisibleChanged with the new value; both branches raise
    ''' the event, so every click notifies listeners. F11 reaches this handler too, through
    ''' MainForm_KeyDown.
    ''' </summary>
    Private Sub BtnTools_Click(sender As Object, e As EventArgs) Handles BtnTools.Click
        If iToolsVisible = True Then
            iToolsVisible = False
            RaiseEvent OnToolsVisibleChanged(iToolsVisible)
        Else
            iToolsVisible = True
            RaiseEvent OnToolsVisibleChanged(iToolsVisible)
        End If
        SetButtonImages()
    End Sub

    ''' <summary>
    ''' Flips iWorkplaceMaximized and raises OnWorkplaceMaximize with the new value. SetButtonImages
    ''' runs after the event, so handlers still see the previous fullscreen icon while they run.
    ''' </summary>
    Private Sub BtnFullscreen_Click(sender As Object, e As EventArgs) Handles BtnFullscreen.Click
        If iWorkplaceMaximized = True Then
            iWorkplaceMaximized = False
            RaiseEvent OnWorkplaceMaximize(iWorkplaceMaximized)
        Else
            iWorkplaceMaximized = True
            RaiseEvent OnWorkplaceMaximize(iWorkplaceMaximized)
        End If
        SetButtonImages()
    End Sub

    ''' <summary>
    ''' Carries no arguments; the caption keeps no settings state of its own and leaves all handling
    ''' to listeners.
    ''' </summary>
    Public Event OnSettingClick()
    Private Sub BtnSettings_Click(sender As Object, e As EventArgs) Handles BtnSettings.Click
        RaiseEvent OnSettingClick()
    End Sub

#Region "Click events"
    ''' <summary>
    ''' Declared WithEvents, so the assignment in ParentChanged hooks MainForm_KeyDown to whichever
    ''' form becomes the parent.
    ''' </summary>
    Private WithEvents MainForm As IMDIForm
    ''' <summary>
    ''' Assigning Parent converts it to IMDIForm, so a non-null parent is expected to be an
    ''' IMDIForm. KeyPreview lets the form see key presses before its focused child does, which
    ''' makes F11 and F12 work wherever focus is. When the panel leaves its parent, MainForm still
    ''' refers to the old form.
    ''' </summary>
    Private Sub IMDIFormCaption_ParentChanged(sender As Object, e As EventArgs) Handles Me.ParentChanged
        If Me.Parent IsNot Nothing Then
            MainForm = Me.Parent
            MainForm.KeyPreview = True
        End If
    End Sub
    ''' <summary>
    ''' F11 toggles the tools and F12 toggles the workplace by calling the click handlers directly.
    ''' Refresh then repaints at once instead of waiting for the queued invalidate. Other keys pass
    ''' through, and e.Handled is never set.
    ''' </summary>
    Private Sub MainForm_KeyDown(sender As Object, e As KeyEventArgs) Handles MainForm.KeyDown
        ' https://msdn.microsoft.com/en-us/library/system.windows.forms.keys
        Select Case e.KeyCode
            Case Keys.F11
                BtnTools_Click(sender, e)
                Me.Refresh()
            Case Keys.F12
                BtnFullscreen_Click(sender, e)
                Me.Refresh()
        End Select
    End Sub
#End Region

    ''' <summary>
    ''' Hidden from the designer and kept out of serialization because the Layout handler sets the
    ''' background on any pass while it is empty. CaptionButton copies this image as its own
    ''' background.
    ''' </summary>
    <EditorBrowsable(EditorBrowsableState.Never), Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Shadows Property BackgroundImage As Image
        Get
            Return MyBase.BackgroundImage
        End Get
        Set(value As Image)
            MyBase.BackgroundImage = value
        End Set
    End Property

#Region "Popup Buttons"
    ''' <summary>
    ''' Image-only button for the caption row. Mouse events only set IsHovered and IsPressed and
    ''' invalidate; Paint then chooses the image, with pressed taking priority over hover and hover
    ''' over normal. Image, ImageHover and ImagePressed are all drawn by Paint, so each should be
    ''' assigned before the state that shows it.
    ''' </summary>
    Public Class CaptionButton
        Inherits Control

        Property Image As Image
        Property ImageHover As Image
        Property ImagePressed As Image

        Enum ButtonState
            base = 1
            hover = 2
            pressed = 3
        End Enum

        Private Property IsPressed As Boolean
        Private Property IsHovered As Boolean

        Sub New()
            Image = Nothing
            ImageHover = Nothing
            ImagePressed = Nothing
            IsPressed = False
            IsHovered = False
            Me.SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint, True)
            ' Default width. Dock Right in the caption keeps this width and stretches the height
            ' to the strip.
            Width = 32
        End Sub

        Private Sub CaptionButton_Layout(sender As Object, e As LayoutEventArgs) Handles Me.Layout
            ' Copies the parent's background image, so the area around the icon matches the
            ' caption strip behind it.
            If Parent IsNot Nothing Then Me.BackgroundImage = Parent.BackgroundImage
        End Sub
        Private Sub CaptionButton_MouseDown(sender As Object, e As MouseEventArgs) Handles MyBase.MouseDown
            IsPressed = True
            Invalidate()
        End Sub
        Private Sub CaptionButton_MouseUp(sender As Object, e As MouseEventArgs) Handles MyBase.MouseUp
            IsPressed = False
            Invalidate()
        End Sub
        Private Sub CaptionButton_MouseEnter(sender As Object, e As EventArgs) Handles MyBase.MouseEnter
            IsHovered = True
            Invalidate()
        End Sub
        Private Sub CaptionButton_MouseLeave(sender As Object, e As EventArgs) Handles MyBase.MouseLeave
            IsHovered = False
            Invalidate()
        End Sub

        ''' <summary>
        ''' The chosen image is drawn from the top-left at 34 by 32. A 1-pixel separator stretched
        ''' to the control's height is then drawn on its left edge.
        ''' </summary>
        Private Sub CaptionButton_Paint(sender As Object, e As PaintEventArgs) Handles MyBase.Paint

            If IsHovered = False Then
                If IsPressed = False Then
                    e.Graphics.DrawImage(Me.Image, 0, 0, 34, 32)
                Else
                    e.Graphics.DrawImage(Me.ImagePressed, 0, 0, 34, 32)
                End If
            Else
                If IsPressed = False Then
                    e.Graphics.DrawImage(Me.ImageHover, 0, 0, 34, 32)
                Else
                    e.Graphics.DrawImage(Me.ImagePressed, 0, 0, 34, 32)
                End If
            End If
            Using canvasLine As Bitmap = My.Resources.top_iko_separator
                e.Graphics.DrawImage(canvasLine, 0, 0, 1, Me.Height)
            End Using
        End Sub
    End Class
    ''' <summary>
    ''' Text button with an optional drop-down arrow that opens an IToolbar popup. SetMenu must have
    ''' supplied the toolbar and key before the first press, because MouseDown calls ShowPopup on
    ''' them. The pressed look lasts until the toolbar raises AfterToolCloseup. IsHighlighted starts
    ''' a background thread that makes the highlight blink.
    ''' </summary>
    Public Class SelectorButton
        Inherits Control

        '===== MENU ČÁST, ZASE ZOMBIE =====
        Property ArrowVisible As Boolean = True
        ''' <summary>
        ''' Changing Text goes through RefreshSize, so with AutoSize on the width follows the new
        ''' text.
        ''' </summary>
        Public Overrides Property Text As String
            Get
                Return MyBase.Text
            End Get
            Set(value As String)
                MyBase.Text = value
                RefreshSize()
            End Set
        End Property
        Private WithEvents iTools As IToolbar = Nothing
        Private iToolsKey As String = ""
        ''' <summary>
        ''' Assigning the toolbar through the WithEvents field moves the AfterToolCloseup handler
        ''' from any earlier toolbar to this one.
        ''' </summary>
        Sub SetMenu(t As IToolbar, Key As String)
            iTools = t
            iToolsKey = Key
        End Sub
        '===== KONEC MENU ČÁSTI, ZASE ZOMBIE =====

        Property SplitPipeLeft As Boolean = True
        Property SplitPipeRight As Boolean = True
        Property AutoSize As Boolean = True

        Enum ButtonState
            base = 1
            hover = 2
            pressed = 3
        End Enum

        Private Property IsPressed As Boolean = False
        Private Property IsHovered As Boolean = False
        Private iIsHighlighted As Boolean = False
        ''' <summary>
        ''' Every set replaces the blink thread, whether the value is True or False: an existing
        ''' thread is aborted and a new HLBlink thread starts. Setting False still starts a thread;
        ''' it finds the flag off, skips the loop, and invalidates once, so the highlight is
        ''' removed.
        ''' </summary>
        Property IsHighlighted As Boolean
            Get
                Return iIsHighlighted
            End Get
            Set(value As Boolean)
                iIsHighlighted = value
                Invalidate()
                'Vytvoří thread pro blikání
                If HLThread Is Nothing Then
                    HLThread = New Threading.Thread(AddressOf HLBlink)
                    HLThread.Start()
                Else
                    'Pokud už nějaký existuje, abort() ho zastaví a vytvoří nový
                    HLThread.Abort()
                    HLThread = New Threading.Thread(AddressOf HLBlink)
                    HLThread.Start()
                End If
            End Set
        End Property

        ''' <summary>
        ''' Blink phase that Paint reads: 0 selects the first yellow image set and 1 the second. It
        ''' starts at 1, so the first blink step switches to 0.
        ''' </summary>
        Private iHighliteLevel As Integer = 1
        Private HLThread As System.Threading.Thread
        ''' <summary>
        ''' Runs on its own thread. From level 1 it switches to 0 and sleeps 300 ms, then switches
        ''' back to 1 and sleeps 800 ms. One cycle lasts 1.1 s, with phase 1 showing longest. Each
        ''' switch calls InvalidateFromBlink from this thread. The flag is tested only between
        ''' steps, so turning the highlight off takes effect after the current sleep, up to 800 ms
        ''' later.
        ''' </summary>
        Private Sub HLBlink()
            Do While iIsHighlighted
                If iHighliteLevel = 0 Then
                    iHighliteLevel = 1
                    InvalidateFromBlink(Me)
                    Threading.Thread.Sleep(800)
                Else
                    iHighliteLevel = 0
                    InvalidateFromBlink(Me)
                    Threading.Thread.Sleep(300)
                End If
                ' The barrier makes the next loop test read iIsHighlighted afresh, so a change
                ' written on the UI thread is seen.
                Threading.Thread.MemoryBarrier()
            Loop
            InvalidateFromBlink(Me)
        End Sub

        ''' <summary>
        ''' Double buffering, with all painting done in the paint message, keeps the blink repaints
        ''' from flickering.
        ''' </summary>
        Sub New()
            Me.SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint, True)
        End Sub

        Private Sub SelectorButton_Disposed(sender As Object, e As EventArgs) Handles MyBase.Disposed
            'Je nutné zastavit thread před uzavřením, jinak bude pořád nekonečně blikat na pozadí!!! Zlobí to.
            If HLThread IsNot Nothing Then HLThread.Abort()
        End Sub

        ''' <summary>
        ''' Despite its name, this handles this class's own Layout. It copies the parent's
        ''' background, so the idle button, which fills nothing, blends into the strip.
        ''' </summary>
        Private Sub CaptionButton_Layout(sender As Object, e As LayoutEventArgs) Handles Me.Layout
            If Me.Parent IsNot Nothing Then Me.BackgroundImage = Parent.BackgroundImage
        End Sub
        ''' <summary>
        ''' The popup opens at the button's bottom-left corner, converted to screen coordinates.
        ''' MouseUp does not clear IsPressed; only AfterToolCloseup does, so the button looks
        ''' pressed while the popup is open.
        ''' </summary>
        Private Sub CaptionButton_MouseDown(sender As Object, e As MouseEventArgs) Handles MyBase.MouseDown
            IsPressed = True
            Invalidate()

            '===== MENU ČÁST, ZASE ZOMBIE =====
            Dim pt As New Point(0, Me.Height)
            iTools.ShowPopup(iToolsKey, PointToScreen(pt))
            '===== KONEC MENU ČÁSTI, ZASE ZOMBIE =====
        End Sub
        Private Sub CaptionButton_MouseUp(sender As Object, e As MouseEventArgs) Handles MyBase.MouseUp
            Invalidate()
        End Sub
        Private Sub CaptionButton_MouseEnter(sender As Object, e As EventArgs) Handles MyBase.MouseEnter
            IsHovered = True
            Invalidate()
        End Sub
        Private Sub CaptionButton_MouseLeave(sender As Object, e As EventArgs) Handles MyBase.MouseLeave
            IsHovered = False
            Invalidate()
        End Sub

        ''' <summary>
        ''' The width is the text's measured width in 9 pt Calibri, plus left and right padding,
        ''' plus 16; text 60 px wide with no padding gives 76. Setting Width raises Resize, which
        ''' calls this again. The second pass computes the same width, so no further Resize follows.
        ''' </summary>
        Private Sub RefreshSize()
            If AutoSize Then
                Using fbtn As Font = GetMenuFont()
                    Width = TextRenderer.MeasureText(Text, fbtn).Width + Padding.Left + Padding.Right + 16
                End Using
            End If
            Invalidate()
        End Sub

        ''' <summary>
        ''' An idle button fills nothing and draws white text over the parent's background. Pressed
        ''' fills dark grey 30,30,30 and hovered fills 60,60,60, both with Gainsboro text, and
        ''' pressed wins when both apply. Fills cover e.ClipRectangle, which is only the area being
        ''' repainted.
        ''' </summary>
        Private Sub CaptionButton_Paint(sender As Object, e As PaintEventArgs) Handles MyBase.Paint

            Dim ColText As Color = Color.White
            Dim ColHovered As Color = Color.FromArgb(60, 60, 60)
            Dim ColPressed As Color = Color.FromArgb(30, 30, 30)

            If IsHovered = False Then
                If IsPressed = False Then
                Else
                    Using brushBac1 As New SolidBrush(ColPressed)
                        e.Graphics.FillRectangle(brushBac1, e.ClipRectangle)
                    End Using
                    ColText = Color.Gainsboro
                End If
            Else
                If IsPressed = False Then
                    Using brushBac2 As New SolidBrush(ColHovered)
                        e.Graphics.FillRectangle(brushBac2, e.ClipRectangle)
                    End Using
                    ColText = Color.Gainsboro
                Else
                    Using brushBac1 As New SolidBrush(ColPressed)
                        e.Graphics.FillRectangle(brushBac1, e.ClipRectangle)
                    End Using
                    ColText = Color.Gainsboro
                End If
            End If

            ' The highlight is drawn over the fill as a left cap, a tiled middle and a right cap,
            ' inset 6 px from each side and 5 px from the top, 21 px high. For a width of 100, the
            ' caps cover x 6 to 17 and 83 to 94, and the middle covers 17 to 83. While idle, the
            ' phase picks the image set, so the highlight blinks. While hovered or pressed, the
            ' first set shows steadily. Text is black in every highlighted case.
            If IsHighlighted = True Then
                Dim HighVSpace As Integer = 5
                Dim HighHSpace As Integer = 2 + 4
                'Highlightování
                If IsHovered = False And IsPressed = False Then
                    If iHighliteLevel = 0 Then
                        'Image
                        Using canvasLoadingLeft As Bitmap = My.Resources.yellow_but_left1
                            e.Graphics.DrawImageUnscaled(canvasLoadingLeft, HighHSpace, HighVSpace, 11, 21)
                        End Using
                        Using canvasLoadingRight As Bitmap = My.Resources.yellow_but_right1
                            e.Graphics.DrawImageUnscaled(canvasLoadingRight, Width - HighHSpace - 11, HighVSpace, 11, 21)
                        End Using
                        'Oblast pro texturu
                        Dim Rc As Rectangle = New Rectangle(HighHSpace + 11, HighVSpace, Width - HighHSpace * 2 - 22, 21)
                        Using canvasLoadingMiddle As Bitmap = My.Resources.yellow_but_middle1
                            'Brush - napojení textury na oblast
                            Using brsh As New TextureBrush(canvasLoadingMiddle, Drawing.Drawing2D.WrapMode.TileFlipXY)
                                e.Graphics.FillRectangle(brsh, Rc)
                            End Using
                        End Using
                        ColText = Color.Black
                    ElseIf iHighliteLevel = 1 Then
                        'Image
                        Using canvasLoadingLeft As Bitmap = My.Resources.yellow_but_left2
                            e.Graphics.DrawImageUnscaled(canvasLoadingLeft, HighHSpace, HighVSpace, 11, 21)
                        End Using
                        Using canvasLoadingRight As Bitmap = My.Resources.yellow_but_right2
                            e.Graphics.DrawImageUnscaled(canvasLoadingRight, Width - HighHSpace - 11, HighVSpace, 11, 21)
                        End Using
                        'Oblast pro texturu
                        Dim Rc As Rectangle = New Rectangle(HighHSpace + 11, HighVSpace, Width - HighHSpace * 2 - 22, 21)
                        Using canvasLoadingMiddle As Bitmap = My.Resources.yellow_but_middle2
                            'Brush - napojení textury na oblast
                            Using brsh As New TextureBrush(canvasLoadingMiddle, Drawing.Drawing2D.WrapMode.TileFlipXY)
                                e.Graphics.FillRectangle(brsh, Rc)
                            End Using
                        End Using
                        ColText = Color.Black
                    End If
                Else
                    'Image
                    Using canvasLoadingLeft As Bitmap = My.Resources.yellow_but_left1
                        e.Graphics.DrawImageUnscaled(canvasLoadingLeft, HighHSpace, HighVSpace, 11, 21)
                    End Using
                    Using canvasLoadingRight As Bitmap = My.Resources.yellow_but_right1
                        e.Graphics.DrawImageUnscaled(canvasLoadingRight, Width - HighHSpace - 11, HighVSpace, 11, 21)
                    End Using
                    'Oblast pro texturu
                    Dim Rc As Rectangle = New Rectangle(HighHSpace + 11, HighVSpace, Width - HighHSpace * 2 - 22, 21)
                    Using canvasLoadingMiddle As Bitmap = My.Resources.yellow_but_middle1
                        'Brush - napojení textury na oblast
                        Using brsh As New TextureBrush(canvasLoadingMiddle, Drawing.Drawing2D.WrapMode.TileFlipXY)
                            e.Graphics.FillRectangle(brsh, Rc)
                        End Using
                    End Using
                    ColText = Color.Black
                End If
            End If


            ' Separators are 1 pixel wide at x 0 and x Width - 1, each stretched to full height,
            ' and each can be switched off on its own.
            If SplitPipeLeft = True Then
                Using canvasLine As Bitmap = My.Resources.top_iko_separator
                    e.Graphics.DrawImage(canvasLine, 0, 0, 1, Me.Height)
                End Using
            End If
            If SplitPipeRight = True Then
                Using canvasLine As Bitmap = My.Resources.top_iko_separator
                    e.Graphics.DrawImage(canvasLine, Width - 1, 0, 1, Me.Height)
                End Using
            End If

            '===== MENU ČÁST, ZASE ZOMBIE =====
            If ArrowVisible = True Then
                ' The arrow is drawn unscaled, 18 px from the right edge and 13 px down.
                Using Arrow As Bitmap = My.Resources.menu_rozbalit
                    e.Graphics.DrawImageUnscaled(Arrow, Width - 18, 13)
                End Using
            End If
            '===== KONEC MENU ČÁSTI, ZASE ZOMBIE =====

            Dim r As New Rectangle(Padding.Left, 0, Width - Padding.Left - IIf(ArrowVisible, 8, 0) - Padding.Right, Height)
            e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
            e.Graphics.TextRenderingHint = Drawing.Text.TextRenderingHint.ClearTypeGridFit
            e.Graphics.CompositingQuality = Drawing2D.CompositingQuality.HighQuality
            ' The text area starts at Padding.Left and loses 8 px on the right while the arrow
            ' shows. A width of 100 with no padding gives an area 92 wide, whose centre sits 4 px
            ' left of the button's centre.
            Using fbtn As Font = GetMenuFont()
                TextRenderer.DrawText(e.Graphics, Text, fbtn, r, ColText, GetMenuFlags)
            End Using

        End Sub
        ''' <summary>
        ''' Returns a new 9 pt Calibri font on each call. RefreshSize measures with the same font
        ''' Paint draws with, so the auto width fits the drawn text.
        ''' </summary>
        Private Function GetMenuFont() As Font
            Dim style As FontStyle = FontStyle.Regular
            Dim tfont As New Font("Calibri", 9, style, GraphicsUnit.Point)
            Return tfont
        End Function
        Private Function GetMenuFlags() As TextFormatFlags
            Dim flags As TextFormatFlags = TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter Or TextFormatFlags.WordEllipsis
            Return flags
        End Function
        ''' <summary>
        ''' With AutoSize on, any width set from outside is replaced by the text-based width on the
        ''' next Resize.
        ''' </summary>
        Private Sub SelectorButton_Resize(sender As Object, e As EventArgs) Handles Me.Resize
            RefreshSize()
        End Sub

        '===== MENU ČÁST, ZASE ZOMBIE =====
        Private Sub iMainToolbar_AfterToolCloseup(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolDropdownEventArgs) Handles iTools.AfterToolCloseup
            IsPressed = False
            Invalidate()
        End Sub
        '===== KONEC MENU ČÁSTI, ZASE ZOMBIE =====
    End Class
    ''' <summary>
    ''' Fixed-width 70 px button that shows a language icon and its Text, and opens the popup named
    ''' through SetMenu when pressed. Pressed, hover, highlight and blink handling follow the same
    ''' scheme as SelectorButton.
    ''' </summary>
    Public Class LanguageButton
        Inherits Control

        Enum ButtonState
            base = 1
            hover = 2
            pressed = 3
        End Enum

        ''' <summary>
        ''' Changing Text here only repaints; unlike SelectorButton, the width does not follow the
        ''' text.
        ''' </summary>
        Public Overrides Property Text As String
            Get
                Return MyBase.Text
            End Get
            Set(value As String)
                MyBase.Text = value
                Invalidate()
            End Set
        End Property

        Private WithEvents iTools As IToolbar = Nothing
        Private iToolsKey As String = ""
        Sub SetMenu(t As IToolbar, Key As String)
            iTools = t
            iToolsKey = Key
        End Sub

        Property SplitPipeLeft As Boolean = True
        Property SplitPipeRight As Boolean = True
        Property AutoSize As Boolean = True

        Private Property IsPressed As Boolean = False
        Private Property IsHovered As Boolean = False
        Private iIsHighlighted As Boolean = False
        Property IsHighlighted As Boolean
            Get
                Return iIsHighlighted
            End Get
            Set(value As Boolean)
                iIsHighlighted = value
                Invalidate()
                'Vytvoří thread pro blikání
                If HLThread Is Nothing Then
                    HLThread = New Threading.Thread(AddressOf HLBlink)
                    HLThread.Start()
                Else
                    'Pokud už nějaký existuje, abort() ho zastaví a vytvoří nový
                    HLThread.Abort()
                    HLThread = New Threading.Thread(AddressOf HLBlink)
                    HLThread.Start()
                End If
            End Set
        End Property

        Private iHighliteLevel As Integer = 1
        Private HLThread As System.Threading.Thread
        Private Sub HLBlink()
            Do While iIsHighlighted
                If iHighliteLevel = 0 Then
                    iHighliteLevel = 1
                    InvalidateFromBlink(Me)
                    Threading.Thread.Sleep(800)
                Else
                    iHighliteLevel = 0
                    InvalidateFromBlink(Me)
                    Threading.Thread.Sleep(300)
                End If
                Threading.Thread.MemoryBarrier()
            Loop
            InvalidateFromBlink(Me)
        End Sub

        Sub New()
            Me.SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint, True)
            Width = 70
        End Sub

        Private Sub SelectorButton_Disposed(sender As Object, e As EventArgs) Handles MyBase.Disposed
            'Je nutné zastavit thread před uzavřením, jinak bude pořád nekonečně blikat na pozadí!!! Zlobí to.
            If HLThread IsNot Nothing Then HLThread.Abort()
        End Sub

        Private Sub CaptionButton_Layout(sender As Object, e As LayoutEventArgs) Handles Me.Layout
            If Me.Parent IsNot Nothing Then
                Me.BackgroundImage = Parent.BackgroundImage
                ' The width is forced back to 70 on every layout pass with a parent, overriding
                ' any width set from outside.
                Me.Width = 70
            End If
        End Sub
        ''' <summary>
        ''' SetMenu must have run before the first press, because this calls ShowPopup on the stored
        ''' toolbar with the stored key.
        ''' </summary>
        Private Sub CaptionButton_MouseDown(sender As Object, e As MouseEventArgs) Handles MyBase.MouseDown
            IsPressed = True
            Invalidate()

            Dim pt As New Point(0, Me.Height)
            iTools.ShowPopup(iToolsKey, PointToScreen(pt))

        End Sub
        Private Sub CaptionButton_MouseUp(sender As Object, e As MouseEventArgs) Handles MyBase.MouseUp
            Invalidate()
        End Sub
        Private Sub CaptionButton_MouseEnter(sender As Object, e As EventArgs) Handles MyBase.MouseEnter
            IsHovered = True
            Invalidate()
        End Sub
        Private Sub CaptionButton_MouseLeave(sender As Object, e As EventArgs) Handles MyBase.MouseLeave
            IsHovered = False
            Invalidate()
        End Sub

        Private Sub CaptionButton_Paint(sender As Object, e As PaintEventArgs) Handles MyBase.Paint

            Dim ColText As Color = Color.White
            Dim ColHovered As Color = Color.FromArgb(60, 60, 60)
            Dim ColPressed As Color = Color.FromArgb(30, 30, 30)

            If IsHovered = False Then
                If IsPressed = False Then
                Else
                    Using brushBac1 As New SolidBrush(ColPressed)
                        e.Graphics.FillRectangle(brushBac1, e.ClipRectangle)
                    End Using
                    ColText = Color.Gainsboro
                End If
            Else
                If IsPressed = False Then
                    Using brushBac2 As New SolidBrush(ColHovered)
                        e.Graphics.FillRectangle(brushBac2, e.ClipRectangle)
                    End Using
                    ColText = Color.Gainsboro
                Else
                    Using brushBac1 As New SolidBrush(ColPressed)
                        e.Graphics.FillRectangle(brushBac1, e.ClipRectangle)
                    End Using
                    ColText = Color.Gainsboro
                End If
            End If

            If IsHighlighted = True Then
                Dim HighVSpace As Integer = 5
                Dim HighHSpace As Integer = 2 + 4
                'Highlightování
                If IsHovered = False And IsPressed = False Then
                    If iHighliteLevel = 0 Then
                        'Image
                        Using canvasLoadingLeft As Bitmap = My.Resources.yellow_but_left1
                            e.Graphics.DrawImageUnscaled(canvasLoadingLeft, HighHSpace, HighVSpace, 11, 21)
                        End Using
                        Using canvasLoadingRight As Bitmap = My.Resources.yellow_but_right1
                            e.Graphics.DrawImageUnscaled(canvasLoadingRight, Width - HighHSpace - 11, HighVSpace, 11, 21)
                        End Using
                        'Oblast pro texturu
                        Dim Rc As Rectangle = New Rectangle(HighHSpace + 11, HighVSpace, Width - HighHSpace * 2 - 22, 21)
                        Using canvasLoadingMiddle As Bitmap = My.Resources.yellow_but_middle1
                            'Brush - napojení textury na oblast
                            Using brsh As New TextureBrush(canvasLoadingMiddle, Drawing.Drawing2D.WrapMode.TileFlipXY)
                                e.Graphics.FillRectangle(brsh, Rc)
                            End Using
                        End Using
                        ColText = Color.Black
                    ElseIf iHighliteLevel = 1 Then
                        'Image
                        Using canvasLoadingLeft As Bitmap = My.Resources.yellow_but_left2
                            e.Graphics.DrawImageUnscaled(canvasLoadingLeft, HighHSpace, HighVSpace, 11, 21)
                        End Using
                        Using canvasLoadingRight As Bitmap = My.Resources.yellow_but_right2
                            e.Graphics.DrawImageUnscaled(canvasLoadingRight, Width - HighHSpace - 11, HighVSpace, 11, 21)
                        End Using
                        'Oblast pro texturu
                        Dim Rc As Rectangle = New Rectangle(HighHSpace + 11, HighVSpace, Width - HighHSpace * 2 - 22, 21)
                        Using canvasLoadingMiddle As Bitmap = My.Resources.yellow_but_middle2
                            'Brush - napojení textury na oblast
                            Using brsh As New TextureBrush(canvasLoadingMiddle, Drawing.Drawing2D.WrapMode.TileFlipXY)
                                e.Graphics.FillRectangle(brsh, Rc)
                            End Using
                        End Using
                        ColText = Color.Black
                    End If
                Else
                    'Image
                    Using canvasLoadingLeft As Bitmap = My.Resources.yellow_but_left1
                        e.Graphics.DrawImageUnscaled(canvasLoadingLeft, HighHSpace, HighVSpace, 11, 21)
                    End Using
                    Using canvasLoadingRight As Bitmap = My.Resources.yellow_but_right1
                        e.Graphics.DrawImageUnscaled(canvasLoadingRight, Width - HighHSpace - 11, HighVSpace, 11, 21)
                    End Using
                    'Oblast pro texturu
                    Dim Rc As Rectangle = New Rectangle(HighHSpace + 11, HighVSpace, Width - HighHSpace * 2 - 22, 21)
                    Using canvasLoadingMiddle As Bitmap = My.Resources.yellow_but_middle1
                        'Brush - napojení textury na oblast
                        Using brsh As New TextureBrush(canvasLoadingMiddle, Drawing.Drawing2D.WrapMode.TileFlipXY)
                            e.Graphics.FillRectangle(brsh, Rc)
                        End Using
                    End Using
                    ColText = Color.Black
                End If
            End If

            If SplitPipeLeft = True Then
                Using canvasLine As Bitmap = My.Resources.top_iko_separator
                    e.Graphics.DrawImage(canvasLine, 0, 0, 1, Me.Height)
                End Using
            End If
            If SplitPipeRight = True Then
                Using canvasLine As Bitmap = My.Resources.top_iko_separator
                    e.Graphics.DrawImage(canvasLine, Width - 1, 0, 1, Me.Height)
                End Using
            End If

            'Ikona
            Using canvasLogin As Bitmap = My.Resources.language_selector
                ' The icon is drawn unscaled, 4 px inside the left padding and 8 px down.
                e.Graphics.DrawImageUnscaled(canvasLogin, New Point(Padding.Left + 4, 8))
            End Using

            ' The label area starts 36 px in, past the icon. With no padding and a width of 70, it
            ' is 35 px wide. Height - 2 raises its vertical centre by 1 px.
            Dim r As New Rectangle(Padding.Left + 36, 0, Width - 35 - Padding.Left - Padding.Right, Height - 2)
            e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
            e.Graphics.TextRenderingHint = Drawing.Text.TextRenderingHint.ClearTypeGridFit
            e.Graphics.CompositingQuality = Drawing2D.CompositingQuality.HighQuality
            Using fbtn As Font = GetMenuFont()
                ' The label colour is fixed at 131,149,159, so hover, press and highlight change
                ' only what is drawn behind the text.
                TextRenderer.DrawText(e.Graphics, Text, fbtn, r, Color.FromArgb(131, 149, 159), GetMenuFlags)
            End Using

        End Sub
        ''' <summary>
        ''' The 11 pt font is larger than the 9 pt font the other menu buttons use; it is used only
        ''' for drawing, because the width here is fixed.
        ''' </summary>
        Private Function GetMenuFont() As Font
            Dim style As FontStyle = FontStyle.Regular
            Dim tfont As New Font("Calibri", 11, style, GraphicsUnit.Point)
            Return tfont
        End Function
        Private Function GetMenuFlags() As TextFormatFlags
            Dim flags As TextFormatFlags = TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter Or TextFormatFlags.WordEllipsis
            Return flags
        End Function

        ''' <summary>
        ''' Clears the pressed look after any dropdown closes on the toolbar passed to SetMenu.
        ''' </summary>
        Private Sub iMainToolbar_AfterToolCloseup(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolDropdownEventArgs) Handles iTools.AfterToolCloseup
            IsPressed = False
            Invalidate()
        End Sub
    End Class
    ''' <summary>
    ''' Button that shows Text next to a smaller, underlined log-off label, plus an online icon, and
    ''' sizes itself to fit both texts. Pressing it opens the MenuKey popup of MainToolbar below the
    ''' button, so both must be set before the first press. Highlight, blink and pressed handling
    ''' follow the same scheme as SelectorButton.
    ''' </summary>
    Public Class UserSelectorButton
        Inherits Control

        Enum ButtonState
            base = 1
            hover = 2
            pressed = 3
        End Enum

        ''' <summary>
        ''' The initial label comes from TSaver.TranslateObject at construction. LogOffText must not
        ''' be Nothing, because RefreshSize reads its Length.
        ''' </summary>
        Private iLogOffText As String = TSaver.TranslateObject("Odhlásit")
        Property LogOffText As String
            Get
                Return iLogOffText
            End Get
            Set(value As String)
                iLogOffText = value
                RefreshSize()
            End Set
        End Property
        ''' <summary>
        ''' Key passed to ShowPopup when the button is pressed.
        ''' </summary>
        Property MenuKey As String = ""

        Public Overrides Property Text As String
            Get
                Return MyBase.Text
            End Get
            Set(value As String)
                MyBase.Text = value
                RefreshSize()
            End Set
        End Property
        Private WithEvents iMainToolbar As IToolbar = Nothing
        Property MainToolbar As IToolbar
            Get
                Return iMainToolbar
            End Get
            Set(value As IToolbar)
                ' Assigning through the WithEvents field hooks AfterToolCloseup on the new toolbar
                ' and unhooks it from the old one.
                iMainToolbar = value
            End Set
        End Property

        Property SplitPipeLeft As Boolean = True
        Property SplitPipeRight As Boolean = True
        Property AutoSize As Boolean = True

        Private Property IsPressed As Boolean = False
        Private Property IsHovered As Boolean = False
        Private iIsHighlighted As Boolean = False
        Property IsHighlighted As Boolean
            Get
                Return iIsHighlighted
            End Get
            Set(value As Boolean)
                iIsHighlighted = value
                Invalidate()
                'Vytvoří thread pro blikání
                If HLThread Is Nothing Then
                    HLThread = New Threading.Thread(AddressOf HLBlink)
                    HLThread.Start()
                Else
                    'Pokud už nějaký existuje, abort() ho zastaví a vytvoří nový
                    HLThread.Abort()
                    HLThread = New Threading.Thread(AddressOf HLBlink)
                    HLThread.Start()
                End If
            End Set
        End Property

        Private iHighliteLevel As Integer = 1
        Private HLThread As System.Threading.Thread
        Private Sub HLBlink()
            Do While iIsHighlighted
                If iHighliteLevel = 0 Then
                    iHighliteLevel = 1
                    InvalidateFromBlink(Me)
                    Threading.Thread.Sleep(800)
                Else
                    iHighliteLevel = 0
                    InvalidateFromBlink(Me)
                    Threading.Thread.Sleep(300)
                End If
                Threading.Thread.MemoryBarrier()
            Loop
            InvalidateFromBlink(Me)
        End Sub

        Sub New()
            Me.SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint, True)
        End Sub

        Private Sub SelectorButton_Disposed(sender As Object, e As EventArgs) Handles MyBase.Disposed
            'Je nutné zastavit thread před uzavřením, jinak bude pořád nekonečně blikat na pozadí!!! Zlobí to.
            If HLThread IsNot Nothing Then HLThread.Abort()
        End Sub

        Private Sub CaptionButton_Layout(sender As Object, e As LayoutEventArgs) Handles Me.Layout
            If Me.Parent IsNot Nothing Then
                Me.BackgroundImage = Parent.BackgroundImage
            End If
        End Sub
        ''' <summary>
        ''' The popup opens below the button's bottom-left corner. IsPressed stays set until
        ''' MainToolbar reports a closeup.
        ''' </summary>
        Private Sub CaptionButton_MouseDown(sender As Object, e As MouseEventArgs) Handles MyBase.MouseDown
            IsPressed = True
            Invalidate()

            Dim pt As New Point(0, Me.Height)
            MainToolbar.ShowPopup(MenuKey, PointToScreen(pt))
        End Sub
        Private Sub CaptionButton_MouseUp(sender As Object, e As MouseEventArgs) Handles MyBase.MouseUp
            Invalidate()
        End Sub
        Private Sub CaptionButton_MouseEnter(sender As Object, e As EventArgs) Handles MyBase.MouseEnter
            IsHovered = True
            Invalidate()
        End Sub
        Private Sub CaptionButton_MouseLeave(sender As Object, e As EventArgs) Handles MyBase.MouseLeave
            IsHovered = False
            Invalidate()
        End Sub

        ''' <summary>
        ''' Width of Text in 9 pt Calibri plus a 20 px margin.
        ''' </summary>
        Private ReadOnly Property TextSize As Integer
            Get
                Using fMnu As Font = GetMenuFont()
                    Dim iMnuTextWidth As Integer = TextRenderer.MeasureText(Text, fMnu).Width + 20
                    Return iMnuTextWidth
                End Using
            End Get
        End Property
        ''' <summary>
        ''' Width of the log-off label in underlined 8 pt Calibri, with no margin; Paint adds 10 px
        ''' around it.
        ''' </summary>
        Private ReadOnly Property ButtonSize As Integer
            Get
                Using I As Font = GetButtonFont()
                    Dim iSize As Integer = TextRenderer.MeasureText(LogOffText, I).Width
                    Return iSize
                End Using
            End Get
        End Property

        ''' <summary>
        ''' Width is TextSize, plus ButtonSize only when LogOffText is non-empty. Text 80 px wide
        ''' and a 40 px label give 100 + 40 = 140; with an empty label the width is 100. Setting
        ''' Width raises Resize, which comes back here once, computes the same value, and stops.
        ''' </summary>
        Private Sub RefreshSize()
            If AutoSize Then
                Dim ifinalWidth As Integer = TextSize
                If LogOffText.Length > 0 Then
                    ifinalWidth += ButtonSize
                End If
                Width = ifinalWidth
            End If
            Invalidate()
        End Sub

        ''' <summary>
        ''' Background fill, text colours and the highlight follow the same rules as SelectorButton.
        ''' The log-off label is always Gainsboro.
        ''' </summary>
        Private Sub CaptionButton_Paint(sender As Object, e As PaintEventArgs) Handles MyBase.Paint

            Dim ColText As Color = Color.White
            Dim ColHovered As Color = Color.FromArgb(60, 60, 60)
            Dim ColPressed As Color = Color.FromArgb(30, 30, 30)

            If IsHovered = False Then
                If IsPressed = False Then
                Else
                    Using brushBac1 As New SolidBrush(ColPressed)
                        e.Graphics.FillRectangle(brushBac1, e.ClipRectangle)
                    End Using
                    ColText = Color.Gainsboro
                End If
            Else
                If IsPressed = False Then
                    Using brushBac2 As New SolidBrush(ColHovered)
                        e.Graphics.FillRectangle(brushBac2, e.ClipRectangle)
                    End Using
                    ColText = Color.Gainsboro
                Else
                    Using brushBac1 As New SolidBrush(ColPressed)
                        e.Graphics.FillRectangle(brushBac1, e.ClipRectangle)
                    End Using
                    ColText = Color.Gainsboro
                End If
            End If

            If IsHighlighted = True Then
                Dim HighVSpace As Integer = 5
                Dim HighHSpace As Integer = 2 + 4
                'Highligtování
                If IsHovered = False And IsPressed = False Then
                    If iHighliteLevel = 0 Then
                        'Image
                        Using canvasLoadingLeft As Bitmap = My.Resources.yellow_but_left1
                            e.Graphics.DrawImageUnscaled(canvasLoadingLeft, HighHSpace, HighVSpace, 11, 21)
                        End Using
                        Using canvasLoadingRight As Bitmap = My.Resources.yellow_but_right1
                            e.Graphics.DrawImageUnscaled(canvasLoadingRight, Width - HighHSpace - 11, HighVSpace, 11, 21)
                        End Using
                        'Oblast pro texturu
                        Dim Rc As Rectangle = New Rectangle(HighHSpace + 11, HighVSpace, Width - HighHSpace * 2 - 22, 21)
                        Using canvasLoadingMiddle As Bitmap = My.Resources.yellow_but_middle1
                            'Brush - napojení textury na oblast
                            Using brsh As New TextureBrush(canvasLoadingMiddle, Drawing.Drawing2D.WrapMode.TileFlipXY)
                                e.Graphics.FillRectangle(brsh, Rc)
                            End Using
                        End Using
                        ColText = Color.Black
                    ElseIf iHighliteLevel = 1 Then
                        'Image
                        Using canvasLoadingLeft As Bitmap = My.Resources.yellow_but_left2
                            e.Graphics.DrawImageUnscaled(canvasLoadingLeft, HighHSpace, HighVSpace, 11, 21)
                        End Using
                        Using canvasLoadingRight As Bitmap = My.Resources.yellow_but_right2
                            e.Graphics.DrawImageUnscaled(canvasLoadingRight, Width - HighHSpace - 11, HighVSpace, 11, 21)
                        End Using
                        'Oblast pro texturu
                        Dim Rc As Rectangle = New Rectangle(HighHSpace + 11, HighVSpace, Width - HighHSpace * 2 - 22, 21)
                        Using canvasLoadingMiddle As Bitmap = My.Resources.yellow_but_middle2
                            'Brush - napojení textury na oblast
                            Using brsh As New TextureBrush(canvasLoadingMiddle, Drawing.Drawing2D.WrapMode.TileFlipXY)
                                e.Graphics.FillRectangle(brsh, Rc)
                            End Using
                        End Using
                        ColText = Color.Black
                    End If
                Else
                    'Image
                    Using canvasLoadingLeft As Bitmap = My.Resources.yellow_but_left1
                        e.Graphics.DrawImageUnscaled(canvasLoadingLeft, HighHSpace, HighVSpace, 11, 21)
                    End Using
                    Using canvasLoadingRight As Bitmap = My.Resources.yellow_but_right1
                        e.Graphics.DrawImageUnscaled(canvasLoadingRight, Width - HighHSpace - 11, HighVSpace, 11, 21)
                    End Using
                    'Oblast pro texturu
                    Dim Rc As Rectangle = New Rectangle(HighHSpace + 11, HighVSpace, Width - HighHSpace * 2 - 22, 21)
                    Using canvasLoadingMiddle As Bitmap = My.Resources.yellow_but_middle1
                        'Brush - napojení textury na oblast
                        Using brsh As New TextureBrush(canvasLoadingMiddle, Drawing.Drawing2D.WrapMode.TileFlipXY)
                            e.Graphics.FillRectangle(brsh, Rc)
                        End Using
                    End Using
                    ColText = Color.Black
                End If
            End If

            'Separátory
            If SplitPipeLeft = True Then
                Using canvasLine As Bitmap = My.Resources.top_iko_separator
                    e.Graphics.DrawImage(canvasLine, 0, 0, 1, Me.Height)
                End Using
            End If
            If SplitPipeRight = True Then
                Using canvasLine As Bitmap = My.Resources.top_iko_separator
                    e.Graphics.DrawImage(canvasLine, Width - 1, 0, 1, Me.Height)
                End Using
            End If

            'Ikona
            Using iconOnline As Bitmap = My.Resources.stat_online
                ' The icon position is fixed at x 100, y 8, whatever the Width, Padding or text
                ' length.
                e.Graphics.DrawImageUnscaled(iconOnline, 100, 8)
            End Using
            'Text
            e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
            e.Graphics.TextRenderingHint = Drawing.Text.TextRenderingHint.ClearTypeGridFit
            e.Graphics.CompositingQuality = Drawing2D.CompositingQuality.HighQuality

            ' The main text area ends ButtonSize + 10 px before the right edge, less padding. For
            ' a width of 140, no padding and a ButtonSize of 40, it is 90 wide.
            Dim r As New Rectangle(Padding.Left, 0, Width - Padding.Left - Padding.Right - ButtonSize - 10, Height)
            Using fMnu As Font = GetMenuFont()
                TextRenderer.DrawText(e.Graphics, Text, fMnu, r, ColText, GetMenuFlags)
            End Using
            ' The log-off area starts right after the text area: in the example it runs from x 90,
            ' 50 wide, ending at 140. It is laid out even when LogOffText is empty; ButtonSize is
            ' then 0 and the area is 10 px wide.
            Dim rtb As New Rectangle(r.Width + Padding.Left, 0, ButtonSize + 10, Height)
            Using fMnu As Font = GetButtonFont()
                TextRenderer.DrawText(e.Graphics, LogOffText, fMnu, rtb, Color.Gainsboro, GetButtonFlags)
            End Using
            Using penSeparatorV As Pen = New Pen(Brushes.Gray)
                ' Vertical divider 2 px inside the log-off area, 10 px clear of top and bottom; at
                ' a height of 32 it runs from y 10 to y 22.
                e.Graphics.DrawLine(penSeparatorV, rtb.Left + 2, 10, rtb.Left + 2, Height - 10)
            End Using

        End Sub
        Private Function GetMenuFont() As Font
            Dim style As FontStyle = FontStyle.Regular
            Dim tfont As New Font("Calibri", 9, style, GraphicsUnit.Point)
            Return tfont
        End Function
        Private Function GetMenuFlags() As TextFormatFlags
            Dim flags As TextFormatFlags = TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter Or TextFormatFlags.WordEllipsis
            Return flags
        End Function
        ''' <summary>
        ''' Underlined 8 pt font for the log-off label. ButtonSize measures with the same font, so
        ''' the reserved width and the drawn label agree.
        ''' </summary>
        Private Function GetButtonFont() As Font
            Dim style As FontStyle = FontStyle.Underline
            Dim tfont As New Font("Calibri", 8, style, GraphicsUnit.Point)
            Return tfont
        End Function
        Private Function GetButtonFlags() As TextFormatFlags
            Dim flags As TextFormatFlags = TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter Or TextFormatFlags.WordEllipsis
            Return flags
        End Function
        ''' <summary>
        ''' With AutoSize on, any width set from outside is replaced by the computed width on the
        ''' next Resize.
        ''' </summary>
        Private Sub SelectorButton_Resize(sender As Object, e As EventArgs) Handles Me.Resize
            RefreshSize()
        End Sub

        ''' <summary>
        ''' Clears the pressed look after any dropdown closes on MainToolbar, not only the MenuKey
        ''' popup.
        ''' </summary>
        Private Sub iMainToolbar_AfterToolCloseup(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolDropdownEventArgs) Handles iMainToolbar.AfterToolCloseup
            IsPressed = False
            Invalidate()
        End Sub
    End Class

#End Region

End Class
