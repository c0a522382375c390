' Creation filter that acts on explorer bar group headers once their child elements exist. It
' creates a Graphics from the owning control, draws a short diagonal line, then redraws the header
' into it. BeforeCreateChildElements returns False, so default child creation runs. Exceptions go
' to a message box, and the Graphics is disposed in Finally.
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinExplorerBar

Namespace CreationFilters
  Public Class ExplorerBarGroupHederFilter
    Implements IUIElementCreationFilter

    Public Sub AfterCreateChildElements(parent As UIElement) Implements IUIElementCreationFilter.AfterCreateChildElements
      Dim gr As Graphics = Nothing
      Try
        If TypeOf parent Is UltraExplorerBarGroupHeaderUIElement Then
          gr = parent.Control.CreateGraphics()
          gr.DrawLine(New Pen(Brushes.Crimson), 1, 1, 10, 10)
          parent.Draw(gr, parent.RectInsideBorders, True, AlphaBlendMode.Optimized)
        Else
          Return
        End If
      Catch ex As Exception
        MsgBox(ex.ToString)
      Finally
        If gr IsNot Nothing Then gr.Dispose()
      End Try

    End Sub

    Public Function BeforeCreateChildElements(parent As UIElement) As Boolean Implements IUIElementCreationFilter.BeforeCreateChildElements
      Return False
    End Function
  End Class
End Namespace
