' Draw filter that turns on high-quality smoothing, high-quality compositing and ClearType
' grid-fit text rendering for text elements. GetPhasesToFilter sets those Graphics options while
' it is asked which phases to filter, before the element draws, and requests the same fixed phase
' for every element. DrawElement then answers for that phase.
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinEditors

Public Class ITextBoxDrawFilter
  Implements IUIElementDrawFilter

  Public Sub New()
  End Sub

  Public Function DrawElement(ByVal drawPhase As Infragistics.Win.DrawPhase, ByRef drawParams As Infragistics.Win.UIElementDrawParams) As Boolean Implements Infragistics.Win.IUIElementDrawFilter.DrawElement
    If drawPhase = CType(65536, Infragistics.Win.DrawPhase) And TypeOf drawParams.Element Is IUIElementTextProvider Then
      Return True
    End If
    ' Both paths return True, so the result is the same for every element and phase.
    Return True
  End Function

  Public Function GetPhasesToFilter(ByRef drawParams As Infragistics.Win.UIElementDrawParams) As Infragistics.Win.DrawPhase Implements Infragistics.Win.IUIElementDrawFilter.GetPhasesToFilter
    If TypeOf drawParams.Element Is TextUIElement Or TypeOf drawParams.Element Is EditorWithTextDisplayTextUIElement Then
      drawParams.Graphics.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
      drawParams.Graphics.TextRenderingHint = System.Drawing.Text.TextRenderingHint.ClearTypeGridFit
      drawParams.Graphics.CompositingQuality = Drawing2D.CompositingQuality.HighQuality
    End If
    Return CType(32768, Infragistics.Win.DrawPhase)
  End Function
End Class
