Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid

''' <summary>
''' Import2011's helper module: the settings kept in the registry, and the grid helpers that the
''' views call.
''' </summary>
Module mdlGProc

    Public Sub gf_SaveRegSetting(ByVal AppName As String, ByVal Section As String, ByVal Key As String, ByVal Setting As Object)
        SaveSetting(AppName, Section, Key, CStr(Setting))
    End Sub

    Public Function gf_GetRegSetting(ByVal AppName As String, ByVal Section As String, ByVal Key As String, ByVal DefaultValue As Object) As String
        Return GetSetting(AppName, Section, Key, CStr(DefaultValue))
    End Function

    ''' <summary>
    ''' The suite's grid look: editing and adding only where allowed, whole-row selection, alternate
    ''' row shading, and the font size.
    ''' </summary>
    Public Sub gp_SetColorScheme(ByVal sender As Object, Optional ByVal blnAllowUpdate As Boolean = False, Optional ByVal blnAllowAddNew As Boolean = False, Optional ByVal blnRowSelect As Boolean = True, Optional ByVal blnAlternateRows As Boolean = True, Optional ByVal intFontSize As Integer = 10, Optional ByVal intBand As Integer = 0)
        Dim grid As UltraGrid = CType(sender, UltraGrid)
        With grid.DisplayLayout.Override
            .AllowUpdate = If(blnAllowUpdate, DefaultableBoolean.True, DefaultableBoolean.False)
            .AllowAddNew = If(blnAllowAddNew, AllowAddNew.Yes, AllowAddNew.No)
            .CellClickAction = If(blnRowSelect, CellClickAction.RowSelect, CellClickAction.EditAndSelectText)
            .RowAlternateAppearance.BackColor = If(blnAlternateRows, Color.FromArgb(240, 245, 255), Color.White)
        End With
        grid.Font = New Font(grid.Font.FontFamily, intFontSize)
    End Sub

    ''' <summary>
    ''' Sizes each column of the first band to its content: all rows, or only the visible ones.
    ''' </summary>
    Public Sub PerformBestFit(ByVal grid As UltraGrid, ByVal blnAllRows As Boolean)
        grid.DisplayLayout.AutoFitStyle = AutoFitStyle.None
        For Each col As UltraGridColumn In grid.DisplayLayout.Bands(0).Columns
            col.PerformAutoResize(If(blnAllRows, PerformAutoSizeType.AllRowsInBand, PerformAutoSizeType.VisibleRows))
        Next
    End Sub

    ''' <summary>
    ''' Writes the grid's visible rows and columns to a spreadsheet file and returns its name.
    ''' </summary>
    Public Function gp_SendToExcel(ByVal grid As UltraGrid) As String
        Dim sFileName As String = IO.Path.Combine(IO.Path.GetTempPath(), grid.FindForm().Name & ".xls")
        Dim exporter As New ExcelExport.UltraGridExcelExporter
        exporter.Export(grid, sFileName)
        Return sFileName
    End Function

End Module
