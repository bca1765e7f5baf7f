Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Microsoft.Win32
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinGrid.ExcelExport
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form
#Region "Analysis"
	''' <summary>
	''' Handles every analysis and WIP/AR menu item. It chooses a report file and fills the filter
	''' dialog's options, date fields and up to three filter lists, then shows the dialog.
	''' </summary>
	Sub mnuAnalysis(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
		
		' Only a paid-user count of exactly 1 gets the notice, and the handler stops before the
		' dialog is touched. Any other count, including 0, goes on to the report setup.
		If gvi_NumOfPaidUsers = 1 Then
			' 64 is the information-icon style of MsgBox.
			MsgBox(My.Resources.LiteMessage, 64, My.Resources.ApplicationName)
			Exit Sub
		End If
		
        ' Every dotted assignment below goes to the one form object returned by
        ' frmRptFilter.DefInstance. A property that a case does not assign keeps whatever value
        ' that object already holds. So when adding or editing a case, set every visible option,
        ' date and filter field the report relies on rather than counting on defaults.
        With frmRptFilter.DefInstance
            ' fp_AssignParent receives the dialog here, before any property is set. It is called a
            ' second time with My.Forms.frmRptFilter after the Select, just before Show.
            fp_AssignParent(frmRptFilter.DefInstance)
            ' The key is lowercased before matching, so menu keys match in any case, but every
            ' Case label here must be written in lowercase or it will never match. A key not
            ' listed sets nothing and still reaches the Show call below.
            Select Case e.Tool.Key.ToLower
                ' Both WIP/AR keys enter one branch. Because the key was lowercased, a key written
                ' as "MnuWIPAR" still lands here.
                Case "mnuwipar", "mnuwiparsummary"
                    ' Both WIP/AR keys share every setting except the report file, so the key is
                    ' tested again here to choose detail or summary.
                    If e.Tool.Key.ToLower = "mnuwipar" Then
                        ' The path is built by plain concatenation, so gs_ReportDir must already
                        ' end with a backslash. For example, a directory value ending in
                        ' "\Reports\" gives a path ending in "\Reports\Billing\WIP+AR detail.rpt",
                        ' while one without the final backslash would run the folder names
                        ' together.
                        .fs_ReportName = gs_ReportDir & "Billing\WIP+AR detail.rpt"
                    Else
                        ' Only the two WIP/AR keys can reach this branch, so any key other than
                        ' mnuwipar here is mnuwiparsummary.
                        .fs_ReportName = gs_ReportDir & "Billing\WIP+AR Summary.rpt"
                    End If
                    ' Both the client and project options are hidden here, yet a project list is
                    ' still offered through filter slot 2 below.
                    .blnClientsVisible = False
                    .blnProjectsVisible = False
                    ' In every case, each option whose bln...Visible flag is True also gets its
                    ' matching str... code. Keep that pairing when adding a case, since a visible
                    ' option with no code assigned would keep an older value.
                    .blnBillableVisible = True
                    ' Cases that pass "TX" use TimeExpense fields for dates and filters, and cases
                    ' that pass "TE" use TimeEntry fields. Keep this code and the table in
                    ' dateField1 and the filter fields matched when changing either one.
                    .strBillable = "TX"
                    .blnBilledVisible = True
                    .strBilled = "TX"
                    ' This WIP/AR branch is the only one that shows the Approved and OT options.
                    ' Every other case sets both flags to False and leaves strApproved and strOT
                    ' unassigned.
                    .blnApprovedVisible = True
                    .strApproved = "TX"
                    .blnOTVisible = True
                    .strOT = "TX"

                    ' Only the first date range is used here. With dateVisible2 False,
                    ' dateCaption2 and dateField2 are not set. Only cases 12, 13 and 14 show both
                    ' date ranges.
                    .dateVisible1 = True
                    .dateCaption1 = "All Dates"
                    .dateField1 = "TimeExpense.TEDate"
                    .dateVisible2 = False

                    ' Slot 1 holds employees in this case and in cases 1 and 2. Cases 3 to 14 put
                    ' projects in slot 1 and clients in slot 2, and those that show slot 3 put
                    ' employees there. Check the slot order when copying a case.
                    .filterVisible1 = True
                    ' The caption uses the first custom label plus "s". For example, a label of
                    ' "Employee" gives "All Employees". Element 0 of the label array must exist
                    ' before this runs.
                    .filterCaption1 = "All " & gs_Employee_CusLabels(0) & "s"
                    ' filterField is the table-qualified field that the report filters on.
                    ' comboField must name a column returned by the matching rsSQL query, here
                    ' EmployeeID.
                    .filterField1 = "TimeExpense.EmployeeID"
                    .comboField1 = "EmployeeID"
                    ' The employee list returns EmployeeID, which comboField1 names, plus first
                    ' and last name columns. The same query text is repeated in every case that
                    ' has an employee filter, so a change must be made in each copy.
                    .rsSQL1 = "SELECT EmployeeID, EmpFName, EmpLname FROM Employee ORDER BY EmployeeID;"

                    .filterVisible2 = True
                    .filterCaption2 = "All " & gs_Project_CusLabels(0) & "s"
                    .filterField2 = "TimeExpense.ProjectID"
                    .comboField2 = "ProjectID"
                    ' The project list comes from fp_SetEmpCtrSQL, while the employee and client
                    ' lists use fixed queries.
                    .rsSQL2 = fp_SetEmpCtrSQL("Project")

                    ' With the third filter hidden, its field, combo column and query are left
                    ' unassigned in this case.
                    .filterVisible3 = False
                ' Compared with the WIP/AR branch, this case switches every table reference from
                ' TimeExpense to TimeEntry and uses "TE" codes. It also hides the Approved and OT
                ' options but keeps the same slot order: employees first, projects second.
                Case "mnuanalysis1"
                    ' This case and the next differ only in the report file.
                    .fs_ReportName = gs_ReportDir & "Analysis\A-Hours B-Hours Comparison.rpt"
                    .blnClientsVisible = False
                    .blnProjectsVisible = False
                    .blnBillableVisible = True
                    .strBillable = "TE"
                    .blnBilledVisible = True
                    .strBilled = "TE"
                    ' With Approved and OT hidden, strApproved and strOT are not assigned in this
                    ' case.
                    .blnApprovedVisible = False
                    .blnOTVisible = False

                    .dateVisible1 = True
                    .dateCaption1 = "All Dates"
                    ' The date range applies to TimeEntry.TEDate, which matches the "TE" codes set
                    ' above for Billable and Billed.
                    .dateField1 = "TimeEntry.TEDate"
                    .dateVisible2 = False

                    .filterVisible1 = True
                    .filterCaption1 = "All " & gs_Employee_CusLabels(0) & "s"
                    ' The employee filter and the date field both refer to TimeEntry here, whereas
                    ' the WIP/AR branch used TimeExpense for both.
                    .filterField1 = "TimeEntry.EmployeeID"
                    .comboField1 = "EmployeeID"
                    .rsSQL1 = "SELECT EmployeeID, EmpFName, EmpLname FROM Employee ORDER BY EmployeeID;"

                    .filterVisible2 = True
                    .filterCaption2 = "All " & gs_Project_CusLabels(0) & "s"
                    .filterField2 = "TimeEntry.ProjectID"
                    .comboField2 = "ProjectID"
                    .rsSQL2 = fp_SetEmpCtrSQL("Project")

                    .filterVisible3 = False
                ' This case repeats mnuanalysis1 field for field apart from the report path, so an
                ' edit to one usually needs the same edit in the other.
                Case "mnuanalysis2"
                    .fs_ReportName = gs_ReportDir & "Analysis\A-Hours B-Hours Comparison by Project.rpt"
                    .blnClientsVisible = False
                    .blnProjectsVisible = False
                    .blnBillableVisible = True
                    .strBillable = "TE"
                    .blnBilledVisible = True
                    .strBilled = "TE"
                    .blnApprovedVisible = False
                    .blnOTVisible = False

                    .dateVisible1 = True
                    .dateCaption1 = "All Dates"
                    .dateField1 = "TimeEntry.TEDate"
                    .dateVisible2 = False

                    .filterVisible1 = True
                    .filterCaption1 = "All " & gs_Employee_CusLabels(0) & "s"
                    .filterField1 = "TimeEntry.EmployeeID"
                    .comboField1 = "EmployeeID"
                    .rsSQL1 = "SELECT EmployeeID, EmpFName, EmpLname FROM Employee ORDER BY EmployeeID;"

                    .filterVisible2 = True
                    .filterCaption2 = "All " & gs_Project_CusLabels(0) & "s"
                    .filterField2 = "TimeEntry.ProjectID"
                    .comboField2 = "ProjectID"
                    .rsSQL2 = fp_SetEmpCtrSQL("Project")
                    ' As in the WIP/AR and mnuanalysis1 cases, the third slot is hidden, and
                    ' filterField3, comboField3 and rsSQL3 keep whatever the dialog already holds.
                    .filterVisible3 = False

                ' This is the first case to fill all three filter slots. It mixes tables: the date
                ' range and the Billable code refer to TimeEntry, while every filter field is on
                ' the Project table.
                Case "mnuanalysis3"

                    .fs_ReportName = gs_ReportDir & "Billing\Bill By Activity.rpt"
                    .blnClientsVisible = False
                    ' Here the project option is shown and the client option is hidden, while a
                    ' client list is still offered in filter slot 2.
                    .blnProjectsVisible = True
                    .blnBillableVisible = True
                    .strBillable = "TE"
                    ' strBilled is still assigned even though the Billed option is hidden.
                    .blnBilledVisible = False
                    .strBilled = "TE"
                    .blnApprovedVisible = False
                    .blnOTVisible = False

                    .dateVisible1 = True
                    .dateCaption1 = "All Dates"
                    .dateField1 = "TimeEntry.TEDate"
                    .dateVisible2 = False

                    .filterVisible1 = True
                    .filterCaption1 = "All " & gs_Project_CusLabels(0) & "s"
                    ' Here all three filters act on Project fields, so the employee filter selects
                    ' by the project's EmployeeID.
                    .filterField1 = "Project.ProjectID"
                    .comboField1 = "ProjectID"
                    ' Every project list in this handler comes from the same
                    ' fp_SetEmpCtrSQL("Project") call. A change to the query it returns therefore
                    ' reaches all of these reports at once.
                    .rsSQL1 = fp_SetEmpCtrSQL("Project")

                    .filterVisible2 = True
                    .filterCaption2 = "All " & gs_Client_CusLabels(0) & "s"
                    .filterField2 = "Project.ClientID"
                    .comboField2 = "ClientID"
                    ' The client list returns ClientID, which comboField2 names, along with
                    ' company and name columns. The same query text is copied into every case that
                    ' has a client filter.
                    .rsSQL2 = "SELECT ClientID, ClientCompany, ClientFName, ClientLName FROM Client ORDER BY ClientID; "

                    .filterVisible3 = True
                    .filterCaption3 = "All " & gs_Employee_CusLabels(0) & "s"
                    .filterField3 = "Project.EmployeeID"
                    .comboField3 = "EmployeeID"
                    ' Employee filter in slot 3, listing every employee ordered by ID.
                    .rsSQL3 = "SELECT EmployeeID, EmpFName, EmpLname FROM Employee ORDER BY EmployeeID;"

                Case "mnuanalysis4"
                    ' The cost-analysis cases from 4 to 9 share the same options, date field and
                    ' filters and differ only in the report file: monthly, quarterly or yearly,
                    ' each in a detailed or summarized form.
                    .fs_ReportName = gs_ReportDir & "Analysis\Cost Analysis (Monthly).rpt"
                    ' The cost cases 4 to 9 and case 12 are the only ones that show both the
                    ' client option and the project option.
                    .blnClientsVisible = True
                    .blnProjectsVisible = True
                    .blnBillableVisible = True
                    ' "TX" codes pair with the TimeExpense date field below, while Approved and OT
                    ' stay hidden for all cost reports.
                    .strBillable = "TX"
                    .blnBilledVisible = True
                    .strBilled = "TX"
                    .blnApprovedVisible = False
                    .blnOTVisible = False

                    .dateVisible1 = True
                    .dateCaption1 = "All Dates"
                    ' The date range filters TimeExpense.TEDate, while all three list filters act
                    ' on Project fields.
                    .dateField1 = "TimeExpense.TEDate"
                    .dateVisible2 = False

                    .filterVisible1 = True
                    .filterCaption1 = "All " & gs_Project_CusLabels(0) & "s"
                    .filterField1 = "Project.ProjectID"
                    .comboField1 = "ProjectID"
                    .rsSQL1 = fp_SetEmpCtrSQL("Project")

                    .filterVisible2 = True
                    .filterCaption2 = "All " & gs_Client_CusLabels(0) & "s"
                    .filterField2 = "Project.ClientID"
                    .comboField2 = "ClientID"
                    .rsSQL2 = "SELECT ClientID, ClientCompany, ClientFName, ClientLName FROM Client ORDER BY ClientID; "

                    .filterVisible3 = True
                    .filterCaption3 = "All " & gs_Employee_CusLabels(0) & "s"
                    .filterField3 = "Project.EmployeeID"
                    .comboField3 = "EmployeeID"
                    .rsSQL3 = "SELECT EmployeeID, EmpFName, EmpLname FROM Employee ORDER BY EmployeeID;"

                ' Quarterly form of the monthly cost report. Every setting except fs_ReportName
                ' matches case 4.
                Case "mnuanalysis5"
                    .fs_ReportName = gs_ReportDir & "Analysis\Cost Analysis (Quarterly).rpt"
                    .blnClientsVisible = True
                    .blnProjectsVisible = True
                    .blnBillableVisible = True
                    .strBillable = "TX"
                    .blnBilledVisible = True
                    .strBilled = "TX"
                    .blnApprovedVisible = False
                    .blnOTVisible = False

                    .dateVisible1 = True
                    .dateCaption1 = "All Dates"
                    .dateField1 = "TimeExpense.TEDate"
                    .dateVisible2 = False

                    .filterVisible1 = True
                    .filterCaption1 = "All " & gs_Project_CusLabels(0) & "s"
                    .filterField1 = "Project.ProjectID"
                    .comboField1 = "ProjectID"
                    .rsSQL1 = fp_SetEmpCtrSQL("Project")

                    .filterVisible2 = True
                    .filterCaption2 = "All " & gs_Client_CusLabels(0) & "s"
                    .filterField2 = "Project.ClientID"
                    .comboField2 = "ClientID"
                    .rsSQL2 = "SELECT ClientID, ClientCompany, ClientFName, ClientLName FROM Client ORDER BY ClientID; "

                    .filterVisible3 = True
                    .filterCaption3 = "All " & gs_Employee_CusLabels(0) & "s"
                    .filterField3 = "Project.EmployeeID"
                    .comboField3 = "EmployeeID"
                    .rsSQL3 = "SELECT EmployeeID, EmpFName, EmpLname FROM Employee ORDER BY EmployeeID;"

                ' Yearly form of the cost report, otherwise identical to cases 4 and 5.
                Case "mnuanalysis6"
                    .fs_ReportName = gs_ReportDir & "Analysis\Cost Analysis (Yearly).rpt"
                    .blnClientsVisible = True
                    .blnProjectsVisible = True
                    .blnBillableVisible = True
                    .strBillable = "TX"
                    .blnBilledVisible = True
                    .strBilled = "TX"
                    .blnApprovedVisible = False
                    .blnOTVisible = False

                    .dateVisible1 = True
                    .dateCaption1 = "All Dates"
                    .dateField1 = "TimeExpense.TEDate"
                    .dateVisible2 = False

                    .filterVisible1 = True
                    .filterCaption1 = "All " & gs_Project_CusLabels(0) & "s"
                    .filterField1 = "Project.ProjectID"
                    .comboField1 = "ProjectID"
                    .rsSQL1 = fp_SetEmpCtrSQL("Project")

                    .filterVisible2 = True
                    .filterCaption2 = "All " & gs_Client_CusLabels(0) & "s"
                    .filterField2 = "Project.ClientID"
                    .comboField2 = "ClientID"
                    .rsSQL2 = "SELECT ClientID, ClientCompany, ClientFName, ClientLName FROM Client ORDER BY ClientID; "

                    .filterVisible3 = True
                    .filterCaption3 = "All " & gs_Employee_CusLabels(0) & "s"
                    .filterField3 = "Project.EmployeeID"
                    .comboField3 = "EmployeeID"
                    .rsSQL3 = "SELECT EmployeeID, EmpFName, EmpLname FROM Employee ORDER BY EmployeeID;"

                ' First of the summarized cost reports. The summarized files add "(Summarized)" to
                ' the detailed file name and share every other setting.
                Case "mnuanalysis7"

                    .fs_ReportName = gs_ReportDir & "Analysis\Cost Analysis (Monthly)(Summarized).rpt"
                    .blnClientsVisible = True
                    .blnProjectsVisible = True
                    .blnBillableVisible = True
                    .strBillable = "TX"
                    .blnBilledVisible = True
                    .strBilled = "TX"
                    .blnApprovedVisible = False
                    .blnOTVisible = False

                    .dateVisible1 = True
                    .dateCaption1 = "All Dates"
                    .dateField1 = "TimeExpense.TEDate"
                    .dateVisible2 = False

                    .filterVisible1 = True
                    .filterCaption1 = "All " & gs_Project_CusLabels(0) & "s"
                    .filterField1 = "Project.ProjectID"
                    .comboField1 = "ProjectID"
                    .rsSQL1 = fp_SetEmpCtrSQL("Project")

                    .filterVisible2 = True
                    .filterCaption2 = "All " & gs_Client_CusLabels(0) & "s"
                    .filterField2 = "Project.ClientID"
                    .comboField2 = "ClientID"
                    .rsSQL2 = "SELECT ClientID, ClientCompany, ClientFName, ClientLName FROM Client ORDER BY ClientID; "

                    .filterVisible3 = True
                    .filterCaption3 = "All " & gs_Employee_CusLabels(0) & "s"
                    .filterField3 = "Project.EmployeeID"
                    .comboField3 = "EmployeeID"
                    .rsSQL3 = "SELECT EmployeeID, EmpFName, EmpLname FROM Employee ORDER BY EmployeeID;"

                ' Summarized quarterly cost report, with the same settings as case 5 apart from
                ' the file.
                Case "mnuanalysis8"

                    .fs_ReportName = gs_ReportDir & "Analysis\Cost Analysis (Quarterly)(Summarized).rpt"
                    .blnClientsVisible = True
                    .blnProjectsVisible = True
                    .blnBillableVisible = True
                    .strBillable = "TX"
                    .blnBilledVisible = True
                    .strBilled = "TX"
                    .blnApprovedVisible = False
                    .blnOTVisible = False

                    .dateVisible1 = True
                    .dateCaption1 = "All Dates"
                    .dateField1 = "TimeExpense.TEDate"
                    .dateVisible2 = False

                    .filterVisible1 = True
                    .filterCaption1 = "All " & gs_Project_CusLabels(0) & "s"
                    .filterField1 = "Project.ProjectID"
                    .comboField1 = "ProjectID"
                    .rsSQL1 = fp_SetEmpCtrSQL("Project")

                    .filterVisible2 = True
                    .filterCaption2 = "All " & gs_Client_CusLabels(0) & "s"
                    .filterField2 = "Project.ClientID"
                    .comboField2 = "ClientID"
                    .rsSQL2 = "SELECT ClientID, ClientCompany, ClientFName, ClientLName FROM Client ORDER BY ClientID; "

                    .filterVisible3 = True
                    .filterCaption3 = "All " & gs_Employee_CusLabels(0) & "s"
                    .filterField3 = "Project.EmployeeID"
                    .comboField3 = "EmployeeID"
                    .rsSQL3 = "SELECT EmployeeID, EmpFName, EmpLname FROM Employee ORDER BY EmployeeID;"

                ' Summarized yearly cost report, with the same settings as case 6 apart from the
                ' file.
                Case "mnuanalysis9"

                    .fs_ReportName = gs_ReportDir & "Analysis\Cost Analysis (Yearly)(Summarized).rpt"
                    .blnClientsVisible = True
                    .blnProjectsVisible = True
                    .blnBillableVisible = True
                    .strBillable = "TX"
                    .blnBilledVisible = True
                    .strBilled = "TX"
                    .blnApprovedVisible = False
                    .blnOTVisible = False

                    .dateVisible1 = True
                    .dateCaption1 = "All Dates"
                    .dateField1 = "TimeExpense.TEDate"
                    .dateVisible2 = False

                    .filterVisible1 = True
                    .filterCaption1 = "All " & gs_Project_CusLabels(0) & "s"
                    .filterField1 = "Project.ProjectID"
                    .comboField1 = "ProjectID"
                    .rsSQL1 = fp_SetEmpCtrSQL("Project")

                    .filterVisible2 = True
                    .filterCaption2 = "All " & gs_Client_CusLabels(0) & "s"
                    .filterField2 = "Project.ClientID"
                    .comboField2 = "ClientID"
                    .rsSQL2 = "SELECT ClientID, ClientCompany, ClientFName, ClientLName FROM Client ORDER BY ClientID; "

                    .filterVisible3 = True
                    .filterCaption3 = "All " & gs_Employee_CusLabels(0) & "s"
                    .filterField3 = "Project.EmployeeID"
                    .comboField3 = "EmployeeID"
                    .rsSQL3 = "SELECT EmployeeID, EmpFName, EmpLname FROM Employee ORDER BY EmployeeID;"

                ' The report file is in the Company folder. It uses "TE" codes and the TimeEntry
                ' date, while slots 1 and 2 filter on Project fields and slot 3 on TimeEntry.
                Case "mnuanalysis10"
                    .fs_ReportName = gs_ReportDir & "Company\Staff Billing Performance Report.rpt"
                    .blnClientsVisible = False
                    .blnProjectsVisible = True
                    .blnBillableVisible = True
                    .strBillable = "TE"
                    .blnBilledVisible = True
                    .strBilled = "TE"
                    .blnApprovedVisible = False
                    ' Approved and OT are hidden, so only the Billable and Billed codes are set.
                    .blnOTVisible = False

                    .dateVisible1 = True
                    .dateCaption1 = "All Dates"
                    .dateField1 = "TimeEntry.TEDate"
                    .dateVisible2 = False

                    .filterVisible1 = True
                    .filterCaption1 = "All " & gs_Project_CusLabels(0) & "s"
                    .filterField1 = "Project.ProjectID"
                    .comboField1 = "ProjectID"
                    .rsSQL1 = fp_SetEmpCtrSQL("Project")

                    .filterVisible2 = True
                    .filterCaption2 = "All " & gs_Client_CusLabels(0) & "s"
                    .filterField2 = "Project.ClientID"
                    .comboField2 = "ClientID"
                    .rsSQL2 = "SELECT ClientID, ClientCompany, ClientFName, ClientLName FROM Client ORDER BY ClientID; "

                    .filterVisible3 = True
                    .filterCaption3 = "All " & gs_Employee_CusLabels(0) & "s"
                    ' Unlike the other project-based cases, the employee filter applies to
                    ' TimeEntry.EmployeeID, so it selects by who entered the time, not by the
                    ' project's employee.
                    .filterField3 = "TimeEntry.EmployeeID"
                    .comboField3 = "EmployeeID"
                    .rsSQL3 = "SELECT EmployeeID, EmpFName, EmpLname FROM Employee ORDER BY EmployeeID;"
                ' Cash Receipts report in the Payment folder. It is the one case with a single
                ' date range that shows none of the Billable, Billed, Approved or OT options.
                Case "mnuanalysis11"
                    .fs_ReportName = gs_ReportDir & "Payment\Cash Receipts YTD Comparison.rpt"
                    .blnClientsVisible = False
                    ' The project option is shown and the client option hidden, although a client
                    ' list is offered in filter slot 2.
                    .blnProjectsVisible = True
                    ' With the Billable and Billed options hidden, strBillable and strBilled are
                    ' not assigned in this case.
                    .blnBillableVisible = False
                    .blnBilledVisible = False
                    .blnApprovedVisible = False
                    .blnOTVisible = False

                    .dateVisible1 = True
                    ' The date range applies to the payment date, while the project and client
                    ' filters act on TransactionTable fields.
                    .dateField1 = "Payment.PayDate"
                    .dateCaption1 = "All Dates"
                    .dateVisible2 = False

                    .filterVisible1 = True
                    .filterCaption1 = "All " & gs_Project_CusLabels(0) & "s"
                    ' Unlike the Project-table cases, both list filters here act on
                    ' TransactionTable, which is the same table used for the invoice date in case
                    ' 12.
                    .filterField1 = "TransactionTable.ProjectID"
                    .comboField1 = "ProjectID"
                    .rsSQL1 = fp_SetEmpCtrSQL("Project")

                    .filterVisible2 = True
                    .filterCaption2 = "All " & gs_Client_CusLabels(0) & "s"
                    .filterField2 = "TransactionTable.ClientID"
                    .comboField2 = "ClientID"
                    .rsSQL2 = "SELECT ClientID, ClientCompany, ClientFName, ClientLName FROM Client ORDER BY ClientID; "

                    ' No employee filter is offered for this report, and the third slot's field,
                    ' combo column and query are not assigned.
                    .filterVisible3 = False

                ' GrossMargin is the only case that combines a TimeExpense date range with a
                ' TransactionTable invoice date range. Its options and filters match the cost
                ' cases.
                Case "mnuanalysis12"
                    .fs_ReportName = gs_ReportDir & "Billing\GrossMargin.rpt"
                    .blnClientsVisible = True
                    .blnProjectsVisible = True
                    .blnBillableVisible = True
                    .strBillable = "TX"
                    .blnBilledVisible = True
                    .strBilled = "TX"
                    .blnApprovedVisible = False
                    .blnOTVisible = False

                    .dateVisible1 = True
                    ' With two date ranges shown, each caption names what it filters instead of
                    ' the generic "All Dates" used elsewhere.
                    .dateCaption1 = "All Time and Expense Dates"
                    .dateField1 = "TimeExpense.TEDate"
                    ' This report offers two separate date ranges: one on time and expense dates
                    ' and one on invoice dates.
                    .dateVisible2 = True
                    .dateCaption2 = "All Invoice Dates"
                    ' The second range applies to TransactionTable.InvoiceDate, a different table
                    ' from the first range's TimeExpense.TEDate.
                    .dateField2 = "TransactionTable.InvoiceDate"

                    .filterVisible1 = True
                    .filterCaption1 = "All " & gs_Project_CusLabels(0) & "s"
                    .filterField1 = "Project.ProjectID"
                    .comboField1 = "ProjectID"
                    .rsSQL1 = fp_SetEmpCtrSQL("Project")

                    .filterVisible2 = True
                    .filterCaption2 = "All " & gs_Client_CusLabels(0) & "s"
                    .filterField2 = "Project.ClientID"
                    .comboField2 = "ClientID"
                    .rsSQL2 = "SELECT ClientID, ClientCompany, ClientFName, ClientLName FROM Client ORDER BY ClientID; "

                    .filterVisible3 = True
                    .filterCaption3 = "All " & gs_Employee_CusLabels(0) & "s"
                    .filterField3 = "Project.EmployeeID"
                    .comboField3 = "EmployeeID"
                    .rsSQL3 = "SELECT EmployeeID, EmpFName, EmpLname FROM Employee ORDER BY EmployeeID;"
                Case "mnuanalysis13"
                    ' This case and the next differ only in the report file. Both filter on
                    ' allocation start and end dates, and their employee filter acts on
                    ' Employee.EmployeeID.
                    .fs_ReportName = gs_ReportDir & "Project\Allocation Revenue Earned With Forecast.rpt"
                    ' All four option flags are False here and in case 14, so no str code is
                    ' assigned in either case.
                    .blnClientsVisible = False
                    .blnProjectsVisible = True
                    .blnBillableVisible = False
                    .blnBilledVisible = False
                    .blnApprovedVisible = False
                    .blnOTVisible = False

                    .dateVisible1 = True
                    .dateCaption1 = "All Allocation Start Dates"
                    ' Both ranges in this case and the next use fields of EmployeeProjectData:
                    ' StartDate for the first and EndDate for the second.
                    .dateField1 = "EmployeeProjectData.StartDate"
                    .dateVisible2 = True
                    .dateCaption2 = "All Allocation End Dates"
                    .dateField2 = "EmployeeProjectData.EndDate"

                    .filterVisible1 = True
                    .filterCaption1 = "All " & gs_Project_CusLabels(0) & "s"
                    .filterField1 = "Project.ProjectID"
                    .comboField1 = "ProjectID"
                    .rsSQL1 = fp_SetEmpCtrSQL("Project")

                    .filterVisible2 = True
                    .filterCaption2 = "All " & gs_Client_CusLabels(0) & "s"
                    .filterField2 = "Project.ClientID"
                    .comboField2 = "ClientID"
                    .rsSQL2 = "SELECT ClientID, ClientCompany, ClientFName, ClientLName FROM Client ORDER BY ClientID; "

                    .filterVisible3 = True
                    .filterCaption3 = "All " & gs_Employee_CusLabels(0) & "s"
                    ' Across the handler, the employee filter targets four different fields: the
                    ' EmployeeID of TimeExpense, TimeEntry, Project or Employee. The combo column
                    ' stays EmployeeID in all of them, because every employee list uses the same
                    ' query.
                    .filterField3 = "Employee.EmployeeID"
                    .comboField3 = "EmployeeID"
                    .rsSQL3 = "SELECT EmployeeID, EmpFName, EmpLname FROM Employee ORDER BY EmployeeID;"
                ' This is the by-employee form of case 13, with its report file in the Employee
                ' folder. All other settings match case 13.
                Case "mnuanalysis14"
                    .fs_ReportName = gs_ReportDir & "Employee\Allocation Revenue Earned With Forecast (By Employee).rpt"
                    .blnClientsVisible = False
                    .blnProjectsVisible = True
                    .blnBillableVisible = False
                    .blnBilledVisible = False
                    .blnApprovedVisible = False
                    .blnOTVisible = False
                    .dateVisible1 = True
                    .dateCaption1 = "All Allocation Start Dates"
                    .dateField1 = "EmployeeProjectData.StartDate"
                    .dateVisible2 = True
                    .dateCaption2 = "All Allocation End Dates"
                    .dateField2 = "EmployeeProjectData.EndDate"

                    .filterVisible1 = True
                    .filterCaption1 = "All " & gs_Project_CusLabels(0) & "s"
                    .filterField1 = "Project.ProjectID"
                    .comboField1 = "ProjectID"
                    .rsSQL1 = fp_SetEmpCtrSQL("Project")

                    .filterVisible2 = True
                    .filterCaption2 = "All " & gs_Client_CusLabels(0) & "s"
                    .filterField2 = "Project.ClientID"
                    .comboField2 = "ClientID"
                    .rsSQL2 = "SELECT ClientID, ClientCompany, ClientFName, ClientLName FROM Client ORDER BY ClientID; "

                    .filterVisible3 = True
                    .filterCaption3 = "All " & gs_Employee_CusLabels(0) & "s"
                    .filterField3 = "Employee.EmployeeID"
                    .comboField3 = "EmployeeID"
                    ' Last case. The Select has no Case Else, so a key that matches nothing goes
                    ' straight to the Show call with the dialog's existing values.
                    .rsSQL3 = "SELECT EmployeeID, EmpFName, EmpLname FROM Employee ORDER BY EmployeeID;"
            End Select
            ' Every property is assigned before the dialog is shown and fp_formActivate is called.
            ' Add new settings above this point so they are in place at activation.
            fp_AssignParent(My.Forms.frmRptFilter)
            ' Show opens the form without blocking, so mnuAnalysis returns right after these calls
            ' instead of waiting for the user to finish with the dialog.
            .Show()
            ' fp_formActivate is called directly on each menu click after Show, so it runs with
            ' the values this handler has just assigned.
            .fp_formActivate()
            ' BringToFront raises the dialog over the main form even when it is already open.
            .BringToFront()
        End With
    End Sub
#End Region

End Class
