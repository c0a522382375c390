' Provides a bordered panel that draws its own caption strip, and an empty panel that serves as an
' Infragistics docking area. The frame panel reserves a 25-pixel top padding in its constructor
' and paints a one-pixel border, an optional 16 x 16 image and the caption into that strip.
' Setting Image, Caption or BorderColor stores the value and invalidates, so the next paint shows
' it. The area panel only supplies a fixed priority for IDockingArea.
Imports Infragistics.Win
Imports System.ComponentModel
Imports System.Drawing
Imports System.Windows.Forms

Public Class IFramePanel
    Inherits Panel

    Private iImage As Image = Nothing
    Private iCaption As String = ""
    Private iBorderColor As Color = Color.FromArgb(180, 180, 180)

    Public Sub New()
        ' User painting with double buffering lets the Paint handler draw everything without
        ' flicker, and transparent back colours are also accepted.
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.UserPaint Or ControlStyles.SupportsTransparentBackColor, True)
        Me.Padding = New Padding(1, 25, 1, 1)
    End Sub

    ''' <summary>
    ''' Hidden from the property grid and never serialized, so the designer cannot persist a
    ''' different padding and the caption strip keeps the constructor's values.
    ''' </summary>
    <Browsable(False), DebuggerBrowsable(DebuggerBrowsableState.Never), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Overloads Property Padding As Padding
        Get
            Return MyBase.Padding
        End Get
        Set(value As Padding)
            MyBase.Padding = value
        End Set
    End Property

    Private Sub IFramePanel_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint
        Using _pen As New Pen(Me.BorderColor)
            ' Width - 1 and Height - 1 keep the right and bottom border lines inside the client
            ' area.
            e.Graphics.DrawRectangle(_pen, New Rectangle(0, 0, Me.Width - 1, Me.Height - 1))
        End Using
        ' The image (16 x 16) and the caption go into the strip the top padding keeps clear.
        Dim iLeft As Integer = 5
        ' With a top padding of 25 the image is drawn at y = CInt(4.5) = 4, and the caption then
        ' starts at x = 26 instead of 5.
        If Me.iImage IsNot Nothing Then e.Graphics.DrawImage(Me.iImage, iLeft, CInt((Me.Padding.Top - 16) / 2), 16, 16) : iLeft += 21
        ' For a 200-pixel-wide panel with an image, the text box is 200 - 26 - 5 = 169 pixels
        ' wide, and longer captions end in an ellipsis.
        TextRenderer.DrawText(e.Graphics, Me.iCaption, Me.Font, New Rectangle(iLeft, 0, Me.Width - iLeft - 5, Me.Padding.Top), Me.ForeColor, TextFormatFlags.VerticalCenter Or TextFormatFlags.EndEllipsis)
    End Sub

    Private Sub IFramePanel_Layout(sender As Object, e As LayoutEventArgs) Handles Me.Layout
    End Sub

    Property Image As Image
        Get
            Return Me.iImage
        End Get
        Set(value As Image)
            Me.iImage = value
            ' Invalidate(False) repaints this panel only, not its child controls.
            Me.Invalidate(False)
        End Set
    End Property

    Property Caption As String
        Get
            Return Me.iCaption
        End Get
        Set(value As String)
            Me.iCaption = value
            Me.Invalidate(False)
        End Set
    End Property

    Property BorderColor As Color
        Get
            Return Me.iBorderColor
        End Get
        Set(value As Color)
            Me.iBorderColor = value
            Me.Invalidate(False)
        End Set
    End Property

End Class

Public Class IPanelArea
    Inherits Panel
    Implements UltraWinDock.IDockingArea

    Public Sub New()
    End Sub

    ReadOnly Property PriorityLevel As Integer Implements UltraWinDock.IDockingArea.PriorityLevel
        Get
            Return 1000
        End Get
    End Property
End Class
