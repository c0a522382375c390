' Draws a 30-pixel blue title bar for a form. The left side holds a logo and a centered caption,
' and six image buttons docked on the right stand for close, restore, minimize, fullscreen, tools
' and settings. A left double-click toggles the parent IForm between maximized and normal, while a
' single left press passes a message for the parent window to default processing. Close, minimize
' and restore change the parent's window state; the tools and fullscreen buttons, and F11 and F12
' on the parent IMDIForm, flip a flag, raise an event with its new value and then call
' SetButtonImages so the images match the state. Nested controls supply a text selector, a
' language button and a user selector; each opens an IToolbar popup below itself and can blink a
' yellow highlight from a worker thread.
Imports System.ComponentModel
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinDock
Imports Infragistics.Win.UltraWinToolbars
Imports Core.UI.Culture
Imports Core.UI.Controls.Graphic
Imports System.Threading

''' <summary>
''' A Panel that also implements IDockingArea. All state lives in fields on this instance. The
''' nested button classes further down are separate controls that a host places itself; the
''' constructor here only creates CaptionButtons.
''' </summary>
Public Class IMDIFormCaption_Blue
    Inherits Panel
    Implements IDockingArea

    ''' <summary>
    ''' Toolbar object that holds the language popup. The constructor binds it to this panel before
    ''' CreateBaseMenu fills it.
    ''' </summary>
    Private WithEvents ITools As New IToolbar


    ''' <summary>
    ''' Returns 1000 for every instance and in every state; nothing in this class changes it.
    ''' </summary>
    Public ReadOnly Property PriorityLevel As Integer Implements IDockingArea.PriorityLevel
        Get
            Return 1000
        End Get
    End Property
    ''' <summary>
    ''' The six CaptionButton fields are created along with the instance and added to Controls in
    ''' the constructor. BtnSettings must stay the leftmost of them, because RGCaption ends the
    ''' caption at its Left edge. The last three are public, so a host can reach them directly.
    ''' </summary>
    Private WithEvents BtnClose As New CaptionButton
    Private WithEvents BtnRestore As New CaptionButton
    Private WithEvents BtnMinimize As New CaptionButton
    Public WithEvents BtnFullscreen As New CaptionButton
    Public WithEvents BtnTools As New CaptionButton
    Public WithEvents BtnSettings As New CaptionButton
    ''' <summary>
    ''' Backing text for Caption. It starts empty, so Paint draws no caption until one is assigned.
    ''' </summary>
    Private iCaption As String = ""

    Public Sub New()
        ' Paint draws the logo and the caption straight onto this surface, so double buffering
        ' keeps each redraw after an Invalidate from flickering.
        Me.DoubleBuffered = True

        Me.SetStyle(ControlStyles.ContainerControl, True)
        ' Double-clicks are handled in MouseDown only, so the DoubleClick event is not raised.
        Me.SetStyle(ControlStyles.StandardDoubleClick, False)

        ' Binds the toolbar to this panel before CreateBaseMenu, at the end of the constructor,
        ' adds tools to it.
        ITools.DockWithinContainer = Me

        ' Each button docks right and is brought to the front. WinForms docks from the back of the
        ' z-order forward, so the first one added lands at the far right. On a 1000-pixel bar with
        ' six 32-pixel buttons, Close covers 968 to 1000, followed by Restore, Minimize,
        ' Fullscreen and Tools, with Settings at 808 to 840. Inserting a button anywhere in this
        ' sequence shifts that order.
        With BtnClose
            .Dock = DockStyle.Right
            ' Every button gets three images: idle, hover and pressed. CaptionButton's Paint draws
            ' whichever one applies without a null check, so all three must be set.
            .Image = My.Resources.top_iko_cancel1_tran
            .ImageHover = My.Resources.top_iko_cancel2_tran
            .ImagePressed = My.Resources.top_iko_cancel3_tran
            Controls.Add(BtnClose)
            BtnClose.BringToFront()
        End With
        With BtnRestore
            .Dock = DockStyle.Right
            .Image = My.Resources.top_iko_win_back1_tran
            .ImageHover = My.Resources.top_iko_win_back2_tran
            .ImagePressed = My.Resources.top_iko_win_back3_tran
            Controls.Add(BtnRestore)
            BtnRestore.BringToFront()
        End With
        With BtnMinimize
            .Dock = DockStyle.Right
            .Image = My.Resources.top_iko_mini1_tran
            .ImageHover = My.Resources.top_iko_mini2_tran
            .ImagePressed = My.Resources.top_iko_mini3_tran
            Controls.Add(BtnMinimize)
            BtnMinimize.BringToFront()
        End With
        With BtnFullscreen
            .Dock = DockStyle.Right
            .Image = My.Resources.top_iko_full1_tran
            .ImageHover = My.Resources.top_iko_full2_tran
            .ImagePressed = My.Resources.top_iko_full3_tran
            Controls.Add(BtnFullscreen)
            BtnFullscreen.BringToFront()
        End With
        With BtnTools
            .Dock = DockStyle.Right
            .Image = My.Resources.top_iko_tools1_tran
            .ImageHover = My.Resources.top_iko_tools2_tran
            .ImagePressed = My.Resources.top_iko_tools3_tran
            Controls.Add(BtnTools)
            BtnTools.BringToFront()
        End With
        With BtnSettings
            .Dock = DockStyle.Right
            .Image = My.Resources.top_iko_set1_tran
            .ImageHover = My.Resources.top_iko_set2_tran
            .ImagePressed = My.Resources.top_iko_set3_tran
            Controls.Add(BtnSettings)
            BtnSettings.BringToFront()
        End With
        ' Runs last, once ITools is bound to this panel, and builds the language popup entries.
        CreateBaseMenu()
    End Sub

    ''' <summary>
    ''' Once the panel is disposed, the six buttons are taken out of Controls in the same order they
    ''' were added.
    ''' </summary>
    Private Sub IMDIFormCaption_Disposed(sender As Object, e As EventArgs) Handles Me.Disposed
        Me.Controls.Remove(BtnClose)
        Me.Controls.Remove(BtnRestore)
        Me.Controls.Remove(BtnMinimize)
        Me.Controls.Remove(BtnFullscreen)
        Me.Controls.Remove(BtnTools)
        Me.Controls.Remove(BtnSettings)
    End Sub

    ''' <summary>
    ''' Registers the language entries in menu order: en, de, sk, cs, ru, then _NA. Each new entry
    ''' is appended to the popup, so the order of these calls is the order users see. The first call
    ''' also creates the popup and its option set.
    ''' </summary>
    Private Sub CreateBaseMenu()
        AddLanguageOption(Languages.en)
        AddLanguageOption(Languages.de)
        AddLanguageOption(Languages.sk)
        AddLanguageOption(Languages.cs)
        AddLanguageOption(Languages.ru)
        AddLanguageOption(Languages._NA)
    End Sub

    ''' <summary>
    ''' Idempotent per language. The popup, the option set and each language's button are created
    ''' only when their key is not present yet. Calling it twice for the same language adds nothing
    ''' and leaves that button's checked state as it was.
    ''' </summary>
    Private Sub AddLanguageOption(Lang As Languages)
        If Not ITools.Tools.Exists("LanguageSelector") Then
            ITools.Tools.Add(New PopupMenuTool("LanguageSelector"))
        End If

        If Not ITools.OptionSets.Exists("LanguageSelectorChoice") Then
            ITools.OptionSets.Add(False, "LanguageSelectorChoice")
        End If

        ' Fetched by key on every call rather than kept in a field, so every entry joins the popup
        ' created on the first pass.
        Dim t As PopupMenuTool = ITools.Tools("LanguageSelector")
        ' The popup caption is reassigned on every call, always to the same fixed text.
        t.SharedProps.Caption = "Volba jazyka"

        ' The tool key joins the fixed prefix with Lang through & concatenation. Any code that
        ' looks up a language tool must build its key the same way.
        If Not ITools.Tools.Exists("Language_" & Lang) Then
            Dim p As New StateButtonTool("Language_" & Lang)
            ' The visible caption is the enum member's name in upper case: Languages.en gives EN,
            ' and Languages._NA gives _NA.
            p.SharedProps.Caption = Lang.ToString.ToUpper
            ' The tool goes into the toolbar's root Tools collection first, because the popup's
            ' AddTool refers by key to a tool that already exists there.
            ITools.Tools.Add(p)
            t.Tools.AddTool("Language_" & Lang)

            ' Only the pressed border is cleared; every other appearance keeps the toolbar's
            ' defaults.
            p.SharedProps.AppearancesSmall.PressedAppearance.BorderColor = Color.Transparent

            ' All language buttons share one option set, so checking one unchecks the rest. The
            ' set was created with a first argument of False, which in this library's
            ' OptionSets.Add means the buttons cannot all be unchecked at once.
            p.OptionSet = ITools.OptionSets("LanguageSelectorChoice")
            ' Only the language that is active when the entry is created starts checked. A later
            ' change to TSaver.ActiveLanguage is not reflected, because the tool is never
            ' revisited.
            If Lang = TSaver.ActiveLanguage Then p.Checked = True

        End If

    End Sub

    ''' <summary>
    ''' Toggles the parent between maximized and normal, the same rule that the double-click branch
    ''' of me_MouseDown applies. A minimized parent, or a parent that is not an IForm, is left
    ''' alone. Keep both copies in step if the rule changes.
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
        ' Height is forced to 30 on every layout pass, so a height set from outside does not last.
        ' The background is set here as well while it is empty, which is why BackgroundImage is
        ' hidden from the designer.
        Me.Height = 30
        If BackgroundImage Is Nothing Then BackgroundImage = My.Resources.bg_blue_2

        ' Reserves the left 120 pixels from any children docked left, top, bottom or fill; this is
        ' the strip where Paint draws the logo, between x 15 and 87. Right-docked buttons are not
        ' affected by left padding.
        Padding = New Padding(120, 0, 0, 0)
    End Sub


    ''' <summary>
    ''' Acts only on the left button; right and middle presses do nothing. A press with Clicks equal
    ''' to 2 toggles maximized and normal. Any other left press goes to the parent-window message
    ''' branch.
    ''' </summary>
    Private Sub me_MouseDown(s As Object, e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        If e.Button = System.Windows.Forms.MouseButtons.Left Then
            ' Mouse capture is released before either branch. This lets default window processing
            ' in the else branch take over the mouse instead of this panel holding it.
            Me.Capture = False
            If e.Clicks = 2 Then
                If Parent IsNot Nothing Then
                    If TypeOf Parent Is IForm Then
                        If CType(Parent, IForm).WindowState = FormWindowState.Maximized Then
                            CType(Parent, IForm).WindowState = FormWindowState.Normal
                        ElseIf CType(Parent, IForm).WindowState = FormWindowState.Normal Then
                            CType(Parent, IForm).WindowState = FormWindowState.Maximized
                        End If
                    End If
                End If
            Else
                ' The message is addressed to the parent's handle, not to this panel's, and is
                ' passed to DefWndProc for default processing. Parent.Handle is read without the
                ' null check that the double-click branch has, so this branch requires the bar to
                ' have a parent.
                Dim dragMessage As Message = Message.Create(Parent.Handle, &HA1, New IntPtr(2), IntPtr.Zero)
                Me.DefWndProc(dragMessage)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Setting Caption repaints only RGCaption, the strip left of the buttons, rather than the
    ''' whole bar.
    ''' </summary>
    Public Property Caption As String
        Get
            Return iCaption
        End Get
        Set(value As String)
            iCaption = value
            Me.Invalidate(RGCaption)
        End Set
    End Property

    Private Sub IMDIFormCaption_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint
        ' The logo is drawn scaled to 72 by 18 at (15, 6) on every paint and disposed right after.
        ' The object returned by ImageResources.IMDIMainWindowLogo must therefore be one the
        ' caller is free to dispose.
        Using mylogo As Bitmap = ImageResources.IMDIMainWindowLogo
            e.Graphics.DrawImage(mylogo, 15, 6, 72, 18)
        End Using

        ' These quality settings apply to the Graphics object. TextRenderer below draws through
        ' GDI, so the caption text does not use the TextRenderingHint set here.
        e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
        e.Graphics.TextRenderingHint = System.Drawing.Text.TextRenderingHint.ClearTypeGridFit
        e.Graphics.CompositingQuality = Drawing2D.CompositingQuality.HighQuality

        ' GetMenuFont builds a new 10-point bold font on each paint, and the Using block disposes
        ' it.
        Using mf As Font = GetMenuFont()
            ' The caption is centered both ways within RGCaption and is cut with an ellipsis when
            ' it is too long to fit.
            TextRenderer.DrawText(e.Graphics, iCaption, mf, Me.RGCaption, Color.Gainsboro, Me.GetMenuFlags)
        End Using
    End Sub

    Private Function GetMenuFont() As Font
        Dim iStyle As FontStyle = FontStyle.Bold
        Return New Font("Calibri", 10, iStyle, GraphicsUnit.Point)
    End Function

    Private Function GetMenuFlags() As TextFormatFlags
        Return TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter Or TextFormatFlags.WordEllipsis
    End Function

    ''' <summary>
    ''' Width minus (Width minus BtnSettings.Left) reduces to BtnSettings.Left, so the rectangle
    ''' runs from x 0 to the leftmost button over the full height. On a 1000-pixel bar with six
    ''' 32-pixel buttons this is (0, 0, 808, 30). The caption is centered over that whole span,
    ''' including the logo strip.
    ''' </summary>
    Private ReadOnly Property RGCaption As Rectangle
        Get
            Return New Rectangle(0, 0, Me.Width - 0 - (Me.Width - BtnSettings.Left), Me.Height)
        End Get
    End Property

    ''' <summary>
    ''' Close, minimize and restore cast Parent to IForm with no check. These buttons work only
    ''' while the bar sits directly on an IForm; a missing parent or a parent of another type
    ''' throws.
    ''' </summary>
    Private Sub BtnClose_Click(sender As Object, e As EventArgs) Handles BtnClose.Click
        CType(Parent, IForm).Close()
    End Sub

    Private Sub BtnMinimize_Click(sender As Object, e As EventArgs) Handles BtnMinimize.Click
        CType(Parent, IForm).WindowState = FormWindowState.Minimized
    End Sub

    ''' <summary>
    ''' Toggles between maximized and normal; a minimized parent matches neither branch and stays as
    ''' it is. The matching images come later, from SetButtonImages in the Resize handler, if the
    ''' bar is resized along with the form.
    ''' </summary>
    Private Sub BtnRestore_Click(sender As Object, e As EventArgs) Handles BtnRestore.Click
        If CType(Parent, IForm).WindowState = FormWindowState.Maximized Then
            CType(Parent, IForm).WindowState = FormWindowState.Normal
        ElseIf CType(Parent, IForm).WindowState = FormWindowState.Normal Then
            CType(Parent, IForm).WindowState = FormWindowState.Maximized
        End If
    End Sub

    ''' <summary>
    ''' Brings the restore and fullscreen images in line with the parent's window state and with
    ''' WorkplaceMaximized, then invalidates the bar. A minimized parent matches neither branch, so
    ''' the restore images keep whatever was set last. Parent is cast to IForm, so callers must make
    ''' sure of that parent. Resize checks first, while the click handlers rely on the bar already
    ''' sitting on an IForm.
    ''' </summary>
    Private Sub SetButtonImages()
        If CType(Parent, IForm).WindowState = FormWindowState.Normal Then
            BtnRestore.Image = My.Resources.top_iko_win_back1_tran
            BtnRestore.ImageHover = My.Resources.top_iko_win_back2_tran
            BtnRestore.ImagePressed = My.Resources.top_iko_win_back3_tran
        ElseIf CType(Parent, IForm).WindowState = FormWindowState.Maximized Then
            BtnRestore.Image = My.Resources.top_iko_win1_tran
            BtnRestore.ImageHover = My.Resources.top_iko_win2_tran
            BtnRestore.ImagePressed = My.Resources.top_iko_win3_tran
        End If

        ' The fullscreen button shows one image set while the workplace is not maximized and
        ' another while it is. Dock is reassigned to its existing value in both branches.
        If Not WorkplaceMaximized Then
            With BtnFullscreen
                .Dock = DockStyle.Right
                .Image = My.Resources.top_iko_full1_tran
                .ImageHover = My.Resources.top_iko_full2_tran
                .ImagePressed = My.Resources.top_iko_full3_tran
            End With
        Else
            With BtnFullscreen
                .Dock = DockStyle.Right
                .Image = My.Resources.top_iko_full_back1_tran
                .ImageHover = My.Resources.top_iko_full_back2_tran
                .ImagePressed = My.Resources.top_iko_full_back3_tran
            End With
        End If

        Me.Invalidate()
    End Sub

    ''' <summary>
    ''' Calls SetButtonImages only when the parent is an IForm. Resizing while unparented, or while
    ''' on another kind of parent, changes no images.
    ''' </summary>
    Private Sub IMDIFormCaption_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        If Parent IsNot Nothing Then
            If TypeOf Parent Is IForm Then
                SetButtonImages()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Both events pass the state after the toggle. OnToolsVisibleChanged carries the new
    ''' ToolsVisible value, and OnWorkplaceMaximize carries the new WorkplaceMaximized value.
    ''' </summary>
    Public Event OnToolsVisibleChanged(Visible As Boolean)
    Public Event OnWorkplaceMaximize(Maximized As Boolean)

    ''' <summary>
    ''' Starts False and changes only in BtnFullscreen_Click, which F12 also reaches.
    ''' SetButtonImages reads it to pick the fullscreen images.
    ''' </summary>
    Private iWorkplaceMaximized As Boolean = False
    Public ReadOnly Property WorkplaceMaximized As Boolean
        Get
            Return iWorkplaceMaximized
        End Get
    End Property

    ''' <summary>
    ''' Starts True and changes only in BtnTools_Click, which F11 also reaches.
    ''' </summary>
    Private iToolsVisible As Boolean = True
    Public ReadOnly Property ToolsVisible As Boolean
        Get
            Return iToolsVisible
        End Get
    End Property

    ''' <summary>
    ''' Flips the flag, raises the event with the new value, then refreshes the images. Handlers
    ''' therefore already see ToolsVisible at its new value when the event arrives.
    ''' </summary>
    Private Sub BtnTools_Click(sender As Object, e As EventArgs) Handles BtnTools.Click
        If iToolsVisible Then
            iToolsVisible = False
        Else
            iToolsVisible = True
        End If
        RaiseEvent OnToolsVisibleChanged(iToolsVisible)

        SetButtonImages()
    End Sub

    ''' <summary>
    ''' Same sequence for the workplace: flip, notify with the new value, then call SetButtonImages,
    ''' which swaps the fullscreen images because it reads the flag that was just changed. Calling
    ''' SetButtonImages before the flip would show the images for the old state.
    ''' </summary>
    Private Sub BtnFullscreen_Click(sender As Object, e As EventArgs) Handles BtnFullscreen.Click
        If iWorkplaceMaximized Then
            iWorkplaceMaximized = False
        Else
            iWorkplaceMaximized = True
        End If

        RaiseEvent OnWorkplaceMaximize(iWorkplaceMaximized)

        SetButtonImages()
    End Sub

    ''' <summary>
    ''' Carries no state; the host decides what the settings button does.
    ''' </summary>
    Public Event OnSettingClick()
    Private Sub BtnSettings_Click(sender As Object, e As EventArgs) Handles BtnSettings.Click
        RaiseEvent OnSettingClick()
    End Sub


    ''' <summary>
    ''' Image-only button for the caption bar. It tracks hover and press from its own mouse events
    ''' and paints one of three images. It also draws a one-pixel blue line along its left edge that
    ''' divides it from the button beside it.
    ''' </summary>
    Public Class CaptionButton
        Inherits Control

        Public Enum ButtonState
            base = 1
            hover = 2
            pressed = 3
        End Enum

        Public Property Image As Image = Nothing
        Public Property ImageHover As Image = Nothing
        Public Property ImagePressed As Image = Nothing

        Private Property IsPressed As Boolean = False
        Private Property IsHovered As Boolean = False

        Public Sub New()
            ' SupportsTransparentBackColor is what permits the Transparent BackColor on the next
            ' line; without this style, setting a transparent color throws.
            Me.SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.SupportsTransparentBackColor, True)
            Me.BackColor = Color.Transparent
            ' Default width of 32, which the caption bar keeps, so its six buttons take 192 pixels
            ' on the right.
            Me.Width = 32
        End Sub

        Private Sub CaptionButton_Layout(sender As Object, e As LayoutEventArgs) Handles Me.Layout
            If Parent Is Nothing Then Exit Sub
        End Sub

        Private Sub CaptionButton_MouseDown(sender As Object, e As MouseEventArgs) Handles Me.MouseDown
            ' A press lasts from MouseDown to MouseUp. Each change invalidates the button so that
            ' Paint picks the new image.
            IsPressed = True
            Me.Invalidate()
        End Sub

        Private Sub CaptionButton_MouseUp(sender As Object, e As MouseEventArgs) Handles Me.MouseUp
            IsPressed = False
            Me.Invalidate()
        End Sub

        Private Sub CaptionButton_MouseEnter(sender As Object, e As EventArgs) Handles Me.MouseEnter
            IsHovered = True
            Me.Invalidate()
        End Sub

        Private Sub CaptionButton_MouseLeave(sender As Object, e As EventArgs) Handles Me.MouseLeave
            IsHovered = False
            Me.Invalidate()
        End Sub

        ''' <summary>
        ''' Press takes priority over hover. A pressed button shows ImagePressed whether or not the
        ''' pointer is over it, a hovered one shows ImageHover, and otherwise Image is shown. Each
        ''' image is drawn scaled to 34 by 32 from the top-left corner, whatever the control's size.
        ''' </summary>
        Private Sub CaptionButton_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint
            If Not IsHovered Then
                If Not IsPressed Then
                    e.Graphics.DrawImage(Image, 0, 0, 34, 32)
                Else
                    e.Graphics.DrawImage(ImagePressed, 0, 0, 34, 32)
                End If
            Else
                If Not IsPressed Then
                    e.Graphics.DrawImage(ImageHover, 0, 0, 34, 32)
                Else
                    e.Graphics.DrawImage(ImagePressed, 0, 0, 34, 32)
                End If
            End If

            ' A one-pixel RoyalBlue strip at x 0, down the full height, is drawn after the image
            ' so it stays on top as the divider.
            Dim jRec As New Rectangle(0, 0, 1, Height)
            Using p As New SolidBrush(Color.RoyalBlue)
                e.Graphics.FillRectangle(p, jRec)
            End Using

        End Sub

    End Class


    ''' <summary>
    ''' Text button that opens a popup from an IToolbar just below itself. With AutoSize on it fits
    ''' its width to the text. It can draw a drop arrow and separator lines at either edge.
    ''' IsHighlighted turns on a yellow background built from left, middle and right images, and
    ''' that background blinks from a worker thread while the button is idle.
    ''' </summary>
    Public Class SelectorButton
        Inherits Control

        Public Enum ButtonState
            base = 1
            hover = 2
            pressed = 3
        End Enum

        Public Property ArrowVisible As Boolean = True

        ''' <summary>
        ''' Setting Text recomputes the width through RefreshSize, so text changes resize the button
        ''' when AutoSize is on.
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


        ''' <summary>
        ''' SetMenu sets both fields together. MouseDown uses them without a check, so SetMenu must
        ''' run before the first click. Because iTools is WithEvents, assigning a new toolbar moves
        ''' the AfterToolCloseup handler to it.
        ''' </summary>
        Private WithEvents iTools As IToolbar = Nothing
        Private iToolsKey As String = ""
        Public Sub SetMenu(t As IToolbar, Key As String)
            iTools = t
            iToolsKey = Key
        End Sub
        Public Property SplitPipeLeft As Boolean = True
        Public Property SplitPipeRight As Boolean = True

        Public Property AutoSize As Boolean = True

        Private Property IsPressed As Boolean = False
        Private Property IsHovered As Boolean = False

        Private iIsHighlighted As Boolean = False
        Private iHighliteLevel As Integer = 1
        Private HLThread As Thread
        ''' <summary>
        ''' Every assignment stops any running blink thread and starts a new one, even when the
        ''' value is unchanged or False. With False, the new thread finds the flag cleared, skips
        ''' the loop and requests one last repaint.
        ''' </summary>
        Public Property IsHighlighted As Boolean
            Get
                Return iIsHighlighted
            End Get
            Set(value As Boolean)
                iIsHighlighted = value
                Me.Invalidate()

                If HLThread Is Nothing Then
                    HLThread = New Thread(AddressOf HLBlink)
                    HLThread.Start()
                Else
                    HLThread.Abort()
                    HLThread = New Thread(AddressOf HLBlink)
                    HLThread.Start()
                End If
            End Set
        End Property

        ''' <summary>
        ''' Alternates iHighliteLevel and requests a repaint through InvalidateFromBlink at each
        ''' step. Switching to level 1 is followed by an 800 ms pause and switching to level 0 by a
        ''' 300 ms pause. One full cycle therefore lasts 1.1 seconds, with the level-1 images shown
        ''' longer. The level starts at 1, so the first step switches to 0.
        ''' </summary>
        Private Sub HLBlink()
            While iIsHighlighted
                If iHighliteLevel = 0 Then
                    iHighliteLevel = 1
                    InvalidateFromBlink(Me)
                    Thread.Sleep(800)
                Else
                    iHighliteLevel = 0
                    InvalidateFromBlink(Me)
                    Thread.Sleep(300)
                End If
                ' Forces a fresh read of iIsHighlighted before the loop test, so the loop ends
                ' once the UI thread writes False.
                Thread.MemoryBarrier()
            End While
            ' One final repaint after the loop, so the highlight images disappear once the flag is
            ' cleared.
            InvalidateFromBlink(Me)
        End Sub

        Public Sub New()
            SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint, True)
        End Sub

        ''' <summary>
        ''' Aborts the blink thread when the control is disposed, so the thread stops requesting
        ''' repaints for it.
        ''' </summary>
        Private Sub SelectorButton_Disposed(sender As Object, e As EventArgs) Handles Me.Disposed
            If Not HLThread Is Nothing Then
                HLThread.Abort()
            End If
        End Sub

        Private Sub CaptionButton_Layout(sender As Object, e As LayoutEventArgs) Handles Me.Layout
            If Parent Is Nothing Then Exit Sub
            ' Copies the parent's background image on each layout pass, so the unfilled idle state
            ' matches the bar behind the button.
            Me.BackgroundImage = Parent.BackgroundImage
        End Sub


        ''' <summary>
        ''' Opens the popup named by iToolsKey with its top-left corner at the button's bottom-left
        ''' corner, in screen coordinates. A button at screen (500, 0) with height 30 opens it at
        ''' (500, 30). IsPressed stays True until the toolbar reports a closeup, so the button keeps
        ''' its pressed look while the menu is open.
        ''' </summary>
        Private Sub CaptionButton_MouseDown(sender As Object, e As MouseEventArgs) Handles Me.MouseDown
            IsPressed = True
            Me.Invalidate()
            Dim p As New Point(0, Me.Height)
            iTools.ShowPopup(iToolsKey, Me.PointToScreen(p))
        End Sub

        ''' <summary>
        ''' Only repaints and leaves IsPressed alone; the closeup handler is what clears it.
        ''' </summary>
        Private Sub CaptionButton_MouseUp(sender As Object, e As MouseEventArgs) Handles Me.MouseUp
            Me.Invalidate()
        End Sub

        Private Sub CaptionButton_MouseEnter(sender As Object, e As EventArgs) Handles Me.MouseEnter
            IsHovered = True
            Me.Invalidate()
        End Sub

        Private Sub CaptionButton_MouseLeave(sender As Object, e As EventArgs) Handles Me.MouseLeave
            IsHovered = False
            Me.Invalidate()
        End Sub

        ''' <summary>
        ''' Width is the text width in the menu font, plus left and right padding, plus 16. Text
        ''' measuring 60 pixels with no padding gives a width of 76. Resize also calls this, so
        ''' while AutoSize is on, any width set from outside is replaced. Assigning the same width a
        ''' second time raises no further Resize, so the cycle settles.
        ''' </summary>
        Private Sub RefreshSize()
            If AutoSize Then
                Using f As Font = GetMenuFont()
                    Width = TextRenderer.MeasureText(Me.Text, f).Width + Padding.Left + Padding.Right + 8 + 8
                End Using
            End If
            Invalidate()
        End Sub

        ''' <summary>
        ''' Painting goes in this order: state fill, optional highlight, separators, arrow, then
        ''' text. The idle state leaves the background image untouched and draws white text. Hover
        ''' fills with dark grey (60, 60, 60) and press with a darker (30, 30, 30), both with
        ''' Gainsboro text. The fill covers only the clip rectangle being repainted.
        ''' </summary>
        Private Sub CaptionButton_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint
            Dim xColor As Color = Color.White
            Dim TH1 As Color = Color.FromArgb(60, 60, 60)
            Dim TH2 As Color = Color.FromArgb(30, 30, 30)
            If Not IsHovered Then
                If Not IsPressed Then
                Else
                    Using p As New SolidBrush(TH2)
                        e.Graphics.FillRectangle(p, e.ClipRectangle)
                    End Using

                    xColor = Color.Gainsboro
                End If
            Else
                If Not IsPressed Then
                    Using p As New SolidBrush(TH1)
                        e.Graphics.FillRectangle(p, e.ClipRectangle)
                    End Using

                    xColor = Color.Gainsboro
                Else
                    Using p As New SolidBrush(TH2)
                        e.Graphics.FillRectangle(p, e.ClipRectangle)
                    End Using

                    xColor = Color.Gainsboro
                End If
            End If

            ' The highlight is a left cap and a right cap, each 11 by 21, inset 6 pixels from the
            ' sides and 5 from the top, with the middle image tiled between them. On a 100-pixel
            ' button the caps start at x 6 and x 83, and the middle starts at x 17 and is 66
            ' pixels wide. Text turns black over it.
            If IsHighlighted Then
                Dim verticalOffset As Integer = 5, horizontalOffset As Integer = 6
                ' Only the idle state blinks: level 0 draws the first image set and level 1 the
                ' second. While the button is hovered or pressed the first set is drawn steadily,
                ' so the blink thread's repaints change nothing visible.
                If Not IsHovered And Not IsPressed Then
                    If iHighliteLevel = 0 Then

                        Using lefti As Bitmap = My.Resources.yellow_but_left1
                            e.Graphics.DrawImageUnscaled(lefti, horizontalOffset, verticalOffset, 11, 21)
                        End Using
                        Using righti As Bitmap = My.Resources.yellow_but_right1
                            e.Graphics.DrawImageUnscaled(righti, Me.Width - horizontalOffset - 11, verticalOffset, 11, 21)
                        End Using
                        Dim fre As Rectangle = New Rectangle(horizontalOffset + 11, verticalOffset, Me.Width - (horizontalOffset * 2) - 22, 21)
                        Using middlei As Bitmap = My.Resources.yellow_but_middle1
                            Using myBrush As New TextureBrush(middlei, Drawing2D.WrapMode.TileFlipXY)
                                'Fill middleRect
                                e.Graphics.FillRectangle(myBrush, fre)
                            End Using
                        End Using
                        xColor = Color.Black

                    ElseIf iHighliteLevel = 1 Then

                        Using lefti As Bitmap = My.Resources.yellow_but_left2
                            e.Graphics.DrawImageUnscaled(lefti, horizontalOffset, verticalOffset, 11, 21)
                        End Using
                        Using righti As Bitmap = My.Resources.yellow_but_right2
                            e.Graphics.DrawImageUnscaled(righti, Me.Width - horizontalOffset - 11, verticalOffset, 11, 21)
                        End Using
                        Dim fre As Rectangle = New Rectangle(horizontalOffset + 11, verticalOffset, Me.Width - (horizontalOffset * 2) - 22, 21)
                        Using middlei As Bitmap = My.Resources.yellow_but_middle2
                            Using myBrush As New TextureBrush(middlei, Drawing2D.WrapMode.TileFlipXY)
                                'Fill middleRect
                                e.Graphics.FillRectangle(myBrush, fre)
                            End Using
                        End Using
                        xColor = Color.Black
                    End If
                Else

                    Using lefti As Bitmap = My.Resources.yellow_but_left1
                        e.Graphics.DrawImageUnscaled(lefti, horizontalOffset, verticalOffset, 11, 21)
                    End Using
                    Using righti As Bitmap = My.Resources.yellow_but_right1
                        e.Graphics.DrawImageUnscaled(righti, Me.Width - horizontalOffset - 11, verticalOffset, 11, 21)
                    End Using
                    Dim fre As Rectangle = New Rectangle(horizontalOffset + 11, verticalOffset, Me.Width - (horizontalOffset * 2) - 22, 21)
                    Using middlei As Bitmap = My.Resources.yellow_but_middle1
                        Using myBrush As New TextureBrush(middlei, Drawing2D.WrapMode.TileFlipXY)
                            'Fill middleRect
                            e.Graphics.FillRectangle(myBrush, fre)
                        End Using
                    End Using
                    xColor = Color.Black
                End If
            End If

            ' Separators are one pixel wide, at x 0 and at Width minus 1, stretched to the full
            ' height.
            If SplitPipeLeft Then
                Using sep As Bitmap = My.Resources.top_iko_separator
                    e.Graphics.DrawImage(sep, 0, 0, 1, Me.Height)
                End Using

            End If
            If SplitPipeRight Then
                Using sep As Bitmap = My.Resources.top_iko_separator
                    e.Graphics.DrawImage(sep, Me.Width - 1, 0, 1, Me.Height)
                End Using
            End If

            ' The arrow is drawn at its own size, 18 pixels in from the right edge and 13 pixels
            ' down.
            If ArrowVisible Then
                Using sep As Bitmap = My.Resources.menu_rozbalit
                    e.Graphics.DrawImageUnscaled(sep, Me.Width - 18, 13)
                End Using
            End If

            ' The text box starts after the left padding and loses 8 pixels on the right while the
            ' arrow is shown. For a 76-pixel button with the arrow and no padding, the text is
            ' centered in 68 pixels.
            Dim ImgRec As New Rectangle(Padding.Left, 0, Me.Width - Padding.Left - IIf(ArrowVisible, 8, 0) - Padding.Right, Me.Height)

            e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
            e.Graphics.TextRenderingHint = System.Drawing.Text.TextRenderingHint.ClearTypeGridFit
            e.Graphics.CompositingQuality = Drawing2D.CompositingQuality.HighQuality

            Using mf As Font = GetMenuFont()
                TextRenderer.DrawText(e.Graphics, Me.Text, mf, ImgRec, xColor, GetMenuFlags)
            End Using

        End Sub

        ''' <summary>
        ''' RefreshSize measures with this same 9-point font, so the computed width matches the
        ''' drawn text.
        ''' </summary>
        Private Function GetMenuFont() As Font
            Dim iStyle As FontStyle = FontStyle.Regular
            Return New Font("Calibri", 9, iStyle, GraphicsUnit.Point)
        End Function

        Private Function GetMenuFlags() As TextFormatFlags
            Return TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter Or TextFormatFlags.WordEllipsis
        End Function

        Private Sub SelectorButton_Resize(sender As Object, e As EventArgs) Handles Me.Resize
            RefreshSize()
        End Sub

        ''' <summary>
        ''' Clears the pressed look after any popup on the attached toolbar closes, not only the one
        ''' this button opened.
        ''' </summary>
        Private Sub iMainToolbar_AfterToolCloseup(sender As Object, e As ToolDropdownEventArgs) Handles iTools.AfterToolCloseup
            IsPressed = False
            Me.Invalidate()
        End Sub
    End Class

    ''' <summary>
    ''' Variant of SelectorButton for a language popup. Its width is held at 70, a language icon
    ''' sits on the left, no arrow is drawn, and the text uses a fixed grey-blue color.
    ''' </summary>
    Public Class LanguageButton
        Inherits Control

        Public Enum ButtonState
            base = 1
            hover = 2
            pressed = 3
        End Enum

        ''' <summary>
        ''' Unlike SelectorButton, setting Text only repaints; the width is not measured from the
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


        ''' <summary>
        ''' Same contract as SelectorButton: SetMenu must run before the first click, because
        ''' MouseDown calls ShowPopup on iTools.
        ''' </summary>
        Private WithEvents iTools As IToolbar = Nothing
        Private iToolsKey As String = ""
        Public Sub SetMenu(t As IToolbar, Key As String)
            iTools = t
            iToolsKey = Key
        End Sub
        Public Property SplitPipeLeft As Boolean = True

        Public Property SplitPipeRight As Boolean = True
        Public Property AutoSize As Boolean = True

        Private Property IsPressed As Boolean = False
        Private Property IsHovered As Boolean = False

        Private iIsHighlighted As Boolean = False
        Private iHighliteLevel As Integer = 1
        Private HLThread As Thread
        ''' <summary>
        ''' Same blink logic as SelectorButton. Every assignment restarts the thread, and False ends
        ''' it after one last repaint.
        ''' </summary>
        Public Property IsHighlighted As Boolean
            Get
                Return iIsHighlighted
            End Get
            Set(value As Boolean)
                iIsHighlighted = value
                Me.Invalidate()

                If HLThread Is Nothing Then
                    HLThread = New Thread(AddressOf HLBlink)
                    HLThread.Start()
                Else
                    HLThread.Abort()
                    HLThread = New Thread(AddressOf HLBlink)
                    HLThread.Start()
                End If
            End Set
        End Property

        ''' <summary>
        ''' Pauses 800 ms after switching to level 1 and 300 ms after switching to level 0. The
        ''' barrier before each loop test makes the UI thread's False visible here.
        ''' </summary>
        Private Sub HLBlink()
            While iIsHighlighted
                If iHighliteLevel = 0 Then
                    iHighliteLevel = 1
                    InvalidateFromBlink(Me)
                    Thread.Sleep(800)
                Else
                    iHighliteLevel = 0
                    InvalidateFromBlink(Me)
                    Thread.Sleep(300)
                End If
                Thread.MemoryBarrier()
            End While
            InvalidateFromBlink(Me)
        End Sub


        Public Sub New()
            SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint, True)
            ' Initial width of 70; Layout reassigns it on every pass.
            Me.Width = 70
        End Sub

        Private Sub SelectorButton_Disposed(sender As Object, e As EventArgs) Handles Me.Disposed
            If HLThread IsNot Nothing Then
                HLThread.Abort()
            End If
        End Sub

        Private Sub CaptionButton_Layout(sender As Object, e As LayoutEventArgs) Handles Me.Layout
            If Parent Is Nothing Then Exit Sub
            Me.BackgroundImage = Parent.BackgroundImage
            ' Width is forced back to 70 on every layout pass, so a width set from outside lasts
            ' only until the next layout.
            Me.Width = 70
        End Sub


        ''' <summary>
        ''' The popup opens at the bottom-left corner in screen coordinates, and the pressed look
        ''' lasts until AfterToolCloseup.
        ''' </summary>
        Private Sub CaptionButton_MouseDown(sender As Object, e As MouseEventArgs) Handles Me.MouseDown
            IsPressed = True
            Me.Invalidate()
            Dim p As New Point(0, Me.Height)
            iTools.ShowPopup(iToolsKey, Me.PointToScreen(p))
        End Sub

        Private Sub CaptionButton_MouseUp(sender As Object, e As MouseEventArgs) Handles Me.MouseUp
            Me.Invalidate()
        End Sub

        Private Sub CaptionButton_MouseEnter(sender As Object, e As EventArgs) Handles Me.MouseEnter
            IsHovered = True
            Me.Invalidate()
        End Sub

        Private Sub CaptionButton_MouseLeave(sender As Object, e As EventArgs) Handles Me.MouseLeave
            IsHovered = False
            Me.Invalidate()
        End Sub

        Private Sub CaptionButton_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint
            Dim xColor As Color = Color.White
            Dim TH1 As Color = Color.FromArgb(60, 60, 60)
            Dim TH2 As Color = Color.FromArgb(30, 30, 30)
            If Not IsHovered Then
                If Not IsPressed Then
                Else
                    Using p As New SolidBrush(TH2)
                        e.Graphics.FillRectangle(p, e.ClipRectangle)
                    End Using

                    xColor = Color.Gainsboro
                End If
            Else
                If Not IsPressed Then
                    Using p As New SolidBrush(TH1)
                        e.Graphics.FillRectangle(p, e.ClipRectangle)
                    End Using

                    xColor = Color.Gainsboro
                Else
                    Using p As New SolidBrush(TH2)
                        e.Graphics.FillRectangle(p, e.ClipRectangle)
                    End Using

                    xColor = Color.Gainsboro
                End If
            End If

            If IsHighlighted Then
                Dim verticalOffset As Integer = 5, horizontalOffset As Integer = 6
                If Not IsHovered And Not IsPressed Then
                    If iHighliteLevel = 0 Then

                        Using lefti As Bitmap = My.Resources.yellow_but_left1
                            e.Graphics.DrawImageUnscaled(lefti, horizontalOffset, verticalOffset, 11, 21)
                        End Using
                        Using righti As Bitmap = My.Resources.yellow_but_right1
                            e.Graphics.DrawImageUnscaled(righti, Me.Width - horizontalOffset - 11, verticalOffset, 11, 21)
                        End Using
                        Dim fre As Rectangle = New Rectangle(horizontalOffset + 11, verticalOffset, Me.Width - (horizontalOffset * 2) - 22, 21)
                        Using middlei As Bitmap = My.Resources.yellow_but_middle1
                            Using myBrush As New TextureBrush(middlei, Drawing2D.WrapMode.TileFlipXY)
                                'Fill middleRect
                                e.Graphics.FillRectangle(myBrush, fre)
                            End Using
                        End Using
                        xColor = Color.Black

                    ElseIf iHighliteLevel = 1 Then

                        Using lefti As Bitmap = My.Resources.yellow_but_left2
                            e.Graphics.DrawImageUnscaled(lefti, horizontalOffset, verticalOffset, 11, 21)
                        End Using
                        Using righti As Bitmap = My.Resources.yellow_but_right2
                            e.Graphics.DrawImageUnscaled(righti, Me.Width - horizontalOffset - 11, verticalOffset, 11, 21)
                        End Using
                        Dim fre As Rectangle = New Rectangle(horizontalOffset + 11, verticalOffset, Me.Width - (horizontalOffset * 2) - 22, 21)
                        Using middlei As Bitmap = My.Resources.yellow_but_middle2
                            Using myBrush As New TextureBrush(middlei, Drawing2D.WrapMode.TileFlipXY)
                                'Fill middleRect
                                e.Graphics.FillRectangle(myBrush, fre)
                            End Using
                        End Using
                        xColor = Color.Black
                    End If
                Else

                    Using lefti As Bitmap = My.Resources.yellow_but_left1
                        e.Graphics.DrawImageUnscaled(lefti, horizontalOffset, verticalOffset, 11, 21)
                    End Using
                    Using righti As Bitmap = My.Resources.yellow_but_right1
                        e.Graphics.DrawImageUnscaled(righti, Me.Width - horizontalOffset - 11, verticalOffset, 11, 21)
                    End Using
                    Dim fre As Rectangle = New Rectangle(horizontalOffset + 11, verticalOffset, Me.Width - (horizontalOffset * 2) - 22, 21)
                    Using middlei As Bitmap = My.Resources.yellow_but_middle1
                        Using myBrush As New TextureBrush(middlei, Drawing2D.WrapMode.TileFlipXY)
                            'Fill middleRect
                            e.Graphics.FillRectangle(myBrush, fre)
                        End Using
                    End Using
                    xColor = Color.Black
                End If
            End If

            If SplitPipeLeft Then
                Using sep As Bitmap = My.Resources.top_iko_separator
                    e.Graphics.DrawImage(sep, 0, 0, 1, Me.Height)
                End Using

            End If
            If SplitPipeRight Then
                Using sep As Bitmap = My.Resources.top_iko_separator
                    e.Graphics.DrawImage(sep, Me.Width - 1, 0, 1, Me.Height)
                End Using
            End If
            ' The language icon is drawn at its own size, 4 pixels right of the left padding and 8
            ' pixels down.
            Using sep As Bitmap = My.Resources.language_selector
                e.Graphics.DrawImageUnscaled(sep, New Point(Padding.Left + 4, 8))
            End Using

            ' The text sits to the right of the icon: its box starts 36 pixels past the left
            ' padding and is 2 pixels shorter than the control. With a width of 70 and no padding,
            ' the box is at x 36 and 35 pixels wide, so the text is centered in the right half.
            Dim ImgRec As New Rectangle(Padding.Left + 36, 0, Me.Width - 35 - Padding.Left - Padding.Right, Me.Height - 2)

            e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
            e.Graphics.TextRenderingHint = System.Drawing.Text.TextRenderingHint.ClearTypeGridFit
            e.Graphics.CompositingQuality = Drawing2D.CompositingQuality.HighQuality

            Using mf As Font = GetMenuFont()
                ' The text color is fixed at (131, 149, 159) in every state.
                TextRenderer.DrawText(e.Graphics, Text, mf, ImgRec, Color.FromArgb(131, 149, 159), GetMenuFlags)
            End Using

        End Sub

        ''' <summary>
        ''' 11-point regular Calibri, larger than the 9-point font used by the other selector
        ''' buttons.
        ''' </summary>
        Private Function GetMenuFont() As Font
            Dim iStyle As FontStyle = FontStyle.Regular
            Return New Font("Calibri", 11, iStyle, GraphicsUnit.Point)
        End Function

        Private Function GetMenuFlags() As TextFormatFlags
            Return TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter Or TextFormatFlags.WordEllipsis
        End Function

        ''' <summary>
        ''' Clears the pressed look after any popup on the attached toolbar closes.
        ''' </summary>
        Private Sub iMainToolbar_AfterToolCloseup(sender As Object, e As ToolDropdownEventArgs) Handles iTools.AfterToolCloseup
            IsPressed = False
            Me.Invalidate()
        End Sub


    End Class

    ''' <summary>
    ''' Selector that shows a name followed by a smaller, underlined log-off label, split by a grey
    ''' line, plus a status icon. A press anywhere on it opens the popup named by MenuKey from
    ''' MainToolbar; the label is only drawn and has no click handling of its own.
    ''' </summary>
    Public Class UserSelectorButton
        Inherits Control

        Public Enum ButtonState
            base = 1
            hover = 2
            pressed = 3
        End Enum

        ''' <summary>
        ''' Initialized once per instance from TSaver.TranslateObject, so the label uses the
        ''' translation active when the control is created. Set it to an empty string to drop the
        ''' label from the width. RefreshSize reads its Length, so Nothing throws there.
        ''' </summary>
        Private iLogOffText As String = TSaver.TranslateObject("Odhlásit")
        Public Property LogOffText As String
            Get
                Return iLogOffText
            End Get
            Set(value As String)
                iLogOffText = value
                RefreshSize()
            End Set
        End Property

        ''' <summary>
        ''' Setting Text resizes the control through RefreshSize, just as setting LogOffText does.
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


        ''' <summary>
        ''' Popup key that MouseDown passes to ShowPopup; it starts empty.
        ''' </summary>
        Public Property MenuKey As String = ""

        Private WithEvents iMainToolbar As IToolbar = Nothing
        ''' <summary>
        ''' Toolbar whose popup opens on a press; it must be set before the first click. Because the
        ''' field is WithEvents, reassigning it moves the closeup handler to the new toolbar.
        ''' </summary>
        Public Property MainToolbar() As IToolbar
            Get
                Return iMainToolbar
            End Get
            Set(ByVal value As IToolbar)
                iMainToolbar = value
            End Set
        End Property
        Public Property SplitPipeLeft As Boolean = True
        Public Property SplitPipeRight As Boolean = True
        Public Property AutoSize As Boolean = True

        Private Property IsPressed As Boolean = False
        Private Property IsHovered As Boolean = False

        Private iIsHighlighted As Boolean = False
        Private iHighliteLevel As Integer = 1
        Private HLThread As Thread
        ''' <summary>
        ''' Same restart-on-every-assignment blink logic as SelectorButton.
        ''' </summary>
        Public Property IsHighlighted As Boolean
            Get
                Return iIsHighlighted
            End Get
            Set(value As Boolean)
                iIsHighlighted = value
                Me.Invalidate()

                If HLThread Is Nothing Then
                    HLThread = New Thread(AddressOf HLBlink)
                    HLThread.Start()
                Else
                    HLThread.Abort()
                    HLThread = New Thread(AddressOf HLBlink)
                    HLThread.Start()
                End If
            End Set
        End Property

        Private Sub HLBlink()
            While iIsHighlighted
                If iHighliteLevel = 0 Then
                    iHighliteLevel = 1
                    InvalidateFromBlink(Me)
                    Thread.Sleep(800)
                Else
                    iHighliteLevel = 0
                    InvalidateFromBlink(Me)
                    Thread.Sleep(300)
                End If
                Thread.MemoryBarrier()
            End While
            InvalidateFromBlink(Me)
        End Sub


        Public Sub New()
            ' No initial width is set. The width comes from RefreshSize once Text or LogOffText is
            ' set or the control is resized.
            SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint, True)
        End Sub

        Private Sub SelectorButton_Disposed(sender As Object, e As EventArgs) Handles Me.Disposed
            If Not HLThread Is Nothing Then
                HLThread.Abort()
            End If
        End Sub

        Private Sub CaptionButton_Layout(sender As Object, e As LayoutEventArgs) Handles Me.Layout
            If Parent Is Nothing Then Exit Sub
            Me.BackgroundImage = Parent.BackgroundImage
        End Sub


        Private Sub CaptionButton_MouseDown(sender As Object, e As MouseEventArgs) Handles Me.MouseDown
            IsPressed = True
            Me.Invalidate()
            Dim p As New Point(0, Me.Height)
            ' Opens the MenuKey popup under the control's bottom-left corner. The closeup handler
            ' clears IsPressed; MouseUp does not.
            MainToolbar.ShowPopup(MenuKey, Me.PointToScreen(p))
        End Sub

        Private Sub CaptionButton_MouseUp(sender As Object, e As MouseEventArgs) Handles Me.MouseUp
            Me.Invalidate()
        End Sub

        Private Sub CaptionButton_MouseEnter(sender As Object, e As EventArgs) Handles Me.MouseEnter
            IsHovered = True
            Me.Invalidate()
        End Sub

        Private Sub CaptionButton_MouseLeave(sender As Object, e As EventArgs) Handles Me.MouseLeave
            IsHovered = False
            Me.Invalidate()
        End Sub


        ''' <summary>
        ''' Name width in the 9-point menu font plus 20 pixels of room.
        ''' </summary>
        Private ReadOnly Property TextSize As Integer
            Get
                Using mf As Font = GetMenuFont()
                    Dim iWid As Integer = TextRenderer.MeasureText(Me.Text, mf).Width + 20
                    Return iWid
                End Using
            End Get
        End Property

        ''' <summary>
        ''' Log-off label width in the 8-point underlined font, with no margin; an empty label
        ''' measures 0.
        ''' </summary>
        Private ReadOnly Property ButtonSize As Integer
            Get
                Using mf As Font = GetButtonFont()
                    Dim iWid As Integer = TextRenderer.MeasureText(LogOffText, mf).Width
                    Return iWid
                End Using
            End Get
        End Property

        ''' <summary>
        ''' Width is TextSize, plus ButtonSize when the label has text. A name measuring 80 and a
        ''' label measuring 40 give 80 + 20 + 40 = 140.
        ''' </summary>
        Private Sub RefreshSize()
            If AutoSize Then
                Dim iReq As Integer = TextSize
                If LogOffText.Length > 0 Then iReq += ButtonSize
                Me.Width = iReq
            End If
            Invalidate()
        End Sub

        ''' <summary>
        ''' The state fill and the highlight follow the SelectorButton rules. The code after them
        ''' splits the width into a name box and a label box.
        ''' </summary>
        Private Sub CaptionButton_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint
            Dim xColor As Color = Color.White
            Dim TH1 As Color = Color.FromArgb(60, 60, 60)
            Dim TH2 As Color = Color.FromArgb(30, 30, 30)
            If Not IsHovered Then
                If Not IsPressed Then
                Else
                    Using p As New SolidBrush(TH2)
                        e.Graphics.FillRectangle(p, e.ClipRectangle)
                    End Using

                    xColor = Color.Gainsboro
                End If
            Else
                If Not IsPressed Then
                    Using p As New SolidBrush(TH1)
                        e.Graphics.FillRectangle(p, e.ClipRectangle)
                    End Using

                    xColor = Color.Gainsboro
                Else
                    Using p As New SolidBrush(TH2)
                        e.Graphics.FillRectangle(p, e.ClipRectangle)
                    End Using

                    xColor = Color.Gainsboro
                End If
            End If

            If IsHighlighted Then
                Dim verticalOffset As Integer = 5, horizontalOffset As Integer = 6
                If Not IsHovered And Not IsPressed Then
                    If iHighliteLevel = 0 Then

                        Using lefti As Bitmap = My.Resources.yellow_but_left1
                            e.Graphics.DrawImageUnscaled(lefti, horizontalOffset, verticalOffset, 11, 21)
                        End Using
                        Using righti As Bitmap = My.Resources.yellow_but_right1
                            e.Graphics.DrawImageUnscaled(righti, Me.Width - horizontalOffset - 11, verticalOffset, 11, 21)
                        End Using
                        Dim fre As Rectangle = New Rectangle(horizontalOffset + 11, verticalOffset, Me.Width - (horizontalOffset * 2) - 22, 21)
                        Using middlei As Bitmap = My.Resources.yellow_but_middle1
                            Using myBrush As New TextureBrush(middlei, Drawing2D.WrapMode.TileFlipXY)
                                'Fill middleRect
                                e.Graphics.FillRectangle(myBrush, fre)
                            End Using
                        End Using
                        xColor = Color.Black

                    ElseIf iHighliteLevel = 1 Then

                        Using lefti As Bitmap = My.Resources.yellow_but_left2
                            e.Graphics.DrawImageUnscaled(lefti, horizontalOffset, verticalOffset, 11, 21)
                        End Using
                        Using righti As Bitmap = My.Resources.yellow_but_right2
                            e.Graphics.DrawImageUnscaled(righti, Me.Width - horizontalOffset - 11, verticalOffset, 11, 21)
                        End Using
                        Dim fre As Rectangle = New Rectangle(horizontalOffset + 11, verticalOffset, Me.Width - (horizontalOffset * 2) - 22, 21)
                        Using middlei As Bitmap = My.Resources.yellow_but_middle2
                            Using myBrush As New TextureBrush(middlei, Drawing2D.WrapMode.TileFlipXY)
                                'Fill middleRect
                                e.Graphics.FillRectangle(myBrush, fre)
                            End Using
                        End Using
                        xColor = Color.Black
                    End If
                Else

                    Using lefti As Bitmap = My.Resources.yellow_but_left1
                        e.Graphics.DrawImageUnscaled(lefti, horizontalOffset, verticalOffset, 11, 21)
                    End Using
                    Using righti As Bitmap = My.Resources.yellow_but_right1
                        e.Graphics.DrawImageUnscaled(righti, Me.Width - horizontalOffset - 11, verticalOffset, 11, 21)
                    End Using
                    Dim fre As Rectangle = New Rectangle(horizontalOffset + 11, verticalOffset, Me.Width - (horizontalOffset * 2) - 22, 21)
                    Using middlei As Bitmap = My.Resources.yellow_but_middle1
                        Using myBrush As New TextureBrush(middlei, Drawing2D.WrapMode.TileFlipXY)
                            'Fill middleRect
                            e.Graphics.FillRectangle(myBrush, fre)
                        End Using
                    End Using
                    xColor = Color.Black
                End If
            End If

            If SplitPipeLeft Then
                Using sep As Bitmap = My.Resources.top_iko_separator
                    e.Graphics.DrawImage(sep, 0, 0, 1, Me.Height)
                End Using

            End If
            If SplitPipeRight Then
                Using sep As Bitmap = My.Resources.top_iko_separator
                    e.Graphics.DrawImage(sep, Me.Width - 1, 0, 1, Me.Height)
                End Using
            End If

            ' The status icon is drawn at a fixed x of 100, whatever the control's width or text.
            Using sep As Bitmap = My.Resources.stat_online
                e.Graphics.DrawImageUnscaled(sep, 100, 8)
            End Using

            e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
            e.Graphics.TextRenderingHint = System.Drawing.Text.TextRenderingHint.ClearTypeGridFit
            e.Graphics.CompositingQuality = Drawing2D.CompositingQuality.HighQuality

            ' The name box takes what is left after a label box of ButtonSize plus 10. With width
            ' 140, no padding and ButtonSize 40, it is 90 wide, so under AutoSize the name gets 10
            ' pixels beyond its measured width.
            Dim ImgRec As New Rectangle(Padding.Left, 0, Me.Width - Padding.Left - Padding.Right - ButtonSize - 10, Me.Height)
            Using mf As Font = GetMenuFont()
                TextRenderer.DrawText(e.Graphics, Me.Text, mf, ImgRec, xColor, GetMenuFlags)
            End Using

            ' The label box starts where the name box ends and is ButtonSize plus 10 wide. In the
            ' same example that is x 90 with width 50, ending at the control's right edge.
            Dim ButtonRec As New Rectangle(ImgRec.Width + Padding.Left, 0, ButtonSize + 10, Me.Height)
            Using mf As Font = GetButtonFont()
                TextRenderer.DrawText(e.Graphics, LogOffText, mf, ButtonRec, Color.Gainsboro, GetButtonFlags)
            End Using
            Using tli As Pen = New Pen(Brushes.Gray)
                ' A grey divider sits 2 pixels into the label box and runs from y 10 to Height
                ' minus 10; in the example it is at x 92.
                e.Graphics.DrawLine(tli, ButtonRec.Left + 2, 10, ButtonRec.Left + 2, Me.Height - 10)
            End Using
        End Sub

        Private Function GetMenuFont() As Font
            Dim iStyle As FontStyle = FontStyle.Regular
            Return New Font("Calibri", 9, iStyle, GraphicsUnit.Point)
        End Function

        Private Function GetMenuFlags() As TextFormatFlags
            Return TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter Or TextFormatFlags.WordEllipsis
        End Function

        ''' <summary>
        ''' 8-point underlined Calibri for the log-off label. ButtonSize measures with this same
        ''' font, so the label box fits the drawn text.
        ''' </summary>
        Private Function GetButtonFont() As Font
            Dim iStyle As FontStyle = FontStyle.Underline
            Return New Font("Calibri", 8, iStyle, GraphicsUnit.Point)
        End Function

        Private Function GetButtonFlags() As TextFormatFlags
            Return TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter Or TextFormatFlags.WordEllipsis
        End Function

        Private Sub SelectorButton_Resize(sender As Object, e As EventArgs) Handles Me.Resize
            RefreshSize()
        End Sub

        ''' <summary>
        ''' Clears the pressed look after any popup on MainToolbar closes.
        ''' </summary>
        Private Sub iMainToolbar_AfterToolCloseup(sender As Object, e As ToolDropdownEventArgs) Handles iMainToolbar.AfterToolCloseup
            IsPressed = False
            Me.Invalidate()
        End Sub
    End Class


    ''' <summary>
    ''' Parent form whose KeyDown this bar listens to. ParentChanged sets it, and it keeps pointing
    ''' at the previous form when the bar is removed.
    ''' </summary>
    Private WithEvents MainForm As IMDIForm
    Private Sub IMDIFormCaption_ParentChanged(sender As Object, e As EventArgs) Handles Me.ParentChanged
        If Parent Is Nothing Then Exit Sub
        ' Any non-null parent must be an IMDIForm, or the cast throws. KeyPreview lets the form
        ' see key presses before the focused child does, so F11 and F12 work wherever focus is.
        MainForm = CType(Parent, IMDIForm)
        MainForm.KeyPreview = True
    End Sub

    ''' <summary>
    ''' F11 toggles ToolsVisible and F12 toggles WorkplaceMaximized through the same click handlers,
    ''' and Refresh then repaints immediately. The form is passed as sender, which those handlers
    ''' ignore. The key is not marked handled, so the focused control still receives it.
    ''' </summary>
    Private Sub MainForm_KeyDown(sender As Object, e As KeyEventArgs) Handles MainForm.KeyDown
        Select Case e.KeyCode
            Case Keys.F11
                BtnTools_Click(sender, e)
                Me.Refresh()
            Case Keys.F12
                BtnFullscreen_Click(sender, e)
                Me.Refresh()
        End Select
    End Sub

    ''' <summary>
    ''' Shadowed and hidden from the designer and serialization, because Layout sets it on any
    ''' pass while it is empty. The selector buttons copy it in their own Layout to blend in.
    ''' </summary>
    <EditorBrowsable(EditorBrowsableState.Never), Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Shadows Property BackgroundImage() As Image
        Get
            Return MyBase.BackgroundImage
        End Get
        Set(ByVal Value As Image)
            MyBase.BackgroundImage = Value
        End Set
    End Property

End Class
