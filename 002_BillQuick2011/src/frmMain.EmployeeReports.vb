' Sets up and opens the shared report filter dialog for the employee-related reports picked from
' the main window's toolbar. One handler reads the clicked tool's key. It then points the dialog's
' default instance at a report file under gs_ReportDir. It also sets which checkbox options, date
' range and drop-down filters (up to three) the dialog shows, with the column each filter applies
' to and the query that fills its list. No report runs here: once the properties are written the
' dialog is shown and activated, and it carries on from there. The dialog is a single shared
' instance, so any property a case does not write keeps the value left by the previous report.
#Region " Imports "

Imports System.Resources
Imports System.Data.OleDb
Imports System.IO
Imports System.Windows.Forms.CheckState
Imports Outlook = Microsoft.Office.Interop.Outlook
Imports BQQBClient2011
Imports Infragistics.Win.UltraWinToolbars


#End Region

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Reports"
    ''' <summary>
    ''' Toolbar click handler that turns e.Tool.Key into a full filter configuration. Each Case
    ''' writes its own settings in full rather than sharing code, so changing one report never
    ''' affects another. To add a report, copy a similar Case and change the report path, flags and
    ''' filter columns. The new key must match the tool key defined on the toolbar, because a key
    ''' with no matching Case falls through with no changes and the dialog opens with whatever the
    ''' previous call left.
    ''' </summary>
    Public Sub mnuEmployeeReports(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        ' Scratch holder for list queries. It is overwritten for each filter and copied straight
        ' into rsSQL1, rsSQL2 or rsSQL3, so its value never carries from one filter to the next.
        Dim rsSQL As String
        ' Every property below is written on this one default instance, which the dialog reads
        ' when it activates at the end of the method.
        With frmRptFilter.DefInstance
            ' Runs before any property is set, so the dialog is tied to this form before it is
            ' reconfigured.
            fp_AssignParent(frmRptFilter.DefInstance)
            ' Determine what report was selected.
            Select Case e.Tool.Key
                ' Daily time card summary. The keys from here through mnuEmployee6 differ only in
                ' report file and share an identical filter layout, so a change to that layout
                ' usually has to be made in all six.
                Case "mnuEmployee1"
                    ' Built by plain concatenation with no separator added, so gs_ReportDir must
                    ' already end with a backslash, or the path runs the folder name into
                    ' "Employee".
                    .fs_ReportName = gs_ReportDir & "Employee\Employee Time Card Summary.rpt"

                    ' Client and project checkbox groups are hidden here. The project list is
                    ' still available as drop-down filter 2 below.
                    .blnClientsVisible = False
                    .blnProjectsVisible = False

                    ' Each visible checkbox is paired with a string naming the data it applies to.
                    ' "TE" goes with the TimeEntry columns used for the date and filters in this
                    ' case, so keep the two in step if the report's source table changes.
                    .blnBillableVisible = True
                    .strBillable = "TE"
                    .blnBilledVisible = True
                    .strBilled = "TE"
                    .blnApprovedVisible = True
                    .strApproved = "TE"

                    ' When the overtime option is hidden, strOT is not written. It keeps whatever
                    ' the last report that showed it set, and that is harmless only while the box
                    ' stays hidden.
                    .blnOTVisible = False

                    ' Date Field 1
                    .dateVisible1 = True
                    ' Caption shown when no date range is chosen. dateField1 is the column the
                    ' chosen range is applied to.
                    .dateCaption1 = "All Dates"
                    ' Written as Table.Column so it can be used directly against the report's
                    ' data. It must name a column the selected report really contains.
                    .dateField1 = "TimeEntry.TEDate"

                    ' Date Field 2
                    .dateVisible2 = False


                    ' Filter 1
                    .filterVisible1 = True
                    ' Caption built from the user-customisable label. With a first label of
                    ' "Employee" this reads "All Employees". Only element 0 of the label array is
                    ' used.
                    .filterCaption1 = "All " & gs_Employee_CusLabels(0) & "s"
                    ' The column the chosen value is matched against in the report. comboField1
                    ' names the column of the list query whose value is taken when an entry is
                    ' picked.
                    .filterField1 = "TimeEntry.EmployeeID"
                    ' The column named here must appear in rsSQL1. There it is the first column
                    ' selected, followed by the name columns shown beside it.
                    .comboField1 = "EmployeeID"

                    ' Lists every employee, ordered by ID, to fill filter 1. It is inline SQL with
                    ' no parameters because nothing from the user is added to it.
                    rsSQL = "SELECT EmployeeID, EmpFName, EmpLname FROM Employee ORDER BY EmployeeID;"
                    .rsSQL1 = rsSQL

                    ' Filter2
                    .filterVisible2 = True
                    ' Same label pattern as filter 1, using the project label array, for example
                    ' "All Projects" when label 0 is "Project".
                    .filterCaption2 = "All " & gs_Project_CusLabels(0) & "s"
                    .filterField2 = "TimeEntry.ProjectID"
                    .comboField2 = "ProjectID"

                    ' The project list query comes from fp_SetEmpCtrSQL instead of inline text.
                    ' Its result must include the ProjectID column named in comboField2.
                    rsSQL = fp_SetEmpCtrSQL("Project")
                    .rsSQL2 = rsSQL

                    ' Filter3
                    .filterVisible3 = False

                ' Weekly variant of the time card summary. Its settings match mnuEmployee1 except
                ' for the report file.
                Case "mnuEmployee2"
                    ' Written through the full instance name, but this is the same object as the
                    ' With target, so it is the same as .fs_ReportName.
                    frmRptFilter.DefInstance.fs_ReportName = gs_ReportDir & "Employee\Employee Time Card Summary(weekly).rpt"

                    .blnClientsVisible = False
                    .blnProjectsVisible = False

                    .blnBillableVisible = True
                    .strBillable = "TE"
                    .blnBilledVisible = True
                    .strBilled = "TE"
                    .blnApprovedVisible = True
                    .strApproved = "TE"

                    .blnOTVisible = False

                    ' Date Field 1
                    .dateVisible1 = True
                    .dateCaption1 = "All Dates"
                    .dateField1 = "TimeEntry.TEDate"

                    ' Date Field 2
                    .dateVisible2 = False


                    ' Filter 1
                    .filterVisible1 = True
                    .filterCaption1 = "All " & gs_Employee_CusLabels(0) & "s"
                    .filterField1 = "TimeEntry.EmployeeID"
                    .comboField1 = "EmployeeID"

                    rsSQL = "SELECT EmployeeID, EmpFName, EmpLname FROM Employee ORDER BY EmployeeID;"
                    .rsSQL1 = rsSQL

                    ' Filter2
                    .filterVisible2 = True
                    .filterCaption2 = "All " & gs_Project_CusLabels(0) & "s"
                    .filterField2 = "TimeEntry.ProjectID"
                    .comboField2 = "ProjectID"

                    rsSQL = fp_SetEmpCtrSQL("Project")
                    .rsSQL2 = rsSQL

                    ' Filter3
                    .filterVisible3 = False

                ' Bi-weekly variant of the time card summary, configured the same way as the
                ' weekly one.
                Case "mnuEmployee3"
                    frmRptFilter.DefInstance.fs_ReportName = gs_ReportDir & "Employee\Employee Time Card Summary(bi-weekly).rpt"

                    .blnClientsVisible = False
                    .blnProjectsVisible = False

                    .blnBillableVisible = True
                    .strBillable = "TE"
                    .blnBilledVisible = True
                    .strBilled = "TE"
                    .blnApprovedVisible = True
                    .strApproved = "TE"

                    .blnOTVisible = False

                    ' Date Field 1
                    .dateVisible1 = True
                    .dateCaption1 = "All Dates"
                    .dateField1 = "TimeEntry.TEDate"

                    ' Date Field 2
                    .dateVisible2 = False


                    ' Filter 1
                    .filterVisible1 = True
                    .filterCaption1 = "All " & gs_Employee_CusLabels(0) & "s"
                    .filterField1 = "TimeEntry.EmployeeID"
                    .comboField1 = "EmployeeID"

                    rsSQL = "SELECT EmployeeID, EmpFName, EmpLname FROM Employee ORDER BY EmployeeID;"
                    .rsSQL1 = rsSQL

                    ' Filter2
                    .filterVisible2 = True
                    .filterCaption2 = "All " & gs_Project_CusLabels(0) & "s"
                    .filterField2 = "TimeEntry.ProjectID"
                    .comboField2 = "ProjectID"

                    rsSQL = fp_SetEmpCtrSQL("Project")
                    .rsSQL2 = rsSQL

                    ' Filter3
                    .filterVisible3 = False

                ' Monthly variant of the time card summary, configured the same way as the others.
                Case "mnuEmployee4"
                    frmRptFilter.DefInstance.fs_ReportName = gs_ReportDir & "Employee\Employee Time Card Summary(monthly).rpt"

                    .blnClientsVisible = False
                    .blnProjectsVisible = False

                    .blnBillableVisible = True
                    .strBillable = "TE"
                    .blnBilledVisible = True
                    .strBilled = "TE"
                    .blnApprovedVisible = True
                    .strApproved = "TE"

                    .blnOTVisible = False

                    ' Date Field 1
                    .dateVisible1 = True
                    .dateCaption1 = "All Dates"
                    .dateField1 = "TimeEntry.TEDate"

                    ' Date Field 2
                    .dateVisible2 = False


                    ' Filter 1
                    .filterVisible1 = True
                    .filterCaption1 = "All " & gs_Employee_CusLabels(0) & "s"
                    .filterField1 = "TimeEntry.EmployeeID"
                    .comboField1 = "EmployeeID"

                    rsSQL = "SELECT EmployeeID, EmpFName, EmpLname FROM Employee ORDER BY EmployeeID;"
                    .rsSQL1 = rsSQL

                    ' Filter2
                    .filterVisible2 = True
                    .filterCaption2 = "All " & gs_Project_CusLabels(0) & "s"
                    .filterField2 = "TimeEntry.ProjectID"
                    .comboField2 = "ProjectID"

                    rsSQL = fp_SetEmpCtrSQL("Project")
                    .rsSQL2 = rsSQL

                    ' Filter3
                    .filterVisible3 = False

                ' Compact bi-weekly time card. It uses the same TimeEntry date and
                ' employee/project filters as the summaries.
                Case "mnuEmployee5"
                    frmRptFilter.DefInstance.fs_ReportName = gs_ReportDir & "Employee\Employee Time Card(bi-weekly)(compact).rpt"

                    .blnClientsVisible = False
                    .blnProjectsVisible = False

                    .blnBillableVisible = True
                    .strBillable = "TE"
                    .blnBilledVisible = True
                    .strBilled = "TE"
                    .blnApprovedVisible = True
                    .strApproved = "TE"

                    .blnOTVisible = False

                    ' Date Field 1
                    .dateVisible1 = True
                    .dateCaption1 = "All Dates"
                    .dateField1 = "TimeEntry.TEDate"

                    ' Date Field 2
                    .dateVisible2 = False


                    ' Filter 1
                    .filterVisible1 = True
                    .filterCaption1 = "All " & gs_Employee_CusLabels(0) & "s"
                    .filterField1 = "TimeEntry.EmployeeID"
                    .comboField1 = "EmployeeID"

                    rsSQL = "SELECT EmployeeID, EmpFName, EmpLname FROM Employee ORDER BY EmployeeID;"
                    .rsSQL1 = rsSQL

                    ' Filter2
                    .filterVisible2 = True
                    .filterCaption2 = "All " & gs_Project_CusLabels(0) & "s"
                    .filterField2 = "TimeEntry.ProjectID"
                    .comboField2 = "ProjectID"

                    rsSQL = fp_SetEmpCtrSQL("Project")
                    .rsSQL2 = rsSQL

                    ' Filter3
                    .filterVisible3 = False

                ' Full bi-weekly time card. Its settings match the compact one, and only the
                ' report file changes.
                Case "mnuEmployee6"
                    frmRptFilter.DefInstance.fs_ReportName = gs_ReportDir & "Employee\Employee Time Card(bi-weekly).rpt"

                    .blnClientsVisible = False
                    .blnProjectsVisible = False

                    .blnBillableVisible = True
                    .strBillable = "TE"
                    .blnBilledVisible = True
                    .strBilled = "TE"
                    .blnApprovedVisible = True
                    .strApproved = "TE"

                    .blnOTVisible = False

                    ' Date Field 1
                    .dateVisible1 = True
                    .dateCaption1 = "All Dates"
                    .dateField1 = "TimeEntry.TEDate"

                    ' Date Field 2
                    .dateVisible2 = False


                    ' Filter 1
                    .filterVisible1 = True
                    .filterCaption1 = "All " & gs_Employee_CusLabels(0) & "s"
                    .filterField1 = "TimeEntry.EmployeeID"
                    .comboField1 = "EmployeeID"

                    rsSQL = "SELECT EmployeeID, EmpFName, EmpLname FROM Employee ORDER BY EmployeeID;"
                    .rsSQL1 = rsSQL

                    ' Filter2
                    .filterVisible2 = True
                    .filterCaption2 = "All " & gs_Project_CusLabels(0) & "s"
                    .filterField2 = "TimeEntry.ProjectID"
                    .comboField2 = "ProjectID"

                    rsSQL = fp_SetEmpCtrSQL("Project")
                    .rsSQL2 = rsSQL

                    ' Filter3
                    .filterVisible3 = False

                ' Two expense reports share this setup. mnuemployee15 selects the per-item report
                ' and mnuEmployee7 the per-employee report. Everything after the If applies to
                ' both.
                Case "mnuEmployee7", "mnuemployee15"
                    ' Both branches set the same approved-checkbox values and differ only in
                    ' report path. A setting meant for one report alone therefore belongs inside
                    ' its branch.
                    If (e.Tool.Key = "mnuemployee15") Then
                        .fs_ReportName = gs_ReportDir & "TimeExpense\Expenses By Item.rpt"
                        .blnApprovedVisible = True
                        .strApproved = "EL"
                    Else
                        .fs_ReportName = gs_ReportDir & "Employee\Employee Expenses.rpt"
                        .blnApprovedVisible = True
                        .strApproved = "EL"
                    End If
                    ' Client and project checkbox groups are hidden. Project filtering is offered
                    ' through drop-down 2.
                    .blnClientsVisible = False
                    .blnProjectsVisible = False

                    .blnBillableVisible = True
                    ' "EL" is used here because the date and filter columns in this case come from
                    ' ExpenseLog rather than TimeEntry.
                    .strBillable = "EL"
                    .blnBilledVisible = True
                    .strBilled = "EL"


                    .blnOTVisible = False

                    ' Date Field 1
                    .dateVisible1 = True
                    .dateCaption1 = "All Dates"
                    ' The date range applies to the expense date, not a time entry date, so these
                    ' reports filter on when the expense was logged.
                    .dateField1 = "ExpenseLog.ELDate"

                    ' Date Field 2
                    .dateVisible2 = False


                    ' Filter 1
                    .filterVisible1 = True
                    .filterCaption1 = "All " & gs_Employee_CusLabels(0) & "s"
                    ' Filter columns here come from the expense table, keeping all three
                    ' drop-downs on the same source as the date.
                    .filterField1 = "Expenselog.EmployeeID"
                    .comboField1 = "EmployeeID"

                    rsSQL = "SELECT EmployeeID, EmpFName, EmpLname FROM Employee ORDER BY EmployeeID;"
                    .rsSQL1 = rsSQL

                    ' Filter2
                    .filterVisible2 = True
                    .filterCaption2 = "All " & gs_Project_CusLabels(0) & "s"
                    .filterField2 = "Expenselog.ProjectID"
                    .comboField2 = "ProjectID"

                    rsSQL = fp_SetEmpCtrSQL("Project")
                    .rsSQL2 = rsSQL

                    ' Filter3 
                    .filterVisible3 = True
                    ' A third drop-down is shown only for the expense reports in this group. Its
                    ' caption uses the expense code label, for example "All Expense Items" when
                    ' label 0 is "Expense".
                    .filterCaption3 = "All " & gs_ExpenseCode_CusLabels(0) & " Items"
                    .filterField3 = "Expenselog.ExpID"
                    .comboField3 = "ExpID"

                    ' The same helper as the project lists, asked for expense entries this time.
                    ' Its result must include the ExpID column named in comboField3.
                    rsSQL = fp_SetEmpCtrSQL("Expense")
                    .rsSQL3 = rsSQL

                ' Hours comparison report, stored under the Analysis folder but reached from this
                ' menu.
                Case "mnuEmployee8"
                    frmRptFilter.DefInstance.fs_ReportName = gs_ReportDir & "Analysis\A-Hours B-Hours Comparison.rpt"

                    .blnClientsVisible = False
                    .blnProjectsVisible = False

                    .blnBillableVisible = True
                    .strBillable = "TE"
                    .blnBilledVisible = True
                    .strBilled = "TE"
                    ' The approved option is hidden, so strApproved is not written and keeps its
                    ' previous value.
                    .blnApprovedVisible = False

                    .blnOTVisible = False

                    ' Date Field 1
                    .dateVisible1 = True
                    .dateCaption1 = "All Dates"
                    .dateField1 = "TimeEntry.TEDate"

                    ' Date Field 2
                    .dateVisible2 = False


                    ' Filter 1
                    .filterVisible1 = True
                    .filterCaption1 = "All " & gs_Employee_CusLabels(0) & "s"
                    .filterField1 = "TimeEntry.EmployeeID"
                    .comboField1 = "EmployeeID"

                    rsSQL = "SELECT EmployeeID, EmpFName, EmpLname FROM Employee ORDER BY EmployeeID;"
                    .rsSQL1 = rsSQL

                    ' Filter2
                    .filterVisible2 = True
                    .filterCaption2 = "All " & gs_Project_CusLabels(0) & "s"
                    .filterField2 = "TimeEntry.ProjectID"
                    .comboField2 = "ProjectID"

                    rsSQL = fp_SetEmpCtrSQL("Project")
                    .rsSQL2 = rsSQL

                    ' Filter3
                    .filterVisible3 = False

                ' Time verification with memo. This is one of only two cases that show the project
                ' checkbox group and the overtime option together.
                Case "mnuEmployee9"
                    frmRptFilter.DefInstance.fs_ReportName = gs_ReportDir & "TimeExpense\Time Verification(with memo).rpt"

                    .blnClientsVisible = False
                    ' Unlike the time card summaries, the project checkbox group is visible for
                    ' this report.
                    .blnProjectsVisible = True

                    .blnBillableVisible = True
                    .strBillable = "TE"
                    .blnBilledVisible = True
                    .strBilled = "TE"
                    .blnApprovedVisible = True
                    .strApproved = "TE"

                    ' The overtime option is turned on and given the TimeEntry pairing, so strOT
                    ' is written here.
                    .blnOTVisible = True
                    .strOT = "TE"

                    ' Date Field 1
                    .dateVisible1 = True
                    .dateCaption1 = "All Dates"
                    .dateField1 = "TimeEntry.TEDate"

                    ' Date Field 2
                    .dateVisible2 = False


                    ' Filter 1
                    .filterVisible1 = True
                    .filterCaption1 = "All " & gs_Employee_CusLabels(0) & "s"
                    .filterField1 = "TimeEntry.EmployeeID"
                    .comboField1 = "EmployeeID"

                    rsSQL = "SELECT EmployeeID, EmpFName, EmpLname FROM Employee ORDER BY EmployeeID;"
                    .rsSQL1 = rsSQL

                    ' Filter2
                    .filterVisible2 = True
                    .filterCaption2 = "All " & gs_Project_CusLabels(0) & "s"
                    .filterField2 = "TimeEntry.ProjectID"
                    .comboField2 = "ProjectID"

                    rsSQL = fp_SetEmpCtrSQL("Project")
                    .rsSQL2 = rsSQL

                    ' Filter3
                    .filterVisible3 = False

                ' Vacation, sick and holiday hours. The project checkbox group is visible and the
                ' approved option is hidden.
                Case "mnuEmployee10"
                    frmRptFilter.DefInstance.fs_ReportName = gs_ReportDir & "Employee\Employee Vac Sick Holiday Hours.rpt"

                    .blnClientsVisible = False
                    .blnProjectsVisible = True

                    .blnBillableVisible = True
                    .strBillable = "TE"
                    .blnBilledVisible = True
                    .strBilled = "TE"
                    ' Approved is hidden for this report, so its string stays as the previous
                    ' report left it.
                    .blnApprovedVisible = False

                    .blnOTVisible = False

                    ' Date Field 1
                    .dateVisible1 = True
                    .dateCaption1 = "All Dates"
                    .dateField1 = "TimeEntry.TEDate"

                    ' Date Field 2
                    .dateVisible2 = False


                    ' Filter 1
                    .filterVisible1 = True
                    .filterCaption1 = "All " & gs_Employee_CusLabels(0) & "s"
                    .filterField1 = "TimeEntry.EmployeeID"
                    .comboField1 = "EmployeeID"

                    rsSQL = "SELECT EmployeeID, EmpFName, EmpLname FROM Employee ORDER BY EmployeeID;"
                    .rsSQL1 = rsSQL

                    ' Filter2
                    .filterVisible2 = True
                    .filterCaption2 = "All " & gs_Project_CusLabels(0) & "s"
                    .filterField2 = "TimeEntry.ProjectID"
                    .comboField2 = "ProjectID"

                    rsSQL = fp_SetEmpCtrSQL("Project")
                    .rsSQL2 = rsSQL

                    ' Filter3
                    .filterVisible3 = False

                ' Comparison version of the vacation, sick and holiday report. It differs from the
                ' previous case by hiding the project checkbox group as well.
                Case "mnuEmployee11"
                    frmRptFilter.DefInstance.fs_ReportName = gs_ReportDir & "Employee\Employee Vac Sick Holiday(comparison).rpt"

                    .blnClientsVisible = False
                    .blnProjectsVisible = False

                    .blnBillableVisible = True
                    .strBillable = "TE"
                    .blnBilledVisible = True
                    .strBilled = "TE"
                    .blnApprovedVisible = False

                    .blnOTVisible = False

                    ' Date Field 1
                    .dateVisible1 = True
                    .dateCaption1 = "All Dates"
                    .dateField1 = "TimeEntry.TEDate"

                    ' Date Field 2
                    .dateVisible2 = False


                    ' Filter 1
                    .filterVisible1 = True
                    .filterCaption1 = "All " & gs_Employee_CusLabels(0) & "s"
                    .filterField1 = "TimeEntry.EmployeeID"
                    .comboField1 = "EmployeeID"

                    rsSQL = "SELECT EmployeeID, EmpFName, EmpLname FROM Employee ORDER BY EmployeeID;"
                    .rsSQL1 = rsSQL

                    ' Filter2
                    .filterVisible2 = True
                    .filterCaption2 = "All " & gs_Project_CusLabels(0) & "s"
                    .filterField2 = "TimeEntry.ProjectID"
                    .comboField2 = "ProjectID"

                    rsSQL = fp_SetEmpCtrSQL("Project")
                    .rsSQL2 = rsSQL

                    ' Filter3
                    .filterVisible3 = False

                ' Weekly time grouped by department. It uses the same filter layout as the time
                ' card summaries.
                Case "mnuEmployee12"
                    frmRptFilter.DefInstance.fs_ReportName = gs_ReportDir & "Employee\Emp Weekly Time by Department.rpt"

                    .blnClientsVisible = False
                    .blnProjectsVisible = False

                    .blnBillableVisible = True
                    .strBillable = "TE"
                    .blnBilledVisible = True
                    .strBilled = "TE"
                    .blnApprovedVisible = True
                    .strApproved = "TE"

                    .blnOTVisible = False

                    ' Date Field 1
                    .dateVisible1 = True
                    .dateCaption1 = "All Dates"
                    .dateField1 = "TimeEntry.TEDate"

                    ' Date Field 2
                    .dateVisible2 = False


                    ' Filter 1
                    .filterVisible1 = True
                    .filterCaption1 = "All " & gs_Employee_CusLabels(0) & "s"
                    .filterField1 = "TimeEntry.EmployeeID"
                    .comboField1 = "EmployeeID"

                    rsSQL = "SELECT EmployeeID, EmpFName, EmpLname FROM Employee ORDER BY EmployeeID;"
                    .rsSQL1 = rsSQL

                    ' Filter2
                    .filterVisible2 = True
                    .filterCaption2 = "All " & gs_Project_CusLabels(0) & "s"
                    .filterField2 = "TimeEntry.ProjectID"
                    .comboField2 = "ProjectID"

                    rsSQL = fp_SetEmpCtrSQL("Project")
                    .rsSQL2 = rsSQL

                    ' Filter3
                    .filterVisible3 = False

                ' Employee master list. It reads the Employee table itself, so there is no date
                ' range and there are no time-entry options.
                Case "mnuEmployee13"
                    .fs_ReportName = gs_ReportDir & "Employee\Employee Master File(detail).rpt"

                    .blnClientsVisible = False
                    .blnProjectsVisible = False

                    ' Every checkbox option is hidden, so none of the paired strings are written
                    ' for this report.
                    .blnBillableVisible = False
                    .blnBilledVisible = False
                    .blnApprovedVisible = False
                    .blnOTVisible = False

                    ' Date Field 1
                    .dateVisible1 = False

                    ' Date Field 2
                    .dateVisible2 = False


                    ' Filter 1
                    .filterVisible1 = True
                    .filterCaption1 = "All " & gs_Employee_CusLabels(0) & "s"
                    ' Matches on Employee.EmployeeID rather than a TimeEntry column, because this
                    ' report is built from employee records, not time.
                    .filterField1 = "Employee.EmployeeID"
                    .comboField1 = "EmployeeID"

                    rsSQL = "SELECT EmployeeID, EmpFName, EmpLname FROM Employee ORDER BY EmployeeID;"
                    .rsSQL1 = rsSQL

                    ' Filter2
                    .filterVisible2 = False

                    ' Filter3
                    .filterVisible3 = False

                ' Comp time report. This key uses different capitalisation from the other keys, so
                ' it must stay exactly as the toolbar defines it.
                Case "MnuEmpComTime"
                    frmRptFilter.DefInstance.fs_ReportName = gs_ReportDir & "Employee\Employee Comp Time.rpt"

                    .blnClientsVisible = False
                    .blnProjectsVisible = False

                    .blnBillableVisible = True
                    .strBillable = "TE"
                    .blnBilledVisible = True
                    .strBilled = "TE"
                    .blnApprovedVisible = True
                    .strApproved = "TE"

                    .blnOTVisible = False

                    ' Date Field 1
                    .dateVisible1 = True
                    .dateCaption1 = "All Dates"
                    .dateField1 = "TimeEntry.TEDate"

                    ' Date Field 2
                    .dateVisible2 = False


                    ' Filter 1
                    .filterVisible1 = True
                    .filterCaption1 = "All " & gs_Employee_CusLabels(0) & "s"
                    .filterField1 = "TimeEntry.EmployeeID"
                    .comboField1 = "EmployeeID"

                    rsSQL = "SELECT EmployeeID, EmpFName, EmpLname FROM Employee ORDER BY EmployeeID;"
                    .rsSQL1 = rsSQL

                    ' Filter2
                    .filterVisible2 = True
                    .filterCaption2 = "All " & gs_Project_CusLabels(0) & "s"
                    .filterField2 = "TimeEntry.ProjectID"
                    .comboField2 = "ProjectID"

                    rsSQL = fp_SetEmpCtrSQL("Project")
                    .rsSQL2 = rsSQL

                    ' Filter3
                    .filterVisible3 = False

                ' Time and expense by employee from the Project folder. It uses the "TX" pairing
                ' and a filter order that puts project first and employee last.
                Case "mnuemployee14"
                    .fs_ReportName = gs_ReportDir & "Project\Employee Time and Expense.rpt"
                    ' Runs before the checkbox settings below, so chkUnApproved being ticked
                    ' afterwards is the final state whatever this call does to the boxes.
                    .fp_ResetCheckBoxes()
                    .blnClientsVisible = False
                    .blnProjectsVisible = True

                    .blnBillableVisible = True
                    ' "TX" pairs with the TimeExpense columns used for this report's date and
                    ' employee filter.
                    .strBillable = "TX"
                    .blnBilledVisible = True
                    .strBilled = "TX"
                    .blnApprovedVisible = True
                    .strApproved = "TX"

                    .blnOTVisible = True
                    .strOT = "TX"

                    'for viewing All unapproved projects
                    .chkUnApproved.Checked = True

                    ' Date Field 1
                    .dateVisible1 = True
                    .dateCaption1 = "All Dates"
                    ' The date range applies to TimeExpense.TEDate, so time and expense rows are
                    ' filtered by the same date column.
                    .dateField1 = "TimeExpense.TEDate"

                    ' Date Field 2
                    .dateVisible2 = False

                    ' Filter 1
                    .filterVisible1 = True
                    ' Filter slots are arranged differently here: slot 1 is projects, slot 2
                    ' clients and slot 3 employees. Any code that assumes slot 1 is always
                    ' employees does not hold for this report.
                    .filterCaption1 = "All " & gs_Project_CusLabels(0) & "s"
                    .filterField1 = "Project.ProjectID"
                    .comboField1 = "ProjectID"

                    rsSQL = fp_SetEmpCtrSQL("Project")
                    .rsSQL1 = rsSQL

                    ' Filter2
                    .filterVisible2 = True
                    .filterCaption2 = "All " & gs_Client_CusLabels(0) & "s"
                    .filterField2 = "Project.ClientID"
                    .comboField2 = "ClientID"

                    ' Client list with company and contact names, ordered by ID. ClientID comes
                    ' first to match comboField2.
                    rsSQL = "SELECT ClientID, ClientCompany, ClientFName, ClientLName FROM Client ORDER BY ClientID; "
                    .rsSQL2 = rsSQL

                    ' Filter3
                    .filterVisible3 = True
                    ' Employees sit in the third slot here and are matched against the TimeExpense
                    ' table rather than TimeEntry.
                    .filterCaption3 = "All " & gs_Employee_CusLabels(0) & "s"
                    .filterField3 = "TimeExpense.EmployeeID"
                    .comboField3 = "EmployeeID"

                    rsSQL = "SELECT EmployeeID, EmpFName, EmpLname FROM Employee ORDER BY EmployeeID;"
                    .rsSQL3 = rsSQL

                ' Work-in-hand by project manager. It sits in the Billing folder and filters on
                ' the manager assigned to each project, not on time entries.
                Case "mnuemployee16"
                    .fs_ReportName = gs_ReportDir & "Billing\Work in hand by Project Manager.rpt"

                    .blnClientsVisible = False
                    .blnProjectsVisible = True

                    .blnBillableVisible = False
                    .blnBilledVisible = False

                    .blnApprovedVisible = False
                    .blnOTVisible = False


                    ' Date Field 1
                    .dateVisible1 = False

                    ' Date Field 2
                    .dateVisible2 = False


                    ' Filter 1
                    .filterVisible1 = True
                    ' A fixed caption is used here instead of a custom label, because the list is
                    ' the employee table used as a list of project managers.
                    .filterCaption1 = "All Managers"
                    .filterField1 = "Project.EmployeeID"
                    .comboField1 = "EmployeeID"

                    ' Same employee list as the other cases but with last name before first name,
                    ' so any name columns shown in the list appear in that order.
                    rsSQL = "SELECT EmployeeID, EmpLName, EmpFName FROM Employee ORDER BY EmployeeID;"
                    .rsSQL1 = rsSQL

                    ' Filter2
                    .filterVisible2 = False

                    ' Filter3
                    .filterVisible3 = False

            End Select
            ' Called again once every property has been set and before the dialog is shown.
            fp_AssignParent(frmRptFilter)
            ' Show comes after all configuration, so the dialog opens already set up for the
            ' chosen report.
            .Show()
            ' Called after Show so the dialog applies the settings written above to its
            ' now-visible controls.
            .fp_formActivate()
            ' Raises the dialog in case it was already open behind other windows from an earlier
            ' report.
            .BringToFront()
        End With

    End Sub
#End Region
End Class
