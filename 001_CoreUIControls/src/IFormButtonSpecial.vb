Imports System.ComponentModel
Imports Core.UI.Controls.Licencing
Imports System.Drawing
Imports System.Drawing.Drawing2D

''' <summary>
''' Component for create special WinForms button able to display you button parts in special rectangles.
''' </summary>
''' <remarks>New IFormButtonSpecial</remarks>
Public Class IFormButtonSpecial : Inherits Control
    Implements ITranslatable, ILicenceDependent

#Region "DECLARATION"

    Private iAutoSize As Boolean = False

#Region "TRANSLATION"

    ''' <summary>
    ''' Automaticly translate text value if translation exist regardless of translation mode
    ''' </summary>
    Public Property AutoTranslate As Boolean = True

    ''' <summary>
    ''' If true, the control is translated
    ''' </summary>
    Private Property Translated As Boolean = False

    ''' <summary>
    ''' If true don't translate this control automaticly by itself
    ''' </summary>
    Private Property DynamicValue As Boolean = False

    ''' <summary>
    ''' Origin invariant text
    ''' </summary>
    Private Property OriginValue As String = ""

#End Region

#Region "LICENCE DEPENDENT"

    ''' <summary>
    ''' Minimal requested license level for display and work control
    ''' </summary>
    ''' <remarks>Only if parametr "LicencesAllowed" is empty!</remarks>
    Public Property LicenceLevel As LicenceLevels = LicenceLevels._independent

    ''' <summary>
    ''' Collect allowed license.
    ''' Only these levels displayed component
    ''' </summary>
    Public Property LicencesAllowed As List(Of LicenceLevels) = New List(Of LicenceLevels)

#End Region
#End Region

#Region "INITIALIZATION"

    Public Sub New()

        ' Slouží ke zlepšení kvality vykreslování a k zamezení problikávání
        SetStyle(ControlStyles.UserPaint Or ControlStyles.SupportsTransparentBackColor Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer, True)
        ' The height is fixed at 28 because all part rectangles are laid out for a height of 27 or
        ' 28.
        MinimumSize = New System.Drawing.Size(30, 28)
        MaximumSize = New Size(10000, 28)

    End Sub

#End Region

#Region "PROPERTIES"

    ''' <summary>
    ''' Change Width control for optimal size.
    ''' </summary>
    Public Property AutoSized As Boolean
        Get
            Return iAutoSize
        End Get
        Set

            ' Recalculate runs before ResizeButton because ResizeButton reads iButtonRectangleInfo
            ' directly and needs the new OptimalWidth.
            iAutoSize = Value
            RecalculateButtonRectInfo()
            ResizeButton()
            Invalidate() 'vyvolání události OnPaint()

        End Set
    End Property

    ''' <summary>
    ''' Change Width control for optimal size.
    ''' </summary>
    Private Sub ResizeButton()

        If AutoSized Then

            ' The assigned Width is clamped by MinimumSize and MaximumSize, so an optimal width
            ' below 30 still gives 30, and one above 10000 gives 10000.
            Width = iButtonRectangleInfo.OptimalWidth

        End If

    End Sub

#End Region

#Region "METHODS"

    ''' <summary>
    ''' Translate control
    ''' </summary>
    Public Sub Translate() Implements ITranslatable.Translate

        ' This is set before Text can change here, so Me_TextChanged stops tracking OriginValue
        ' and DynamicValue. Text written by translation is never mistaken for a dynamic value.
        Translated = True

        If Not Me.DesignMode And AutoTranslate Then

            If DynamicValue Then 'Dynamic control

                If TSaver.EnableTranslationMode = TSaver.TranslatorMode._ShowTranslated Then 'When enable mark translated object
                    ' This only marks the control. Dynamic text is never replaced by a
                    ' translation.
                    Text = "[D]"
                End If

                Exit Sub

            Else 'static control

                If TSaver.BasicLanguage = TSaver.ActiveLanguage Then

                    ' An empty OriginValue, meaning Text was never set before translation, gives
                    ' an empty Text here.
                    Text = OriginValue 'When change language back to origin need putting origin value

                Else

                    Select Case TSaver.EnableTranslationMode
                        Case TSaver.TranslatorMode._Translate, TSaver.TranslatorMode._ShowUntranslated, TSaver.TranslatorMode._ShowTranslated, TSaver.TranslatorMode._TranslateOnDemand
                            Text = TSaver.LoadObject(Me, "text", Text)

                        Case TSaver.TranslatorMode._WriteUntranslated
                            ' In this mode the current Text is stored and the displayed Text is
                            ' left unchanged.
                            TSaver.SaveObject(Me, "text", Text)

                    End Select
                End If

            End If

        End If

        Invalidate()

    End Sub

    ''' <summary>
    ''' When text is changed set DynamicValue to true
    ''' </summary>
    Private Sub Me_TextChanged() Handles Me.TextChanged

        If Not Me.DesignMode And AutoTranslate And Translated = False Then

            ' The first non-empty Text set before translation becomes the invariant key. Any later
            ' different Text marks the control dynamic, and nothing here ever resets DynamicValue.
            If OriginValue.Length = 0 And Text.Length > 0 Then 'Preserve origin value (first operation)

                OriginValue = Text

            ElseIf OriginValue.Length > 0 Then 'Detect dynamic value

                If Not OriginValue = Text Then DynamicValue = True

            End If

        End If

        RecalculateButtonRectInfo()
        ResizeButton()
        Invalidate()

    End Sub

    ''' <summary>
    ''' If translation mode is set to TranslateOnDemand, then if click to control with ctrl key, launch translator window for translate the controls properties
    ''' </summary>
    Private Sub ILabel_MouseDown(sender As Object, e As MouseEventArgs) Handles MyBase.MouseDown

        If TSaver.EnableTranslationMode = TSaver.TranslatorMode._TranslateOnDemand Then 'When translation mode is TranslateOnDemand and the control is clicked while Ctrl and left mouse button are pressed

            If AutoTranslate And Not DynamicValue Then

                ' ModifierKeys must equal Keys.Control exactly, so Ctrl+Shift+click does not open
                ' the translator.
                If e.Button = MouseButtons.Left And Control.ModifierKeys = Keys.Control Then 'Open translate form when press CTRL+left button, in Translate on demand mode

                    ' The invariant OriginValue is passed to the translator, not the currently
                    ' shown Text.
                    Dim FrmTrans As New frmTranslator(Me, "text", OriginValue)

                    If FrmTrans.ShowDialog() = DialogResult.OK Then

                        Text = TSaver.LoadObjectOnDemand(Me, "text", OriginValue, TSaver.ActiveLanguage, True)

                    End If

                    FrmTrans.Dispose()

                End If

            Else

                If AutoTranslate And e.Button = MouseButtons.Left And Control.ModifierKeys = Keys.Control Then MsgBox("Dynamic control. Can't be translated outside a code.")

            End If

        End If

    End Sub

    Private Sub Me_Layout(sender As Object, e As LayoutEventArgs) Handles Me.Layout

        ' A disabled control gets no mouse input, so in on-demand mode it is kept enabled to allow
        ' Ctrl+click translation.
        If TSaver.EnableTranslationMode = TSaver.TranslatorMode._TranslateOnDemand Then Enabled = True 'When translation mode is TranslateOnDemand keep the control enabled so it can be translated

    End Sub

    ''' <summary>
    ''' Hide control when the licence level is not allowed
    ''' </summary>
    Public Sub ValidateLicenceLevel() Implements ILicenceDependent.ValidateLicenceLevel

        If Created Then

            If LicencesAllowed.Count > 0 Then

                ' Having _independent in the list allows every licence level.
                If Not LicencesAllowed.Contains(Licencing.Licencing.LicenceLevel) And Not LicencesAllowed.Contains(LicenceLevels._independent) Then Visible = False

            Else

                ' A level is allowed when its value is not greater than the current licence level.
                ' This method only hides the control, and before the handle is created it does
                ' nothing.
                If Not LicenceLevel = LicenceLevels._independent And LicenceLevel > Licencing.Licencing.LicenceLevel Then Visible = False

            End If

        End If

    End Sub

#End Region

#Region "EVENTS"

    ''' <summary>
    ''' Main Button clicked event
    ''' </summary>
    Public Event Click(ByVal sender As Object, ByVal e As System.EventArgs)

    ''' <summary>
    ''' Add Button clicked event
    ''' </summary>
    Public Event ClickAdd(ByVal sender As Object, ByVal e As System.EventArgs)

#End Region

#Region "PROPERTIES"

    ''' <summary>
    ''' Shadows only applies when the control is used through this type or ILicenceDependent.
    ''' Setting Visible through a Control reference goes to the base property and skips the licence
    ''' check.
    ''' </summary>
    Public Shadows Property Visible As Boolean Implements ILicenceDependent.Visible
        Get
            Return MyBase.Visible
        End Get
        Set(value As Boolean)

            If LicencesAllowed.Count > 0 Then

                If LicencesAllowed.Contains(Licencing.Licencing.LicenceLevel) Or LicencesAllowed.Contains(LicenceLevels._independent) Then 'independent don't depends from standard levels

                    MyBase.Visible = value

                Else

                    MyBase.Visible = False

                End If

            Else

                ' This must accept the same levels that ValidateLicenceLevel accepts, or a control
                ' could be hidden there and shown again here.
                If LicenceLevel = LicenceLevels._independent Or LicenceLevel <= Licencing.Licencing.LicenceLevel Then 'independent don't depends from standard levels

                    MyBase.Visible = value

                Else

                    MyBase.Visible = False

                End If

            End If

        End Set
    End Property

    ''' <summary>
    ''' If sow the Plus Button
    ''' </summary>
    ''' <remarks>New</remarks>
    Public Property ViewAddButton As Boolean
        Get
            Return iViewAddButton
        End Get
        Set

            iViewAddButton = Value
            RecalculateButtonRectInfo()
            ResizeButton()
            Invalidate() 'vyvolání události OnPaint()

        End Set
    End Property
    Private iViewAddButton As Boolean = True

    ''' <summary>
    ''' If sow the Indicator with value from folwing property: IndicatorValue
    ''' </summary>
    ''' <remarks>New</remarks>
    Public Property ViewIndicator As Boolean
        Get
            Return iViewIndicator
        End Get
        Set

            iViewIndicator = Value
            RecalculateButtonRectInfo()
            ResizeButton()
            Invalidate() 'vyvolání události OnPaint()

        End Set
    End Property
    Private iViewIndicator As Boolean = True

    ''' <summary>
    ''' Value for display in Indicator Rectangle
    ''' </summary>
    ''' <remarks>New</remarks>
    Public Property IndicatorValue As String
        Get
            Return iIndicatorValue
        End Get
        Set

            ' An empty string hides the indicator and frees its 24 pixels. The layout reads
            ' .Length, so the value must not be Nothing.
            iIndicatorValue = Value
            RecalculateButtonRectInfo()
            ResizeButton()
            Invalidate() 'vyvolání události OnPaint()

        End Set
    End Property
    Private iIndicatorValue As String = ""

    ''' <summary>
    ''' Color for value in Idicator Rectangle
    ''' </summary>
    ''' <remarks>New</remarks>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> 'NEUKLÁDAT DO KÓDU (property je nastavována v procedury)
    Public Property IndicatorValueColor As Color
        Get
            Return iIndicatorValueColor
        End Get
        Set

            iIndicatorValueColor = Value
            ' Color does not affect layout, so a repaint is enough.
            Invalidate() 'vyvolání události OnPaint()

        End Set
    End Property
    Private iIndicatorValueColor As Color = Color.Gray

    ''' <summary>
    ''' Object, 3D icon
    ''' </summary>
    ''' <remarks>New</remarks>
    Public Property Image As Bitmap
        Get
            Return iImage
        End Get
        Set

            ' Only the presence of an image matters to the layout, which always reserves a
            ' 20-pixel slot. This control never disposes the bitmap.
            iImage = Value
            RecalculateButtonRectInfo()
            ResizeButton()
            Invalidate() 'vyvolání události OnPaint()

        End Set
    End Property
    Private iImage As Bitmap = Nothing

    ''' <summary>
    ''' Padding from right for main focus control
    ''' </summary>
    ''' <remarks>New</remarks>
    Public Property PaddingRight As Integer
        Get
            Return iPaddingRight
        End Get
        Set

            ' This shrinks the drawn area from the right. The Paint handler draws nothing in the
            ' last PaddingRight pixels.
            iPaddingRight = Value
            RecalculateButtonRectInfo()
            ResizeButton()
            Invalidate() 'vyvolání události OnPaint()

        End Set
    End Property
    Private iPaddingRight As Integer = 0

#End Region

#Region "PAINTING"

#Region "OnPaint"

    ''' <summary>
    ''' Vykreslení ovládacího prvku
    ''' </summary>
    ''' <param name="e">Argumenty události</param>
    Private Sub Me_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles Me.Paint

        ' MAIN BUTTON BORDER

        If ButtonRectInfo.IsMaiButtonnPressed Then 'Pressed button appearance (styl VS)

            ' Each My.Resources access creates a new Bitmap, so it is disposed after drawing.
            Using ilImage As Bitmap = My.Resources.btn2_press_l
                e.Graphics.DrawImageUnscaled(ilImage, ButtonRectInfo.LetfBorderRectangle)
            End Using

        ElseIf ButtonRectInfo.IsMainButtonHovered Then 'Hover button appearance (styl VS)

            Using ilImage As Bitmap = My.Resources.btn2_hov_l
                e.Graphics.DrawImageUnscaled(ilImage, ButtonRectInfo.LetfBorderRectangle)
            End Using

        Else 'Normal appearance button

            Using ilImage As Bitmap = My.Resources.btn2_normal_l
                e.Graphics.DrawImageUnscaled(ilImage, ButtonRectInfo.LetfBorderRectangle)
            End Using

        End If

        ' MAIN BUTTON

        If ButtonRectInfo.IsMaiButtonnPressed Then 'Pressed button appearance (styl VS)

            Using ilImage As Bitmap = My.Resources.btn2_press_m
                ' The middle slice is tiled across the whole width of the part.
                Using a As TextureBrush = New TextureBrush(ilImage)
                    e.Graphics.FillRectangle(a, ButtonRectInfo.MainButtonRectangle)
                End Using
            End Using

        ElseIf ButtonRectInfo.IsMainButtonHovered Then 'Hover button appearance (styl VS)

            Using ilImage As Bitmap = My.Resources.btn2_hov_m
                Using a As TextureBrush = New TextureBrush(ilImage)
                    e.Graphics.FillRectangle(a, ButtonRectInfo.MainButtonRectangle)
                End Using
            End Using

        Else 'Normal appearance button

            Using ilImage As Bitmap = My.Resources.btn2_normal_m
                Using a As TextureBrush = New TextureBrush(ilImage)
                    e.Graphics.FillRectangle(a, ButtonRectInfo.MainButtonRectangle)
                End Using
            End Using

        End If

        ' ADD BUTTON BORDER

        If ButtonRectInfo.IsAddButtonPressed Or ButtonRectInfo.IsMaiButtonnPressed Then 'Pressed button appearance (styl VS)

            Using ilImage As Bitmap = My.Resources.btn2_press_r
                e.Graphics.DrawImageUnscaled(ilImage, ButtonRectInfo.RightBorderRectangle)
            End Using

        ElseIf ButtonRectInfo.IsAddButtonHovered Or ButtonRectInfo.IsMainButtonHovered Then 'Hover button appearance (styl VS)

            Using ilImage As Bitmap = My.Resources.btn2_hov_r
                e.Graphics.DrawImageUnscaled(ilImage, ButtonRectInfo.RightBorderRectangle)
            End Using

        Else 'Normal appearance button

            Using ilImage As Bitmap = My.Resources.btn2_normal_r
                e.Graphics.DrawImageUnscaled(ilImage, ButtonRectInfo.RightBorderRectangle)
            End Using

        End If

        If ViewAddButton Then

            ' ADD BUTTON

            Using p As Pen = New Pen(Color.FromArgb(205, 205, 205))
                ' This is a 1-pixel separator just left of the add part, inset by 1 pixel at the
                ' top and bottom.
                e.Graphics.DrawLine(p, ButtonRectInfo.AddButtonRectangle.Left - 1, ButtonRectInfo.AddButtonRectangle.Top + 1, ButtonRectInfo.AddButtonRectangle.Left - 1, ButtonRectInfo.AddButtonRectangle.Top + ButtonRectInfo.AddButtonRectangle.Height - 2)
            End Using

            ' The add part is drawn pressed or hovered whenever the main part is, too.
            If ButtonRectInfo.IsAddButtonPressed Or ButtonRectInfo.IsMaiButtonnPressed Then 'Pressed button appearance (styl VS)

                Using ilImage As Bitmap = My.Resources.btn2_press_m
                    Using a As TextureBrush = New TextureBrush(ilImage)
                        e.Graphics.FillRectangle(a, ButtonRectInfo.AddButtonRectangle)
                    End Using
                End Using

            ElseIf ButtonRectInfo.IsAddButtonHovered Or ButtonRectInfo.IsMainButtonHovered Then 'Hover button appearance (styl VS)

                Using ilImage As Bitmap = My.Resources.btn2_hov_m
                    Using a As TextureBrush = New TextureBrush(ilImage)
                        e.Graphics.FillRectangle(a, ButtonRectInfo.AddButtonRectangle)
                    End Using
                End Using

            Else 'Normal appearance button

                Using ilImage As Bitmap = My.Resources.btn2_normal_m
                    Using a As TextureBrush = New TextureBrush(ilImage)
                        e.Graphics.FillRectangle(a, ButtonRectInfo.AddButtonRectangle)
                    End Using
                End Using

            End If

            ' IMAGE/ICON ADD BUTTON (PLUS)

            Using addImage As Bitmap = My.Resources.plus_16_b
                ' The plus icon is drawn at its own size, offset 3 by 6 inside the 20 by 27 add
                ' part.
                e.Graphics.DrawImageUnscaled(addImage, ButtonRectInfo.AddButtonRectangle.Left + 3, ButtonRectInfo.AddButtonRectangle.Top + 6)
            End Using

        End If

        ' IMAGE/ICON MAIN BUTTON

        If iImage IsNot Nothing Then
            e.Graphics.DrawImage(iImage, CalculateImageRect(ButtonRectInfo.MainButtonImageRectangle, iImage, 0))
        End If

        ' INDICATOR

        If IndicatorValue.Length > 0 Then

            Dim IndicatorTextFlags As TextFormatFlags = TextFormatFlags.EndEllipsis Or TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter

            ' IndicatorFont returns a new Font on each read, so it is disposed here.
            Using a As Font = IndicatorFont
                TextRenderer.DrawText(e.Graphics, IndicatorValue, a, ButtonRectInfo.MainButtonIndicatorRectangle, IndicatorValueColor, IndicatorTextFlags)
            End Using

            Using p As Pen = New Pen(Color.FromArgb(205, 205, 205)) 'Border tree
                e.Graphics.DrawLine(p, ButtonRectInfo.MainButtonIndicatorRectangle.Left - 1, ButtonRectInfo.MainButtonIndicatorRectangle.Top + 1, ButtonRectInfo.MainButtonIndicatorRectangle.Left - 1, ButtonRectInfo.MainButtonIndicatorRectangle.Top + ButtonRectInfo.MainButtonIndicatorRectangle.Height - 2)
            End Using

        End If


        e.Graphics.TextRenderingHint = Drawing.Text.TextRenderingHint.SingleBitPerPixel 'Ikdyż se control nepoužívá,
        ' but this line improve font rasterizer, so not delete it!
        Dim TextFlags As TextFormatFlags = TextFormatFlags.EndEllipsis Or TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter

        Using a As Font = TextFont
            ' The text is always drawn in black, and ForeColor is not used.
            TextRenderer.DrawText(e.Graphics, Text, a, ButtonRectInfo.MainButtonTextRectangle, Color.Black, TextFlags)
        End Using


    End Sub

    ''' <summary>
    ''' Calculate area / rectangle for putting Image / icon in center of rectangle
    ''' </summary>
    Private Function CalculateImageRect(ByVal rect As Rectangle, ByVal Img As Image, ByVal Offset As Integer) As Rectangle

        ' The / operator divides as floating point, and the implicit conversion to Integer rounds
        ' halves to even. Example: a 16x16 image in (4,0,20,27) gives x = 4 + 4/2 = 6 and y = 11/2
        ' = 5.5, which becomes 6. An image larger than the slot gets a negative offset and
        ' overflows it.
        Return New Rectangle((rect.Left + (rect.Width - Img.Width) / 2) + Offset, (rect.Top + (rect.Height - Img.Height) / 2) + Offset, Img.Width, Img.Height)

    End Function

#End Region


#End Region

#Region "Structures"
    ''' <summary>
    ''' Every read recalculates all rectangles from the current Width, Text and settings, so paint
    ''' and mouse code never see stale geometry. The pressed and hovered flags live on the same
    ''' object and are not reset by the recalculation.
    ''' </summary>
    Private ReadOnly Property ButtonRectInfo As ButtonRectangleInfo
        Get
            'Every time is needed update state info and rectangles info.
            RecalculateButtonRectInfo()
            Return iButtonRectangleInfo
        End Get
    End Property

    Private Sub RecalculateButtonRectInfo()

        Dim IndicatorWidth As Integer = 28
        Dim controlRect As Rectangle = New Rectangle(0, 0, Me.Width - PaddingRight, Me.Height)

        'MAIN BUTTON
        With iButtonRectangleInfo

            .LetfBorderRectangle = New Rectangle(controlRect.Left, 0, 4, 27)

            If ViewAddButton Then
                .AddButtonRectangle = New Rectangle(controlRect.Width - 24, 0, 20, 27)
            Else
                .AddButtonRectangle = New Rectangle(0, 0, 0, 0)
            End If

            ' Example with Width 120, PaddingRight 0 and the add part shown: the add part spans x
            ' 96 to 116 and the main part spans 4 to 98 (width 112 - 20 + 2 = 94). The two overlap
            ' by 2 pixels, and a click there raises both Click and ClickAdd. Without the add part
            ' the main part spans 4 to 118.
            .MainButtonRectangle = New Rectangle(controlRect.X + 4, 0, (controlRect.Width - 8) - .AddButtonRectangle.Width + 2, 27)

            If Image IsNot Nothing Then
                .MainButtonImageRectangle = New Rectangle(controlRect.X + 4, 0, 20, 27)
            Else
                .MainButtonImageRectangle = New Rectangle(0, 0, 0, 0)
            End If

            If IndicatorValue.Length > 0 Then
                ' Example with Width 120 and the add part shown: x = 120 - 20 - 26 = 74, so the
                ' indicator spans 74 to 98. Without the add part it spans 94 to 118.
                .MainButtonIndicatorRectangle = New Rectangle(controlRect.X + controlRect.Width - .AddButtonRectangle.Width - 26, 0, 24, 27)
            Else
                .MainButtonIndicatorRectangle = New Rectangle(0, 0, 0, 0)
            End If

            ' X is 24 when an image is set (0 + 4 + 20) and 0 when it is not, so text without an
            ' image starts over the left border. Width example: 94 - 20 - 24 = 50, so x 24 to 74.
            .MainButtonTextRectangle = New Rectangle(controlRect.X + .MainButtonImageRectangle.X + .MainButtonImageRectangle.Width, 0, (.MainButtonRectangle.Width - .MainButtonImageRectangle.Width) - .MainButtonIndicatorRectangle.Width, 28)
            .RightBorderRectangle = New Rectangle(controlRect.Width - 4, 0, 4, 27)

            'Calculated optimal width (minimal width)
            Dim tWidth As Integer
            Using tf As Font = TextFont
                tWidth = TextRenderer.MeasureText(Text, tf).Width + 4 'Text size + 4 text padding
            End Using

            ' Example: text measuring 60 gives tWidth 64. With an image, an indicator and the add
            ' part this is 4 + 20 + 64 + 24 + 20 + 4 = 136, plus PaddingRight. PaddingRight is
            ' removed from controlRect, so it is added back here.
            .OptimalWidth = .LetfBorderRectangle.Width + .MainButtonImageRectangle.Width + tWidth + .MainButtonIndicatorRectangle.Width + .AddButtonRectangle.Width + .RightBorderRectangle.Width + PaddingRight

            .Rectangle = controlRect

        End With

    End Sub

    ''' <summary>
    ''' ButtonRectangleInfo obsahuje informace o stavu tlačítek a jejich rozměrech.
    ''' </summary>
    Friend Class ButtonRectangleInfo

        Public Sub New()
            'Initial state
            IsMaiButtonnPressed = False
            IsMainButtonHovered = False
            IsAddButtonPressed = False
            IsAddButtonHovered = False
            Me.OptimalWidth = 0
        End Sub

        ' vlastnosti rozměru tlačítek:
        Public Property MainButtonRectangle As Rectangle
        Public Property MainButtonTextRectangle As Rectangle
        Public Property MainButtonIndicatorRectangle As Rectangle
        Public Property MainButtonImageRectangle As Rectangle
        Public Property AddButtonRectangle As Rectangle
        Public Property LetfBorderRectangle As Rectangle
        Public Property RightBorderRectangle As Rectangle
        Public Property Rectangle As Rectangle
        ' vlastnosti stavů tlačítek:
        Friend Property IsMaiButtonnPressed As Boolean
        Friend Property IsMainButtonHovered As Boolean
        Friend Property IsAddButtonPressed As Boolean
        Friend Property IsAddButtonHovered As Boolean

        'Optimal rect size
        Friend Property OptimalWidth As Integer

    End Class

    Private iButtonRectangleInfo As New ButtonRectangleInfo

    Private Sub CaptionButton_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseDown

        If ButtonRectInfo.MainButtonRectangle.Contains(e.Location) Then
            ButtonRectInfo.IsMaiButtonnPressed = True
        Else
            ButtonRectInfo.IsMaiButtonnPressed = False
        End If

        ' The pressed state is fixed per part at MouseDown and cleared only by MouseUp or
        ' MouseLeave.
        If ButtonRectInfo.AddButtonRectangle.Contains(e.Location) Then
            ButtonRectInfo.IsAddButtonPressed = True
        Else
            ButtonRectInfo.IsAddButtonPressed = False
        End If

        Me.Invalidate()

    End Sub

    Private Sub CaptionButton_MouseUp(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseUp

        ButtonRectInfo.IsMaiButtonnPressed = False
        ButtonRectInfo.IsAddButtonPressed = False
        Me.Invalidate()

    End Sub

    ''' <summary>
    ''' This handles the base Control.Click. The Click event declared in this class shadows it, so
    ''' subscribers through this type get only main-part clicks, while subscribers through a Control
    ''' reference get every click.
    ''' </summary>
    Private Sub Me_Click(sender As Object, e As EventArgs) Handles MyBase.Click

        If Not Me.IsDisposed Then

            ' This checks where the pointer is now, not which part received the MouseDown.
            ' Pressing one part and releasing over the other raises the other part's event.
            If ButtonRectInfo.MainButtonRectangle.Contains(PointToClient(MousePosition)) Then
                RaiseEvent Click(sender, e)
            End If

            If ButtonRectInfo.AddButtonRectangle.Contains(PointToClient(MousePosition)) Then
                RaiseEvent ClickAdd(sender, e)
            End If

        End If

    End Sub

    Private Sub CaptionButton_MouseEnter(sender As Object, e As EventArgs) Handles MyBase.MouseEnter

        If ButtonRectInfo.MainButtonRectangle.Contains(PointToClient(MousePosition)) Then
            ButtonRectInfo.IsMainButtonHovered = True
        Else
            ButtonRectInfo.IsMainButtonHovered = False
        End If

        If ButtonRectInfo.AddButtonRectangle.Contains(PointToClient(MousePosition)) Then
            ButtonRectInfo.IsAddButtonHovered = True
        Else
            ButtonRectInfo.IsAddButtonHovered = False
        End If

        Me.Invalidate()

    End Sub

    Private Sub CaptionButton_MouseLeave(sender As Object, e As EventArgs) Handles MyBase.MouseLeave

        ButtonRectInfo.IsMainButtonHovered = False
        ButtonRectInfo.IsAddButtonHovered = False

        ' Leaving the control also clears the pressed state, so moving back in while the button is
        ' held does not restore the pressed look.
        ButtonRectInfo.IsMaiButtonnPressed = False
        ButtonRectInfo.IsAddButtonPressed = False

        Me.Invalidate()

    End Sub

    Private Sub IFormPathNavigator_MouseMove(sender As Object, e As MouseEventArgs) Handles MyBase.MouseMove

        ' Every mouse move recalculates the layout and triggers a repaint.
        If ButtonRectInfo.MainButtonRectangle.Contains(PointToClient(MousePosition)) Then
            ButtonRectInfo.IsMainButtonHovered = True
        Else
            ButtonRectInfo.IsMainButtonHovered = False
        End If

        If ButtonRectInfo.AddButtonRectangle.Contains(PointToClient(MousePosition)) Then
            ButtonRectInfo.IsAddButtonHovered = True
        Else
            ButtonRectInfo.IsAddButtonHovered = False
        End If

        Me.Invalidate()

    End Sub

#End Region

#Region "Font"

    ''' <summary>
    ''' Font for paints text
    ''' </summary>
    Private ReadOnly Property TextFont As Font
        Get

            Dim fSize As Single = 9
            Dim fStyle As FontStyle = FontStyle.Regular

            ' A new Font is returned on each read, and the caller must dispose it.
            Return New Font("Tahoma", fSize, fStyle, GraphicsUnit.Point)

        End Get
    End Property

    ''' <summary>
    ''' Font for paints indicator
    ''' </summary>
    Private ReadOnly Property IndicatorFont As Font
        Get

            Dim fSize As Single = 8
            Dim fStyle As FontStyle = FontStyle.Regular

            Return New Font("Tahoma", fSize, fStyle, GraphicsUnit.Point)

        End Get
    End Property

#End Region

End Class
