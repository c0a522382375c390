' Draw filter that repaints the border of explorer bar group headers. GetPhasesToFilter is asked
' about each element first: it sets high-quality smoothing, ClearType text and compositing on that
' Graphics. It then requests BeforeDrawBorders for group headers and BeforeDrawElement for
' anything else. DrawElement acts only on a group header in BeforeDrawBorders and returns True, so
' the default border is skipped; every other call returns False.
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinExplorerBar

Namespace CreationFilters
  Public Class ExplorerBarGroupHederDrawFilter
    Implements IUIElementDrawFilter

#Region "IUIElementDrawFilter"

    Public Function DrawElement(ByVal drawPhase As DrawPhase, ByRef drawParams As UIElementDrawParams) As Boolean Implements IUIElementDrawFilter.DrawElement
      If drawPhase = DrawPhase.BeforeDrawBorders And TypeOf drawParams.Element Is UltraExplorerBarGroupHeaderUIElement Then
        Dim ExpBar As UltraExplorerBar = DirectCast(drawParams.Element, UltraExplorerBarGroupHeaderUIElement).ExplorerBar
        ' Only the bottom side is drawn, as one solid dark slate line inside the element's
        ' borders.
        drawParams.DrawBorders(UIElementBorderStyle.Solid, Windows.Forms.Border3DSide.Bottom, Color.FromArgb(46, 63, 71), Color.Crimson, drawParams.Element.RectInsideBorders, drawParams.Element.RectInsideBorders)
        Return True
      Else
        Return False
      End If
    End Function

    Public Function GetPhasesToFilter(ByRef drawParams As UIElementDrawParams) As DrawPhase Implements IUIElementDrawFilter.GetPhasesToFilter
      drawParams.Graphics.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
      drawParams.Graphics.TextRenderingHint = Text.TextRenderingHint.ClearTypeGridFit
      drawParams.Graphics.CompositingQuality = Drawing2D.CompositingQuality.HighQuality
      If TypeOf drawParams.Element Is UltraExplorerBarGroupHeaderUIElement Then
        Return DrawPhase.BeforeDrawBorders
      Else
        Return DrawPhase.BeforeDrawElement
      End If
    End Function

#End Region

  End Class
End Namespace
