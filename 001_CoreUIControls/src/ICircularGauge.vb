Imports System.Drawing.Drawing2D

''' <summary>
''' Draws a white ring with twelve red ticks on its outer edge, sized from the control's width
''' and height, and the Value as a red arc on the ring from twelve o'clock, 36 degrees a unit.
''' </summary>
Public Class ICircularGauge
    Inherits Control

    Dim iValue As Integer = 0

    Public Property Value() As Integer
        Get
            Return Me.iValue
        End Get
        Set(ByVal Value As Integer)
            Me.iValue = Value
            ' Each set schedules a repaint, even when the value is unchanged.
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' With UserPaint and AllPaintingInWmPaint, all drawing happens in Paint and background
    ''' erasing is skipped.
    ''' </summary>
    Public Sub New()
        ' Udalosti prekyslujeme sami, nie
        SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.SupportsTransparentBackColor, True)
    End Sub

    Private Sub ICircularGauge_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles MyBase.Paint
        ' SourceCopy overwrites destination pixels instead of blending with them.
        e.Graphics.CompositingMode = CompositingMode.SourceCopy
        e.Graphics.CompositingQuality = CompositingQuality.HighQuality

        Dim iMargin As Integer = 15
        ' The horizontal radius comes from the width and the vertical radius from the height.
        ' For example, Width 130 gives diameter 100, radius 50 and centre X 65, so the ticks
        ' follow the ring for any Width and Height.
        Dim iDiameter = Me.Width - (iMargin * 2)
        Dim iCenter As Integer = CInt(iDiameter / 2)
        Dim iCenterY As Integer = CInt((Me.Height - (iMargin * 2)) / 2)

        e.Graphics.SmoothingMode = SmoothingMode.AntiAlias

        Dim Screen = New Point(Me.Width)

        Dim iThickness As Integer = 5

        Using p As New Pen(Color.White)
            p.Width = iThickness
            e.Graphics.DrawEllipse(p, iMargin, iMargin, Me.Width - (iMargin * 2), Me.Height - (iMargin * 2))
        End Using

        Dim iAngle As Integer = iValue * 36
        Using p As New Pen(Color.Red, iThickness)
            e.Graphics.DrawArc(p, iMargin, iMargin, Me.Width - (iMargin * 2), Me.Height - (iMargin * 2), -90, iAngle)
        End Using
        Dim iCX = iMargin + iCenter
        Dim iCY = iMargin + iCenterY
        Dim dblAngle As Double = 0
        ' Twelve 30-degree steps start at three o'clock and run clockwise, because Y grows
        ' downward.
        Dim dblStep As Double = (2 * Math.PI) / 12

        For A As Integer = 1 To 12
            Dim iX1 As Integer = CInt(iCX + Math.Cos(dblAngle) * iCenter)
            Dim iY1 As Integer = CInt(iCY + Math.Sin(dblAngle) * iCenterY)
            Dim iX2 As Integer = CInt(iCX + Math.Cos(dblAngle) * (iCenter + 5))
            Dim iY2 As Integer = CInt(iCY + Math.Sin(dblAngle) * (iCenterY + 5))
            e.Graphics.DrawLine(Pens.Red, iX1, iY1, iX2, iY2)
            dblAngle += dblStep
        Next
    End Sub

End Class
