' A tab header panel for one IForm. It shows the form's description (or its caption when the
' description is empty) and a close glyph near the right edge. It paints an active, inactive or
' hovered look from image resources, chosen by State and the two hover flags. Pressing the mouse
' in the text area brings the form to front. A click whose press landed in the right 30 pixels
' closes the form. The width follows the measured text plus 35 and is recomputed when the form's
' description changes, after which the grandparent IMDITabsSubControler is re-initialised.
Imports Core.UI.Culture.ForeignKeyHandler
Imports System.ComponentModel

Public Class IMDITabsSubControlerItem
  Inherits Panel

  Public WithEvents Form As IForm

  Public Sub New(ByVal Form As IForm)
    Me.Form = Nothing

    ScrollState = ScrollVisibility.FullVisible

    State = ItemState.inactive

    iIsHoveredBase = False
    iIsHoveredClose = False

    LastMousePos = New Point(0, 0)
    ' Form must be set before the measurement below, because Text reads from it.
    Me.Form = Form

    Try

      Me.SetStyle(ControlStyles.AllPaintingInWmPaint _
                  Or ControlStyles.OptimizedDoubleBuffer, True)

      Me.Height = 32
      Me.MinimumSize = New Size(100, 0)

      Using f As Font = GetFont()
        ' The text width plus 35 leaves room for the 30-pixel close region and the right padding,
        ' and MinimumSize keeps the width at 100 or more.
        Me.Width = TextRenderer.MeasureText(Me.Text, f, Me.Size, GetFlags()).Width + 35
      End Using
      Me.BackColor = Color.Transparent
      Me.Padding = New Padding(0, 0, 4, 0)

      ' The initial look follows whether the form is currently active.
      If Me.Form.isActiveForm Then
        SetActive()
      Else
        SetInactive()
      End If

    Catch ex As Exception
      Throw ex
    End Try

  End Sub

  Public Shadows ReadOnly Property Text As String
    Get
      If Form.TextDescription.Length > 0 Then Return Form.TextDescription Else Return Form.Text
    End Get
  End Property

  Private State As ItemState

  Private ReadOnly Property IsActive As Boolean
    Get
      Select Case State
        Case ItemState.active
          Return True
        Case Else
          Return False
      End Select
    End Get
  End Property

  Public Sub SetActive()
    State = ItemState.active
    iIsHoveredBase = False
    iIsHoveredClose = False
    Me.Invalidate()
  End Sub

  Public Sub SetInactive()
    State = ItemState.inactive
    iIsHoveredBase = False
    iIsHoveredClose = False
    Me.Invalidate()
  End Sub

  Private Enum ItemState
    inactive = 1
    active = 2
  End Enum

  Private iIsHoveredBase As Boolean
  Private ReadOnly Property IsHoveredBase As Boolean
    Get
      Return iIsHoveredBase
    End Get
  End Property

  Private iIsHoveredClose As Boolean
  Private ReadOnly Property IsHoveredClose As Boolean
    Get
      Return iIsHoveredClose
    End Get
  End Property

  ''' <summary>
  ''' Invalidating only on a change of the flag avoids needless repaints.
  ''' </summary>
  Private Sub IMDITabsControlerItem_MouseEnter(sender As Object, e As EventArgs) Handles Me.MouseEnter
    If Not Me.IsHoveredBase Then
      iIsHoveredBase = True
      Me.Invalidate()
    End If
  End Sub

  Private Sub IMDITabsControlerItem_MouseLeave(sender As Object, e As EventArgs) Handles Me.MouseLeave
    ' Hover flags are cleared only for inactive tabs. An active tab paints the same whatever the
    ' flags say.
    If State = ItemState.inactive Then
      If iIsHoveredBase Or Me.IsHoveredClose Then
        iIsHoveredBase = False
        iIsHoveredClose = False
        Me.Invalidate()
      End If
    End If
  End Sub

  Private Sub IMDITabsSubControlerItem_MouseHover(sender As Object, e As EventArgs) Handles Me.MouseHover
    ' MouseHover fires after the pointer rests, so the close-hover flag updates then rather than
    ' on every move. The screen position is converted to client coordinates.
    If RegionCloseButton.Contains(Me.PointToClient(MousePosition)) Then
      If Not IsHoveredClose Then
        iIsHoveredClose = True
        Me.Invalidate()
      End If
    Else
      If Me.IsHoveredClose Then
        iIsHoveredClose = False
        Me.Invalidate()
      End If
    End If
  End Sub

  Private LastMousePos As Point
  Private Sub me_MouseDown(sender As Object, e As MouseEventArgs) Handles Me.MouseDown
    ' Click carries no coordinates, so the press location is kept for me_Click to decide which
    ' region was hit.
    LastMousePos = e.Location
    If RegionBase.Contains(e.Location) Then
      If Form IsNot Nothing Then
        Form.BringToFront()
      End If
    ElseIf RegionCloseButton.Contains(e.Location) Then
    End If
  End Sub

  Private Sub me_Click(sender As Object, e As EventArgs) Handles Me.Click
    If RegionBase.Contains(LastMousePos) Then
    ElseIf RegionCloseButton.Contains(LastMousePos) Then
      ' Only a press inside the close region closes the form. With a width of 130 and padding 4,
      ' that region spans x 100 to 129.
      Form.Close()
    End If
  End Sub

  Private Sub IMDITabsControlerItem_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint
    Select Case State
      Case ItemState.active
        'base
        PaintActive(e)
      Case ItemState.inactive
        ' Either hover flag selects the hover look.
        If Not IsHoveredBase And Not IsHoveredClose Then
          PaintInactive(e)
        Else
          PaintHover(e)
        End If
      Case Else

    End Select
  End Sub

  Private Sub PaintActive(pe As PaintEventArgs)

    Using Lefte = My.Resources.S_zalozka_gray_left
      ' The edge caps are 3 pixels wide. The right cap sits before the right padding, so that
      ' 4-pixel strip stays transparent and separates neighbouring tabs.
      pe.Graphics.DrawImage(Lefte, 0, 0, 3, 33)
    End Using

    Using Righte = My.Resources.S_zalozka_gray_right
      pe.Graphics.DrawImage(Righte, Me.Width - 3 - Me.Padding.Right, 0, 3, 33)
    End Using

    ' The TextureBrush tiles the background image across the span between the two caps.
    Using bg = My.Resources.S_zalozka_gray_background, brush As New TextureBrush(bg)
      pe.Graphics.FillRectangle(brush, New Rectangle(New Point(3, 0), New Size(Me.Width - 6 - Me.Padding.Right, Me.Height)))
    End Using

    PaintText(pe, Color.Black)
    PaintCloseButton(pe, True)

  End Sub

  Private Sub PaintInactive(pe As PaintEventArgs)
    Using Left = My.Resources.S_zalozka_left
      pe.Graphics.DrawImage(Left, 0, 0, 3, 33)
    End Using

    Using Right = My.Resources.S_zalozka_right
      pe.Graphics.DrawImage(Right, Me.Width - 3 - Me.Padding.Right, 0, 3, 33)
    End Using

    Using bg = My.Resources.S_zalozka_background, brush As New TextureBrush(bg)
      pe.Graphics.FillRectangle(brush, New Rectangle(New Point(3, 0), New Size(Me.Width - 6 - Me.Padding.Right, Me.Height)))
    End Using

    Using pen As New Pen(Color.FromArgb(150, 40, 20), 1.0F)
    End Using

    PaintText(pe, Color.White)
    PaintCloseButton(pe, False)
  End Sub

  Private Sub PaintHover(pe As PaintEventArgs)
    Using Left = My.Resources.S_zalozka_hover_left
      pe.Graphics.DrawImage(Left, 0, 0, 3, 33)
    End Using

    Using Right = My.Resources.S_zalozka_hover_right
      pe.Graphics.DrawImage(Right, Me.Width - 3 - Me.Padding.Right, 0, 3, 33)
    End Using

    Using bg = My.Resources.S_zalozka_hover_background, brush As New TextureBrush(bg)
      pe.Graphics.FillRectangle(brush, New Rectangle(New Point(3, 0), New Size(Me.Width - 6 - Me.Padding.Right, Me.Height)))
    End Using

    PaintText(pe, Color.White)
    PaintCloseButton(pe, False)
  End Sub

  Private Sub PaintText(pe As PaintEventArgs, Color As Color)
    pe.Graphics.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
    pe.Graphics.TextRenderingHint = Drawing.Text.TextRenderingHint.ClearTypeGridFit
    pe.Graphics.CompositingQuality = Drawing2D.CompositingQuality.HighQuality

    ' The text box is shifted 10 pixels right of RegionBase but keeps its width, so centred text
    ' sits slightly right of the base area.
    Dim textBounds As New Rectangle(RegionBase.X + 10, RegionBase.Y, RegionBase.Width, RegionBase.Height)

    Using f As Font = GetFont()
      TextRenderer.DrawText(pe.Graphics, Text, f, textBounds, Color, GetFlags())
    End Using
  End Sub

  Public Enum ScrollVisibility
    FullVisible
    PartialVisible
    Invisible
  End Enum

  Public Property ScrollState As ScrollVisibility

  Private Sub PaintCloseButton(pe As PaintEventArgs, Active As Boolean)
    Dim buttonBounds As Rectangle = RegionCloseButton
    ' The glyph is drawn at its own size, 16 pixels from the right edge and 6 from the top. The
    ' image is chosen only by Active, not by the close-hover flag.
    Dim x = Me.Width - 16
    Dim y = 6

    If Active Then
      Using Ico = My.Resources.S_cross_hov
        Dim destRect As New Rectangle(x, y, Ico.Width, Ico.Height)
        pe.Graphics.DrawImage(Ico, destRect)
      End Using
    Else
      Using Ico = My.Resources.S_cross
        Dim destRect As New Rectangle(x, y, Ico.Width, Ico.Height)
        pe.Graphics.DrawImage(Ico, destRect)
      End Using
    End If
  End Sub

  Private Function GetFlags() As TextFormatFlags
    Dim flags As TextFormatFlags
    flags = TextFormatFlags.HorizontalCenter _
            Or TextFormatFlags.VerticalCenter _
            Or TextFormatFlags.WordEllipsis
    Return flags
  End Function

  Private Function GetFont() As Font
    Dim myStyle As FontStyle = FontStyle.Regular
    ' Each call returns a new Font, which callers dispose through Using.
    Dim myFont As New Font("Calibri", 10, myStyle, GraphicsUnit.Point)
    Return myFont
  End Function

  Private Sub IMDITabsSubControlerItem_Disposed(sender As Object, e As EventArgs) Handles Me.Disposed
    ' Clearing the WithEvents field also detaches the TextDescriptionChanged handler.
    Me.Form = Nothing
  End Sub

  Private Sub Form_TextDescriptionChanged() Handles Form.TextDescriptionChanged

    ' The resize runs only once the form is initialised. The cast requires this item to sit two
    ' parent levels below an IMDITabsSubControler.
    If Form.IsInitialized Then

      Using f As Font = GetFont()
        Me.Width = TextRenderer.MeasureText(Me.Text, f, Me.Size, GetFlags()).Width + 35
      End Using

      CType(Me.Parent.Parent, IMDITabsSubControler).Init()

    End If
  End Sub

  Private ReadOnly Property RegionBase As Rectangle
    Get
      ' For a width of 130 and padding 4, the base region is 96 wide. Pixels 96 to 99 then belong
      ' to neither region, so presses there do nothing.
      Dim r As New Rectangle(0, 0, Me.Width - Me.Padding.Right - 30, 32)
      Return r
    End Get
  End Property

  Private ReadOnly Property RegionCloseButton As Rectangle
    Get
      Dim r As New Rectangle(Me.Width - 30, 0, 30, 32)
      Return r
    End Get
  End Property
End Class
