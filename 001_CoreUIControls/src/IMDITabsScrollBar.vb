''' <summary>
''' A vertical scroll bar made of panels: a track holding a draggable thumb, with up and down arrow
''' panels docked above and below it. Dragging the thumb, pressing an arrow and the Value setter all
''' move the thumb's Top and then call OnValueChanged. OnValueChanged converts that pixel position
''' back to a value through ValuePerPixel and raises ValueChanged only when the result differs from
''' the last one raised. Changing Maximum or LargeChange, or resizing the control, resizes the thumb
''' in proportion. Value reads back the last raised value, not a separately stored number.
''' </summary>
Public Class IMDITabsScrollBar
    Inherits Panel
    Private WithEvents Track As New Panel
    Private WithEvents Thumb As New IMDITabsScrollBarThumb
    Private WithEvents ButtonScrollUp As New Panel
    Private WithEvents ButtonScrollDown As New Panel
    Private WithEvents AutoScrollTimer As New Timer

    ''' <summary>
    ''' CursorY holds the grab point inside the thumb, recorded at mouse down, so that drag movement
    ''' is measured against it.
    ''' </summary>
    Private cursorX, CursorY As Integer
    Private Dragging As Boolean

    Public Sub New()
        ButtonScrollUp.Height = 14
        ButtonScrollUp.Dock = DockStyle.Top
        ButtonScrollUp.BackColor = Color.Gray
        ButtonScrollUp.BackgroundImage = My.Resources.sroller_top_arrow
        ButtonScrollUp.BackgroundImageLayout = ImageLayout.Center
        Me.Controls.Add(ButtonScrollUp)

        ButtonScrollDown.Height = 14
        ButtonScrollDown.Dock = DockStyle.Bottom
        ButtonScrollDown.BackColor = Color.Gray
        ButtonScrollDown.BackgroundImage = My.Resources.sroller_bottom_arrow
        ButtonScrollDown.BackgroundImageLayout = ImageLayout.Center
        Me.Controls.Add(ButtonScrollDown)

        Track.Dock = DockStyle.Fill
        Track.BackColor = Color.FromArgb(144, 144, 144)
        Me.Controls.Add(Track)
        ' Docking is applied in reverse z-order, so bringing the Fill-docked track to the front
        ' makes it fill only the space left between the two arrow panels.
        Track.BringToFront()

        Thumb.Height = 50
        Thumb.BackColor = Color.DimGray
        Track.Controls.Add(Thumb)
        Me.DoubleBuffered = True
    End Sub

    Private Sub IMDITabsScrollBar_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Disposed
        Track.Dispose()
        Thumb.Dispose()
        ButtonScrollUp.Dispose()
        ButtonScrollDown.Dispose()
        AutoScrollTimer.Dispose()
    End Sub

    Private Sub IMDITabsSrollBar_Layout(ByVal sender As Object, ByVal e As System.Windows.Forms.LayoutEventArgs) Handles MyBase.Layout
        ' Runs on every layout pass, so any width the owner sets is replaced by 15.
        Me.Width = 15
        Me.BorderStyle = BorderStyle.None
        Me.Padding = New Padding(1)
    End Sub

    Private Sub RefreshThumbSize()
        Thumb.Left = 0
        Thumb.Width = Track.Width
        ' The thumb takes the share of the track that LargeChange is of Maximum, e.g. Maximum 100,
        ' LargeChange 10 and a 200 px track give a 20 px thumb; with Maximum 0 it fills the track.
        ' Minimum takes no part in this.
        Dim ThumbPercent = If(Maximum = 0, 100.0, 100 / Maximum * LargeChange)
        Thumb.Height = CInt(Track.Height * (ThumbPercent / 100))
    End Sub

    Private Sub Control_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles _
           Thumb.MouseDown
        Dragging = True
        cursorX = e.X
        CursorY = e.Y
    End Sub

    Private Sub Control_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles _
           Thumb.MouseUp
        Dragging = False
    End Sub

    Public Event ValueChanged(ByVal Value As Integer)

    Private ReadOnly Property ValuePerPixel() As Double
        Get
            ' Value range divided by free travel, e.g. (100 - 10) / (200 - 20) = 0.5 value per
            ' pixel.
            Dim nHeight As Integer = Track.Height - Thumb.Height
            Dim nvalue As Integer = Maximum - LargeChange
            Return nvalue / CDbl(nHeight)
        End Get
    End Property

    Private LastEventValue As Integer = 0
    Private Sub OnValueChanged()
        Dim cur As Integer = 0
        ' Both ends are snapped exactly, so rounding can never miss 0 or Maximum - LargeChange;
        ' between them, a Top of 100 with 0.5 per pixel gives 50.
        If Thumb.Top = 0 Then
            cur = 0
        ElseIf Thumb.Top = Track.Height - Thumb.Height Then
            cur = Maximum - LargeChange
        Else
            cur = CInt(Thumb.Top * ValuePerPixel)
        End If
        ' Repeated mouse moves that land on the same value raise no event.
        If LastEventValue <> cur Then
            LastEventValue = cur
            RaiseEvent ValueChanged(cur)
        End If
    End Sub

    Private Sub Control_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles _
           Thumb.MouseMove
        If Dragging Then
            Dim control = DirectCast(sender, Control)
            ' e.Y is relative to the thumb, so the new Top is the old Top plus the pointer's
            ' offset from the grab point, clamped to 0 through Track.Height - Thumb.Height.
            If control.Top + e.Y - CursorY < 0 Then
                control.Top = 0
            ElseIf control.Top + e.Y - CursorY > Track.Height - Thumb.Height Then
                control.Top = Track.Height - Thumb.Height
            Else
                control.Top = control.Top + e.Y - CursorY
            End If
            OnValueChanged()
        End If
    End Sub

    Public Property Value() As Integer
        Get
            ' Before any change has been raised, this reads 0.
            Return LastEventValue
        End Get
        Set(ByVal ScrollValue As Integer)
            ' Inverse of OnValueChanged, e.g. 30 at 0.5 per pixel gives Top 60; when Maximum
            ' equals LargeChange there is no range, so the thumb stays at the top. The value is
            ' then recomputed from the clamped Top, so it follows whole pixels and stays within
            ' range.
            Dim nTop As Integer = If(Maximum = LargeChange, 0, CInt(ScrollValue / ValuePerPixel))
            If nTop <= 0 Then
                Thumb.Top = 0
            ElseIf nTop >= Track.Height - Thumb.Height Then
                Thumb.Top = Track.Height - Thumb.Height
            Else
                Thumb.Top = nTop
            End If
            OnValueChanged()
        End Set
    End Property

    Private Sub IMDITabsSrollBar_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        Using myPen As New Pen(Color.FromArgb(120, 120, 120))
            e.Graphics.DrawRectangle(myPen, New Rectangle(0, 0, Width - 1, Height - 1))
        End Using

    End Sub

    Private Sub IMDITabsSrollBar_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        RefreshThumbSize()
        ' Passing True also repaints the track, thumb and arrow panels.
        Me.Invalidate(True)
    End Sub

    Private iLargeChange As Integer = 10
    Public Property LargeChange() As Integer
        Get
            Return iLargeChange
        End Get
        Set(ByVal Value As Integer)
            iLargeChange = Value
            ' Only the thumb's size changes, not its Top, so no ValueChanged is raised here.
            RefreshThumbSize()
        End Set
    End Property

    Private iSmallChange As Integer = 3
    Public Property SmallChange() As Integer
        Get
            Return iSmallChange
        End Get
        Set(ByVal Value As Integer)
            iSmallChange = Value
            ' SmallChange does not enter the thumb size calculation.
            RefreshThumbSize()
        End Set
    End Property

    Private iMinimum As Integer = 0
    Public Property Minimum() As Integer
        Get
            Return iMinimum
        End Get
        Set(ByVal Value As Integer)
            iMinimum = Value
            RefreshThumbSize()
        End Set
    End Property

    Private iMaximum As Integer = 100
    Public Property Maximum() As Integer
        Get
            Return iMaximum
        End Get
        Set(ByVal Value As Integer)
            iMaximum = Value
            RefreshThumbSize()
        End Set
    End Property

    Private Sub ButtonScrollUp_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles _
           ButtonScrollUp.MouseDown
        ' Each press steps once; going below 0 is caught by the clamp in the Value setter, which
        ' pins the thumb at the top.
        Value = Value - SmallChange
    End Sub

    Private Sub ButtonScrollDown_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles _
           ButtonScrollDown.MouseDown
        Value = Value + SmallChange
    End Sub

    Private Sub ButtonScrollDown_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles _
           ButtonScrollDown.Scroll
        ' Steps one SmallChange in the direction of the scroll, whatever the size of the change.
        If e.NewValue > e.OldValue Then
            Value = Value + SmallChange
        ElseIf e.NewValue < e.OldValue Then
            Value = Value - SmallChange
        End If
    End Sub

End Class
