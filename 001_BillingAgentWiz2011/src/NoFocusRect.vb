' Stops the focus rectangle from being drawn on elements that use this draw filter, by asking only
' for the before-focus phase and then cancelling it.
Imports Infragistics.Win

Public Class NoFocusRect
    Implements Infragistics.Win.IUIElementDrawFilter

    Public Function DrawElement(ByVal drawPhase As Infragistics.Win.DrawPhase, ByRef drawParams As Infragistics.Win.UIElementDrawParams) As Boolean Implements Infragistics.Win.IUIElementDrawFilter.DrawElement

        ' Returning True here marks the phase as handled, so the control skips its own focus
        ' rectangle.
        Return True

    End Function

    Public Function GetPhasesToFilter(ByRef drawParams As Infragistics.Win.UIElementDrawParams) As Infragistics.Win.DrawPhase Implements Infragistics.Win.IUIElementDrawFilter.GetPhasesToFilter
        Return DrawPhase.BeforeDrawFocus
    End Function
End Class
