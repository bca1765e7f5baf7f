''' <summary>
''' Asks only for BeforeDrawFocus and reports it as drawn, so no focus rectangle is drawn on an
''' element.
''' </summary>
Class NoFocusRect
    Implements Infragistics.Win.IUIElementDrawFilter
#Region "Interface implemenations"

#Region "GetPhasesToFilter  --  returns DrawPhase enumeration = BeforeDrawFocus"

    Friend Function GetPhasesToFilter(ByRef drawParams As Infragistics.Win.UIElementDrawParams) As Infragistics.Win.DrawPhase Implements Infragistics.Win.IUIElementDrawFilter.GetPhasesToFilter
        '
        '     The phases in which this object wants to have DrawElement called  (default is DrawPhase.None)
        Return Infragistics.Win.DrawPhase.BeforeDrawFocus

    End Function

#End Region

#Region "DrawElement  --  No focus rectangle is drawn in BeforeDrawFocus"

    Friend Function DrawElement(ByVal drawPhase As Infragistics.Win.DrawPhase, ByRef drawParams As Infragistics.Win.UIElementDrawParams) As Boolean Implements Infragistics.Win.IUIElementDrawFilter.DrawElement

        ' Both parameters are ignored; every element gets the same result.
        Return True    'means that an element has been drawn

    End Function
#End Region

#End Region

End Class
