' Draws a coloured message strip for the first Message in Messages and ignores the rest, apart
' from reserving a 50 px left area when more than one is queued. The message type picks the
' background colour, the icon and the text colour. The bold caption is drawn first, and the
' regular body text is placed right after its measured width. Mouse events update press and hover
' state, and only left-button clicks reach the panel's own Click event.
Imports System.ComponentModel

Public Class IHeaderMessagePanel : Inherits Control

#Region " Public Item Definitions "

    ''' <summary>
    ''' Values start at 1, so a zero-initialized MessageTypes matches no case in the paint routine
    ''' and no background or icon is drawn.
    ''' </summary>
    Public Enum MessageTypes
        [_Info] = 1
        [_Locked] = 2
        [_Protected] = 3
        [_Warning] = 4
    End Enum

    Public Enum ButtonState
        [base] = 1
        [hover] = 2
        [pressed] = 3
    End Enum

#End Region

#Region " Public Item Messages "

    ''' <summary>
    ''' Caption, Text and Type are fixed at construction. The constructor writes the auto-property
    ''' backing fields directly because the properties are read-only.
    ''' </summary>
    Public Class Message

        Public ReadOnly Property Caption() As String = ""
        Public ReadOnly Property Text() As String = ""
        Public ReadOnly Property Type() As MessageTypes = MessageTypes._Info

        Public Property UnlockButton() As Boolean = False

        ''' <summary>
        ''' Friend, so only code in this assembly can mark a message as closed.
        ''' </summary>
        Friend Property Closed() As Boolean = False

        Public Sub New(ByVal Caption As String, ByVal Text As String, ByVal Type As MessageTypes)
            _Caption = Caption
            _Text = Text
            _Type = Type
        End Sub
    End Class

#End Region

    Private iMessages As New List(Of Message)

    ''' <summary>
    ''' Assigning a new list repaints at once. Adding to or removing from the returned list does not
    ''' repaint by itself.
    ''' </summary>
    Public Property Messages() As List(Of Message)
        Get
            Return iMessages
        End Get
        Set(ByVal value As List(Of Message))
            iMessages = value
            Me.Refresh()
        End Set
    End Property
    Public Property Image() As Image = Nothing
    Public Property ImageSize() As Size = New Size(16, 16)
    Private iIsPressed As Boolean = False
    Private Property IsPressed() As Boolean
        Get
            Return iIsPressed
        End Get
        Set(ByVal value As Boolean)
            iIsPressed = value
            ' Each state change invalidates so the control is repainted.
            Invalidate()
        End Set
    End Property
    Private iIsHovered As Boolean = False
    Private Property IsHovered() As Boolean
        Get
            Return iIsHovered
        End Get
        Set(ByVal value As Boolean)
            iIsHovered = value
            Invalidate()
        End Set
    End Property

    Public Sub New()
        ' Double buffering avoids flicker, and SupportsTransparentBackColor is required before
        ' BackColor can be set to Transparent on the next line.
        SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.SupportsTransparentBackColor, True)
        Me.BackColor = Color.Transparent
        Me.Width = 34
    End Sub

    Private Sub me_MouseDown(sender As Object, e As MouseEventArgs) Handles Me.MouseDown
        If e.Button = MouseButtons.Left Then
            IsPressed = True
        End If
    End Sub
    Private Sub me_MouseUp(sender As Object, e As MouseEventArgs) Handles Me.MouseUp
        IsPressed = False
    End Sub
    Private Sub me_MouseEnter(sender As Object, e As EventArgs) Handles Me.MouseEnter
        IsHovered = True
    End Sub
    Private Sub me_MouseLeave(sender As Object, e As EventArgs) Handles Me.MouseLeave
        IsHovered = False
    End Sub

    Private Sub me_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint

        ' With no messages nothing is painted at all, not even the background, so the control
        ' shows through transparently.
        If Messages.Count = 0 Then : Exit Sub : End If

        Dim Item As Message = Messages(0)

        Dim RG_Text As New Rectangle

        ' Background fill covers only the clip rectangle, while the top and bottom gray lines use
        ' the full Width. Protected and Locked share the same khaki look.
        Select Case Item.Type
            Case MessageTypes._Info
                Using SB As New SolidBrush(Color.LightSkyBlue)
                    e.Graphics.FillRectangle(SB, e.ClipRectangle)
                End Using

                Using Pen_Gray As New Pen(Color.FromArgb(180, 180, 180))
                    e.Graphics.DrawLine(Pen_Gray, 0, 0, Width, 0)
                    e.Graphics.DrawLine(Pen_Gray, 0, Height - 1, Width, Height - 1)
                End Using
            Case MessageTypes._Warning
                Using SB As New SolidBrush(Color.Tomato)
                    e.Graphics.FillRectangle(SB, e.ClipRectangle)
                End Using

                Using Pen_Gray As New Pen(Color.FromArgb(180, 180, 180))
                    e.Graphics.DrawLine(Pen_Gray, 0, 0, Me.Width, 0)
                    e.Graphics.DrawLine(Pen_Gray, 0, Me.Height - 1, Me.Width, Me.Height - 1)
                End Using
            Case MessageTypes._Protected
                Using SB As New SolidBrush(Color.Khaki)
                    e.Graphics.FillRectangle(SB, e.ClipRectangle)
                End Using

                Using Pen_Gray As New Pen(Color.FromArgb(190, 190, 190))
                    e.Graphics.DrawLine(Pen_Gray, 0, 0, Me.Width, 0)
                    e.Graphics.DrawLine(Pen_Gray, 0, Me.Height - 1, Me.Width, Me.Height - 1)
                End Using
            Case MessageTypes._Locked
                Using SB As New SolidBrush(Color.Khaki)
                    e.Graphics.FillRectangle(SB, e.ClipRectangle)
                End Using

                Using Pen_Gray As New Pen(Color.FromArgb(190, 190, 190))
                    e.Graphics.DrawLine(Pen_Gray, 0, 0, Me.Width, 0)
                    e.Graphics.DrawLine(Pen_Gray, 0, Me.Height - 1, Me.Width, Me.Height - 1)
                End Using
        End Select

        Dim RG_Button As New Rectangle
        ' Without a second message RG_Button stays empty at (0,0,0,0), so the icon starts at x =
        ' 15. With several messages it starts at 50 + 15 = 65.
        If Messages.Count > 1 Then : RG_Button = New Rectangle(0, 0, 50, Height) : End If
        Dim RG_Image As New Rectangle(New Point(RG_Button.X + RG_Button.Width + 15, 5), New Size(16, 16))
        ' Text starts 10 px after the 16 px icon, at x = 41 for one message. Its width subtracts
        ' the icon end plus 5 and another 50; for a 400 px clip that is 400 - 36 - 50 = 314.
        RG_Text = New Rectangle(New Point(RG_Image.X + RG_Image.Width + 10, 4), New Size(e.ClipRectangle.Width - (RG_Image.X + RG_Image.Width + 5) - 50, Height - 8))

        Using UsedPen As New Pen(Color.Black)
            Using Font_Bold As New Font("Calibri", 10, FontStyle.Bold, GraphicsUnit.Point)
                Using Font_Regular As New Font("Calibri", 10, FontStyle.Regular, GraphicsUnit.Point)
                    Dim GraphicsContext As Graphics = e.Graphics

                    ' Rendering quality comes from the shared Settings value rather than being
                    ' fixed per control.
                    GraphicsContext.TextRenderingHint = Settings.TextRendering

                    Dim TKFlags As TextFormatFlags = TextFormatFlags.VerticalCenter Or TextFormatFlags.WordEllipsis
                    Dim TkColor As Color = Color.Black

                    ' Only Warning switches the text to white for contrast on tomato. The other
                    ' types keep the initial black.
                    Select Case Item.Type
                        Case MessageTypes._Info
                            Using B As Bitmap = My.Resources.info_gray_16
                                GraphicsContext.DrawImage(B, RG_Image)
                            End Using
                            TkColor = Color.Black
                        Case MessageTypes._Warning
                            Using B As Bitmap = My.Resources.warning__2_
                                GraphicsContext.DrawImage(B, RG_Image)
                            End Using
                            TkColor = Color.White
                        Case MessageTypes._Protected
                            Using B As Bitmap = My.Resources.lock_16
                                GraphicsContext.DrawImage(B, RG_Image)
                            End Using
                        Case MessageTypes._Locked
                            Using B As Bitmap = My.Resources.lock_16
                                GraphicsContext.DrawImage(B, RG_Image)
                            End Using
                    End Select

                    Dim RGC As New Rectangle
                    ' When caption and text are both empty, RGC stays an empty rectangle and
                    ' nothing visible is drawn.
                    If Item.Caption.Length > 0 OrElse Item.Text.Length > 0 Then
                        Dim WC As Integer = TextRenderer.MeasureText(Item.Caption, Font_Bold).Width
                        RGC = New Rectangle(RG_Text.X, RG_Text.Y, WC, RG_Text.Height)
                    End If
                    TextRenderer.DrawText(GraphicsContext, Item.Caption, Font_Bold, RGC, TkColor, TKFlags)
                    Dim RG As New Rectangle
                    Dim Width_Normal As Integer = TextRenderer.MeasureText(Item.Text, Font_Bold).Width
                    ' The body text box starts where the caption's measured width ends, so caption
                    ' and text read as one line.
                    If Item.Text.Length > 0 Then : RG = New Rectangle(RGC.X + RGC.Width, RGC.Y, Width_Normal, RGC.Height) : End If
                    TextRenderer.DrawText(GraphicsContext, Item.Text, Font_Regular, RG, TkColor, TKFlags)
                End Using
            End Using
        End Using
    End Sub

#Region " Click "

    Public Event Click(sender As Object, e As EventArgs)
    ''' <summary>
    ''' Forwards the base Click only for the left mouse button, through the panel's own Click event
    ''' declared above.
    ''' </summary>
    Private Sub me_Click(sender As Object, e As EventArgs) Handles MyBase.Click
        Dim Mouse As MouseEventArgs = e
        If Mouse.Button = MouseButtons.Left Then
            RaiseEvent Click(sender, e)
        End If
    End Sub

#End Region

End Class
