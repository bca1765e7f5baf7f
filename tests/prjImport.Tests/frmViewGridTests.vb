Imports Xunit
Imports Infragistics.Win.UltraWinToolbars
Imports prjImport

Public Class frmViewGridTests

    ''' <summary>
    ''' Two rows with a text column and a Double column give the export test known values to search
    ''' for, such as 125.5 written as a number.
    ''' </summary>
    Private Shared Function Records() As DataTable
        Dim dt As New DataTable
        dt.Columns.Add("ClientID")
        dt.Columns.Add("Amount", GetType(Double))
        dt.Rows.Add("ACME", 125.5)
        dt.Rows.Add("Globex", 80)
        Return dt
    End Function

    ''' <summary>
    ''' fp_ViewSelectedRecords opens the grid form. DoEvents lets it show before it is found by the
    ''' Name frmViewGrid, and First throws if it never opened.
    ''' </summary>
    Private Shared Function OpenView(ByVal imp As frmImportExport) As Form
        imp.fp_ViewSelectedRecords(Records())
        Application.DoEvents()
        Return Application.OpenForms.Cast(Of Form)().First(Function(f) f.Name = "frmViewGrid")
    End Function

    ''' <summary>The toolbar item that shows the tool with this key, as the user clicks it.</summary>
    Private Shared Function ToolItem(ByVal frm As Form, ByVal key As String) As ToolStripItem
        ' Every item of every ToolStrip at any depth under the form is collected, drop-down items
        ' included. The function then returns the first item whose Tag is a ToolBase with this
        ' key; First throws when no item shows that tool.
        Dim items As New List(Of ToolStripItem)
        Dim walk As Action(Of ToolStripItemCollection) = Sub(c)
                                                             For Each i As ToolStripItem In c
                                                                 items.Add(i)
                                                                 If TypeOf i Is ToolStripDropDownItem Then walk(DirectCast(i, ToolStripDropDownItem).DropDownItems)
                                                             Next
                                                         End Sub
        Dim strips As New List(Of Control)
        Dim find As Action(Of Control) = Sub(p)
                                             For Each c As Control In p.Controls
                                                 If TypeOf c Is ToolStrip Then walk(DirectCast(c, ToolStrip).Items)
                                                 find(c)
                                             Next
                                         End Sub
        find(frm)
        Return items.First(Function(i) TypeOf i.Tag Is ToolBase AndAlso DirectCast(i.Tag, ToolBase).Key = key)
    End Function

    <Fact>
    Public Sub ExportWritesTheGridsRows()
        Using imp As New frmImportExport
            imp.Show()
            Dim view = OpenView(imp)
            ' Clicking this item must write frmViewGrid.xls to the temp folder. The file is read
            ' as plain text and searched for both client IDs and the amount.
            ToolItem(view, "kExportToExcel").PerformClick()
            Dim text = IO.File.ReadAllText(IO.Path.Combine(IO.Path.GetTempPath(), "frmViewGrid.xls"))
            Assert.Contains("ACME", text)
            Assert.Contains("Globex", text)
            Assert.Contains("125.5", text)
            view.Close()
        End Using
    End Sub

    <Fact>
    Public Sub CloseClearsTheOpenFlagAndTheFitModeComesBack()
        Using imp As New frmImportExport
            imp.Show()
            Dim view = OpenView(imp)
            ' isViewOpen must be True while the view is shown and False after kClose is clicked.
            Assert.True(imp.isViewOpen)
            Dim bestFit = DirectCast(ToolItem(view, "kBestFit").Tag, StateButtonTool)
            ' Best fit is ticked first, so the reopened view can show whether the choice outlived
            ' the close.
            If Not bestFit.Checked Then ToolItem(view, "kBestFit").PerformClick()
            ToolItem(view, "kClose").PerformClick()
            Assert.False(imp.isViewOpen)

            view = OpenView(imp)
            Assert.True(DirectCast(ToolItem(view, "kBestFit").Tag, StateButtonTool).Checked)
            Assert.False(DirectCast(ToolItem(view, "kAutoFit").Tag, StateButtonTool).Checked)
            ' Picking auto fit and reopening checks the other direction: afterwards only the fit
            ' mode picked last before closing is checked.
            ToolItem(view, "kAutoFit").PerformClick()
            ToolItem(view, "kClose").PerformClick()
            view = OpenView(imp)
            Assert.True(DirectCast(ToolItem(view, "kAutoFit").Tag, StateButtonTool).Checked)
            Assert.False(DirectCast(ToolItem(view, "kBestFit").Tag, StateButtonTool).Checked)
            view.Close()
        End Using
    End Sub

End Class
