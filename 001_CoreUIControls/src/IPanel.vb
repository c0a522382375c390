' Transparent, double-buffered panel that draws its own one-pixel border in a chosen color in
' place of the base border. The shadowed BorderStyle keeps the base style at None, nudges zero
' padding to one pixel so docked children do not cover the border, and triggers repaints; Paint
' draws the border only for FixedSingle.
Imports System.Windows.Forms
Imports Core.UI.Culture

Public Class IPanel

    Sub New()
        InitializeComponent()
        Me.DoubleBuffered = True
        Me.BackColor = Color.Transparent
    End Sub

    'Border Style.
    Private iBorderStyle As System.Windows.Forms.BorderStyle = BorderStyle.None
    Public Shadows Property BorderStyle() As System.Windows.Forms.BorderStyle
        Set(ByVal value As System.Windows.Forms.BorderStyle)
            iBorderStyle = value
            ' SetPadding reads the new style through this property, so the field must be assigned
            ' first.
            SetPadding()
            Me.Invalidate(False)
            MyBase.BorderStyle = BorderStyle.None
        End Set
        Get
            Return iBorderStyle
        End Get
    End Property

    'Correct Padding.
    Private Sub SetPadding()

        'Fix Margin So Not to hide Borders.
        If BorderStyle = BorderStyle.FixedSingle Then
            ' For FixedSingle, sides at 0 become 1; otherwise, sides at exactly 1 go back to 0.
            ' Padding (0,5,0,0) becomes (1,5,1,1), and switching back yields (0,5,0,0); a side
            ' deliberately set to 1 is cleared too.
            Dim sPadd As Padding = Me.Padding
            If Me.Padding.Left = 0 Then sPadd.Left = 1
            If Me.Padding.Right = 0 Then sPadd.Right = 1
            If Me.Padding.Top = 0 Then sPadd.Top = 1
            If Me.Padding.Bottom = 0 Then sPadd.Bottom = 1
            ' Assigning only on change avoids an extra padding change and relayout.
            If Not Me.Padding.Equals(sPadd) Then Me.Padding = sPadd
        Else
            Dim sPadd As Padding = Me.Padding
            If Me.Padding.Left = 1 Then sPadd.Left = 0
            If Me.Padding.Right = 1 Then sPadd.Right = 0
            If Me.Padding.Top = 1 Then sPadd.Top = 0
            If Me.Padding.Bottom = 1 Then sPadd.Bottom = 0
            If Not Me.Padding.Equals(sPadd) Then Me.Padding = sPadd
        End If

    End Sub


    'Border Color.
    Private iBorderColor As Color = Color.Gray
    Public Property BorderColor() As Color
        Set(ByVal value As Color)
            iBorderColor = value
            Me.Invalidate(False)
        End Set
        Get
            Return iBorderColor
        End Get
    End Property

    'Drw Border.
    Private Sub IPanel_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint

        'Draw Border.
        If BorderStyle = BorderStyle.FixedSingle Then
            Using pen As New System.Drawing.Pen(Me.BorderColor)
                Dim rect As New Rectangle(New Point(0, 0), Me.ClientSize)
                ' The rectangle spans the whole client area, so the border sits on the outermost
                ' pixels that the padding keeps free.
                ControlPaint.DrawBorder(e.Graphics, rect, Me.BorderColor, ButtonBorderStyle.Solid)
            End Using
        End If

    End Sub

    'Resize.
    Private Sub IPanel_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Invalidates the whole panel so the border is redrawn at the new size.
        If BorderStyle = BorderStyle.FixedSingle And Me.Visible Then Me.Invalidate(False)
    End Sub


End Class
