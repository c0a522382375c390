' Draws a horizontal strip of equal-width toggle buttons from a list of Switch items, and makes
' the clicked or assigned switch the only active one. CalculateRectangleInfo splits the control
' width among the switches and stores each switch's border, inner, image and text rectangles in
' its RectInfo. The paint and mouse handlers then read those rectangles for drawing and
' hit-testing. Mouse handlers set pressed and hover flags in RectInfo and repaint. A click raises
' OnSwitch, which the control also handles itself to activate the switch. Switch texts are
' translated through TSaver under the key "Switch_" followed by the switch's Key.
Imports Core.UI.Culture
Imports System.Drawing
Imports System.ComponentModel
Imports System.ComponentModel.Design
Imports System.Windows.Forms.Design
Imports System.Linq

#Region " Button Switch "

''' <summary>
''' Auto-Resizable Control.
''' </summary>
<DefaultEvent("OnSwitch")>
Public Class IFormButtonSwitch
    Inherits Control
    Implements ITranslatable
#Region " Fields "


    ''' <summary>
    ''' Switches in display order. Each switch's position in this list sets its horizontal slot, and
    ''' whether it gets the left or the right border image.
    ''' </summary>
    Private iSwitches As New List(Of Switch)

    ''' <summary>
    ''' Contains the location of the buttons.
    ''' </summary>
    Friend Class ButtonRectangleInfo
        ''' <summary>
        ''' All rectangles are in client coordinates and are rebuilt by GetPathRectangle on every
        ''' recalculation.
        ''' </summary>
        Public Property InnerRectangle As Rectangle
        Public Property ImageRectangle As Rectangle
        Public Property TextRectangle As Rectangle
        Public Property LetfBorderRectangle As Rectangle
        Public Property RightBorderRectangle As Rectangle

        Public Property Rectangle As Rectangle

        ''' <summary>
        ''' IsPressed and IsHovered live here rather than on Switch, so they describe mouse state
        ''' only and are reset by the mouse handlers. Active is kept on Switch instead.
        ''' </summary>
        Friend Property IsPressed As Boolean = False
        Friend Property IsHovered As Boolean = False
    End Class

#End Region

#Region " New "

    ''' <summary>
    ''' Creates a new instance of the <see cref="IFormButtonSwitch"/> class.
    ''' </summary>
    Public Sub New()

        ' Double-buffered user painting, so the whole strip is drawn by MyBase_Paint without
        ' flicker.
        SetStyle(ControlStyles.AllPaintingInWmPaint Or
                 ControlStyles.UserPaint Or
                 ControlStyles.OptimizedDoubleBuffer Or
                 ControlStyles.SupportsTransparentBackColor, True)

        ' The height is fixed at 28 by equal minimum and maximum heights, matching the 28-pixel
        ' height used in GetPathRectangle. Only the width can vary, from 30 to 10000.
        MyBase.MinimumSize = New Size(30, 28)
        MyBase.MaximumSize = New Size(10000, 28)

        CalculateRectangleInfo()

    End Sub

#End Region

#Region " Size "

    ''' <summary>
    ''' Shadowed as read-only and hidden from the designer, so the fixed size limits set in the
    ''' constructor cannot be changed from outside.
    ''' </summary>
    <Browsable(False)>
    <DebuggerBrowsable(DebuggerBrowsableState.Never)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Shadows ReadOnly Property MaximumSize As Size
        Get
            Return MyBase.MaximumSize
        End Get
    End Property

    <Browsable(False)>
    <DebuggerBrowsable(DebuggerBrowsableState.Never)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Shadows ReadOnly Property MinimumSize As Size
        Get
            Return MyBase.MinimumSize
        End Get
    End Property

#End Region

#Region " Properties "

    ''' <summary>
    ''' Content serialization makes the designer write out the items of the list rather than replace
    ''' the list. Adding items here does not recalculate rectangles until a resize, layout, parent
    ''' change or activation happens.
    ''' </summary>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
    Public ReadOnly Property Switches As List(Of Switch)
        Get
            Return Me.iSwitches
        End Get
    End Property

#End Region

#Region " Paint "

    ''' <summary>
    ''' Paints each switch in three layers: an optional left border, the tiled inner fill, then a
    ''' right border or divider. The image and text go on top. For each layer, pressed or active
    ''' wins over hovered, and hovered wins over normal.
    ''' </summary>
    Private Sub MyBase_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint

        Dim x As Integer = 0
        Dim LastWidth As Integer = 0

        e.Graphics.TextRenderingHint = Drawing.Text.TextRenderingHint.SingleBitPerPixel

        For Each s As Switch In iSwitches

            ' x is the loop position, so isFirst and isLast match the indices GetPathRectangle
            ' used for the border widths.
            Dim isFirst As Boolean = IIf(x = 0, True, False)
            Dim isLast As Boolean = IIf(x = iSwitches.Count - 1, True, False)

            ' // Draw left borders.
            If isFirst Then

                If s.RectInfo.IsPressed Or s.Active Then
                    Using img As Bitmap = My.Resources.SW_left_border_pressed_SG
                        e.Graphics.DrawImageUnscaled(img, s.RectInfo.LetfBorderRectangle)
                    End Using
                Else
                    ' // Hover
                    If s.RectInfo.IsHovered Then
                        Using img As Bitmap = My.Resources.SW_left_border_hover_SG
                            e.Graphics.DrawImageUnscaled(img, s.RectInfo.LetfBorderRectangle)
                        End Using
                        ' // Normal Mode
                    Else
                        Using img As Bitmap = My.Resources.SW_left_border_normal_SG
                            e.Graphics.DrawImageUnscaled(img, s.RectInfo.LetfBorderRectangle)
                        End Using
                    End If
                End If

            End If

            ' // Draw inners.
            If s.RectInfo.IsPressed Or s.Active Then
                Using img As Bitmap = My.Resources.SW_mid_pressed_SG
                    Using brush As New TextureBrush(img)
                        e.Graphics.FillRectangle(brush, s.RectInfo.InnerRectangle)
                    End Using
                End Using
            Else
                ' // Hover
                If s.RectInfo.IsHovered Then
                    Using img As Bitmap = My.Resources.SW_mid_hover_SG
                        Using brush As New TextureBrush(img)
                            e.Graphics.FillRectangle(brush, s.RectInfo.InnerRectangle)
                        End Using
                    End Using
                    ' // Normal Mode
                Else
                    Using img As Bitmap = My.Resources.SW_mid_normal_SG
                        Using brush As New TextureBrush(img)
                            e.Graphics.FillRectangle(brush, s.RectInfo.InnerRectangle)
                        End Using
                    End Using
                End If
            End If

            ' // Draw right borders.
            If isLast Then

                If s.RectInfo.IsPressed Or s.Active Then
                    Using img As Bitmap = My.Resources.SW_right_border_pressed_SG
                        e.Graphics.DrawImageUnscaled(img, s.RectInfo.RightBorderRectangle)
                    End Using
                Else
                    ' // Hover
                    If s.RectInfo.IsHovered Then
                        Using img As Bitmap = My.Resources.SW_right_border_hover_SG
                            e.Graphics.DrawImageUnscaled(img, s.RectInfo.RightBorderRectangle)
                        End Using
                        ' // Normal Mode
                    Else
                        Using img As Bitmap = My.Resources.SW_right_border_normal_SG
                            e.Graphics.DrawImageUnscaled(img, s.RectInfo.RightBorderRectangle)
                        End Using
                    End If
                End If

            Else

                ' Switches other than the last get a 1-pixel grey divider at their right edge
                ' instead of a border image. It is inset 1 pixel at the top and 2 at the bottom.
                Using br As New Pen(Color.FromArgb(205, 205, 205))
                    e.Graphics.DrawLine(br,
                                        s.RectInfo.Rectangle.Left + s.RectInfo.Rectangle.Width - 1,
                                        s.RectInfo.Rectangle.Top + 1,
                                        s.RectInfo.Rectangle.Left + s.RectInfo.Rectangle.Width - 1,
                                        s.RectInfo.Rectangle.Top + s.RectInfo.Rectangle.Height - 2)
                End Using

            End If

            ' // Draw image & text.
            If s.Image IsNot Nothing Then e.Graphics.DrawImageUnscaled(s.Image, s.RectInfo.ImageRectangle)

            Dim tp As TextFormatFlags = TextFormatFlags.EndEllipsis Or
                                        TextFormatFlags.VerticalCenter Or
                                        TextFormatFlags.HorizontalCenter

            ' TextFont returns a new Font on each read, so it is disposed here after each switch's
            ' text is drawn.
            Using textFont As Font = Me.TextFont
                TextRenderer.DrawText(e.Graphics, s.Text, textFont, s.RectInfo.TextRectangle, Color.Black, tp)
            End Using

            x += 1

        Next

    End Sub

    Private ReadOnly Property TextFont() As Font
        Get

            Dim s As FontStyle = FontStyle.Regular

            Return New Font("Tahoma", 9.25F, s, GraphicsUnit.Point)

        End Get
    End Property

#End Region

#Region "Private Functions"

    ''' <summary>
    ''' Rebuilds RectInfo for every switch from its index. This is rerun on resize, layout, parent
    ''' change and activation, so the rectangles follow the current width and count. With no
    ''' switches the loop body never runs, so GetPathRectangle never divides by a zero count.
    ''' </summary>
    Private Sub CalculateRectangleInfo()

        Dim x As Integer = 0
        Dim rW As Integer = 0

        For Each s As Switch In iSwitches
            Dim buttonRectangleInfo As ButtonRectangleInfo = GetPathRectangle(s, x)
            rW += buttonRectangleInfo.Rectangle.Width
            s.RectInfo = buttonRectangleInfo
            x += 1
        Next

    End Sub

    ''' <summary>
    ''' Each slot is the width divided by the count, minus 1 when the division is not exact.
    ''' Example: a width of 301 with 3 switches gives 100.33 - 1, which converts to 99, so slots
    ''' start at 0, 99 and 198. A width of 300 gives exactly 100 each.
    ''' </summary>
    Private Function GetPathRectangle(ByVal P As Switch, ByVal Index As Integer) As ButtonRectangleInfo

        Dim firstItem As Boolean = IIf(Index = 0, True, False)
        Dim lastItem As Boolean = IIf(Index = iSwitches.Count - 1, True, False)
        Dim c As New ButtonRectangleInfo, rHeight As Integer = 28

        Dim rWidth As Integer = IIf(Me.Width Mod iSwitches.Count = 0, _
                                    Me.Width / iSwitches.Count, _
                                    (Me.Width / iSwitches.Count) - 1)

        ' Only the first switch has a 2-pixel left border and only the last has a 2-pixel right
        ' border, as drawn in MyBase_Paint.
        Dim borderWidthL = IIf(firstItem, 2, 0)
        Dim borderWidthR = IIf(lastItem, 2, 0)
        Dim imageSize As Integer = IIf(P.Image Is Nothing, 0, 24)
        ' Example with rWidth 100, the first switch and an image: textWidth is 100 - 2 - 24 - 0 =
        ' 74. The text rectangle then starts at x 26 and is 70 wide after the 4-pixel padding.
        Dim textWidth As Integer = rWidth - borderWidthL - imageSize - borderWidthR
        Dim textPadding As Integer = 4
        Dim rX As Integer = rWidth * Index

        c.LetfBorderRectangle = New Rectangle(rX, 0, borderWidthL, rHeight)
        c.InnerRectangle = New Rectangle(rX + borderWidthL, 0, rWidth - borderWidthL - borderWidthR, rHeight)
        ' The 16x16 image sits 4 pixels after the left border and 6 pixels down, which centres it
        ' vertically in the 28-pixel height.
        c.ImageRectangle = New Rectangle(rX + borderWidthL + 4, 6, 16, 16)
        c.TextRectangle = New Rectangle(rX + borderWidthL + imageSize, 0, textWidth - textPadding, rHeight)
        c.RightBorderRectangle = New Rectangle(rX + rWidth - borderWidthR, 0, borderWidthR, rHeight)
        c.Rectangle = New Rectangle(rX, 0, rWidth, rHeight)

        Return c

    End Function

#End Region

#Region " Resize Events "

    Private Sub MyBase_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        CalculateRectangleInfo()
    End Sub

    Private Sub IFormButtonSwitch_Layout(ByVal sender As Object, ByVal e As System.Windows.Forms.LayoutEventArgs) Handles Me.Layout
        CalculateRectangleInfo()
    End Sub

#End Region

#Region " Custom Events "

    ''' <summary>
    ''' Raised from the Click handler with the switch under the mouse. The control's own handler
    ''' makes that switch active.
    ''' </summary>
    Public Event OnSwitch(ByVal s As Switch)

#End Region

#Region " Attached Events "

    ''' <summary>
    ''' The getter returns the first switch with Active set, or Nothing. The setter compares by
    ''' reference, so it activates only that exact instance; passing Nothing or a switch not in the
    ''' list clears all switches.
    ''' </summary>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Property ActiveSwitch() As Switch
        Get
            For Each s As Switch In iSwitches

                If s.Active Then
                    Return s
                End If

            Next

            Return Nothing

        End Get
        Set(value As Switch)

            For Each s As Switch In iSwitches

                If s Is value Then
                    s.Active = True
                Else
                    s.Active = False
                End If

            Next

            CalculateRectangleInfo()
            Invalidate()

        End Set
    End Property

    ''' <summary>
    ''' Default property that finds a switch by Key. It returns the first match, or Nothing when no
    ''' key matches.
    ''' </summary>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Default Public ReadOnly Property Switch(ByVal Key As String) As Switch
        Get

            For Each s As Switch In iSwitches

                If s.Key = Key Then
                    Return s
                End If

            Next

            Return Nothing

        End Get
    End Property

    ''' <summary>
    ''' Marks as pressed only the switch whose inner or left-border rectangle holds the click point.
    ''' Every other switch is unpressed, and the pressed look is drawn until MouseUp clears it.
    ''' </summary>
    Private Sub CaptionButton_MouseDown(sender As Object, e As MouseEventArgs) Handles Me.MouseDown

        For Each s As Switch In iSwitches
            If s.RectInfo.InnerRectangle.Contains(e.Location) Or s.RectInfo.LetfBorderRectangle.Contains(e.Location) Then
                s.RectInfo.IsPressed = True
            Else
                s.RectInfo.IsPressed = False
            End If
        Next

        Invalidate()

    End Sub

    Private Sub IFormPathNavigator_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Click

        ' The Click event can arrive after disposal, so hit-testing and raising OnSwitch are
        ' skipped then.
        If (IsDisposed) Then Exit Sub

        For Each s As Switch In iSwitches

            ' The current cursor position is converted to client coordinates, because the Click
            ' event carries no location. Exit For raises OnSwitch for at most one switch.
            If s.RectInfo.InnerRectangle.Contains(PointToClient(Control.MousePosition)) Or _
               s.RectInfo.LetfBorderRectangle.Contains(PointToClient(Control.MousePosition)) Then
                RaiseEvent OnSwitch(s)
                Exit For
            End If

        Next

    End Sub

    Private Sub CaptionButton_MouseUp(sender As Object, e As MouseEventArgs) Handles Me.MouseUp

        For Each s As Switch In iSwitches
            s.RectInfo.IsPressed = False
        Next

        Invalidate()

    End Sub

    Private Sub CaptionButton_MouseEnter(sender As Object, e As EventArgs) Handles Me.MouseEnter

        For Each s As Switch In iSwitches
            ' Hover uses the same inner-plus-left-border hit test as clicks. Exactly the switch
            ' under the cursor is flagged, and all others are cleared.
            If s.RectInfo.InnerRectangle.Contains(PointToClient(Control.MousePosition)) Or _
               s.RectInfo.LetfBorderRectangle.Contains(PointToClient(Control.MousePosition)) Then
                s.RectInfo.IsHovered = True
            Else
                s.RectInfo.IsHovered = False
            End If
        Next

        Invalidate()

    End Sub

    Private Sub CaptionButton_MouseLeave(sender As Object, e As EventArgs) Handles Me.MouseLeave

        For Each s As Switch In iSwitches
            s.RectInfo.IsHovered = False
        Next

        Invalidate()

    End Sub

    Private Sub IFormPathNavigator_MouseMove(sender As Object, e As MouseEventArgs) Handles Me.MouseMove

        For Each s As Switch In iSwitches
            ' Recomputed on every move so the hover highlight follows the cursor across switch
            ' boundaries. This causes a full repaint each time.
            If s.RectInfo.InnerRectangle.Contains(PointToClient(Control.MousePosition)) Or _
               s.RectInfo.LetfBorderRectangle.Contains(PointToClient(Control.MousePosition)) Then
                s.RectInfo.IsHovered = True
            Else
                s.RectInfo.IsHovered = False
            End If
        Next

        Invalidate()
    End Sub

    ''' <summary>
    ''' Runs the optional on-demand translation dialog first, then makes s the only active switch.
    ''' After that it recalculates the rectangles and repaints.
    ''' </summary>
    Private Sub IFormButtonSwitch_OnSwitch(ByVal s As Switch) Handles Me.OnSwitch

        Me.TranslateSwitch(s)

        s.Active = True

        For Each sw As Switch In iSwitches
            If Not sw Is s Then
                sw.Active = False
            End If
        Next

        CalculateRectangleInfo()
        Invalidate()

    End Sub

#End Region

#Region " ITranslatable "

    ''' <summary>
    ''' Defaults to True, so switches are translated unless this is turned off.
    ''' </summary>
    Private _AutoTranslate As Boolean = True
    ''' <summary>
    ''' Gets or sets value indicating whether the control is translated automatically by the central translation,
    ''' when its parent form is translated.
    ''' </summary>
    Public Property AutoTranslate As Boolean
        Set(ByVal value As Boolean)
            Me._AutoTranslate = value
        End Set
        Get
            Return Me._AutoTranslate
        End Get
    End Property

    ''' <summary>
    ''' Holds the origin values of the switches.
    ''' </summary>
    Private OriginValues As New SortedList(Of String, String)

    Private Sub Me_Disposed(sender As Object, e As EventArgs) Handles Me.Disposed
        Me.OriginValues.Clear()
    End Sub

    ''' <summary>
    ''' Translates the designed control.
    ''' </summary>
    Private Sub Translate() Implements ITranslatable.Translate
        Try
            ' Switches with an empty Key are never translated. In design mode, or with
            ' AutoTranslate off, only the repaint runs. Any exception from TSaver is swallowed, so
            ' a failed lookup leaves the texts as they were.
            If Not Me.DesignMode And Me.AutoTranslate Then
                For Each s As Switch In iSwitches
                    With s
                        If .Key.Length > 0 Then
                            Dim key_ As String = "Switch_" & .Key
                            If OriginValues.ContainsKey(key_) = False Then OriginValues.Add(key_, .Text)
                            .Text = TSaver.LoadObject(Me, key_, Me.OriginValues.Item(key_))
                        End If
                    End With
                Next
            End If
            Me.Invalidate()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub TranslateSwitch(s As Switch)
        ' Acts only in on-demand translation mode and only when Ctrl is the sole modifier held
        ' during the click, since Ctrl+Shift does not equal Keys.Control.
        If TSaver.EnableTranslationMode = TSaver.TranslatorMode._TranslateOnDemand Then
            If Me.AutoTranslate Then
                If Control.ModifierKeys = Keys.Control Then

                    '' Translate.
                    Dim key_ As String = "Switch_" & s.Key
                    Dim _TranslatorForm As New frmTranslator(Me, key_, s.Text)
                    If _TranslatorForm.ShowDialog = Windows.Forms.DialogResult.OK Then
                        ' The text is reloaded from TSaver only when the dialog is confirmed. The
                        ' dialog is disposed either way.
                        s.Text = TSaver.LoadObjectOnDemand(Me, key_, s.Text, TSaver.ActiveLanguage, True)
                    End If
                    _TranslatorForm.Dispose()
                    Me.Invalidate()

                End If
            Else
                If Control.ModifierKeys = Keys.Control Then
                    ' With AutoTranslate off, a Ctrl-click only shows this message and leaves the
                    ' text unchanged.
                    MsgBox("Dynamic control. Can't be translated outside a code.")
                End If
            End If
        End If
    End Sub

    Private Sub Me_Layout(sender As Object, e As LayoutEventArgs) Handles Me.Layout
        ' In on-demand mode the control is forced enabled on every layout pass, so clicks can
        ' still reach TranslateSwitch through OnSwitch.
        If TSaver.EnableTranslationMode = TSaver.TranslatorMode._TranslateOnDemand Then
            Me.Enabled = True
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Recalculates when the control is placed on a parent, whose layout can change the width.
    ''' </summary>
    Private Sub IFormButtonSwitch_ParentChanged(sender As Object, e As EventArgs) Handles Me.ParentChanged
        CalculateRectangleInfo()
    End Sub

End Class

''' <summary>
''' One button in an IFormButtonSwitch. Key identifies it for lookup and translation, Text and Image
''' are drawn in its slot, and Active selects the pressed look.
''' </summary>
<DesignTimeVisible(True)>
Public Class Switch
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)>
    Public Property Key As String = ""

    <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)>
    Public Property Text As String = ""

    <DefaultValue(False)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)>
    Public Property Active As Boolean = False

    <DefaultValue(False)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)>
    Public Property Image As System.Drawing.Image = Nothing

    ''' <summary>
    ''' Starts with empty rectangles, so hit-tests miss this switch until the owning control runs
    ''' CalculateRectangleInfo.
    ''' </summary>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Friend Property RectInfo As IFormButtonSwitch.ButtonRectangleInfo = New IFormButtonSwitch.ButtonRectangleInfo

End Class
#End Region
