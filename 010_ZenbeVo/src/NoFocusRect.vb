''' <summary>
''' Asks only for AfterDrawElement and draws nothing then, so no focus rectangle is added after an
''' element is drawn.
''' </summary>
Class NoFocusRect
    Implements Infragistics.Win.IUIElementDrawFilter
#Region "Interface implemenations"

#Region "GetPhasesToFilter  --  returns DrawPhase enumeration = AfterDrawElement"

    Friend Function GetPhasesToFilter(ByRef drawParams As Infragistics.Win.UIElementDrawParams) As Infragistics.Win.DrawPhase Implements Infragistics.Win.IUIElementDrawFilter.GetPhasesToFilter
        '
        '     The phases in which this object wants to have DrawElement called  (default is DrawPhase.None)
        Return Infragistics.Win.DrawPhase.AfterDrawElement

    End Function

#End Region

#Region "DrawElement  --  Nothing more is drawn in AfterDrawElement"

    Friend Function DrawElement(ByVal drawPhase As Infragistics.Win.DrawPhase, ByRef drawParams As Infragistics.Win.UIElementDrawParams) As Boolean Implements Infragistics.Win.IUIElementDrawFilter.DrawElement

        ' Both parameters are ignored; every element gets the same result.
        Return True    'means that an element has been drawn

    End Function
#End Region

#End Region

End Class
