' Draws a fixed-size image button for a main panel. It picks a normal, hover or pressed bitmap
' from the mouse state and from whether its popup menu is open, then draws a selection strip, an
' optional badge with text, and a shortcut caption over it. On mouse-down the button either opens
' a popup from the toolbar of the list that created it, tracking that popup until the toolbar
' reports close-up, or, when no menu key is set, leaves the Click handler to raise ClickButton.
' Each setter and mouse handler that changes state calls Invalidate, so the Paint handler redraws
' from the shared flags. Licence rules gate visibility through both ValidateLicenceLevel and the
' shadowed Visible setter, and a long run of inherited properties is shadowed only to hide it from
' the designer.
Option Explicit On
Imports System.ComponentModel
Imports System.Windows.Forms
Imports Core.UI.Controls.Graphic
Imports Core.UI.Controls.Licencing


Public Class IMDIFormMainPanelButton
    Inherits Control


    Implements ILicenceDependent
    ''' <summary>
    ''' Chooses the badge background bitmap in Paint; the text drawn over it is white in both cases.
    ''' </summary>
    Public Enum IndicatorTypes
        gray
        red
    End Enum

    ''' <summary>
    ''' Shared style notifier; a style change repaints the button so Paint picks up the current
    ''' style strip image.
    ''' </summary>
    Private WithEvents StyleControlEvents As IMDIStyle.StyleControl = IMDIStyle.StyleControlEvents
    Private Sub StyleControlEvents_StyleChanged() Handles StyleControlEvents.StyleChanged
        Invalidate()
    End Sub
    ''' <summary>
    ''' Assigning Nothing to a WithEvents field detaches its Handles subscription, so the shared
    ''' style notifier stops calling into a disposed control.
    ''' </summary>
    Private Sub MeDisposed() Handles Me.Disposed
        StyleControlEvents = Nothing
    End Sub

    ''' <summary>
    ''' Raised only from the Click handler, and only for buttons without a ContextMenuKey; the
    ''' button itself is passed so one handler can serve many buttons.
    ''' </summary>
    Public Event ClickButton(ByVal Btn As IMDIFormMainPanelButton)

    ''' <summary>
    ''' Paint draws these three state bitmaps unscaled at the top-left corner with no null check, so
    ''' the creating code needs to assign them before the button is first painted.
    ''' </summary>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> Friend Property Image As Image = Nothing
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> Friend Property ImageHover As Image = Nothing
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> Friend Property ImagePressed As Image = Nothing

    ''' <summary>
    ''' Shortcut and ShortcutControl are only displayed as a gray caption in the top-left corner; no
    ''' key handling in this class reacts to them, and Keys.None suppresses the caption.
    ''' </summary>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> Public Property Shortcut As Keys = Keys.None
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> Public Property ShortcutControl As Boolean = False
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> Public Property ButtonKey As String = ""
    ''' <summary>
    ''' When this key names a tool in the owner's toolbar, mouse-down shows that tool as a popup;
    ''' any non-empty value suppresses ClickButton, and an empty value makes a plain button.
    ''' </summary>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> Public Property ContextMenuKey As String = ""
    ''' <summary>
    ''' Badge text; Paint tests its length, so an empty string hides the badge entirely, and the
    ''' setter repaints at once.
    ''' </summary>
    Private iIndicatorValue As String = ""
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> Public Property IndicatorValue As String
        Get
            Return iIndicatorValue
        End Get
        Set(value As String)
            iIndicatorValue = value
            Invalidate()
        End Set
    End Property

    Private iIndicatorType As IndicatorTypes = IndicatorTypes.gray
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> Public Property IndicatorType As IndicatorTypes
        Get
            Return iIndicatorType
        End Get
        Set(value As IndicatorTypes)
            iIndicatorType = value
            Invalidate()
        End Set
    End Property


    Public Enum ButtonState
        base = 1
        hover = 2
        pressed = 3
    End Enum

    ''' <summary>
    ''' Mouse flags set by the handlers below and read only by Paint.
    ''' </summary>
    Private Property IsPressed As Boolean = False
    Private Property IsHovered As Boolean = False
    ''' <summary>
    ''' Drives the strip along the bottom edge; values other than selected and selecting draw no
    ''' strip.
    ''' </summary>
    Private Property iSelectionState As ButtonSelectionStates = ButtonSelectionStates._base

    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> Public Property Selected As ButtonSelectionStates
        Get
            Return iSelectionState
        End Get
        Set(value As ButtonSelectionStates)
            iSelectionState = value
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' The list that created this button, whose Toolbar supplies the popup menus; when it or its
    ''' Toolbar is Nothing, mouse-down only changes the pressed look.
    ''' </summary>
    Private WithEvents Owner As IMDIFormMainPanelButtonList = Nothing

    ''' <summary>
    ''' Drop-down buttons get 13 extra pixels of width (78 against 65), and the height is always 65.
    ''' The double-buffering styles let Paint redraw the whole bitmap stack on each pass without
    ''' flicker.
    ''' </summary>
    Sub New(ByVal Owner As IMDIFormMainPanelButtonList, ByVal DropDown As Boolean)
        Me.Owner = Owner
        SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer, True)
        If DropDown = True Then
            Me.Width = 78
        Else
            Me.Width = 65
        End If
        Me.Height = 65

    End Sub

    ''' <summary>
    ''' Reassigns the panel background on every layout pass; the shadowed BackgroundImage below
    ''' forwards straight to the base control.
    ''' </summary>
    Private Sub CaptionButton_Layout(sender As Object, e As LayoutEventArgs) Handles Me.Layout
        BackgroundImage = ImageResources.IMDIMainFormControlPanelBackgroundImage
    End Sub


    ''' <summary>
    ''' Sets the pressed look first. Then, if the owner's toolbar has a tool under ContextMenuKey,
    ''' it shows that tool as a popup anchored below the button. IsMenuOpen keeps the pressed bitmap
    ''' visible after MouseUp clears IsPressed. The close-up handler is attached once per popup and
    ''' detaches itself, so it runs once for each opening.
    ''' </summary>
    Private Sub CaptionButton_MouseDown(sender As Object, e As MouseEventArgs) Handles Me.MouseDown
        IsPressed = True
        Invalidate()
        If Owner IsNot Nothing Then
            If Owner.Toolbar IsNot Nothing Then
                If Owner.Toolbar.Tools.Exists(ContextMenuKey) Then
                    ' The button's bottom-left corner in screen coordinates: for a button at
                    ' screen (200,100) with height 65, this gives (200,165), just below the
                    ' button.
                    Dim pt As New Point(PointToScreen(New Point(0, Height)))
                    Owner.Toolbar.ShowPopup(ContextMenuKey, pt)
                    IsMenuOpen = True
                    AddHandler Owner.Toolbar.AfterToolCloseup, AddressOf AfterToolCloseup
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Clears the open-menu state, repaints, and detaches itself, so later close-ups on the toolbar
    ''' no longer reach this button until MouseDown attaches the handler again.
    ''' </summary>
    Private Sub AfterToolCloseup(sender As Object, e As Infragistics.Win.UltraWinToolbars.ToolDropdownEventArgs)
        IsMenuOpen = False
        Invalidate()
        RemoveHandler Owner.Toolbar.AfterToolCloseup, AddressOf AfterToolCloseup
    End Sub

    ''' <summary>
    ''' Clears only the pressed flag; if a popup opened on mouse-down, IsMenuOpen still holds the
    ''' pressed look until close-up.
    ''' </summary>
    Private Sub CaptionButton_MouseUp(sender As Object, e As MouseEventArgs) Handles Me.MouseUp
        IsPressed = False

        Invalidate()
    End Sub

    Private Sub CaptionButton_MouseEnter(sender As Object, e As EventArgs) Handles Me.MouseEnter
        IsHovered = True
        Invalidate()
    End Sub

    Private Sub CaptionButton_MouseLeave(sender As Object, e As EventArgs) Handles Me.MouseLeave
        IsHovered = False
        Invalidate()
    End Sub

    ''' <summary>
    ''' True from the popup opening until the toolbar reports close-up; in Paint it overrides both
    ''' hover and pressed.
    ''' </summary>
    Private IsMenuOpen As Boolean = False

    ''' <summary>
    ''' Draws in layers: the state bitmap, then the selection strip, then the badge with its text,
    ''' then the shortcut caption, each later layer over the earlier ones.
    ''' </summary>
    Private Sub CaptionButton_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint
        ' State precedence is open menu, then pressed, then hover, then normal; pressed wins over
        ' hover, so holding the mouse down inside the button keeps the pressed bitmap.
        If IsMenuOpen = False Then
            If IsHovered = False Then
                If IsPressed = False Then
                    e.Graphics.DrawImageUnscaled(Image, 0, 0)
                Else
                    e.Graphics.DrawImageUnscaled(ImagePressed, 0, 0)
                End If
            Else    'hover
                If IsPressed = False Then
                    e.Graphics.DrawImageUnscaled(ImageHover, 0, 0)
                Else
                    e.Graphics.DrawImageUnscaled(ImagePressed, 0, 0)
                End If
            End If

        Else    'menu open
            e.Graphics.DrawImageUnscaled(ImagePressed, 0, 0)
        End If


        ' The strip is anchored to the bottom edge: with Height 65 and a 4-pixel-tall strip, it is
        ' drawn from y 61, spanning the full width.
        Select Case iSelectionState
            Case ButtonSelectionStates.selected
                Using img As Bitmap = IMDIStyle.ImageMainButtonActiveStrip
                    e.Graphics.DrawImageUnscaled(img, 0, Height - img.Height, Width, img.Height)
                End Using
            Case ButtonSelectionStates.selecting
                ' Each My.Resources access returns a new Bitmap, so disposing it here does not
                ' affect later paints.
                Using img As Bitmap = My.Resources.strip_selected_gray
                    e.Graphics.DrawImageUnscaled(img, 0, Height - img.Height, Width, img.Height)
                End Using

        End Select
        ' The badge occupies x 34 to 61 and y 5 to 20, inside the 65-pixel width. The text box is
        ' offset one pixel to the right and centred both ways, so only a few characters fit inside
        ' the badge.
        If IndicatorValue.Length > 0 Then
            Select Case IndicatorType
                Case IndicatorTypes.red
                    Using img As Bitmap = My.Resources.main_button_indicator_bg
                        e.Graphics.DrawImage(img, 34, 5, 27, 15)
                    End Using

                Case IndicatorTypes.gray
                    Using img As Bitmap = My.Resources.main_button_indicator_bg_gray
                        e.Graphics.DrawImage(img, 34, 5, 27, 15)
                    End Using

            End Select
            e.Graphics.TextRenderingHint = Drawing.Text.TextRenderingHint.ClearTypeGridFit
            Using ft As Font = GetMenuFont()
                Dim stxt As String = Shortcut.ToString
                If ShortcutControl = True Then stxt = "Ctrl+" & Shortcut.ToString
                TextRenderer.DrawText(e.Graphics, IndicatorValue, ft, New Rectangle(35, 5, 27, 15), Color.White, TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter)
            End Using
        End If
        ' These quality settings are applied only after the badge has been drawn, so they affect
        ' just the shortcut caption that follows.
        e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
        e.Graphics.TextRenderingHint = Drawing.Text.TextRenderingHint.ClearTypeGridFit
        e.Graphics.CompositingQuality = Drawing2D.CompositingQuality.HighQuality

        ' For Keys.F5 with ShortcutControl set, the caption reads Ctrl+F5; without the flag it
        ' reads F5. It is left-aligned and vertically centred in a 40 by 15 box at the top-left,
        ' so longer key names may be clipped.
        If Not Shortcut = Keys.None Then
            Using ft As Font = GetMenuFont()
                Dim stxt As String = Shortcut.ToString
                If ShortcutControl = True Then stxt = "Ctrl+" & Shortcut.ToString
                TextRenderer.DrawText(e.Graphics, stxt, ft, RGShortcut, Color.Gray, GetMenuFlags)
            End Using
        End If


    End Sub
    Private ReadOnly Property RGShortcut As Rectangle
        Get
            Return New Rectangle(2, 0, 40, 15)
        End Get
    End Property

    ''' <summary>
    ''' A new font is built on each call and disposed by the callers' Using blocks; it is Tahoma, 7
    ''' point, regular.
    ''' </summary>
    Private Function GetMenuFont() As Font
        Dim style As FontStyle = FontStyle.Regular
        Return New Font("Tahoma", 7, style, GraphicsUnit.Point)
    End Function
    Private Function GetMenuFlags() As TextFormatFlags
        Dim flgs As TextFormatFlags = TextFormatFlags.VerticalCenter
        Return flgs
    End Function

    ''' <summary>
    ''' Buttons with a ContextMenuKey raise nothing here, even when the toolbar has no matching
    ''' tool, because MouseDown handles them through the popup instead.
    ''' </summary>
    Private Sub MainPanelButton_Click(sender As Object, e As EventArgs) Handles Me.Click
        If ContextMenuKey.Length = 0 Then
            RaiseEvent ClickButton(Me)
        End If

    End Sub

    ''' <summary>
    ''' Minimum licence level used when LicencesAllowed is empty; _independent means no restriction.
    ''' The comparisons rely on the numeric order of the enum.
    ''' </summary>
    Public Property LicenceLevel As LicenceLevels = LicenceLevels._independent
    ''' <summary>
    ''' When non-empty, this acts as an allow list that replaces the minimum-level test; a list
    ''' containing _independent allows every licence.
    ''' </summary>
    Public Property LicencesAllowed As List(Of LicenceLevels) = New List(Of LicenceLevels)

    ''' <summary>
    ''' Can only hide the button, never show it, and does nothing before the control is created.
    ''' Example with an empty list: a LicenceLevel greater than the current licence hides the
    ''' button, while an equal or lower level leaves visibility as it is.
    ''' </summary>
    Public Sub ValidateLicenceLevel() Implements ILicenceDependent.ValidateLicenceLevel
        If Me.Created Then
            If LicencesAllowed.Count > 0 Then
                If (LicencesAllowed.Contains(Licencing.Licencing.LicenceLevel) = False) And (LicencesAllowed.Contains(LicenceLevels._independent) = False) Then
                    Me.Visible = False
                End If

            Else
                If (Not Me.LicenceLevel = LicenceLevels._independent) And (Me.LicenceLevel > Licencing.Licencing.LicenceLevel) Then
                    Me.Visible = False
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Passes a True value to the base only when the same rules as ValidateLicenceLevel allow it;
    ''' otherwise it forces the base to False, and setting False always passes through. Code holding
    ''' the button as a plain Control reaches the base Visible and skips this check.
    ''' </summary>
    Public Shadows Property Visible As Boolean Implements ILicenceDependent.Visible
        Get
            Return MyBase.Visible
        End Get
        Set(value As Boolean)
            If LicencesAllowed.Count > 0 Then
                If (LicencesAllowed.Contains(Licencing.Licencing.LicenceLevel) = True) Or (LicencesAllowed.Contains(LicenceLevels._independent) = True) Then
                    MyBase.Visible = value
                Else
                    MyBase.Visible = False
                End If

            Else
                If (LicenceLevel = LicenceLevels._independent) Or (Me.LicenceLevel <= Licencing.Licencing.LicenceLevel) Then
                    MyBase.Visible = value
                Else
                    MyBase.Visible = False
                End If

            End If

        End Set
    End Property

    ''' <summary>
    ''' This property and the shadowed ones after it only forward to the base control. Their
    ''' attributes hide them from the property grid and stop the designer from writing them to
    ''' generated code, so the button keeps its bitmaps and constructor size instead of designer-set
    ''' values.
    ''' </summary>
    <Browsable(False)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Shadows Property BackgroundImage As Image
        Get
            Return MyBase.BackgroundImage

        End Get
        Set(value As Image)
            MyBase.BackgroundImage = value
        End Set

    End Property


    <Browsable(False)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Shadows Property Location As Point
        Get
            Return MyBase.Location
        End Get
        Set(value As Point)
            MyBase.Location = value
        End Set
    End Property

    <Browsable(False)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Shadows Property Name As String
        Get
            Return MyBase.Name
        End Get
        Set(value As String)
            MyBase.Name = value
        End Set
    End Property
    '
    ' Summary:
    '     Gets or sets the tab order of the control within its container.
    '
    <Browsable(False)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Shadows Property TabIndex As Integer
        Get
            Return MyBase.TabIndex
        End Get
        Set(value As Integer)
            MyBase.TabIndex = value
        End Set
    End Property


    <Browsable(False)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Shadows Property Size As Size
        Get
            Return MyBase.Size
        End Get
        Set(value As Size)
            MyBase.Size = value
        End Set
    End Property
    '
    ' Summary:
    '     Gets or sets a value indicating whether the user can give the focus to this control
    '     using the TAB key. 
    <Browsable(False)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Shadows Property TabStop As Boolean
        Get
            Return MyBase.TabStop
        End Get
        Set(value As Boolean)
            MyBase.TabStop = value
        End Set
    End Property
    '
    ' Summary:
    '     Gets or sets an object that contains data associated with the control. 

    <Browsable(False)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Shadows Property Tag As Object
        Get
            Return MyBase.Tag
        End Get
        Set(value As Object)
            MyBase.Tag = value
        End Set
    End Property
    '
    ' Summary:
    '     Gets or sets the text associated with this control. 

    <Browsable(False)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Shadows Property Text As String
        Get
            Return MyBase.Text
        End Get
        Set(value As String)
            MyBase.Text = value
        End Set
    End Property

    <Browsable(False)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Shadows Property Padding As Padding
        Get
            Return MyBase.Padding
        End Get
        Set(value As Padding)
            MyBase.Padding = value
        End Set
    End Property

    <Browsable(False)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Shadows Property MinimumSize As Size
        Get
            Return MyBase.MinimumSize
        End Get
        Set(value As Size)
            MyBase.MinimumSize = value
        End Set
    End Property

    <Browsable(False)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Shadows Property MaximumSize As Size
        Get
            Return MyBase.MaximumSize
        End Get
        Set(value As Size)
            MyBase.MaximumSize = value
        End Set
    End Property

    <Browsable(False)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Shadows Property Margin As Padding
        Get
            Return MyBase.Margin
        End Get
        Set(value As Padding)
            MyBase.Margin = value
        End Set
    End Property


    <Browsable(False)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Shadows Property ImeMode As ImeMode
        Get
            Return MyBase.ImeMode
        End Get
        Set(value As ImeMode)
            MyBase.ImeMode = value
        End Set
    End Property
    '
    ' Summary:
    '     Gets or sets the font of the text 


    <Browsable(False)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Shadows Property Font As Font
        Get
            Return MyBase.Font
        End Get
        Set(value As Font)
            MyBase.Font = value
        End Set
    End Property
    '
    ' Summary:
    '     Gets or sets a value indicating whether the control can respond to user interaction


    <Browsable(False)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Shadows Property Enabled As Boolean
        Get
            Return MyBase.Enabled
        End Get
        Set(value As Boolean)
            MyBase.Enabled = value
        End Set
    End Property
    '
    ' Summary:
    '     Gets or sets which control borders are docked to its parent control and determines
    '     how a control is resized with its parent.


    <Browsable(False)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Shadows Property Dock As DockStyle
        Get
            Return MyBase.Dock
        End Get
        Set(value As DockStyle)
            MyBase.Dock = value
        End Set
    End Property
    '
    ' Summary:
    '     Gets or sets the cursor that is displayed when the mouse pointer is over the
    '     control.

    <Browsable(False)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Shadows Property Cursor As Cursor
        Get
            Return MyBase.Cursor
        End Get
        Set(value As Cursor)
            MyBase.Cursor = value
        End Set
    End Property

    <Browsable(False)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Shadows Property ForeColor As Color
        Get
            Return MyBase.ForeColor
        End Get
        Set(value As Color)
            MyBase.ForeColor = value
        End Set
    End Property
    '
    ' Summary:
    '     Gets or sets a value indicating whether the control causes validation.

    <Browsable(False)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Shadows Property CausesValidation As Boolean
        Get
            Return MyBase.CausesValidation
        End Get
        Set(value As Boolean)
            MyBase.CausesValidation = value
        End Set
    End Property

    <Browsable(False)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Shadows Property BackColor As Color
        Get
            Return MyBase.BackColor
        End Get
        Set(value As Color)
            MyBase.BackColor = value
        End Set
    End Property


    <Browsable(False)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Shadows Property Anchor As AnchorStyles
        Get
            Return MyBase.Anchor
        End Get
        Set(value As AnchorStyles)
            MyBase.Anchor = value
        End Set
    End Property
    '
    ' Summary:
    '     Gets or sets whether the control can accept data that the user drags onto it,
    '     in a drag-and-drop operation. 

    <Browsable(False)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Shadows Property AllowDrop As Boolean
        Get
            Return MyBase.AllowDrop
        End Get
        Set(value As Boolean)
            MyBase.AllowDrop = value
        End Set
    End Property
    '
    ' Summary:
    '     Gets or sets the accessible role of the control, which specifies the type of
    '     user interface element of the control.

    <Browsable(False)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Shadows Property AccessibleRole As AccessibleRole
        Get
            Return MyBase.AccessibleRole
        End Get
        Set(value As AccessibleRole)
            MyBase.AccessibleRole = value
        End Set
    End Property
    '
    ' Summary:
    '     Gets or sets the accessible name of the control. 

    <Browsable(False)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Shadows Property AccessibleName As String
        Get
            Return MyBase.AccessibleName
        End Get
        Set(value As String)
            MyBase.AccessibleName = value
        End Set
    End Property
    '
    ' Summary:
    '     Gets or sets the accessible description of the control. 

    <Browsable(False)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Shadows Property AccessibleDescription As String
        Get
            Return MyBase.AccessibleDescription
        End Get
        Set(value As String)
            MyBase.AccessibleDescription = value
        End Set
    End Property
    '
    ' Summary:
    '     Gets or sets a value indicating whether the wait cursor is displayed for the
    '     current control and all its child controls 
    <Browsable(False)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Shadows Property UseWaitCursor As Boolean
        Get
            Return MyBase.UseWaitCursor
        End Get
        Set(value As Boolean)
            MyBase.UseWaitCursor = value
        End Set
    End Property
    '
    ' Summary:
    '     Gets or sets a value indicating whether control's elements are aligned to support
    '     locales using right-to-left fonts 

    <Browsable(False)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Shadows Property RightToLeft As Boolean
        Get
            ' Exposes the base tri-state RightToLeft as a Boolean: only Yes reads as True, so
            ' Inherit reads as False, and setting False stores No rather than Inherit.
            Return MyBase.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        End Get
        Set(value As Boolean)
            MyBase.RightToLeft = If(value, System.Windows.Forms.RightToLeft.Yes, System.Windows.Forms.RightToLeft.No)
        End Set
    End Property

    ''' <summary>
    ''' Typed as Object here, and the value is handed to the base ContextMenuStrip property
    ''' unchanged. Popups for this button come from the toolbar through ContextMenuKey, not from
    ''' this property.
    ''' </summary>
    <Browsable(False)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Shadows Property ContextMenuStrip As Object
        Get
            Return MyBase.ContextMenuStrip
        End Get
        Set(value As Object)
            MyBase.ContextMenuStrip = value
        End Set
    End Property
    '
    ' Summary:
    '     Gets or sets the layout of the background image of the control.

    <Browsable(False)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Shadows Property BackgroundImageLayout As ImageLayout
        Get
            ' Forwards the base layout setting, which governs how the panel background assigned in
            ' the layout handler is placed.
            Return MyBase.BackgroundImageLayout
        End Get
        Set(value As ImageLayout)
            MyBase.BackgroundImageLayout = value
        End Set
    End Property

End Class
