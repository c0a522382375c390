' Owner-drawn buttons for the caption bar. Each button keeps private hover and pressed flags that
' its mouse handlers set before calling Invalidate, so only the Paint handler decides what is
' drawn. CaptionButton picks one of three images. SelectorButton, LanguageButton and
' UserSelectorButton draw a dark state background, an optional blinking yellow highlight,
' separator pipes and centred text. These three open an IToolbar popup below themselves on
' MouseDown and stay drawn pressed until the toolbar raises AfterToolCloseup. Setting
' IsHighlighted starts a background thread that alternates iHighliteLevel and asks for repaints
' through InvalidateFromBlink.
Imports Core.UI.Culture

Partial Public Class IMDIFormCaption
  ''' <summary>
  ''' Image-only button. All three image properties must be assigned before the first paint, because
  ''' Paint passes whichever one the state selects straight to DrawImage, and DrawImage rejects
  ''' Nothing.
  ''' </summary>
  Public Class CaptionButton : Inherits Control
    Public Property Image As Image
    Public Property ImageHover As Image
    Public Property ImagePressed As Image
    ''' <summary>
    ''' Set between MouseDown and MouseUp. Paint reads it together with IsHovered to choose the
    ''' image.
    ''' </summary>
    Private Property IsPressed As Boolean = False
    Private Property IsHovered As Boolean = False

    Public Sub New()
      ' Support for a transparent back colour lets the caption's background show through the clear
      ' parts of the images. Double buffering with all painting in WM_PAINT avoids a separate
      ' background erase pass.
      SetStyle(ControlStyles.SupportsTransparentBackColor Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint, True)
      Me.BackColor = Color.Transparent
      ' RGCaption in the caption subtracts this width for each visible button of this kind.
      Width = 32
      Image = Nothing
      ImageHover = Nothing
      ImagePressed = Nothing
    End Sub

    ''' <summary>
    ''' Press and release only flip IsPressed and repaint. The Click event the caption handles comes
    ''' from the base Control.
    ''' </summary>
    Private Sub CaptionButton_MouseDown(sender As Object, e As MouseEventArgs) Handles Me.MouseDown
      IsPressed = True
      Call Invalidate()
    End Sub
    Private Sub CaptionButton_MouseUp(sender As Object, e As MouseEventArgs) Handles Me.MouseUp
      IsPressed = False
      Call Invalidate()
    End Sub
    ''' <summary>
    ''' Enter and leave drive the hover image. Leaving while pressed keeps IsPressed set, so the
    ''' button still draws ImagePressed.
    ''' </summary>
    Private Sub CaptionButton_MouseEnter(sender As Object, e As EventArgs) Handles Me.MouseEnter
      IsHovered = True
      Call Invalidate()
    End Sub
    Private Sub CaptionButton_MouseLeave(sender As Object, e As EventArgs) Handles Me.MouseLeave
      IsHovered = False
      Call Invalidate()
    End Sub

    ''' <summary>
    ''' Image by state: neither flag set draws Image, hover alone draws ImageHover, and pressed
    ''' draws ImagePressed whether hovered or not. Each image is scaled into a 34 by 32 box at the
    ''' origin.
    ''' </summary>
    Private Sub CaptionButton_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint
      If IsHovered = False Then
        If IsPressed = False Then
          e.Graphics.DrawImage(Image, 0, 0, 34, 32)
        Else
          e.Graphics.DrawImage(ImagePressed, 0, 0, 34, 32)
        End If
      Else
        If IsPressed = False Then
          e.Graphics.DrawImage(ImageHover, 0, 0, 34, 32)
        Else
          e.Graphics.DrawImage(ImagePressed, 0, 0, 34, 32)
        End If
      End If
      ' A one-pixel strip of the separator bitmap, stretched to the full height, marks the left
      ' edge of every caption button.
      Using img As Bitmap = My.Resources.top_iko_separator
        e.Graphics.DrawImage(img, 0, 0, 1, Height)
      End Using
    End Sub

    Public Enum ButtonState
      base = 1
      hover = 2
      pressed = 3
    End Enum
  End Class
  ''' <summary>
  ''' Text button with an optional drop-down arrow. With AutoSize it sizes itself to its text, and
  ''' after SetMenu a press opens the given popup menu.
  ''' </summary>
  Public Class SelectorButton : Inherits Control
    Public Property ArrowVisible As Boolean = True
    Public Overrides Property Text As String
      Get
        Return MyBase.Text
      End Get
      Set(value As String)
        ' Storing the text first matters, because RefreshSize measures the new Text to set the
        ' width and then repaints.
        MyBase.Text = value
        RefreshSize()
      End Set
    End Property
    Private iTextCompressed As String = ""
    Public Property TextCompressed As String
      Get
        Return iTextCompressed
      End Get
      Set(val As String)
        iTextCompressed = val
        Invalidate()
      End Set
    End Property
    ''' <summary>
    ''' Declared WithEvents so that AfterToolCloseup from whatever toolbar SetMenu assigns reaches
    ''' iMainToolbar_AfterToolCloseup. Reassigning the field moves the handler to the new toolbar.
    ''' </summary>
    Private WithEvents iTools As IToolbar = Nothing
    Private iToolsKey As String = ""
    ''' <summary>
    ''' MouseDown opens a menu only when a toolbar and a non-empty key are both set. If either is
    ''' missing, the button acts as a plain push button.
    ''' </summary>
    Public Sub SetMenu(t As IToolbar, Key As String)
      iTools = t
      iToolsKey = Key
    End Sub
    Public Property SplitPipeLeft As Boolean = True
    Public Property SplitPipeRight As Boolean = True
    ''' <summary>
    ''' Read only by RefreshSize. When False, the width the owner sets is kept.
    ''' </summary>
    Public Property AutoSize As Boolean = True
    Private Property IsPressed As Boolean = False
    Private Property IsHovered As Boolean = False
    Private iIsHighlighted As Boolean = False
    ''' <summary>
    ''' Starts at 1, so the first blink pass switches it to 0. Level 0 paints the yellow_but_*1
    ''' bitmaps and level 1 the yellow_but_*2 bitmaps. A new highlight therefore shows the first set
    ''' for 300 ms, then the second for 800 ms, and repeats.
    ''' </summary>
    Private iHighliteLevel As Integer = 1
    Public Property IsHighlighted As Boolean
      Get
        Return iIsHighlighted
      End Get
      Set(value As Boolean)
        ' Every assignment, including True to True and any False, replaces the blink thread: the
        ' old one is aborted and a fresh HLBlink is started. With False, the new thread skips its
        ' loop and only requests one last repaint, which removes the highlight.
        iIsHighlighted = value
        Invalidate()
        If HLThread Is Nothing Then
          HLThread = New Threading.Thread(AddressOf HLBlink)
          HLThread.Start()
        Else
          HLThread.Abort()
          HLThread = New Threading.Thread(AddressOf HLBlink)
          HLThread.Start()
        End If
      End Set
    End Property
    ''' <summary>
    ''' The blink thread currently running for this button, if any. It is aborted when the button is
    ''' disposed.
    ''' </summary>
    Private HLThread As Threading.Thread
    ''' <summary>
    ''' Runs off the UI thread and reaches the control only through InvalidateFromBlink. The loop
    ''' re-reads iIsHighlighted on every pass, and MemoryBarrier makes a False written on the UI
    ''' thread visible at the next check.
    ''' </summary>
    Private Sub HLBlink()
      While iIsHighlighted
        If iHighliteLevel = 0 Then
          iHighliteLevel = 1
          InvalidateFromBlink(Me)
          Threading.Thread.Sleep(800)
        Else
          iHighliteLevel = 0
          InvalidateFromBlink(Me)
          Threading.Thread.Sleep(300)
        End If
        Threading.Thread.MemoryBarrier()
      End While
      ' One more repaint after the flag drops, so the last blink frame does not stay on screen.
      InvalidateFromBlink(Me)
    End Sub
    Public Sub New()
      SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint, True)
    End Sub
    Private Sub SelectorButton_Disposed(sender As Object, e As EventArgs) Handles Me.Disposed
      ' Ends the blink thread together with the control.
      If HLThread IsNot Nothing Then HLThread.Abort()
    End Sub

    Private Sub CaptionButton_MouseDown(sender As Object, e As MouseEventArgs) Handles Me.MouseDown
      ' When a menu opens, IsPressed is cleared by AfterToolCloseup, not by MouseUp, so the button
      ' stays drawn pressed while its menu is open.
      IsPressed = True
      Call Invalidate()
      ' Point (0, Height) is the button's bottom-left corner. Converted to screen coordinates it
      ' places the popup directly under the button: a button whose client origin is at screen
      ' (400, 0) with Height 32 opens the menu at (400, 32).
      Dim p As New Point(0, Height)
      If (iTools IsNot Nothing) AndAlso iToolsKey.Length > 0 Then
        iTools.ShowPopup(iToolsKey, PointToScreen(p))
      End If
    End Sub
    Private Sub CaptionButton_MouseUp(sender As Object, e As MouseEventArgs) Handles Me.MouseUp
      ' With no menu wired, the pressed look ends here, as it does for a plain button.
      If iTools Is Nothing OrElse iToolsKey.Length = 0 Then IsPressed = False
      Call Invalidate()
    End Sub
    Private Sub CaptionButton_MouseEnter(sender As Object, e As EventArgs) Handles Me.MouseEnter
      IsHovered = True
      Call Invalidate()
    End Sub
    Private Sub CaptionButton_MouseLeave(sender As Object, e As EventArgs) Handles Me.MouseLeave
      IsHovered = False
      Call Invalidate()
    End Sub
    ''' <summary>
    ''' Width is the measured text width in the 9 pt menu font plus left and right padding plus 16.
    ''' For example, text measuring 80 px with padding 10/10 gives 116. Setting Width raises Resize,
    ''' which calls back here; the second pass computes the same width, and an unchanged width
    ''' raises no further Resize.
    ''' </summary>
    Private Sub RefreshSize()
      If AutoSize Then
        Using mFont As Font = GetMenuFont()
          Width = TextRenderer.MeasureText(Text, mFont).Width + Padding.Left + Padding.Right + 16
        End Using
      End If
      Call Invalidate()
    End Sub
    ''' <summary>
    ''' Background by state: idle keeps the parent colour and white text, pressed (hovered or not)
    ''' fills with grey 30, and hover alone fills with grey 60. Both non-idle states use Gainsboro
    ''' text. The fill covers only e.ClipRectangle, the area being repainted.
    ''' </summary>
    Private Sub CaptionButton_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint
      Dim tc As Color = Color.White
      Dim b1 As Color = Color.FromArgb(60, 60, 60)
      Dim b2 As Color = Color.FromArgb(30, 30, 30)
      If IsHovered = False Then
        If IsPressed Then
          Using br As New SolidBrush(b2)
            e.Graphics.FillRectangle(br, e.ClipRectangle)
          End Using
          tc = Color.Gainsboro
        End If
      Else
        If IsPressed = False Then
          Using br As New SolidBrush(b1)
            e.Graphics.FillRectangle(br, e.ClipRectangle)
          End Using
          tc = Color.Gainsboro
        Else
          Using br As New SolidBrush(b2)
            e.Graphics.FillRectangle(br, e.ClipRectangle)
          End Using
          tc = Color.Gainsboro
        End If
      End If

      ' Highlight pill inset 6 px from the sides and 5 px from the top, made of a left cap, a
      ' tiled middle and a right cap, with black text over it. For Width 116: left cap at x 6,
      ' middle from x 17 with width 116 - 12 - 22 = 82 (to x 99), right cap at x 99.
      If IsHighlighted Then
        Dim CapHeight As Integer = 5
        Dim CapLeft As Integer = 6
        ' Only an idle button blinks. While hovered or pressed, the first bitmap set is drawn
        ' steadily whatever iHighliteLevel holds.
        If Me.IsHovered = False And Me.IsPressed = False Then
          If iHighliteLevel = 0 Then
            Using imgLI As Bitmap = My.Resources.yellow_but_left1
              e.Graphics.DrawImageUnscaled(imgLI, CapLeft, CapHeight, 11, 21)
            End Using
            Using imgRI As Bitmap = My.Resources.yellow_but_right1
              e.Graphics.DrawImageUnscaled(imgRI, Width - CapLeft - 11, CapHeight, 11, 21)
            End Using
            Dim tRect As New Rectangle(CapLeft + 11, CapHeight, Width - CapLeft * 2 - 22, 21)
            Using imgM As Bitmap = My.Resources.yellow_but_middle1
              ' TileFlipXY repeats the middle bitmap, mirrored, across the rectangle, so the strip
              ' fills any button width.
              Using useBrush As New System.Drawing.TextureBrush(imgM, Drawing2D.WrapMode.TileFlipXY)
                e.Graphics.FillRectangle(useBrush, tRect)
              End Using
            End Using
            tc = Color.Black
          ElseIf iHighliteLevel = 1 Then
            Using imgLI As Bitmap = My.Resources.yellow_but_left2
              e.Graphics.DrawImageUnscaled(imgLI, CapLeft, CapHeight, 11, 21)
            End Using
            Using imgRI As Bitmap = My.Resources.yellow_but_right2
              e.Graphics.DrawImageUnscaled(imgRI, Width - CapLeft - 11, CapHeight, 11, 21)
            End Using
            Dim tRect As New Rectangle(CapLeft + 11, CapHeight, Width - CapLeft * 2 - 22, 21)
            Using imgM As Bitmap = My.Resources.yellow_but_middle2
              Using useBrush As New System.Drawing.TextureBrush(imgM, Drawing2D.WrapMode.TileFlipXY)
                e.Graphics.FillRectangle(useBrush, tRect)
              End Using
            End Using
            tc = Color.Black
          End If
        Else
          Using imgLI As Bitmap = My.Resources.yellow_but_left1
            e.Graphics.DrawImageUnscaled(imgLI, CapLeft, CapHeight, 11, 21)
          End Using
          Using imgRI As Bitmap = My.Resources.yellow_but_right1
            e.Graphics.DrawImageUnscaled(imgRI, Width - CapLeft - 11, CapHeight, 11, 21)
          End Using
          Dim tRect As New Rectangle(CapLeft + 11, CapHeight, Width - CapLeft * 2 - 22, 21)
          Using imgM As Bitmap = My.Resources.yellow_but_middle1
            Using useBrush As New System.Drawing.TextureBrush(imgM, Drawing2D.WrapMode.TileFlipXY)
              e.Graphics.FillRectangle(useBrush, tRect)
            End Using
          End Using
          tc = Color.Black
        End If
      End If
      ' Pipes use the same one-pixel separator stretched to Height, at x 0 and x Width - 1. The
      ' caption chooses which sides show them.
      If SplitPipeLeft Then
        Using img As Bitmap = My.Resources.top_iko_separator
          e.Graphics.DrawImage(img, 0, 0, 1, Height)
        End Using
      End If
      If SplitPipeRight Then
        Using img As Bitmap = My.Resources.top_iko_separator
          e.Graphics.DrawImage(img, Width - 1, 0, 1, Height)
        End Using
      End If
      If ArrowVisible Then
        ' Arrow drawn unscaled, 18 px from the right edge and 13 px down.
        Using img As Bitmap = My.Resources.menu_rozbalit
          e.Graphics.DrawImageUnscaled(img, Width - 18, 13)
        End Using
      End If

      ' The text box runs from Padding.Left and stops 8 px short of the right padding when the
      ' arrow shows, leaving room for it. For Width 116, padding 10/10 and arrow on: x 10, width
      ' 116 - 10 - 8 - 10 = 88.
      Dim mRect As New Rectangle(Padding.Left, 0, (Width - Padding.Left) - IIf(ArrowVisible, 8, 0) - Padding.Right, Height)
      e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
      e.Graphics.TextRenderingHint = Drawing.Text.TextRenderingHint.SingleBitPerPixel
      e.Graphics.CompositingQuality = Drawing2D.CompositingQuality.HighQuality
      Using mFont As Font = GetMenuFont()
        TextRenderer.DrawText(e.Graphics, Text, mFont, mRect, tc, GetMenuFlags)
      End Using
    End Sub

    ''' <summary>
    ''' Returns a new Font on every call. Callers own it and dispose it through Using, as
    ''' RefreshSize and Paint do.
    ''' </summary>
    Private Function GetMenuFont() As Font
      Dim Style As FontStyle = FontStyle.Regular
      Dim fnt As New Font("Calibri", 9, Style, GraphicsUnit.Point)
      Return fnt
    End Function
    ''' <summary>
    ''' Centred both ways, with WordEllipsis cutting text that does not fit and adding an ellipsis.
    ''' </summary>
    Private Function GetMenuFlags() As TextFormatFlags
      Dim sFlags As TextFormatFlags = TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter _
                                      Or TextFormatFlags.WordEllipsis
      Return sFlags
    End Function
    ''' <summary>
    ''' Keeps Width tied to the text when docking or the owner changes the size. With AutoSize False
    ''' it only repaints.
    ''' </summary>
    Private Sub SelectorButton_Resize(sender As Object, e As EventArgs) Handles Me.Resize
      RefreshSize()
    End Sub

    ''' <summary>
    ''' The popup has closed, so the pressed look kept since MouseDown ends here.
    ''' </summary>
    Private Sub iMainToolbar_AfterToolCloseup(sender As Object, e As Infragistics.Win.UltraWinToolbars.ToolDropdownEventArgs) Handles iTools.AfterToolCloseup
      IsPressed = False
      Call Invalidate()
    End Sub
    Public Enum ButtonState
      base = 1
      hover = 2
      pressed = 3
    End Enum
  End Class
  ''' <summary>
  ''' Works like SelectorButton, but draws a language icon before the text and starts at a fixed
  ''' width of 70 px. Its width is never derived from the text, so the owner sets it.
  ''' </summary>
  Public Class LanguageButton : Inherits Control
    Public Overrides Property Text As String
      Get
        Return MyBase.Text
      End Get
      Set(value As String)
        MyBase.Text = value
        ' A text change only repaints; the width stays as set.
        Invalidate()
      End Set
    End Property
    Private WithEvents iTools As IToolbar = Nothing
    Private iToolsKey As String = ""
    Public Sub SetMenu(t As IToolbar, Key As String)
      iTools = t
      iToolsKey = Key
    End Sub
    Public Property SplitPipeLeft As Boolean = True
    Public Property SplitPipeRight As Boolean = True
    Public Property AutoSize As Boolean = True
    Private Property IsPressed As Boolean = False
    Private Property IsHovered As Boolean = False
    Private iIsHighlighted As Boolean = False
    Private iHighliteLevel As Integer = 1
    Public Property IsHighlighted As Boolean
      Get
        Return iIsHighlighted
      End Get
      Set(value As Boolean)
        iIsHighlighted = value
        Invalidate()
        If HLThread Is Nothing Then
          HLThread = New Threading.Thread(AddressOf HLBlink)
          HLThread.Start()
        Else
          HLThread.Abort()
          HLThread = New Threading.Thread(AddressOf HLBlink)
          HLThread.Start()
        End If
      End Set
    End Property
    Private HLThread As Threading.Thread
    Private Sub HLBlink()
      While iIsHighlighted
        If iHighliteLevel = 0 Then
          iHighliteLevel = 1
          InvalidateFromBlink(Me)
          Threading.Thread.Sleep(800)
        Else
          iHighliteLevel = 0
          InvalidateFromBlink(Me)
          Threading.Thread.Sleep(300)
        End If
        Threading.Thread.MemoryBarrier()
      End While
      InvalidateFromBlink(Me)
    End Sub
    Public Sub New()
      SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint, True)
      Width = 70
    End Sub
    Private Sub SelectorButton_Disposed(sender As Object, e As EventArgs) Handles Me.Disposed
      If HLThread IsNot Nothing Then HLThread.Abort()
    End Sub

    ''' <summary>
    ''' Opens the popup without checking iTools or iToolsKey, so SetMenu must be called before the
    ''' first press.
    ''' </summary>
    Private Sub CaptionButton_MouseDown(sender As Object, e As MouseEventArgs) Handles Me.MouseDown
      IsPressed = True
      Call Invalidate()
      Dim p As New Point(0, Height)
      iTools.ShowPopup(iToolsKey, PointToScreen(p))
    End Sub
    ''' <summary>
    ''' IsPressed stays set here. Only AfterToolCloseup clears it, once the menu closes.
    ''' </summary>
    Private Sub CaptionButton_MouseUp(sender As Object, e As MouseEventArgs) Handles Me.MouseUp
      Call Invalidate()
    End Sub
    Private Sub CaptionButton_MouseEnter(sender As Object, e As EventArgs) Handles Me.MouseEnter
      IsHovered = True
      Call Invalidate()
    End Sub
    Private Sub CaptionButton_MouseLeave(sender As Object, e As EventArgs) Handles Me.MouseLeave
      IsHovered = False
      Call Invalidate()
    End Sub


    ''' <summary>
    ''' Background and highlight follow the same state rules as in SelectorButton.
    ''' </summary>
    Private Sub CaptionButton_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint
      Dim tc As Color = Color.White
      Dim b1 As Color = Color.FromArgb(60, 60, 60)
      Dim b2 As Color = Color.FromArgb(30, 30, 30)
      If IsHovered = False Then
        If IsPressed Then
          Using br As New SolidBrush(b2)
            e.Graphics.FillRectangle(br, e.ClipRectangle)
          End Using
          tc = Color.Gainsboro
        End If
      Else
        If IsPressed = False Then
          Using br As New SolidBrush(b1)
            e.Graphics.FillRectangle(br, e.ClipRectangle)
          End Using
          tc = Color.White
        Else
          Using br As New SolidBrush(b2)
            e.Graphics.FillRectangle(br, e.ClipRectangle)
          End Using
          tc = Color.Gainsboro
        End If
      End If

      If IsHighlighted Then
        Dim CapHeight As Integer = 5
        Dim CapLeft As Integer = 6
        If Me.IsHovered = False And Me.IsPressed = False Then
          If iHighliteLevel = 0 Then
            Using imgLI As Bitmap = My.Resources.yellow_but_left1
              e.Graphics.DrawImageUnscaled(imgLI, CapLeft, CapHeight, 11, 21)
            End Using
            Using imgRI As Bitmap = My.Resources.yellow_but_right1
              e.Graphics.DrawImageUnscaled(imgRI, Width - CapLeft - 11, CapHeight, 11, 21)
            End Using
            Dim tRect As New Rectangle(CapLeft + 11, CapHeight, Width - CapLeft * 2 - 22, 21)
            Using imgM As Bitmap = My.Resources.yellow_but_middle1
              Using useBrush As New System.Drawing.TextureBrush(imgM, Drawing2D.WrapMode.TileFlipXY)
                e.Graphics.FillRectangle(useBrush, tRect)
              End Using
            End Using
            tc = Color.Black
          ElseIf iHighliteLevel = 1 Then
            Using imgLI As Bitmap = My.Resources.yellow_but_left2
              e.Graphics.DrawImageUnscaled(imgLI, CapLeft, CapHeight, 11, 21)
            End Using
            Using imgRI As Bitmap = My.Resources.yellow_but_right2
              e.Graphics.DrawImageUnscaled(imgRI, Width - CapLeft - 11, CapHeight, 11, 21)
            End Using
            Dim tRect As New Rectangle(CapLeft + 11, CapHeight, Width - CapLeft * 2 - 22, 21)
            Using imgM As Bitmap = My.Resources.yellow_but_middle2
              Using useBrush As New System.Drawing.TextureBrush(imgM, Drawing2D.WrapMode.TileFlipXY)
                e.Graphics.FillRectangle(useBrush, tRect)
              End Using
            End Using
            tc = Color.Black
          End If
        Else
          Using imgLI As Bitmap = My.Resources.yellow_but_left1
            e.Graphics.DrawImageUnscaled(imgLI, CapLeft, CapHeight, 11, 21)
          End Using
          Using imgRI As Bitmap = My.Resources.yellow_but_right1
            e.Graphics.DrawImageUnscaled(imgRI, Width - CapLeft - 11, CapHeight, 11, 21)
          End Using
          Dim tRect As New Rectangle(CapLeft + 11, CapHeight, Width - CapLeft * 2 - 22, 21)
          Using imgM As Bitmap = My.Resources.yellow_but_middle1
            Using useBrush As New System.Drawing.TextureBrush(imgM, Drawing2D.WrapMode.TileFlipXY)
              e.Graphics.FillRectangle(useBrush, tRect)
            End Using
          End Using
          tc = Color.Black
        End If
      End If
      If SplitPipeLeft Then
        Using img As Bitmap = My.Resources.top_iko_separator
          e.Graphics.DrawImage(img, 0, 0, 1, Height)
        End Using
      End If
      If SplitPipeRight Then
        Using img As Bitmap = My.Resources.top_iko_separator
          e.Graphics.DrawImage(img, Width - 1, 0, 1, Height)
        End Using
      End If

      ' Language icon drawn unscaled 4 px right of the left padding and 8 px down. With the
      ' caption's padding of 2 it sits at x 6.
      Using img As Bitmap = My.Resources.language_selector
        e.Graphics.DrawImageUnscaled(img, New Point(Padding.Left + 4, 8))
      End Using

      ' The text box starts 36 px past the padding to clear the icon. With the caption's width of
      ' 78 and padding 2/2 this gives x 38 and width 78 - 35 - 2 - 2 = 39.
      Dim mRect As New Rectangle(Padding.Left + 36, 0, Width - 35 - Padding.Left - Padding.Right, Height)
      e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
      e.Graphics.TextRenderingHint = Drawing.Text.TextRenderingHint.ClearTypeGridFit
      e.Graphics.CompositingQuality = Drawing2D.CompositingQuality.HighQuality
      Using mFont As Font = GetMenuFont()
        ' The label is drawn in this fixed grey-blue in every state.
        TextRenderer.DrawText(e.Graphics, Text, mFont, mRect, Color.FromArgb(131, 149, 159), GetMenuFlags)
      End Using
    End Sub

    ''' <summary>
    ''' 11 pt, larger than the selectors' 9 pt. Returned fresh on each call and disposed by the
    ''' caller.
    ''' </summary>
    Private Function GetMenuFont() As Font
      Dim Style As FontStyle = FontStyle.Regular
      Dim fnt As New Font("Calibri", 11, Style, GraphicsUnit.Point)
      Return fnt
    End Function
    Private Function GetMenuFlags() As TextFormatFlags
      Dim sFlags As TextFormatFlags = TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter _
                                      Or TextFormatFlags.WordEllipsis
      Return sFlags
    End Function

    Private Sub iMainToolbar_AfterToolCloseup(sender As Object, e As Infragistics.Win.UltraWinToolbars.ToolDropdownEventArgs) Handles iTools.AfterToolCloseup
      IsPressed = False
      Call Invalidate()
    End Sub
    Public Enum ButtonState
      base = 1
      hover = 2
      pressed = 3
    End Enum
  End Class
  ''' <summary>
  ''' Button for the user name with a second, underlined label (LogOffText) to its right. Both
  ''' labels count toward the AutoSize width, and the popup comes from MainToolbar using MenuKey.
  ''' </summary>
  Public Class UserSelectorButton : Inherits Control
    Public Overrides Property Text As String
      Get
        Return MyBase.Text
      End Get
      Set(value As String)
        MyBase.Text = value
        RefreshSize()
      End Set
    End Property
    ''' <summary>
    ''' The initial value is computed once, by TSaver.TranslateObject, when the button is
    ''' constructed.
    ''' </summary>
    Private iLogOffText As String = TSaver.TranslateObject("Odhlásit")
    Public Property LogOffText As String
      Get
        Return iLogOffText
      End Get
      Set(value As String)
        ' An empty label removes the link width from the AutoSize result in RefreshSize.
        iLogOffText = value
        RefreshSize()
      End Set
    End Property

    Public Property MenuKey As String = ""
    ''' <summary>
    ''' WithEvents field behind MainToolbar, so AfterToolCloseup from the assigned toolbar clears
    ''' the pressed state.
    ''' </summary>
    Private WithEvents iMainToolbar As IToolbar = Nothing
    Public Property MainToolbar As IToolbar
      Get
        Return iMainToolbar
      End Get
      Set(value As IToolbar)
        iMainToolbar = value
      End Set
    End Property
    Public Property SplitPipeLeft As Boolean = True
    Public Property SplitPipeRight As Boolean = True
    Public Property AutoSize As Boolean = True
    Private Property IsPressed As Boolean = False
    Private Property IsHovered As Boolean = False
    Private iIsHighlighted As Boolean = False
    Private iHighliteLevel As Integer = 1
    Public Property IsHighlighted As Boolean
      Get
        Return iIsHighlighted
      End Get
      Set(value As Boolean)
        iIsHighlighted = value
        Invalidate()
        If HLThread Is Nothing Then
          HLThread = New Threading.Thread(AddressOf HLBlink)
          HLThread.Start()
        Else
          HLThread.Abort()
          HLThread = New Threading.Thread(AddressOf HLBlink)
          HLThread.Start()
        End If
      End Set
    End Property
    Private HLThread As Threading.Thread
    Private Sub HLBlink()
      While iIsHighlighted
        If iHighliteLevel = 0 Then
          iHighliteLevel = 1
          InvalidateFromBlink(Me)
          Threading.Thread.Sleep(800)
        Else
          iHighliteLevel = 0
          InvalidateFromBlink(Me)
          Threading.Thread.Sleep(300)
        End If
        Threading.Thread.MemoryBarrier()
      End While
      InvalidateFromBlink(Me)
    End Sub
    Public Sub New()
      SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer, True)
    End Sub
    Private Sub SelectorButton_Disposed(sender As Object, e As EventArgs) Handles Me.Disposed
      If HLThread IsNot Nothing Then HLThread.Abort()
    End Sub

    Private Sub CaptionButton_MouseDown(sender As Object, e As MouseEventArgs) Handles Me.MouseDown
      IsPressed = True
      Call Invalidate()
      Dim p As New Point(0, Height)
      ' MainToolbar and MenuKey are used here without checks, so both must be set before the first
      ' press.
      MainToolbar.ShowPopup(MenuKey, PointToScreen(p))
    End Sub
    Private Sub CaptionButton_MouseUp(sender As Object, e As MouseEventArgs) Handles Me.MouseUp
      Call Invalidate()
    End Sub
    Private Sub CaptionButton_MouseEnter(sender As Object, e As EventArgs) Handles Me.MouseEnter
      IsHovered = True
      Call Invalidate()
    End Sub
    Private Sub CaptionButton_MouseLeave(sender As Object, e As EventArgs) Handles Me.MouseLeave
      IsHovered = False
      Call Invalidate()
    End Sub
    ''' <summary>
    ''' Width of the name in the 9 pt font plus a 20 px margin.
    ''' </summary>
    Private ReadOnly Property TextSize As Integer
      Get
        Using mFont As Font = GetMenuFont()
          Return TextRenderer.MeasureText(Text, mFont).Width + 20
        End Using
      End Get
    End Property
    ''' <summary>
    ''' Width of LogOffText in the 8 pt underlined font, with no margin. Paint adds 10 px where it
    ''' lays out the link box.
    ''' </summary>
    Private ReadOnly Property ButtonSize As Integer
      Get
        Using mFont As Font = GetButtonFont()
          Return TextRenderer.MeasureText(LogOffText, mFont).Width
        End Using
      End Get
    End Property
    ''' <summary>
    ''' Width is TextSize plus ButtonSize when LogOffText is non-empty, otherwise TextSize alone;
    ''' padding is not added. For example, a 90 px name and a 40 px label give 110 + 40 = 150.
    ''' Resize calls back here, and the cycle settles once the width no longer changes.
    ''' </summary>
    Private Sub RefreshSize()
      If AutoSize Then
        Dim tw As Integer = TextSize
        If LogOffText.Length > 0 Then tw += ButtonSize
        Width = tw
      End If
      Call Invalidate()
    End Sub

    ''' <summary>
    ''' Background and highlight follow the same state rules as in SelectorButton.
    ''' </summary>
    Private Sub CaptionButton_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint
      Dim tc As Color = Color.White
      Dim b1 As Color = Color.FromArgb(60, 60, 60)
      Dim b2 As Color = Color.FromArgb(30, 30, 30)
      If IsHovered = False Then
        If IsPressed Then
          Using br As New SolidBrush(b2)
            e.Graphics.FillRectangle(br, e.ClipRectangle)
          End Using
          tc = Color.Gainsboro
        End If
      Else
        If IsPressed = False Then
          Using br As New SolidBrush(b1)
            e.Graphics.FillRectangle(br, e.ClipRectangle)
          End Using
          tc = Color.Gainsboro
        Else
          Using br As New SolidBrush(b2)
            e.Graphics.FillRectangle(br, e.ClipRectangle)
          End Using
          tc = Color.Gainsboro
        End If
      End If
      If IsHighlighted Then
        Dim CapHeight As Integer = 5
        Dim CapLeft As Integer = 6
        If Me.IsHovered = False And Me.IsPressed = False Then
          If iHighliteLevel = 0 Then
            Using imgLI As Bitmap = My.Resources.yellow_but_left1
              e.Graphics.DrawImageUnscaled(imgLI, CapLeft, CapHeight, 11, 21)
            End Using
            Using imgRI As Bitmap = My.Resources.yellow_but_right1
              e.Graphics.DrawImageUnscaled(imgRI, Width - CapLeft - 11, CapHeight, 11, 21)
            End Using
            Dim tRect As New Rectangle(CapLeft + 11, CapHeight, Width - CapLeft * 2 - 22, 21)
            Using imgM As Bitmap = My.Resources.yellow_but_middle1
              Using useBrush As New System.Drawing.TextureBrush(imgM, Drawing2D.WrapMode.TileFlipXY)
                e.Graphics.FillRectangle(useBrush, tRect)
              End Using
            End Using
            tc = Color.Black
          ElseIf iHighliteLevel = 1 Then
            Using imgLI As Bitmap = My.Resources.yellow_but_left2
              e.Graphics.DrawImageUnscaled(imgLI, CapLeft, CapHeight, 11, 21)
            End Using
            Using imgRI As Bitmap = My.Resources.yellow_but_right2
              e.Graphics.DrawImageUnscaled(imgRI, Width - CapLeft - 11, CapHeight, 11, 21)
            End Using
            Dim tRect As New Rectangle(CapLeft + 11, CapHeight, Width - CapLeft * 2 - 22, 21)
            Using imgM As Bitmap = My.Resources.yellow_but_middle2
              Using useBrush As New System.Drawing.TextureBrush(imgM, Drawing2D.WrapMode.TileFlipXY)
                e.Graphics.FillRectangle(useBrush, tRect)
              End Using
            End Using
            tc = Color.Black
          End If
        Else
          Using imgLI As Bitmap = My.Resources.yellow_but_left1
            e.Graphics.DrawImageUnscaled(imgLI, CapLeft, CapHeight, 11, 21)
          End Using
          Using imgRI As Bitmap = My.Resources.yellow_but_right1
            e.Graphics.DrawImageUnscaled(imgRI, Width - CapLeft - 11, CapHeight, 11, 21)
          End Using
          Dim tRect As New Rectangle(CapLeft + 11, CapHeight, Width - CapLeft * 2 - 22, 21)
          Using imgM As Bitmap = My.Resources.yellow_but_middle1
            Using useBrush As New System.Drawing.TextureBrush(imgM, Drawing2D.WrapMode.TileFlipXY)
              e.Graphics.FillRectangle(useBrush, tRect)
            End Using
          End Using
          tc = Color.Black
        End If
      End If
      If SplitPipeLeft Then
        Using img As Bitmap = My.Resources.top_iko_separator
          e.Graphics.DrawImage(img, 0, 0, 1, Height)
        End Using
      End If
      If SplitPipeRight Then
        Using img As Bitmap = My.Resources.top_iko_separator
          e.Graphics.DrawImage(img, Width - 1, 0, 1, Height)
        End Using
      End If

      ' Status icon at a fixed x of 100, whatever the width and text.
      Using img As Bitmap = My.Resources.stat_online
        e.Graphics.DrawImageUnscaled(img, 100, 8)
      End Using

      e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
      e.Graphics.TextRenderingHint = Drawing.Text.TextRenderingHint.ClearTypeGridFit
      e.Graphics.CompositingQuality = Drawing2D.CompositingQuality.HighQuality
      ' The name box ends where the link box begins: its width subtracts both paddings, ButtonSize
      ' and the link's 10 px margin. For Width 150, padding 10/10 and ButtonSize 40: name box at x
      ' 10, width 80; link box at x 90, width 50; divider at x 92 from y 10 to Height - 10.
      Dim mRect As New Rectangle(Padding.Left,
                                 0,
                                 (Width - Padding.Left) - Padding.Right - ButtonSize - 10,
                                 Height)
      Using mFont As Font = GetMenuFont()
        TextRenderer.DrawText(e.Graphics, Text, mFont, mRect, tc, GetMenuFlags)
      End Using
      Dim bRect As New Rectangle(mRect.Width + Padding.Left, 0, ButtonSize + 10, Height)
      Using mFont As Font = GetButtonFont()
        TextRenderer.DrawText(e.Graphics, LogOffText, mFont, bRect, Color.Gainsboro, GetButtonFlags)
        Using pen As New Pen(Brushes.Gray)
          e.Graphics.DrawLine(pen, bRect.Left + 2, 10, bRect.Left + 2, Height - 10)
        End Using
      End Using
    End Sub

    Private Function GetMenuFont() As Font
      Dim Style As FontStyle = FontStyle.Regular
      Dim fnt As New Font("Calibri", 9, Style, GraphicsUnit.Point)
      Return fnt
    End Function
    Private Function GetMenuFlags() As TextFormatFlags
      Dim sFlags As TextFormatFlags = TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter _
                                      Or TextFormatFlags.WordEllipsis
      Return sFlags
    End Function
    ''' <summary>
    ''' Returns a new 8 pt underlined font on every call. Callers dispose it, including the
    ''' ButtonSize getter that Paint reads more than once.
    ''' </summary>
    Private Function GetButtonFont() As Font
      Dim Style As FontStyle = FontStyle.Underline
      Dim fnt As New Font("Calibri", 8, Style, GraphicsUnit.Point)
      Return fnt
    End Function
    Private Function GetButtonFlags() As TextFormatFlags
      Dim sFlags As TextFormatFlags = TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter _
                                      Or TextFormatFlags.WordEllipsis
      Return sFlags
    End Function
    Private Sub SelectorButton_Resize(sender As Object, e As EventArgs) Handles Me.Resize
      RefreshSize()
    End Sub
    ''' <summary>
    ''' Closing the popup ends the pressed look set in MouseDown.
    ''' </summary>
    Private Sub iMainToolbar_AfterToolCloseup(sender As Object, e As Infragistics.Win.UltraWinToolbars.ToolDropdownEventArgs) Handles iMainToolbar.AfterToolCloseup
      IsPressed = False
      Call Invalidate()
    End Sub
    Public Enum ButtonState
      base = 1
      hover = 2
      pressed = 3
    End Enum
  End Class

End Class
