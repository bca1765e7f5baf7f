Imports Infragistics.Win.UltraWinGrid

''' <summary>
''' Grid helpers the screens share: best fit of a grid's columns (the Best Fit tools) and the
''' search of a grid's rows that Find uses (M18).
''' </summary>
Public Class clsCustomizeGridControl

    ''' <summary>Sizes each column of the first band to its content: all rows, or only the visible ones.</summary>
    Public Sub PerformBestFit(ByVal grid As UltraGrid, ByVal blnAllRows As Boolean)
        PerformBestFit(grid, 0, blnAllRows)
    End Sub

    ''' <summary>Sizes each column of the band to its content: all rows, or only the visible ones.</summary>
    Public Sub PerformBestFit(ByVal grid As UltraGrid, ByVal intBand As Integer, ByVal blnAllRows As Boolean)
        grid.DisplayLayout.AutoFitStyle = AutoFitStyle.None
        For Each col As UltraGridColumn In grid.DisplayLayout.Bands(intBand).Columns
            col.PerformAutoResize(If(blnAllRows, PerformAutoSizeType.AllRowsInBand, PerformAutoSizeType.VisibleRows))
        Next
    End Sub

    ''' <summary>
    ''' Makes the first row whose cell in one of the search columns matches the text the active,
    ''' selected row and scrolls it into view: the cell equals the text, or with blnMatchExact
    ''' False starts with it (letter case aside). Rows that a filter hides are passed over.
    ''' </summary>
    Public Function SearchInGrid(ByVal grid As UltraGrid, ByVal strText As String, ByVal blnMatchExact As Boolean, _
                                 ByVal strColumns() As String) As Boolean
        If grid Is Nothing OrElse strColumns Is Nothing OrElse strText & "" = "" Then Return False
        For Each lRow As UltraGridRow In grid.Rows
            If lRow.HiddenResolved Then Continue For
            For Each ls_Column As String In strColumns
                If ls_Column & "" = "" OrElse Not grid.DisplayLayout.Bands(0).Columns.Exists(ls_Column) Then Continue For
                Dim ls_Cell As String = lRow.Cells(ls_Column).Text
                If String.Equals(ls_Cell, strText, StringComparison.OrdinalIgnoreCase) OrElse _
                   (Not blnMatchExact AndAlso ls_Cell.StartsWith(strText, StringComparison.OrdinalIgnoreCase)) Then
                    grid.Selected.Rows.Clear()
                    lRow.Activate()
                    lRow.Selected = True
                    grid.ActiveRowScrollRegion.ScrollRowIntoView(lRow)
                    Return True
                End If
            Next
        Next
        Return False
    End Function

End Class
