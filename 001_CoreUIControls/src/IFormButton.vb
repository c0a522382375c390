' Owner-drawn button control that paints a three-part skin (left cap, tiled middle, right cap)
' chosen from the enabled, hover and pressed state and from a colour model, then draws an optional
' 16x16 icon and a centred caption. Mouse and focus handlers flip state flags and invalidate;
' Paint reads them, and the shadowed Click event is raised from mouse clicks and from Enter while
' focused. Text set before the first Translate call is recorded as the origin caption, and
' Translate later loads or saves captions through TSaver depending on the translation mode.
' Licence checks clamp visibility, and each Layout pass enforces the 28 px height and, on the
' first pass only, loads the skin images through SetImages, which disposes bitmaps that are no
' longer referenced.
Imports Core.UI.Controls.Licencing

Public Class IFormButton
    Inherits Control
    Implements ITranslatable
    Implements ILicenceDependent

    ''' <summary>
    ''' UserPaint with AllPaintingInWmPaint leaves all drawing to MyButton_Paint, with no separate
    ''' background erase. SupportsTransparentBackColor must be set before BackColor becomes
    ''' Transparent, because a Control rejects a transparent BackColor without that style.
    ''' </summary>
    Public Sub New()
        SuspendLayout()
        SetStyle(ControlStyles.UserPaint Or ControlStyles.SupportsTransparentBackColor Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer, True)
        BackColor = Color.Transparent
        TabStop = True
        ResumeLayout(False)
    End Sub

#Region "Translate"

    ''' <summary>
    ''' Gates Translate, the capture of the origin caption in Me_TextChanged and the Ctrl+click
    ''' translator dialog.
    ''' </summary>
    Public Property AutoTranslate As Boolean = True

    ''' <summary>
    ''' Set by the first Translate call; from then on Me_TextChanged stops tracking, so captions set
    ''' by translation are not mistaken for the origin or for dynamic text.
    ''' </summary>
    Private Property Translated As Boolean = False
    ''' <summary>
    ''' True when the caption changed to a different non-empty value before the first translation;
    ''' such a control is treated as set by code and is never translated.
    ''' </summary>
    Private Property DynamicValue As Boolean = False
    ''' <summary>
    ''' First non-empty caption seen before translation; used to restore the basic language and as
    ''' the key text for the translator dialog.
    ''' </summary>
    Private Property OriginValue As String = ""

    Public Sub Translate() Implements ITranslatable.Translate

        ' Set before the DesignMode and AutoTranslate checks, so tracking ends even when nothing
        ' is translated.
        Translated = True

        If Not DesignMode And AutoTranslate Then
            Select Case DynamicValue
                Case False
                    ' Switching back to the basic language restores the recorded origin caption
                    ' instead of loading anything.
                    If TSaver.BasicLanguage = TSaver.ActiveLanguage Then
                        Text = OriginValue
                        Return
                    End If
                    Select Case TSaver.EnableTranslationMode
                        Case TSaver.TranslatorMode._Translate, TSaver.TranslatorMode._ShowUntranslated, TSaver.TranslatorMode._ShowTranslated, TSaver.TranslatorMode._TranslateOnDemand
                            ' The current Text is passed in and the returned value replaces the
                            ' caption, which raises TextChanged again; Translated is already True,
                            ' so that does not disturb the tracked origin.
                            Text = TSaver.LoadObject(Me, "text", Text)
                        Case TSaver.TranslatorMode._WriteUntranslated
                            ' In this mode the current caption is handed to SaveObject and the
                            ' displayed text stays unchanged.
                            TSaver.SaveObject(Me, "text", Text)
                    End Select
                Case True
                    ' Dynamic captions are left as they are, except in ShowTranslated mode, where
                    ' "[D]" replaces them to mark them on screen.
                    If TSaver.EnableTranslationMode = TSaver.TranslatorMode._ShowTranslated Then
                        Text = "[D]"
                    End If
            End Select
        End If

    End Sub

    ''' <summary>
    ''' Example: the designer sets "Save", so OriginValue becomes "Save"; code then sets "Save 3
    ''' files" before Translate, so DynamicValue becomes True. Setting "Save" again changes nothing,
    ''' and an empty caption is never stored as the origin.
    ''' </summary>
    Private Sub Me_TextChanged() Handles Me.TextChanged
        If Not DesignMode And AutoTranslate And Not Translated Then
            If OriginValue.Length = 0 And Text.Length > 0 Then
                OriginValue = Text
            ElseIf OriginValue.Length > 0 Then
                If OriginValue <> Text Then
                    DynamicValue = True
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Active only in on-demand mode, and runs alongside CaptionButton_MouseDown for the same
    ''' event. Ctrl+left-click on a static caption opens frmTranslator with the origin text; on OK
    ''' the caption is reloaded for the active language.
    ''' </summary>
    Private Sub ILabel_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        If TSaver.EnableTranslationMode = TSaver.TranslatorMode._TranslateOnDemand Then
            If AutoTranslate And Not DynamicValue Then
                ' ModifierKeys must equal Keys.Control exactly, so Ctrl combined with Shift or Alt
                ' does not open the dialog.
                If e.Button = Windows.Forms.MouseButtons.Left And Control.ModifierKeys = Keys.Control Then
                    Using Frm As New frmTranslator(Me, "text", OriginValue)
                        If Frm.ShowDialog = System.Windows.Forms.DialogResult.OK Then
                            Text = TSaver.LoadObjectOnDemand(Me, "text", OriginValue, TSaver.ActiveLanguage, True)
                        End If
                    End Using
                End If
            Else
                ' This branch also runs when AutoTranslate is False, which is why AutoTranslate is
                ' checked again, so the message appears only for dynamic captions.
                If AutoTranslate And e.Button = Windows.Forms.MouseButtons.Left And Control.ModifierKeys = Keys.Control Then
                    MsgBox("Dynamic control. Can't be translated outside a code.")
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' In on-demand mode each layout pass re-enables the button, so a disabled button can still
    ''' take the Ctrl+click that opens the translator.
    ''' </summary>
    Private Sub Me_Layout(ByVal sender As Object, ByVal e As System.Windows.Forms.LayoutEventArgs) Handles Me.Layout
        If TSaver.EnableTranslationMode = TSaver.TranslatorMode._TranslateOnDemand Then
            Enabled = True
        End If
    End Sub

#End Region

#Region "Licencing"
    ''' <summary>
    ''' Consulted only when LicencesAllowed is empty; _independent means no restriction.
    ''' </summary>
    Public Property LicenceLevel As Licencing.LicenceLevels = Licencing.LicenceLevels._independent
    ''' <summary>
    ''' A non-empty list takes precedence over LicenceLevel: the control stays visible only if the
    ''' list holds the current licence level or _independent.
    ''' </summary>
    Public Property LicencesAllowed As List(Of Licencing.LicenceLevels) = New List(Of Licencing.LicenceLevels)
    ''' <summary>
    ''' Runs only once the control is created, and it can only hide the control, never show it
    ''' again. It hides through the shadowed Visible below, which applies the same rules once more.
    ''' </summary>
    Public Sub ValidateLicenceLevel() Implements ILicenceDependent.ValidateLicenceLevel
        If Created Then
            If LicencesAllowed.Count > 0 Then
                If Not LicencesAllowed.Contains(Licencing.Licencing.LicenceLevel) And Not LicencesAllowed.Contains(Licencing.LicenceLevels._independent) Then
                    Visible = False
                End If
            ElseIf LicenceLevel <> Licencing.LicenceLevels._independent Then
                ' Relies on the numeric order of LicenceLevels. Example: a control level of 3
                ' against a current level of 2 hides the button.
                If LicenceLevel > Licencing.Licencing.LicenceLevel Then
                    Visible = False
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Shadows the base property, so any value set through this type is forced to False when the
    ''' licence rules do not allow it. Assignments made through a Control-typed reference reach the
    ''' base property directly and skip this check.
    ''' </summary>
    Public Overloads Property Visible As Boolean Implements ILicenceDependent.Visible
        Get
            Return MyBase.Visible
        End Get
        Set(ByVal value As Boolean)
            If LicencesAllowed.Count > 0 Then
                If LicencesAllowed.Contains(Licencing.Licencing.LicenceLevel) Or LicencesAllowed.Contains(Licencing.LicenceLevels._independent) Then
                    MyBase.Visible = value
                Else
                    MyBase.Visible = False
                End If
            Else
                ' A True value passes only when the control is independent or its level does not
                ' exceed the current licence level.
                If LicenceLevel = Licencing.LicenceLevels._independent Or LicenceLevel <= Licencing.Licencing.LicenceLevel Then
                    MyBase.Visible = value
                Else
                    MyBase.Visible = False
                End If
            End If
        End Set
    End Property
#End Region

#Region "Control"
    ''' <summary>
    ''' Read by Paint for offsets and by Layout for the height rule; the setter does not invalidate,
    ''' so a change shows at the next layout or paint.
    ''' </summary>
    Private iButtonStyle As ButtonStyles = ButtonStyles.StandardButton
    Public Enum ButtonStyles
        StandardButton = 1
        DialogPanelButton = 2
    End Enum
    Public Property ButtonStyle() As ButtonStyles
        Get
            Return iButtonStyle
        End Get
        Set(ByVal Value As ButtonStyles)
            iButtonStyle = Value
        End Set
    End Property

    ''' <summary>
    ''' The enum values are not contiguous; only the five listed values have a branch in SetImages.
    ''' </summary>
    Private iColorModel As ColorModels = ColorModels.Silver
    Public Enum ColorModels
        Silver = 1
        Blue = 2
        SeaGrass = 3
        TilePanel = 10
        SilverInBar = 15
    End Enum
    Public Property ColorModel() As ColorModels
        Get
            Return iColorModel
        End Get
        Set(ByVal Value As ColorModels)
            iColorModel = Value
            ' Forces the skin swap immediately rather than waiting for the one-time load in
            ' Layout, then repaints.
            SetImages(True)
            Invalidate(False)
        End Set
    End Property

    ''' <summary>
    ''' Set by the mouse handlers and read only by MyButton_Paint to pick the skin.
    ''' </summary>
    Private Property IsPressed As Boolean = False
    Private Property IsHovered As Boolean = False

    Public Overrides Property Text As String
        Get
            Return MyBase.Text
        End Get
        Set(ByVal value As String)
            ' Setting the base text raises TextChanged, which feeds the origin tracking, and the
            ' invalidate repaints the caption without a layout pass.
            MyBase.Text = value
            Invalidate(False)
        End Set
    End Property

    ''' <summary>
    ''' Optional icon, drawn scaled to 16x16 at (6,6). The Disposed handler never touches it, so the
    ''' caller keeps ownership of the bitmap.
    ''' </summary>
    Private iImage As System.Drawing.Bitmap = Nothing
    Public Property Image() As System.Drawing.Bitmap
        Get
            Return iImage
        End Get
        Set(ByVal Value As System.Drawing.Bitmap)
            iImage = Value
            Invalidate(False)
        End Set
    End Property

    ''' <summary>
    ''' Replaces Control.Click for subscribers that use this type; it is raised both from MouseClick
    ''' and from the Enter key.
    ''' </summary>
    Public Shadows Event Click(ByVal sender As Object, ByVal e As System.EventArgs)

    Enum ButtonState
        base = 1
        hover = 2
        pressed = 3
    End Enum

    ''' <summary>
    ''' The button is not checked, so a click with any mouse button raises Click.
    ''' </summary>
    Private Sub MyButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.MouseClick
        If Not IsDisposed Then
            RaiseEvent Click(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' Any mouse button sets the pressed state; MouseUp clears it, so a press dragged off the
    ''' button still paints as pressed until release.
    ''' </summary>
    Private Sub CaptionButton_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        IsPressed = True
        Invalidate(False)
    End Sub

    Private Sub CaptionButton_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp
        IsPressed = False
        Invalidate(False)
    End Sub

    Private Sub CaptionButton_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.MouseEnter
        IsHovered = True
        Invalidate(False)
    End Sub

    Private Sub CaptionButton_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.MouseLeave
        IsHovered = False
        Invalidate(False)
    End Sub

#End Region

#Region "Paint Stuff"
    ''' <summary>
    ''' The initial images are the btn3 set that the Blue model uses, even though ColorModel
    ''' defaults to Silver; the first Layout pass replaces them through SetImages.
    ''' </summary>
    Private Property ImgBaseLeft As Bitmap = My.Resources.btn3_normal_l
    Private Property ImgBaseRight As Bitmap = My.Resources.btn3_normal_r
    Private Property ImgBaseMid As Bitmap = My.Resources.btn3_normal_m

    Private Property ImgHoverLeft As Bitmap = My.Resources.btn3_hov_l
    Private Property ImgHoverRight As Bitmap = My.Resources.btn3_hov_r
    Private Property ImgHoverMid As Bitmap = My.Resources.btn3_hov_m


    Private Property ImgPressedLeft As Bitmap = My.Resources.btn3_press_l
    Private Property ImgPressedRight As Bitmap = My.Resources.btn3_press_r
    Private Property ImgPressedMid As Bitmap = My.Resources.btn3_press_m

    Private Property ImgFocusedLeft As Bitmap = My.Resources.btn3_focus_l
    Private Property ImgFocusedRight As Bitmap = My.Resources.btn3_focus_r
    Private Property ImgFocusedMid As Bitmap = My.Resources.btn3_focus_m

    Private Property ImgDisabledLeft As Bitmap = My.Resources.btn3_disa_l
    Private Property ImgDisabledRight As Bitmap = My.Resources.btn3_disa_r
    Private Property ImgDisabledMid As Bitmap = My.Resources.btn3_disa_m

    ''' <summary>
    ''' Defaults only; SetImages overwrites all three colours for each colour model it handles.
    ''' </summary>
    Private Property ForeColorBase As Color = Color.Black
    Private Property ForeColorDisabled As Color = Color.Gray
    Private Property ForeColorHover As Color = Color.Black
#End Region




#Region "All Handler Stuff"
    ''' <summary>
    ''' Disabled draws the disabled set; when enabled, pressed wins over hover, then hover, then
    ''' base. The text colour follows hover alone, so a press without hover keeps the base colour.
    ''' The focused images are never drawn. Cap widths and the middle height come from the base
    ''' images for every state.
    ''' </summary>
    Private Sub MyButton_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        Dim iRightOffset As Integer = 0
        Dim iTopOffset As Integer = 0
        Dim iWidthBottomLeft As Integer = ImgBaseLeft.Width
        Dim iWidthBottomRight As Integer = ImgBaseRight.Width
        Dim iWidthBottomMid As Integer = ImgBaseMid.Width
        Dim iMidHeight As Integer = ImgBaseMid.Height
        Select Case ButtonStyle
            Case ButtonStyles.StandardButton
                iRightOffset = 0
                iTopOffset = 0
            Case ButtonStyles.DialogPanelButton
                iRightOffset = 5
                ' Example: Height 40 with a 28 px middle image gives an offset of 6; with Height
                ' 41, CInt rounds 6.5 to the even value 6. The skin is centred vertically and its
                ' right edge stops 5 px short.
                iTopOffset = CInt((Height - iMidHeight) / 2)
        End Select
        Dim col As Color = ForeColorBase
        If Me.Enabled Then ' Aktiviert
            If Not IsHovered Then ' No Focus
                If Not IsPressed Then ' not Pressed
                    'Left
                    Using bitmap As Bitmap = CType(ImgBaseLeft.Clone(), Bitmap)
                        e.Graphics.DrawImageUnscaled(bitmap, 0, iTopOffset, iWidthBottomLeft, iMidHeight)
                    End Using
                    'Right
                    Using bitmap As Bitmap = CType(ImgBaseRight.Clone(), Bitmap)
                        e.Graphics.DrawImageUnscaled(bitmap, Width - iWidthBottomRight - iRightOffset, iTopOffset, iWidthBottomRight, iMidHeight)
                    End Using
                    'Mid
                    Using bitmap As Bitmap = CType(ImgBaseMid.Clone(), Bitmap)
                        Using brush As New TextureBrush(bitmap)
                            ' Example: Width 100 with 5 px caps and StandardButton fills x from 5
                            ' to 95, a 90 px middle tiled by the brush.
                            e.Graphics.FillRectangle(brush, iWidthBottomLeft, iTopOffset, Width - (iWidthBottomLeft + iWidthBottomRight) - iRightOffset, iMidHeight)
                        End Using
                    End Using
                    col = ForeColorBase
                Else 'pressed
                    'Left
                    Using bitmap As Bitmap = CType(ImgPressedLeft.Clone(), Bitmap)
                        e.Graphics.DrawImageUnscaled(bitmap, 0, iTopOffset, iWidthBottomLeft, iMidHeight)
                    End Using
                    'Right
                    Using bitmap As Bitmap = CType(ImgPressedRight.Clone(), Bitmap)
                        e.Graphics.DrawImageUnscaled(bitmap, Width - iWidthBottomRight - iRightOffset, iTopOffset, iWidthBottomRight, iMidHeight)
                    End Using
                    'Mid
                    Using bitmap As Bitmap = CType(ImgPressedMid.Clone(), Bitmap)
                        Using brush As New TextureBrush(bitmap)
                            e.Graphics.FillRectangle(brush, iWidthBottomLeft, iTopOffset, Width - (iWidthBottomLeft + iWidthBottomRight) - iRightOffset, iMidHeight)
                        End Using
                    End Using
                    col = ForeColorBase
                End If
            Else
                If Not IsPressed Then ' not Pressed but Hover
                    'Left
                    Using bitmap As Bitmap = CType(ImgHoverLeft.Clone(), Bitmap)
                        e.Graphics.DrawImageUnscaled(bitmap, 0, iTopOffset, iWidthBottomLeft, iMidHeight)
                    End Using
                    'Right
                    Using bitmap As Bitmap = CType(ImgHoverRight.Clone(), Bitmap)
                        e.Graphics.DrawImageUnscaled(bitmap, Width - iWidthBottomRight - iRightOffset, iTopOffset, iWidthBottomRight, iMidHeight)
                    End Using
                    'Mid
                    Using bitmap As Bitmap = CType(ImgHoverMid.Clone(), Bitmap)
                        Using brush As New TextureBrush(bitmap)
                            e.Graphics.FillRectangle(brush, iWidthBottomLeft, iTopOffset, Width - (iWidthBottomLeft + iWidthBottomRight) - iRightOffset, iMidHeight)
                        End Using
                    End Using
                    col = ForeColorHover
                Else 'pressed and hover
                    'Left
                    Using bitmap As Bitmap = CType(ImgPressedLeft.Clone(), Bitmap)
                        e.Graphics.DrawImageUnscaled(bitmap, 0, iTopOffset, iWidthBottomLeft, iMidHeight)
                    End Using
                    'Right
                    Using bitmap As Bitmap = CType(ImgPressedRight.Clone(), Bitmap)
                        e.Graphics.DrawImageUnscaled(bitmap, Width - iWidthBottomRight - iRightOffset, iTopOffset, iWidthBottomRight, iMidHeight)
                    End Using
                    'Mid
                    Using bitmap As Bitmap = CType(ImgPressedMid.Clone(), Bitmap)
                        Using brush As New TextureBrush(bitmap)
                            e.Graphics.FillRectangle(brush, iWidthBottomLeft, iTopOffset, Width - (iWidthBottomLeft + iWidthBottomRight) - iRightOffset, iMidHeight)
                        End Using
                    End Using
                    col = ForeColorHover
                End If
            End If
        Else ' Disabled
            'Left
            Using bitmap As Bitmap = CType(ImgDisabledLeft.Clone(), Bitmap)
                e.Graphics.DrawImageUnscaled(bitmap, 0, iTopOffset, iWidthBottomLeft, iMidHeight)
            End Using
            'Right
            Using bitmap As Bitmap = CType(ImgDisabledRight.Clone(), Bitmap)
                e.Graphics.DrawImageUnscaled(bitmap, Width - iWidthBottomRight - iRightOffset, iTopOffset, iWidthBottomRight, iMidHeight)
            End Using
            'Mid
            Using bitmap As Bitmap = CType(ImgDisabledMid.Clone(), Bitmap)
                Using brush As New TextureBrush(bitmap)
                    e.Graphics.FillRectangle(brush, iWidthBottomLeft, iTopOffset, Width - (iWidthBottomLeft + iWidthBottomRight) - iRightOffset, iMidHeight)
                End Using
            End Using
            col = ForeColorDisabled
        End If
        Dim imgRect As Rectangle
        ' With an icon the text area shifts right by the 16 px icon width; without one a zero
        ' rectangle leaves the shift at 0.
        If Not iImage Is Nothing Then
            imgRect = New Rectangle(6, 6, 16, 16)
            e.Graphics.DrawImage(iImage, imgRect)
        Else
            imgRect = New Rectangle(0, 0, 0, 0)
        End If

        e.Graphics.TextRenderingHint = System.Drawing.Text.TextRenderingHint.SingleBitPerPixel
        e.Graphics.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.AntiAlias
        e.Graphics.CompositingQuality = System.Drawing.Drawing2D.CompositingQuality.HighQuality

        ' Example: Width 100 with an icon gives x 22 and width 72; without one, x 6 and width 88.
        ' The height is fixed at 28 whatever Height or iTopOffset is, so the text keeps to the top
        ' 28 px.
        Dim TextRect As New Rectangle(6 + imgRect.Width, 0, Width - imgRect.Width - 12, 28)

        ' A new font is built on each paint and disposed right after drawing.
        Using f As Font = GetFont()
            TextRenderer.DrawText(e.Graphics, Text, f, TextRect, col, GetFlags)
        End Using

    End Sub

    ''' <summary>
    ''' NoPrefix shows '&amp;' literally instead of as a mnemonic; WordEllipsis trims a caption that
    ''' is too long; the text is centred both ways inside TextRect.
    ''' </summary>
    Private Function GetFlags() As TextFormatFlags
        Dim drawFlag As TextFormatFlags = TextFormatFlags.NoPrefix Or TextFormatFlags.WordEllipsis
        drawFlag = drawFlag Or TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter
        Return drawFlag
    End Function

    ''' <summary>
    ''' Bold and underline mark focus only when the control can focus and is a tab stop. The caller
    ''' owns the returned Font and must dispose it.
    ''' </summary>
    Private Function GetFont() As Font
        Dim style As FontStyle
        If ContainsFocus And CanFocus And TabStop Then
            style = FontStyle.Underline Or FontStyle.Bold
        Else
            style = FontStyle.Regular
        End If
        Dim f As Font = New Font("Tahoma", 9.25!, style, GraphicsUnit.Point)
        Return f
    End Function

    ''' <summary>
    ''' Enter raises Click only while focus is inside the control; SuppressKeyPress keeps the key
    ''' from producing a KeyPress afterwards. Subscribers receive KeyEventArgs here rather than
    ''' mouse arguments.
    ''' </summary>
    Private Sub IFormButton_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If Not IsDisposed Then
            If e.KeyCode = Keys.Enter Then
                If ContainsFocus Then
                    RaiseEvent Click(sender, e)
                    e.SuppressKeyPress = True
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' StandardButton is pinned to 28 px and DialogPanelButton is given a minimum of 28. Setting
    ''' Height starts another layout, and the guarded comparisons end that loop after one extra
    ''' pass.
    ''' </summary>
    Private Sub IFormButton_Layout(ByVal sender As Object, ByVal e As System.Windows.Forms.LayoutEventArgs) Handles Me.Layout
        Select Case iButtonStyle
            Case ButtonStyles.StandardButton
                If Not Height = 28 Then
                    Height = 28
                End If
            Case ButtonStyles.DialogPanelButton
                If Me.Height < 28 Then
                    Height = 28
                End If
        End Select

        ' set Images if not set before
        SetImages(False)
    End Sub
#End Region

#Region "Code"

    ''' <summary>
    ''' True until the first SetImages call, which lets Layout load the skin only once.
    ''' </summary>
    Private ImagesNotSet As Boolean = True

    ''' <summary>
    ''' Records the current fifteen bitmaps, assigns the set for iColorModel, then disposes each old
    ''' bitmap that no slot still holds; IndexOf compares by reference. A model with no branch
    ''' leaves the slots unchanged, so nothing is disposed and the flag is still cleared.
    ''' </summary>
    Private Sub SetImages(ByVal ForceSet As Boolean)
        If ImagesNotSet Or ForceSet Then
            Dim OldImages As Bitmap() = GetImages()
            Select Case iColorModel
                Case ColorModels.Silver
                    ImgBaseLeft = My.Resources.btn2_normal_l
                    ImgBaseRight = My.Resources.btn2_normal_r
                    ImgBaseMid = My.Resources.btn2_normal_m

                    ImgHoverLeft = My.Resources.btn2_hov_l
                    ImgHoverRight = My.Resources.btn2_hov_r
                    ImgHoverMid = My.Resources.btn2_hov_m

                    ImgPressedLeft = My.Resources.btn2_press_l
                    ImgPressedRight = My.Resources.btn2_press_r
                    ImgPressedMid = My.Resources.btn2_press_m

                    ImgFocusedLeft = My.Resources.btn2_focus_l
                    ImgFocusedRight = My.Resources.btn2_focus_r
                    ImgFocusedMid = My.Resources.btn2_focus_m

                    ImgDisabledLeft = My.Resources.btn2_disa_l
                    ImgDisabledRight = My.Resources.btn2_disa_r
                    ImgDisabledMid = My.Resources.btn2_disa_m

                    ForeColorBase = Color.Black
                    ForeColorHover = Color.Black
                    ForeColorDisabled = Color.DarkGray
                Case ColorModels.Blue
                    ImgBaseLeft = My.Resources.btn3_normal_l
                    ImgBaseRight = My.Resources.btn3_normal_r
                    ImgBaseMid = My.Resources.btn3_normal_m

                    ImgHoverLeft = My.Resources.btn3_hov_l
                    ImgHoverRight = My.Resources.btn3_hov_r
                    ImgHoverMid = My.Resources.btn3_hov_m

                    ImgPressedLeft = My.Resources.btn3_press_l
                    ImgPressedRight = My.Resources.btn3_press_r
                    ImgPressedMid = My.Resources.btn3_press_m

                    ImgFocusedLeft = My.Resources.btn3_focus_l
                    ImgFocusedRight = My.Resources.btn3_focus_r
                    ImgFocusedMid = My.Resources.btn3_focus_m

                    ImgDisabledLeft = My.Resources.btn3_disa_l
                    ImgDisabledRight = My.Resources.btn3_disa_r
                    ImgDisabledMid = My.Resources.btn3_disa_m

                    ForeColorBase = Color.White
                    ForeColorHover = Color.White
                    ForeColorDisabled = Color.Gainsboro
                Case ColorModels.SeaGrass
                    ImgBaseLeft = My.Resources.btn_normal_l
                    ImgBaseRight = My.Resources.btn_normal_r
                    ImgBaseMid = My.Resources.btn_normal_m

                    ImgHoverLeft = My.Resources.btn_hov_l
                    ImgHoverRight = My.Resources.btn_hov_r
                    ImgHoverMid = My.Resources.btn_hov_m

                    ImgPressedLeft = My.Resources.btn_press_l
                    ImgPressedRight = My.Resources.btn_press_r
                    ImgPressedMid = My.Resources.btn_press_m

                    ImgFocusedLeft = My.Resources.btn_focus_l
                    ImgFocusedRight = My.Resources.btn_focus_r
                    ImgFocusedMid = My.Resources.btn_focus_m

                    ImgDisabledLeft = My.Resources.btn_disa_l
                    ImgDisabledRight = My.Resources.btn_disa_r
                    ImgDisabledMid = My.Resources.btn_disa_m

                    ForeColorBase = Color.White
                    ForeColorHover = Color.White
                    ForeColorDisabled = Color.Gainsboro

                Case ColorModels.TilePanel
                    ImgBaseLeft = My.Resources.tile_btn_left
                    ImgBaseRight = My.Resources.tile_btn_right
                    ImgBaseMid = My.Resources.tile_btn_mid

                    ImgHoverLeft = My.Resources.tile_btn_left_hov
                    ImgHoverRight = My.Resources.tile_btn_right_hov
                    ImgHoverMid = My.Resources.tile_btn_mid_hov

                    ' In this model the pressed state uses the hover images, and the focused and
                    ' disabled states use the base images.
                    ImgPressedLeft = My.Resources.tile_btn_left_hov
                    ImgPressedRight = My.Resources.tile_btn_right_hov
                    ImgPressedMid = My.Resources.tile_btn_mid_hov

                    ImgFocusedLeft = My.Resources.tile_btn_left
                    ImgFocusedRight = My.Resources.tile_btn_right
                    ImgFocusedMid = My.Resources.tile_btn_mid

                    ImgDisabledLeft = My.Resources.tile_btn_left
                    ImgDisabledRight = My.Resources.tile_btn_right
                    ImgDisabledMid = My.Resources.tile_btn_mid

                    ForeColorBase = Color.Black
                    ForeColorHover = Color.RoyalBlue
                    ForeColorDisabled = Color.Gainsboro

                Case ColorModels.SilverInBar
                    ImgBaseLeft = My.Resources.SW_left_border_normal_SG
                    ImgBaseRight = My.Resources.SW_right_border_normal_SG
                    ImgBaseMid = My.Resources.SW_mid_normal_SG

                    ImgHoverLeft = My.Resources.SW_left_border_hover_SG
                    ImgHoverRight = My.Resources.SW_right_border_hover_SG
                    ImgHoverMid = My.Resources.SW_mid_hover_SG

                    ImgPressedLeft = My.Resources.SW_left_border_pressed_SG
                    ImgPressedRight = My.Resources.SW_right_border_pressed_SG
                    ImgPressedMid = My.Resources.SW_mid_pressed_SG


                    ImgFocusedLeft = My.Resources.SW_left_border_normal_SG
                    ImgFocusedRight = My.Resources.SW_right_border_normal_SG
                    ImgFocusedMid = My.Resources.SW_mid_normal_SG

                    ImgDisabledLeft = My.Resources.SW_left_border_normal_SG
                    ImgDisabledRight = My.Resources.SW_right_border_normal_SG
                    ImgDisabledMid = My.Resources.SW_mid_normal_SG

                    ForeColorBase = Color.Black
                    ForeColorHover = Color.RoyalBlue
                    ForeColorDisabled = Color.FromArgb(180, 180, 180)

            End Select
            Dim NewImages As Bitmap() = GetImages()
            For Each Img As Bitmap In OldImages
                ' Skips empty slots, and skips any bitmap the new set still holds so it is not
                ' disposed while in use.
                If Img IsNot Nothing AndAlso Array.IndexOf(NewImages, Img) < 0 Then
                    Img.Dispose()
                End If
            Next
            ImagesNotSet = False
        End If
    End Sub

    ''' <summary>
    ''' Fixed order of fifteen entries: left, right and middle for base, hover, pressed, focused and
    ''' disabled.
    ''' </summary>
    Private Function GetImages() As Bitmap()
        Return New Bitmap() {ImgBaseLeft, ImgBaseRight, ImgBaseMid, ImgHoverLeft, ImgHoverRight, ImgHoverMid, ImgPressedLeft, ImgPressedRight, ImgPressedMid, ImgFocusedLeft, ImgFocusedRight, ImgFocusedMid, ImgDisabledLeft, ImgDisabledRight, ImgDisabledMid}
    End Function

    ''' <summary>
    ''' Repaints so GetFont can switch between the focused and regular style.
    ''' </summary>
    Private Sub IFormButtonBlue_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.LostFocus
        Invalidate(False)
    End Sub

    Private Sub IFormButtonBlue_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus
        Invalidate(False)
    End Sub
    ''' <summary>
    ''' Disposes the bitmap held in each of the fifteen skin slots; the user-supplied Image is left
    ''' alone.
    ''' </summary>
    Private Sub IFormButton_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Disposed
        ImgBaseLeft.Dispose()
        ImgBaseRight.Dispose()
        ImgBaseMid.Dispose()
        ImgHoverLeft.Dispose()
        ImgHoverRight.Dispose()
        ImgHoverMid.Dispose()
        ImgPressedLeft.Dispose()
        ImgPressedRight.Dispose()
        ImgPressedMid.Dispose()
        ImgFocusedLeft.Dispose()
        ImgFocusedRight.Dispose()
        ImgFocusedMid.Dispose()
        ImgDisabledLeft.Dispose()
        ImgDisabledRight.Dispose()
        ImgDisabledMid.Dispose()
    End Sub

#End Region

End Class
