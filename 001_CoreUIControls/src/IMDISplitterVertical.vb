' Vertical splitter that also acts as an Infragistics docking area with priority 2. It takes its
' background from IMDIStyle and follows style changes through the shared StyleControl events until
' it is disposed. Paint draws a centred grip and then, depending on CornerType, a corner image at
' the top-left over either a solid base colour or a tiled status-bar texture. Changing CornerType,
' resizing and style changes all trigger a repaint.
Imports Infragistics.Win.Misc
Imports Core.UI.Controls.Graphic

Public Class IMDISplitterVertical
  Inherits UltraSplitter
  Implements Infragistics.Win.UltraWinDock.IDockingArea

#Region "CornerEnum"
  Enum CornerTypes
    NoCorner
    MainMenuBG
    InactiveTab
  End Enum
#End Region

#Region "Styles"
  ''' <summary>
  ''' Keeping the shared event source in a WithEvents field wires StyleControlEvents_StyleChanged to
  ''' it.
  ''' </summary>
  Private WithEvents StyleControlEvents As IMDIStyle.StyleControl = IMDIStyle.StyleControlEvents

  Private Sub StyleControlEvents_StyleChanged() Handles StyleControlEvents.StyleChanged
    Appearance.ImageBackground = IMDIStyle.ImageBackground
    Invalidate()
  End Sub

  Private Sub MeDisposed() Handles MyBase.Disposed
    ' Setting the WithEvents field to Nothing detaches the handler, so the shared source stops
    ' calling into this disposed splitter.
    StyleControlEvents = Nothing
  End Sub
#End Region

#Region "IDockingArea"
  Public ReadOnly Property PriorityLevel As Integer Implements Infragistics.Win.UltraWinDock.IDockingArea.PriorityLevel
    Get
      Return 2
    End Get
  End Property
#End Region

#Region "Standard procedures"
  Private iCornerType As CornerTypes = CornerTypes.NoCorner
  Private Sub IMDISplitterVertical_Layout(sender As Object, e As LayoutEventArgs) Handles Me.Layout
    DoubleBuffered = True
    ' Opaque stops the control from erasing its background before painting.
    SetStyle(ControlStyles.Opaque Or ControlStyles.OptimizedDoubleBuffer, True)
    Me.BorderStyle = Infragistics.Win.UIElementBorderStyle.Default
    Me.Appearance.ImageBackground = IMDIStyle.ImageBackground
    Me.UseOsThemes = Infragistics.Win.DefaultableBoolean.False
    Me.UseAppStyling = False
    Me.BorderStyle = Infragistics.Win.UIElementBorderStyle.None
    Me.CollapseUIType = Infragistics.Win.Misc.CollapseUIType.Default
    ' Every layout pass resets the style and forces a width of 10.
    Me.Width = 10
  End Sub

  Private Sub IMDISplitterVertical_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint
    Using _Bitmap As Bitmap = My.Resources.tecky_svisle
      ' Centres on the client area, so partial repaints draw the grip in the same place as full
      ' repaints such as those Resize requests.
      Dim XPosition As Integer = CInt(((ClientRectangle.Width - _Bitmap.Width) / 2))
      Dim YPosition As Integer = CInt(((ClientRectangle.Height - _Bitmap.Height) / 2))
      e.Graphics.DrawImageUnscaled(_Bitmap, XPosition, YPosition)
    End Using

    Using _Bitmap As Bitmap = IMDIStyle.ImageSubcontrolerLeftCorn
      ' NoCorner draws nothing. The other two cases first fill a square the size of the corner
      ' image at the top-left, so the image's transparent parts show that backdrop instead of the
      ' splitter background.
      Select Case CornerType
        Case CornerTypes.NoCorner
        Case CornerTypes.InactiveTab
          Using _SolidBrush As New SolidBrush(IStyle.BaseBackColor)
            e.Graphics.FillRectangle(_SolidBrush, New Rectangle(0, 0, _Bitmap.Width, _Bitmap.Height))
          End Using
          e.Graphics.DrawImageUnscaled(_Bitmap, 0, 0)
        Case CornerTypes.MainMenuBG
          ' The TextureBrush tiles the status-bar image across the square, and both the image and
          ' the brush are disposed right after the fill.
          Using BG As Bitmap = ImageResources.IMDIStatusBarBackgroundImage, TB As New TextureBrush(BG)
            e.Graphics.FillRectangle(TB, New Rectangle(0, 0, _Bitmap.Width, _Bitmap.Height))
          End Using
          e.Graphics.DrawImageUnscaled(_Bitmap, 0, 0)
      End Select
    End Using
  End Sub

  Property CornerType As CornerTypes
    Get
      Return iCornerType
    End Get
    Set(Value As CornerTypes)
      ' The setter repaints on every assignment, even when the value is unchanged.
      iCornerType = Value
      Invalidate()
    End Set
  End Property

  Private Sub IMDISplitterVertical_Resize(sender As Object, e As EventArgs) Handles Me.Resize
    Invalidate()
  End Sub
#End Region

End Class
