' Horizontal splitter bar that, on every layout, resets its Infragistics appearance to a fixed
' background image with no OS theme, app styling or border, and a height of 10. Paint centres a
' grip bitmap from the resources, and Resize forces a repaint so the grip stays centred as the
' width changes.
Imports Infragistics.Win.Misc
Imports Core.UI.Controls.Graphic
Public Class IMDISplitterHorizontal
  Inherits UltraSplitter

  Private Sub IMDISplitterVertical_Layout(sender As Object, e As LayoutEventArgs) Handles Me.Layout
    DoubleBuffered = True
    Me.BorderStyle = Infragistics.Win.UIElementBorderStyle.Default
    Me.Appearance.ImageBackground = ImageResources.IMDIMainFormHorizontalSplitterBackgroundImage
    Me.UseOsThemes = Infragistics.Win.DefaultableBoolean.False
    Me.UseAppStyling = False
    Me.BorderStyle = Infragistics.Win.UIElementBorderStyle.None
    Me.CollapseUIType = Infragistics.Win.Misc.CollapseUIType.Default
    Me.Height = 10
  End Sub

  Private Sub IMDISplitter_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint
    Using _Bitmap As Bitmap = My.Resources.tecky_vodorovne
      ' Integer division centres the grip. A bitmap wider than the splitter gets a negative X and
      ' is clipped about equally on both sides.
      Dim XPosition As Integer = (Me.Width - _Bitmap.Width) \ 2
      Dim YPosition As Integer = (Me.Height - _Bitmap.Height) \ 2
      e.Graphics.DrawImage(_Bitmap, XPosition, YPosition)
    End Using
  End Sub

  Private Sub IMDISplitterHorizontal_Resize(sender As Object, e As EventArgs) Handles Me.Resize
    Invalidate()
  End Sub

End Class
