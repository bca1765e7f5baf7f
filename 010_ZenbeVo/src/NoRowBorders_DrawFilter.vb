''' <summary>
''' Replaces the grid's cell borders with a single solid right border per cell. Border phases are
''' requested only for cell elements; the default border drawing is skipped before, and the right
''' edge is painted after.
''' </summary>
Class NoRowBorders_DrawFilter
    Implements Infragistics.Win.IUIElementDrawFilter
#Region "Interface implementations"

#Region "GetPhasesToFilter  --  returns DrawPhase enumeration = BeforeDrawBorders + AfterDrawBorders"

    Friend Function GetPhasesToFilter(ByRef drawParams As Infragistics.Win.UIElementDrawParams) As Infragistics.Win.DrawPhase Implements Infragistics.Win.IUIElementDrawFilter.GetPhasesToFilter
        ' Non-cell elements reach no Return, so the zero DrawPhase value comes back and they are
        ' not filtered.
        If TypeOf (drawParams.Element) Is Infragistics.Win.UltraWinGrid.CellUIElement Then
            Return Infragistics.Win.DrawPhase.AfterDrawBorders Or Infragistics.Win.DrawPhase.BeforeDrawBorders
        End If
    End Function

#End Region

#Region "DrawElement  --  Draw the RIGHT border on a Cell RECT in AfterDrawBorders"

    Friend Function DrawElement(ByVal drawPhase As Infragistics.Win.DrawPhase, ByRef drawParams As Infragistics.Win.UIElementDrawParams) As Boolean Implements Infragistics.Win.IUIElementDrawFilter.DrawElement
        ' 
        ' 1st Infragistics BUG here
        ' Why are Borders NOT drawn in "AfterDrawBorders" Phase !!!
        '
        Select Case drawPhase
            ' True here suppresses the default border drawing.
            Case Infragistics.Win.DrawPhase.BeforeDrawBorders
                ' BeforeDrawBorders Phase is NOT handled, so it's necessary to return TRUE
                Return True

            Case Infragistics.Win.DrawPhase.AfterDrawBorders
                Dim cell As Infragistics.Win.UltraWinGrid.CellUIElement = CType(drawParams.Element, Infragistics.Win.UltraWinGrid.CellUIElement)
                ' Inflate(0, +1) adds a pixel above and below so stacked cells' right borders
                ' meet: Y=10, height 20 becomes Y=9, height 22.
                drawParams.DrawBorders(Infragistics.Win.UIElementBorderStyle.Solid, System.Windows.Forms.Border3DSide.Right, Rectangle.Inflate(cell.Rect, 0, +1))
                Return True
        End Select
    End Function

#End Region

#End Region

End Class
