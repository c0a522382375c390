' Draws a thin horizontal progress bar, optionally with a caption above it. The height is locked
' by setting the minimum and maximum size together: 30 px with text, 5 px without. Setting Value,
' Maximum, Text, Width or ViewText invalidates the control, and the Paint handler rebuilds the
' caption, border, track and blue fill from the current size each time.
Imports System.ComponentModel

Public Class IProgressBar : Inherits Control

    Public Sub New()
        ' Layout is suspended so the style and size changes below apply as one step.
        SuspendLayout()
        SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.SupportsTransparentBackColor, True)
        BackColor = Color.Transparent
        SetSize()
        ResumeLayout(False)
    End Sub

    Private iViewText As Boolean = True
    Private iValue As Integer = 0
    Private iMaximum As Integer = 100

    ''' <summary>
    ''' Shadows Width so that a width change also forces a repaint of the bar.
    ''' </summary>
    Public Overloads Property Width() As Integer
        Get
            Return MyBase.Width
        End Get
        Set(ByVal value As Integer)
            MyBase.Width = value
            Invalidate(False)
        End Set
    End Property
    Public Property ViewText() As Boolean
        Get
            Return iViewText
        End Get
        Set(ByVal value As Boolean)
            iViewText = value
            SetSize()
            Invalidate(False)
        End Set
    End Property
    ''' <summary>
    ''' Min and max heights are set to the same value, so the user and designer cannot resize the
    ''' height. Only the width stays free, up to 10000.
    ''' </summary>
    Private Sub SetSize()
        If iViewText Then
            Me.MaximumSize = New Size(10000, 30)
            Me.MinimumSize = New Size(0, 30)
            Size = New Size(Width, 30)
        Else
            Me.MaximumSize = New Size(10000, 5)
            Me.MinimumSize = New Size(0, 5)
            Size = New Size(Width, 5)
        End If
    End Sub
    ''' <summary>
    ''' Hidden from the designer and debugger because the constructor forces the back colour to
    ''' Transparent.
    ''' </summary>
    <Browsable(False)>
    <DebuggerBrowsable(DebuggerBrowsableState.Never)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Overloads Property BackColor() As Color
        Get
            Return MyBase.BackColor
        End Get
        Set(ByVal value As Color)
            MyBase.BackColor = value
        End Set
    End Property
    ''' <summary>
    ''' Hidden because SetSize owns these limits, and any value set here is replaced the next time
    ''' ViewText changes.
    ''' </summary>
    <Browsable(False)>
    <DebuggerBrowsable(DebuggerBrowsableState.Never)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Overrides Property MaximumSize() As Size
        Get
            Return MyBase.MaximumSize
        End Get
        Set(ByVal value As Size)
            MyBase.MaximumSize = value
        End Set
    End Property
    <Browsable(False)>
    <DebuggerBrowsable(DebuggerBrowsableState.Never)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Overrides Property MinimumSize() As Size
        Get
            Return MyBase.MinimumSize
        End Get
        Set(ByVal value As Size)
            MyBase.MinimumSize = value
        End Set
    End Property
    Public Property Value() As Integer
        Get
            Return iValue
        End Get
        Set(ByVal value As Integer)
            iValue = value
            Invalidate()
        End Set
    End Property
    Public Property Maximum() As Integer
        Get
            Return iMaximum
        End Get
        Set(ByVal value As Integer)
            iMaximum = value
            Invalidate()
        End Set
    End Property

    Public Overrides Property Text() As String
        Get
            Return MyBase.Text
        End Get
        Set(ByVal value As String)
            MyBase.Text = value
            Invalidate()
        End Set
    End Property

    Private Sub IProgressBar_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint

        ' The caption occupies the top 25 px, leaving the last 5 px of the 30 px height for the
        ' bar.
        Dim RG_Text As New Rectangle(0, 0, Width, 25)

        If ViewText Then
            Using F As Font = GetFont()
                TextRenderer.DrawText(e.Graphics, Text, F, RG_Text, Color.Black, GetFlags)
            End Using
        End If

        ' The border sits at Height - 5 = 25 with text, or at 0 without. It is 4 px tall, and
        ' DrawRectangle adds one pixel, so it fills the 5 px band.
        Dim RG_Border As New Rectangle(New Point(0, IIf(ViewText, Height - 5, 0)), New Size(Width - 1, 4))
        Using UsedPen As New Pen(Color.Silver)
            e.Graphics.DrawRectangle(UsedPen, RG_Border)
        End Using

        ' The track is inset one pixel inside the border, 3 px tall and Width - 2 wide.
        Dim RG_Fill As New Rectangle(New Point(1, IIf(ViewText, Height - 4, 1)), New Size(Width - 2, 3))
        Using UsedBrush As New SolidBrush(Color.WhiteSmoke)
            e.Graphics.FillRectangle(UsedBrush, RG_Fill)
        End Using

        ' A Value of zero or below draws no fill. A Value above Maximum, or a Maximum of zero or
        ' below, draws a full bar.
        If iValue > 0 Then
            Dim Numerator As Integer = RG_Fill.Width

            If iValue <= iMaximum And iMaximum > 0 Then
                ' "/" gives a Double, and the product is rounded to Integer. Example: track 200
                ' px, Maximum 100, Value 37 gives 2.0 * 37 = 74 px.
                Numerator = (RG_Fill.Width / iMaximum) * iValue
            End If

            Dim RG_Value As New Rectangle(RG_Fill.Location, New Size(Numerator, RG_Fill.Height))

            Using UsedBrush As New SolidBrush(Color.DodgerBlue)
                e.Graphics.FillRectangle(UsedBrush, RG_Value)
            End Using
        End If

    End Sub
    ''' <summary>
    ''' Bold underline marks keyboard focus, shown only when the control is a focusable tab stop. A
    ''' new Font is created on every paint and disposed by the caller's Using.
    ''' </summary>
    Private Function GetFont() As Font
        Dim FS As FontStyle
        If ContainsFocus And CanFocus And TabStop Then
            FS = FontStyle.Underline Or FontStyle.Bold
        Else
            FS = FontStyle.Regular
        End If
        Return New Font("Arial", 8, FS, GraphicsUnit.Point)
    End Function
    Private Function GetFlags() As TextFormatFlags
        ' NoPrefix keeps "&" in Text from being turned into a mnemonic underline.
        Dim Flags As TextFormatFlags = TextFormatFlags.VerticalCenter Or TextFormatFlags.NoPrefix Or TextFormatFlags.WordEllipsis
        Return Flags
    End Function

End Class
