' Draws a fixed 275×65 message panel. A 61-pixel, language-specific button sits at the left, and
' to its right are four count badges with captions for public, private, important and system
' messages. Callers push counts through the write-only Messages* properties, and each setter
' invalidates only its own badge rectangle. The Paint handler then redraws the background, the
' four groups and, depending on Selected, a bottom strip. Selected is mirrored into the nested
' button so both halves show the same state, and the button's Click is raised again as this
' control's Click.
Imports System.ComponentModel
Imports Core.UI.Controls.Graphic
Imports Core.UI.Controls.Licencing
Imports Core.UI.Culture
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text
Imports System.Drawing

Public Class IMDIMessageCenter
    Inherits Control
    Implements ITranslatable


#Region "Static Properties"
    ''' <summary>
    ''' When False, Translate does nothing, so the captions keep their current text and the button
    ''' keeps the images chosen in the constructor.
    ''' </summary>
    Public Property AutoTranslate As Boolean = True
    ''' <summary>
    ''' Images are picked again before the captions, so the button follows TSaver.ActiveLanguage
    ''' even if a caption lookup throws. A failure is shown in a message box, and captions assigned
    ''' before it keep their new values. Invalidate(True) also repaints the nested button.
    ''' </summary>
    Public Sub Translate() Implements ITranslatable.Translate
        If Not DesignMode And AutoTranslate Then
            RenderImages()
            Try
                LabelPrivate = TSaver.TranslateObject("Moje")
                LabelPublic = TSaver.TranslateObject("Veřejné")
                LabelImportant = TSaver.TranslateObject("Pozor")
                LabelSystem = TSaver.TranslateObject("Systém")
            Catch ex As Exception
                MsgBox(ex.ToString)
            End Try
            Invalidate(True)
        End If
    End Sub


    ''' <summary>
    ''' The defaults are the same strings Translate passes as keys, so a control that is never
    ''' translated shows the key text.
    ''' </summary>
    Private Property LabelPrivate As String = "Moje"
    Private Property LabelPublic As String = "Veřejné"
    Private Property LabelImportant As String = "Pozor"
    Private Property LabelSystem As String = "Systém"
#End Region

#Region "Licence Handling"
    Public Property LicenceLevel As LicenceLevels = LicenceLevels._independent
#End Region

#Region "Style Handling"

    ''' <summary>
    ''' Holds the shared notifier from IMDIStyle; every StyleChanged repaints the panel so the
    ''' selection strip picks up the current style image.
    ''' </summary>
    Private WithEvents StyleControlEvents As IMDIStyle.StyleControl = IMDIStyle.StyleControlEvents
    Private Sub StyleControlEvents_StyleChanged() Handles StyleControlEvents.StyleChanged
        Invalidate()
    End Sub
#End Region

#Region "events in possible future"
    ''' <summary>
    ''' Assigning Nothing to a WithEvents field detaches the StyleChanged handler, so the shared
    ''' notifier no longer references this disposed control or calls Invalidate on it.
    ''' </summary>
    Private Sub MeDisposed() Handles Me.Disposed
        StyleControlEvents = Nothing
    End Sub
#End Region

#Region "create"
    ''' <summary>
    ''' The button is placed at 0,0, and because it is 61 pixels wide, Paint starts the message
    ''' background at x = 61. RenderImages runs here so the button has its three images before its
    ''' first paint.
    ''' </summary>
    Sub New()
        Width = 275
        SetStyle(ControlStyles.ContainerControl, True)
        BackgroundImage = (ImageResources.IMDIMainFormControlPanelBackgroundImage)
        DoubleBuffered = True
        With BtnScheduler
            Controls.Add(BtnScheduler)
            .Left = 0
            .Top = 0
        End With
        RenderImages()
    End Sub

    ''' <summary>
    ''' Chooses the base, hover and pressed images for TSaver.ActiveLanguage. Any Languages value
    ''' without its own case falls back to the cs set.
    ''' </summary>
    Private Sub RenderImages()
        With BtnScheduler
            Select Case TSaver.ActiveLanguage
                Case Languages.cs
                    .Image = My.Resources.msg_CZ_2
                    .ImageHover = My.Resources.msg_CZ_1
                    .ImagePressed = My.Resources.msg_CZ_3
                Case Languages.de
                    .Image = My.Resources.msg_DE_2
                    .ImageHover = My.Resources.msg_DE_1
                    .ImagePressed = My.Resources.msg_DE_3
                Case Languages.en
                    .Image = My.Resources.msg_EN_2
                    .ImageHover = My.Resources.msg_EN_1
                    .ImagePressed = My.Resources.msg_EN_3
                Case Languages.hu
                    .Image = My.Resources.msg_HU_2
                    .ImageHover = My.Resources.msg_HU_1
                    .ImagePressed = My.Resources.msg_HU_3
                Case Languages.pl
                    .Image = My.Resources.msg_PL_2
                    .ImageHover = My.Resources.msg_PL_1
                    .ImagePressed = My.Resources.msg_PL_3
                Case Languages.sk
                    .Image = My.Resources.msg_SK_2
                    .ImageHover = My.Resources.msg_SK_1
                    .ImagePressed = My.Resources.msg_SK_3
                Case Else
                    .Image = My.Resources.msg_CZ_2
                    .ImageHover = My.Resources.msg_CZ_1
                    .ImagePressed = My.Resources.msg_CZ_3
            End Select
        End With
    End Sub

    ''' <summary>
    ''' Runs on every layout pass and forces 275×65, so a size set by a designer, docking or a
    ''' parent is undone on the next layout. The fixed badge and caption rectangles below rely on
    ''' this size.
    ''' </summary>
    Private Sub IMDIMessageCenter_Layout(sender As Object, e As System.Windows.Forms.LayoutEventArgs) Handles Me.Layout
        Width = 275
        Height = 65
    End Sub

    ''' <summary>
    ''' Releases the nested button together with the panel.
    ''' </summary>
    Private Sub IMDIMessageCenter_Disposed(sender As Object, e As System.EventArgs) Handles Me.Disposed
        BtnScheduler.Dispose()
    End Sub
#End Region

#Region "CaptionButtonControl"
    ''' <summary>
    ''' Stores the state for the wide strip drawn by this panel and passes it to the button, which
    ''' draws its own narrower strip. Both controls repaint, so the two halves change together.
    ''' </summary>
    Public Property Selected As ButtonSelectionStates
        Get
            Return iSelectionState
        End Get
        Set(value As ButtonSelectionStates)
            iSelectionState = value
            BtnScheduler.Selected = value
            Invalidate()
        End Set
    End Property
    Private WithEvents BtnScheduler As New MessageCenterButton
    Private Property iSelectionState As ButtonSelectionStates = ButtonSelectionStates._base
    ''' <summary>
    ''' The count is kept only for painting. Only the badge rectangle is invalidated, because the
    ''' caption beside it does not depend on the count.
    ''' </summary>
    Public WriteOnly Property MessagesPublic As Integer
        Set(value As Integer)
            iMessagesPublic = value
            Invalidate(RegionIndicatorPublic)
        End Set
    End Property

    Public WriteOnly Property MessagesPrivate As Integer
        Set(value As Integer)
            iMessagesPrivate = value
            Invalidate(RegionIndicatorPrivate)
        End Set
    End Property

    ''' <summary>
    ''' Invalidates RegionIndicatorImportatnt, the rectangle at 185,12 that PaintGroupImportatnt
    ''' fills.
    ''' </summary>
    Public WriteOnly Property MessagesImportant As Integer
        Set(value As Integer)
            iMessagesImportant = value
            Invalidate(RegionIndicatorImportatnt)
        End Set
    End Property


    Public WriteOnly Property MessagesSystem As Integer
        Set(value As Integer)
            iMessagesSystem = value
            Invalidate(RegionIndicatorSystem)
        End Set
    End Property
    ''' <summary>
    ''' Counts start at zero, so a new panel shows 0 in every badge.
    ''' </summary>
    Private iMessagesPublic As Integer = 0
    Private iMessagesPrivate As Integer = 0
    Private iMessagesImportant As Integer = 0
    Private iMessagesSystem As Integer = 0


    ''' <summary>
    ''' The order of steps matters. The background goes first at x = 61, then the badges and text on
    ''' top of it, and the selection strip last so it covers the bottom edge. For a strip image of
    ''' height h, the strip's top is 65 - h, because Layout keeps Height at 65. When a Messages
    ''' setter invalidated one rectangle, the paint clip limits the visible redraw to that badge.
    ''' </summary>
    Private Sub MyContainer_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint
        Using tmp As Bitmap = My.Resources.zpravy_bg
            e.Graphics.DrawImageUnscaled(tmp, 61, 0)
        End Using
        PaintGroupPublic(e)
        PaintGroupPrivate(e)
        PaintGroupSystem(e)
        PaintGroupImportatnt(e)
        Select Case iSelectionState
            Case ButtonSelectionStates.selected
                Using tmp As Bitmap = IMDIStyle.ImageMainButtonActiveStripLarge
                    e.Graphics.DrawImageUnscaled(tmp, 0, Height - tmp.Height, Width, tmp.Height)
                End Using
            Case ButtonSelectionStates.selecting
                Using tmp As Bitmap = My.Resources.strip_selected1gray
                    e.Graphics.DrawImageUnscaled(tmp, 0, Height - tmp.Height, Width, tmp.Height)
                End Using
        End Select
    End Sub

    ''' <summary>
    ''' Draws the public group in the upper row at y = 12. The badge image goes one pixel left of
    ''' the count box, the count is centered in 85,12 28×16, and the caption goes in 115,12 70×16. A
    ''' count of zero or less is drawn in silver, a positive count in white.
    ''' </summary>
    Private Sub PaintGroupPublic(pe As System.Windows.Forms.PaintEventArgs)
        pe.Graphics.SmoothingMode = SmoothingMode.HighQuality
        pe.Graphics.TextRenderingHint = TextRenderingHint.ClearTypeGridFit
        pe.Graphics.CompositingQuality = CompositingQuality.HighQuality
        Using badge As Bitmap = My.Resources.zpravy_pocet
            pe.Graphics.DrawImageUnscaled(badge, RegionIndicatorPublic.Left - 1, RegionIndicatorPublic.Top)
        End Using

        Using ft As Font = GetFont()
            Dim trf As TextFormatFlags = GetFlags()
            trf = TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter Or TextFormatFlags.WordEllipsis
            Dim tColor As Color = Color.White
            If iMessagesPublic > 0 Then
                tColor = Color.White
            Else
                tColor = Color.Silver
            End If
            ' Counts above 99 are capped to fit the 28-pixel badge: 150 shows "99+", 99 shows
            ' "99". The Integer is converted to text when it is passed to DrawText.
            If iMessagesPublic > 99 Then
                TextRenderer.DrawText(pe.Graphics, "99+", ft, RegionIndicatorPublic, tColor, trf)
            Else
                TextRenderer.DrawText(pe.Graphics, iMessagesPublic, ft, RegionIndicatorPublic, tColor, trf)
            End If
            ' The caption is centered vertically but left-aligned, and WordEllipsis trims a
            ' translated label that is longer than its 70-pixel box.
            trf = TextFormatFlags.VerticalCenter Or TextFormatFlags.WordEllipsis
            TextRenderer.DrawText(pe.Graphics, LabelPublic, ft, RegionIndicatorPublicText, Color.White, trf)
        End Using
    End Sub
    ''' <summary>
    ''' Uses the same layout as the public group, one row lower at y = 36. Here the count is white
    ''' for every value, including zero.
    ''' </summary>
    Private Sub PaintGroupPrivate(pe As System.Windows.Forms.PaintEventArgs)
        pe.Graphics.SmoothingMode = SmoothingMode.HighQuality
        pe.Graphics.TextRenderingHint = TextRenderingHint.ClearTypeGridFit
        pe.Graphics.CompositingQuality = CompositingQuality.HighQuality
        Using badge As Bitmap = My.Resources.zpravy_pocet
            pe.Graphics.DrawImageUnscaled(badge, RegionIndicatorPrivate.Left - 1, RegionIndicatorPrivate.Top)
        End Using

        Using ft As Font = GetFont()
            Dim trf As TextFormatFlags = GetFlags()
            trf = TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter Or TextFormatFlags.WordEllipsis
            If iMessagesPrivate > 99 Then
                TextRenderer.DrawText(pe.Graphics, "99+", ft, RegionIndicatorPrivate, Color.White, GetFlags)
            Else
                TextRenderer.DrawText(pe.Graphics, iMessagesPrivate, ft, RegionIndicatorPrivate, Color.White, GetFlags)
            End If
            trf = TextFormatFlags.VerticalCenter Or TextFormatFlags.WordEllipsis
            TextRenderer.DrawText(pe.Graphics, LabelPrivate, ft, RegionIndicatorPrivateText, Color.White, trf)
        End Using
    End Sub
    ''' <summary>
    ''' System group, right column, lower row. The badge is at 184,36, the count in 185,36 28×16,
    ''' and the caption from x = 215.
    ''' </summary>
    Private Sub PaintGroupSystem(pe As System.Windows.Forms.PaintEventArgs)
        Using badge As Bitmap = My.Resources.zpravy_pocet
            pe.Graphics.DrawImageUnscaled(badge, RegionIndicatorSystem.Left - 1, RegionIndicatorSystem.Top)
        End Using
        pe.Graphics.SmoothingMode = SmoothingMode.HighQuality
        pe.Graphics.TextRenderingHint = TextRenderingHint.ClearTypeGridFit
        pe.Graphics.CompositingQuality = CompositingQuality.HighQuality

        Using ft As Font = GetFont()
            Dim trf As TextFormatFlags = GetFlags()
            trf = TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter Or TextFormatFlags.WordEllipsis
            If iMessagesSystem > 99 Then
                TextRenderer.DrawText(pe.Graphics, "99+", ft, RegionIndicatorSystem, Color.White, trf)
            Else
                TextRenderer.DrawText(pe.Graphics, iMessagesSystem, ft, RegionIndicatorSystem, Color.White, trf)
            End If
            trf = TextFormatFlags.VerticalCenter Or TextFormatFlags.WordEllipsis
            TextRenderer.DrawText(pe.Graphics, LabelSystem, ft, RegionIndicatorSystemText, Color.White, trf)
        End Using
    End Sub

    ''' <summary>
    ''' Important group, right column, upper row at y = 12, directly above the system group.
    ''' </summary>
    Private Sub PaintGroupImportatnt(pe As System.Windows.Forms.PaintEventArgs)
        Using badge As Bitmap = My.Resources.zpravy_pocet
            pe.Graphics.DrawImageUnscaled(badge, RegionIndicatorImportatnt.Left - 1, RegionIndicatorImportatnt.Top)
        End Using
        pe.Graphics.SmoothingMode = SmoothingMode.HighQuality
        pe.Graphics.TextRenderingHint = TextRenderingHint.ClearTypeGridFit
        pe.Graphics.CompositingQuality = CompositingQuality.HighQuality

        Using ft As Font = GetFont()
            Dim trf As TextFormatFlags = GetFlags()
            trf = TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter Or TextFormatFlags.WordEllipsis
            If iMessagesImportant > 99 Then
                TextRenderer.DrawText(pe.Graphics, "99+", ft, RegionIndicatorImportatnt, Color.White, trf)
            Else
                TextRenderer.DrawText(pe.Graphics, iMessagesImportant, ft, RegionIndicatorImportatnt, Color.White, trf)
            End If
            trf = TextFormatFlags.VerticalCenter Or TextFormatFlags.WordEllipsis
            TextRenderer.DrawText(pe.Graphics, LabelImportant, ft, RegionIndicatorImportantText, Color.White, trf)
        End Using
    End Sub

    ''' <summary>
    ''' Centered both ways with word ellipsis, the same flags used for the count text.
    ''' </summary>
    Private Function GetFlags() As TextFormatFlags
        Dim tmp As TextFormatFlags
        tmp = TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter Or TextFormatFlags.WordEllipsis
        Return tmp
    End Function

    ''' <summary>
    ''' Returns a new 9-point Calibri font on each call. The caller owns it and disposes it through
    ''' Using.
    ''' </summary>
    Private Function GetFont() As Drawing.Font
        Dim fStyle As FontStyle = FontStyle.Regular
        Dim ft = New Font("Calibri", 9, fStyle, GraphicsUnit.Point)
        Return ft
    End Function

    ''' <summary>
    ''' Rectangles are fixed pixel positions in the 275×65 panel. The left column's counts start at
    ''' x = 85 and the right column's at x = 185, the rows are at y = 12 and y = 36, and each
    ''' caption starts 30 pixels right of its count.
    ''' </summary>
    Private ReadOnly Property RegionIndicatorPublic() As Rectangle
        Get
            Return New Rectangle(New Point(85, 12), New Size(28, 16))
        End Get
    End Property
    Private ReadOnly Property RegionIndicatorPublicText() As Rectangle
        Get
            Return New Rectangle(New Point(115, 12), New Size(70, 16))
        End Get
    End Property

    Private ReadOnly Property RegionIndicatorPrivate() As Rectangle
        Get
            Return New Rectangle(New Point(85, 36), New Size(28, 16))
        End Get
    End Property
    Private ReadOnly Property RegionIndicatorPrivateText() As Rectangle
        Get
            Return New Rectangle(New Point(115, 36), New Size(70, 16))
        End Get
    End Property
    Private ReadOnly Property RegionIndicatorImportatnt() As Rectangle
        Get
            Return New Rectangle(New Point(185, 12), New Size(28, 16))
        End Get
    End Property
    Private ReadOnly Property RegionIndicatorImportantText() As Rectangle
        Get
            Return New Rectangle(New Point(215, 12), New Size(70, 16))
        End Get
    End Property
    Private ReadOnly Property RegionIndicatorSystem() As Rectangle
        Get
            Return New Rectangle(New Point(185, 36), New Size(28, 16))
        End Get
    End Property
    Private ReadOnly Property RegionIndicatorSystemText() As Rectangle
        Get
            Return New Rectangle(New Point(215, 36), New Size(70, 16))
        End Get
    End Property


    ''' <summary>
    ''' Shadows Control.Click, so handlers attached through this event see only clicks on the nested
    ''' button. The sender they receive is the button, not this panel.
    ''' </summary>
    Public Shadows Event Click As ClickEventHandler
    Private Sub BtnScheduler_Click(sender As Object, e As System.EventArgs) Handles BtnScheduler.Click
        RaiseEvent Click(sender, e)
    End Sub

    ''' <summary>
    ''' Forwarded to the button, which draws the shortcut as text in its top-left corner.
    ''' </summary>
    Public Property Shortcut As Keys
        Set(value As Keys)
            BtnScheduler.Shortcut = value
        End Set
        Get
            Return BtnScheduler.Shortcut
        End Get
    End Property
    Public Property ShortcutControl As Boolean
        Set(value As Boolean)
            BtnScheduler.ShortcutControl = value
        End Set
        Get
            Return BtnScheduler.ShortcutControl
        End Get
    End Property

#End Region

    ''' <summary>
    ''' Hidden from the editor, the property grid and designer serialization, so the image set in
    ''' the constructor is not written into form designer code.
    ''' </summary>
    <EditorBrowsable(EditorBrowsableState.Never)>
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

    ''' <summary>
    ''' The left-hand 61×65 button. It tracks hover and pressed state from mouse events and paints
    ''' one of three caller-supplied images, a selection strip and an optional shortcut label.
    ''' </summary>
    Private Class MessageCenterButton
        Inherits Control

#Region "Style Handling"

        ''' <summary>
        ''' Subscribes to the shared style notifier on its own, so a style change also repaints the
        ''' button's strip.
        ''' </summary>
        Private WithEvents StyleControlEvents As IMDIStyle.StyleControl = IMDIStyle.StyleControlEvents
        Private Sub StyleControlEvents_StyleChanged() Handles StyleControlEvents.StyleChanged
            Invalidate()
        End Sub

        ''' <summary>
        ''' Detaches from the shared notifier for the same reason as the panel does.
        ''' </summary>
        Private Sub MeDisposed() Handles Me.Disposed
            StyleControlEvents = Nothing
        End Sub
#End Region

#Region "Private Propertie"
        Enum ButtonState
            base = 1
            hover = 2
            pressed = 3
        End Enum
        Public Property Image As Image
        Public Property ImageHover As Image
        Public Property ImagePressed As Image

        Public Property Shortcut As Keys = Keys.None
        Public Property ShortcutControl As Boolean = False

        Private Property IsPressed As Boolean = False
        Private Property IsHovered As Boolean = False

        Private Property iSelectionState As ButtonSelectionStates = ButtonSelectionStates._base
        ''' <summary>
        ''' Set through the panel's Selected; each change repaints the button.
        ''' </summary>
        Public Property Selected As ButtonSelectionStates
            Set(value As ButtonSelectionStates)
                iSelectionState = value
                Invalidate()
            End Set
            Get
                Return iSelectionState
            End Get
        End Property
#End Region

#Region "Construct"
        Public Sub New()
            ' AllPaintingInWmPaint with OptimizedDoubleBuffer paints off-screen in one pass, which
            ' reduces flicker when the image changes on hover or press.
            SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer, True)
            Width = 61
            Height = 65
        End Sub

        Private Sub CaptionButton_Layout(sender As Object, e As System.Windows.Forms.LayoutEventArgs) Handles Me.Layout
            ' Sets the panel background again on every layout pass, so the button shows the same
            ' background image as the panel.
            BackgroundImage = ImageResources.IMDIMainFormControlPanelBackgroundImage
        End Sub
#End Region

#Region "Set as Button"
        ''' <summary>
        ''' Pressed stays set until MouseUp, which clears it wherever the pointer is released.
        ''' </summary>
        Private Sub CaptionButton_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
            IsPressed = True
            Invalidate()
        End Sub

        Private Sub CaptionButton_MouseUp(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp
            IsPressed = False
            Invalidate()
        End Sub

        Private Sub CaptionButton_MouseEnter(sender As Object, e As System.EventArgs) Handles Me.MouseEnter
            IsHovered = True
            Invalidate()
        End Sub


        Private Sub CaptionButton_MouseLeave(sender As Object, e As System.EventArgs) Handles Me.MouseLeave
            IsHovered = False
            Invalidate()
        End Sub
#End Region

#Region "Paint"
        ''' <summary>
        ''' Pressed takes priority over hover. A press shows ImagePressed whether or not the pointer
        ''' is over the button; otherwise hovering shows ImageHover, and neither state shows Image.
        ''' </summary>
        Private Sub CaptionButton_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
            If Not IsHovered Then
                If Not IsPressed Then
                    e.Graphics.DrawImageUnscaled(Image, 0, 0)
                Else
                    e.Graphics.DrawImageUnscaled(ImagePressed, 0, 0)
                End If
            Else
                If Not IsPressed Then
                    e.Graphics.DrawImageUnscaled(ImageHover, 0, 0)
                Else
                    e.Graphics.DrawImageUnscaled(ImagePressed, 0, 0)
                End If
            End If

            ' The strip is bottom-aligned at y = 65 - strip height. The selected strip comes from
            ' IMDIStyle, so it follows the current style.
            Select Case iSelectionState
                Case ButtonSelectionStates.selected
                    Using tmp As Bitmap = IMDIStyle.ImageMainButtonActiveStrip
                        e.Graphics.DrawImageUnscaled(tmp, 0, Height - tmp.Height, Width, tmp.Height)
                    End Using
                Case ButtonSelectionStates.selecting
                    Using tmp As Bitmap = My.Resources.strip_selected_gray
                        e.Graphics.DrawImageUnscaled(tmp, 0, Height - tmp.Height, Width, tmp.Height)
                    End Using
            End Select


            e.Graphics.SmoothingMode = SmoothingMode.HighQuality
            e.Graphics.TextRenderingHint = TextRenderingHint.ClearTypeGridFit
            e.Graphics.CompositingQuality = CompositingQuality.HighQuality
            ' A Shortcut of 0 is Keys.None, the default, and then no label is drawn.
            If Shortcut = 0 Then Exit Sub
            Using ft As Font = GetMenuFont()
                Dim tmp As String = Shortcut.ToString
                ' With ShortcutControl set, Keys.M is shown as "Ctrl+M". The text goes in the
                ' 27×15 box at the top-left corner, in gray 7-point Calibri, centered vertically
                ' only.
                If ShortcutControl Then tmp = "Ctrl+" + Shortcut.ToString
                TextRenderer.DrawText(e.Graphics, tmp, ft, RGShortcut, Color.Gray, GetMenuFlags())
            End Using
        End Sub
        Private ReadOnly Property RGShortcut As Rectangle
            Get
                Return New Rectangle(2, 0, 27, 15)
            End Get
        End Property
        Private Function GetMenuFont() As Font
            Dim fStyle As FontStyle = FontStyle.Regular
            Dim ft = New Font("Calibri", 7, fStyle, GraphicsUnit.Point)
            Return ft
        End Function
        Private Function GetMenuFlags() As TextFormatFlags
            Dim tmp As TextFormatFlags
            tmp = TextFormatFlags.VerticalCenter
            Return tmp
        End Function


#End Region

    End Class

#Region "Click Event Delegates"
    ''' <summary>
    ''' Has the same signature as EventHandler and is the type of the shadowing Click event.
    ''' </summary>
    Public Delegate Sub ClickEventHandler(sender As Object, e As System.EventArgs)
#End Region
End Class
