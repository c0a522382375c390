' Hides the focus rectangle on Infragistics controls that use this draw filter.
Imports Infragistics.Win

Namespace DrawFilters

    Public Class NoFocusRect
        Implements IUIElementDrawFilter

        ''' <summary>
        ''' Returning True tells the control that the phase was handled, so its default focus
        ''' drawing is skipped.
        ''' </summary>
        Public Function DrawElement(ByVal drawPhase As DrawPhase, ByRef drawParams As UIElementDrawParams) As Boolean Implements IUIElementDrawFilter.DrawElement
            Return True
        End Function

        Public Function GetPhasesToFilter(ByRef drawParams As UIElementDrawParams) As DrawPhase Implements IUIElementDrawFilter.GetPhasesToFilter
            ' Only the BeforeDrawFocus phase reaches DrawElement.
            Return Infragistics.Win.DrawPhase.BeforeDrawFocus
        End Function

    End Class

End Namespace
