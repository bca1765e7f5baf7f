' Removes the default borders from grid cells and redraws only a solid right edge, leaving
' vertical column lines between cells. GetPhasesToFilter restricts the filter to cell elements.
' DrawElement then cancels the normal border drawing and adds the right edge in the after-borders
' phase.
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid

Public Class NoRowBorders_DrawFilter
    Implements IUIElementDrawFilter


    Public Function DrawElement(ByVal drawPhase As DrawPhase, ByRef drawParams As UIElementDrawParams) As Boolean Implements IUIElementDrawFilter.DrawElement
        Select Case drawPhase
            Case DrawPhase.BeforeDrawBorders
                Return True
            Case DrawPhase.AfterDrawBorders
                Dim element As CellUIElement = drawParams.Element
                ' Inflating by 0,1 extends the line one pixel above and one below the cell, so a
                ' 20-pixel-high cell gets a 22-pixel line.
                drawParams.DrawBorders(UIElementBorderStyle.Solid, System.Windows.Forms.Border3DSide.Right, Rectangle.Inflate(element.Rect, 0, 1)) 'Redraw the cell's right border
                Return True
            Case Else
                Return False
        End Select
    End Function

    Public Function GetPhasesToFilter(ByRef drawParams As UIElementDrawParams) As DrawPhase Implements IUIElementDrawFilter.GetPhasesToFilter
        If TypeOf drawParams.Element Is CellUIElement Then
            Return DrawPhase.AfterDrawBorders Or DrawPhase.BeforeDrawBorders
        End If
        Return DrawPhase.None
    End Function

End Class
