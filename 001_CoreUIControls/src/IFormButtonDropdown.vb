' A caption-colored panel of fixed height that works as a dropdown button. A child control fills
' the panel, takes all mouse input and is painted from bitmap resources for each state, with a
' down arrow, an optional image and a separator line. The mouse handlers set the pressed and hover
' flags, then repaint the panel and its child. Pressing the button shows a popup from the toolbar
' set by SetMenu, so SetMenu must be called before the first click. Every layout pass resets the
' width to 50 plus the horizontal padding.
Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports Infragistics.Win.UltraWinToolbars

<Serializable>
Public Class IFormButtonDropdown
    Inherits Panel

    ''' <summary>
    ''' The mouse-down handler reads this toolbar and key; if no toolbar has been set, pressing only
    ''' shows a warning.
    ''' </summary>
    Private iTools As IToolbar = Nothing
    Private iToolsKey As String = ""
    Public Sub SetMenu(t As IToolbar, Key As String)
        iTools = t
        iToolsKey = Key
    End Sub

    ''' <summary>
    ''' The child is docked to fill the panel and covers its surface, so every click and all visible
    ''' drawing go through this control rather than the panel.
    ''' </summary>
    Private WithEvents MyButton As Control = New Control
    Private Sub Me_Disposed(sender As Object, e As EventArgs) Handles Me.Disposed
        ' The bitmap assigned to Image is disposed together with the button, so a bitmap shared
        ' with other code becomes unusable once this control is gone.
        If Me.Image IsNot Nothing Then Me.Image.Dispose()
        MyButton.Dispose()
    End Sub

    Private Property IsPressed As Boolean = False
    Private Property IsHovered As Boolean = False

    Enum ButtonState
        base = 1
        hover = 2
        pressed = 3
    End Enum

    Public Property Image As System.Drawing.Bitmap = Nothing

    Public Sub New()
        Me.SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.SupportsTransparentBackColor Or ControlStyles.UserPaint, True)
        ' The minimum and maximum heights are both 28, which pins the height to the 28-pixel
        ' bitmap slices drawn in the paint handler.
        Me.MinimumSize = New Size(30, 28)
        Me.MaximumSize = New Size(10000, 28)
        Me.BackColor = IStyle.BackColorCaption
        Me.Controls.Add(MyButton)
        MyButton.Dock = DockStyle.Fill
        MyButton.BackColor = IStyle.BackColorCaption
    End Sub

    <Browsable(False)> _
    <EditorBrowsable(EditorBrowsableState.Never)> _
    <DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)> _
    Public Overrides Property BackgroundImage() As Image
        Get
            Return MyBase.BackgroundImage
        End Get
        Set(ByVal Value As Image)
            ' Whatever value is assigned is discarded, so the base background image always stays
            ' Nothing.
            MyBase.BackgroundImage = Nothing
        End Set
    End Property

    <DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden), _
     Browsable(False), _
     DebuggerBrowsable(DebuggerBrowsableState.Never)> _
    Public Overloads Property BackColor() As Color
        Get
            Return MyBase.BackColor
        End Get
        Set(ByVal Value As Color)
            ' Any assigned color is replaced with the caption color, so callers cannot change the
            ' background.
            MyBase.BackColor = IStyle.BackColorCaption
        End Set
    End Property

    Private Sub CaptionButton_Layout(sender As Object, e As System.Windows.Forms.LayoutEventArgs) Handles Me.Layout
        ' This runs on every layout, so manual resizing does not stick; for example, a padding of
        ' 4 on each side gives a width of 58.
        Me.Width = 50 + Me.Padding.Left + Me.Padding.Right
    End Sub

    Private Sub MyButton_Layout(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LayoutEventArgs) Handles MyButton.Layout

    End Sub

    Private Sub CaptionButton_MouseDown(sender As Object, e As MouseEventArgs) Handles MyButton.MouseDown
        ' A missing toolbar or an unknown key ends the click after a message box, before the
        ' pressed state changes.
        If iTools Is Nothing Then MsgBox("Internal toolbar not set", MsgBoxStyle.Exclamation) : Exit Sub
        If iTools.Tools.Exists(iToolsKey) = False Then MsgBox("Internal toolbar menu key not found (key=" & iToolsKey & ")", MsgBoxStyle.Exclamation) : Exit Sub

        IsPressed = True
        ' Passing True invalidates the children too, which makes the child control, where the
        ' painting happens, redraw.
        Me.Invalidate(True)
        ' The popup opens below the button, at the child's left edge and the panel's bottom,
        ' converted to screen coordinates.
        iTools.ShowPopup(iToolsKey, Me, Me.PointToScreen(New Point(MyButton.Location.X, Me.Height)))
    End Sub

    Private Sub CaptionButton_MouseUp(sender As Object, e As MouseEventArgs) Handles MyButton.MouseUp
        IsPressed = False
        Me.Invalidate(True)
    End Sub

    Private Sub CaptionButton_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyButton.MouseEnter
        IsHovered = True
        Me.Invalidate(True)
    End Sub

    Private Sub CaptionButton_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyButton.MouseLeave
        IsHovered = False
        Me.Invalidate(True)
    End Sub

    Private Sub MyButton_Paint(sender As System.Object, e As System.Windows.Forms.PaintEventArgs) Handles MyButton.Paint
        ' Pressed takes priority over hover, so a hovered press draws the same pressed slices.
        ' Each state uses three slices: a 3-pixel left cap, a 3-pixel right cap at width minus 3,
        ' and a middle tiled across width minus 6. For a width of 50, the caps sit at x 0 and x
        ' 47, and the fill runs from x 3 for 44 pixels.
        Try
            If IsHovered = False Then
                If IsPressed = False Then

                    Using bt As Bitmap = My.Resources.but_pro_ico_left
                        e.Graphics.DrawImageUnscaled(bt, 0, 0, 3, 28)
                    End Using
                    Using bt As Bitmap = My.Resources.but_pro_ico_right
                        e.Graphics.DrawImageUnscaled(bt, MyButton.Width - 3, 0, 3, 28)
                    End Using
                    Using bt As Bitmap = My.Resources.but_pro_ico_1px
                        Using brush = New System.Drawing.TextureBrush(bt)
                            e.Graphics.FillRectangle(brush, 3, 0, MyButton.Width - 6, 28)
                        End Using
                    End Using
                Else
                    Using bt As Bitmap = My.Resources.but_pro_ico_left_press
                        e.Graphics.DrawImageUnscaled(bt, 0, 0, 3, 28)
                    End Using
                    Using bt As Bitmap = My.Resources.but_pro_ico_right_press
                        e.Graphics.DrawImageUnscaled(bt, MyButton.Width - 3, 0, 3, 28)
                    End Using
                    Using bt As Bitmap = My.Resources.but_pro_ico_1px_press
                        Using brush = New System.Drawing.TextureBrush(bt)
                            e.Graphics.FillRectangle(brush, 3, 0, MyButton.Width - 6, 28)
                        End Using
                    End Using
                End If


            Else
                If IsPressed = False Then
                    Using bt As Bitmap = My.Resources.but_pro_ico_left_hov
                        e.Graphics.DrawImageUnscaled(bt, 0, 0, 3, 28)
                    End Using
                    Using bt As Bitmap = My.Resources.but_pro_ico_right_hov
                        e.Graphics.DrawImageUnscaled(bt, MyButton.Width - 3, 0, 3, 28)
                    End Using
                    Using bt As Bitmap = My.Resources.but_pro_ico_1px_hov
                        Using brush = New System.Drawing.TextureBrush(bt)
                            e.Graphics.FillRectangle(brush, 3, 0, MyButton.Width - 6, 28)
                        End Using
                    End Using
                Else
                    Using bt As Bitmap = My.Resources.but_pro_ico_left_press
                        e.Graphics.DrawImageUnscaled(bt, 0, 0, 3, 28)
                    End Using
                    Using bt As Bitmap = My.Resources.but_pro_ico_right_press
                        e.Graphics.DrawImageUnscaled(bt, MyButton.Width - 3, 0, 3, 28)
                    End Using
                    Using bt As Bitmap = My.Resources.but_pro_ico_1px_press
                        Using brush = New System.Drawing.TextureBrush(bt)
                            e.Graphics.FillRectangle(brush, 3, 0, MyButton.Width - 6, 28)
                        End Using
                    End Using
                End If
            End If

            Using bt As Bitmap = My.Resources.ico_sipka_dwn
                ' The arrow is placed relative to the right edge, at x 38 for a width of 50, so it
                ' follows width changes.
                e.Graphics.DrawImageUnscaled(bt, MyButton.Width - 12, 12, bt.Width, bt.Height)
            End Using

            ' The image is drawn at its own size from (8, 5) with no scaling, so images larger
            ' than the area left of the separator will overlap it.
            If Me.Image IsNot Nothing Then e.Graphics.DrawImageUnscaled(Me.Image, 8, 5, Me.Image.Width, Me.Image.Height)

            Using p As Pen = New Pen(Brushes.Silver)
                ' The separator at x 34 runs from y 5 to the height minus 6, which is 22 at the
                ' fixed height of 28.
                e.Graphics.DrawLine(p, 34, 5, 34, Me.Height - 6)
            End Using

        Catch ex As Exception
            ' A drawing error is shown in a message box instead of being thrown from the paint
            ' event.
            MsgBox(ex.Message.ToString)
        End Try


    End Sub

    Private Function GetFlags() As TextFormatFlags
        Dim f As TextFormatFlags
        ' These flags center the text in both directions and cut overlong words with an ellipsis.
        f = TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter Or TextFormatFlags.WordEllipsis
        Return f
    End Function
    Private Function GetFont() As Font
        Dim fs As FontStyle
        fs = FontStyle.Regular
        ' A new Font is created on every call, so the caller owns it and must dispose it.
        Return New Font("Calibri", 11, fs, GraphicsUnit.Point)
    End Function

End Class
