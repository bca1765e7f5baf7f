' Opens the report filter dialog for the project, budget and billing reports chosen from the
' toolbar. The handler reads the clicked tool's key, and one Select Case branch writes settings
' onto the dialog instance: the report file path, which check boxes and filter combos are visible,
' their captions, the table columns they filter on and the SQL that fills each combo. After the
' branch, the dialog is parented, shown, activated and brought to the front, so every setting has
' to be written before Show. The global report folder and the custom label arrays feed every
' branch.
#Region "Imports"
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports DAO
Imports BQEFSWiz2011
Imports BQSFSWiz2011
Imports BQQBClient2011
Imports BQQBClientNet
Imports ZenbeVo
Imports BQPTSmartMatch2011
Imports BQMYOBSmartMatch2011
Imports Infragistics.Win
Imports Infragistics.Win.Misc
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Shared
Imports Infragistics.Win.UltraWinEditors
Imports Infragistics.Win.UltraWinTabControl
Imports Infragistics.Win.UltraWinSchedule
Imports Microsoft.VisualBasic.PowerPacks
#End Region

Partial Public Class frmMain
	Inherits System.Windows.Forms.Form

#Region "Report Handlers"
#Region "Reports"
	''' <summary>
	''' Toolbar click handler shared by all project report menu items. Every branch follows the same
	''' pattern: set fs_ReportName, set the visibility of the four check box flags with their source
	''' code strings, configure up to one date range and three filter combos, then fall through to
	''' the common show sequence at the end.
	''' </summary>
	Sub mnuProjectReports(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
		
		' Scratch string that holds each combo's SQL before it is copied into rsSQL1, rsSQL2 or
		' rsSQL3, so it is overwritten several times within one branch.
		Dim fs_SQLEmpCtr As String
		' Every setting goes onto this one dialog object. If DefInstance returns a form that was
		' used before, any property a branch does not set keeps its value from the earlier report.
		Dim i As frmRptFilter = frmRptFilter.DefInstance
		
        ' The dialog is parented before any branch configures it.
        fp_AssignParent(frmRptFilter.DefInstance)
		
		' Keys are compared as written. The lowercase keys mnuproject17 to mnuproject20 only match
		' a tool with that exact casing unless Option Compare Text is in effect. A key that
		' matches no branch still reaches the show sequence with the dialog unchanged.
		Select Case e.Tool.Key
			
			' Budget by phase uses only the project combo. The date range and filters 2 and 3 are
			' hidden, so their captions are set but never displayed.
			Case "mnuBudgetforPhased"
				' gs_ReportDir is joined directly to the subfolder name, so it must already end
				' with a path separator for the .rpt file to be found.
				i.fs_ReportName = gs_ReportDir & "Budget\Budget Comparison (By Phase).rpt"
				i.blnClientsVisible = False
				i.blnProjectsVisible = True
				i.blnBillableVisible = True
				' Each branch gives strBillable, strBilled, strApproved and strOT the same code.
				' Here the approved and overtime strings are set even though their check boxes are
				' hidden.
				i.strBillable = "TX"
				i.blnBilledVisible = True
				i.strBilled = "TX"
				i.blnApprovedVisible = False
				i.strApproved = "TX"
				i.blnOTVisible = False
				i.strOT = "TX"
				i.dateVisible1 = False
				i.dateVisible2 = False
				i.filterVisible1 = True
				i.filterVisible2 = False
				i.filterVisible3 = False
				i.dateCaption1 = "All Dates"
				i.dateField1 = "TimeExpense.TEDate"
				' Captions use the first custom label plus "s". For example, a project label of
				' "Job" produces "All Jobs".
				i.filterCaption1 = "All " & gs_Project_CusLabels(0) & "s"
				i.filterCaption2 = "All " & gs_Employee_CusLabels(0) & "s"
				i.filterCaption2 = "All Items"
				' filterField names the table.column the report is filtered on. comboField names
				' the column in the rsSQL row set whose value is matched against it. Both are
				' ProjectID here.
				i.filterField1 = "Project.ProjectID"
				i.comboField1 = "ProjectID"
				' The project combo's SQL comes from fp_SetEmpCtrSQL rather than a literal. Every
				' branch that shows filter 1 uses this call with "Project".
				fs_SQLEmpCtr = fp_SetEmpCtrSQL("Project")
				i.rsSQL1 = fs_SQLEmpCtr
				
			' Billing schedule shows all three filters (project, client and manager) and filters
			' by project start date. It shows no billing status check boxes.
			Case "mnuProject1"
				i.fs_ReportName = gs_ReportDir & "Billing\Billing Schedule.rpt"
				i.blnClientsVisible = False
				i.blnProjectsVisible = True
				i.blnBillableVisible = False
				i.blnBilledVisible = False
				i.blnApprovedVisible = False
				i.blnOTVisible = False
				i.dateVisible1 = True
				i.dateCaption1 = "All Start Dates"
				i.dateField1 = "Project.ProjectStartDate"
				i.dateVisible2 = False
				i.filterVisible1 = True
				i.filterCaption1 = "All " & gs_Project_CusLabels(0) & "s"
				i.filterField1 = "Project.ProjectID"
				i.comboField1 = "ProjectID"
				fs_SQLEmpCtr = fp_SetEmpCtrSQL("Project")
				i.rsSQL1 = fs_SQLEmpCtr
				i.filterVisible2 = True
				i.filterCaption2 = "All " & gs_Client_CusLabels(0) & "s"
				i.filterField2 = "Project.ClientID"
				i.comboField2 = "ClientID"
				' Client combo source. comboField2 is ClientID, which is the first selected
				' column. The other three columns are only available for display.
				fs_SQLEmpCtr = "SELECT ClientID, ClientCompany, ClientFName, ClientLName FROM Client ORDER BY ClientID; "
				i.rsSQL2 = fs_SQLEmpCtr
				i.filterVisible3 = True
				' This manager filter matches Project.EmployeeID, the employee stored on the
				' project, not the employee on individual time or expense rows.
				i.filterCaption3 = "All Managers"
				i.filterField3 = "Project.EmployeeID"
				i.comboField3 = "EmployeeID"
				fs_SQLEmpCtr = "SELECT EmployeeID, EmpFName, EmpLname FROM Employee ORDER BY EmployeeID;"
				i.rsSQL3 = fs_SQLEmpCtr
				
			' Same layout as budget by phase, except that approved and overtime codes are not
			' assigned, as the comment below explains.
			Case "mnuProject2"
				i.fs_ReportName = gs_ReportDir & "Budget\budget_comparison.rpt"
				i.blnClientsVisible = False
				i.blnProjectsVisible = True
				i.blnBillableVisible = True
				i.strBillable = "TX"
				i.blnBilledVisible = True
				i.strBilled = "TX"
				i.blnApprovedVisible = False
				' I have intentionally left out the strApproved because this causes strBillable, strBilled and strOT to be code as strApproved
				i.blnOTVisible = False
				i.dateVisible1 = False
				i.dateVisible2 = False
				i.filterVisible1 = True
				i.filterCaption1 = "All " & gs_Project_CusLabels(0) & "s"
				i.filterField1 = "Project.ProjectID"
				i.comboField1 = "ProjectID"
				fs_SQLEmpCtr = fp_SetEmpCtrSQL("Project")
				i.rsSQL1 = fs_SQLEmpCtr
				i.filterVisible2 = False
				i.filterVisible3 = False
				
			' Only this branch and mnuproject17 make the client list visible. Both also keep the
			' project list and all three filters.
			Case "mnuProject3"
				i.fs_ReportName = gs_ReportDir & "Project\Overbudget Projects.rpt"
				i.blnClientsVisible = True
				i.blnProjectsVisible = True
				i.blnBillableVisible = True
				i.strBillable = "TX"
				i.blnBilledVisible = True
				i.strBilled = "TX"
				i.blnApprovedVisible = False
				' I have intentionally left out the strApproved because this causes strBillable, strBilled and strOT to be coded as strApproved
				i.blnOTVisible = False
				i.dateVisible1 = True
				i.dateCaption1 = "All Start Dates"
				i.dateField1 = "Project.ProjectStartDate"
				i.dateVisible2 = False
				i.filterVisible1 = True
				i.filterCaption1 = "All " & gs_Project_CusLabels(0) & "s"
				i.filterField1 = "Project.ProjectID"
				i.comboField1 = "ProjectID"
				fs_SQLEmpCtr = fp_SetEmpCtrSQL("Project")
				i.rsSQL1 = fs_SQLEmpCtr
				i.filterVisible2 = True
				i.filterCaption2 = "All " & gs_Client_CusLabels(0) & "s"
				i.filterField2 = "Project.ClientID"
				i.comboField2 = "ClientID"
				fs_SQLEmpCtr = "SELECT ClientID, ClientCompany, ClientFName, ClientLName FROM Client ORDER BY ClientID; "
				i.rsSQL2 = fs_SQLEmpCtr
				i.filterVisible3 = True
				i.filterCaption3 = "All Managers"
				i.filterField3 = "Project.EmployeeID"
				i.comboField3 = "EmployeeID"
				fs_SQLEmpCtr = "SELECT EmployeeID, EmpFName, EmpLname FROM Employee ORDER BY EmployeeID;"
				i.rsSQL3 = fs_SQLEmpCtr
				
			' Budget details hides every check box, date and filter and shows only the project
			' list. No rsSQL values are set, so the combos' SQL stays as it was before.
			Case "mnuProject4"
				i.fs_ReportName = gs_ReportDir & "Budget\Budget Details.rpt"
				i.blnClientsVisible = False
				i.blnProjectsVisible = True
				i.blnBillableVisible = False
				i.blnBilledVisible = False
				i.blnApprovedVisible = False
				i.blnOTVisible = False
				i.dateVisible1 = False
				i.dateVisible2 = False
				i.filterVisible1 = False
				i.filterVisible2 = False
				i.filterVisible3 = False
				
			' Here the project list is hidden but the project combo in filter 1 is shown, so
			' projects can only be chosen one at a time or all at once.
			Case "mnuProject5"
				i.fs_ReportName = gs_ReportDir & "Project\Project Management(active).rpt"
				i.blnClientsVisible = False
				i.blnProjectsVisible = False
				i.blnBillableVisible = True
				i.strBillable = "TX"
				i.blnBilledVisible = True
				i.strBilled = "TX"
				i.blnApprovedVisible = False
				i.blnOTVisible = False
				i.dateVisible1 = True
				i.dateCaption1 = "All Start Dates"
				i.dateField1 = "Project.ProjectStartDate"
				i.dateVisible2 = False
				i.filterVisible1 = True
				i.filterCaption1 = "All " & gs_Project_CusLabels(0) & "s"
				i.filterField1 = "Project.ProjectID"
				i.comboField1 = "ProjectID"
				fs_SQLEmpCtr = fp_SetEmpCtrSQL("Project")
				i.rsSQL1 = fs_SQLEmpCtr
				i.filterVisible2 = True
				i.filterCaption2 = "All " & gs_Client_CusLabels(0) & "s"
				i.filterField2 = "Project.ClientID"
				i.comboField2 = "ClientID"
				fs_SQLEmpCtr = "SELECT ClientID, ClientCompany, ClientFName, ClientLName FROM Client ORDER BY ClientID; "
				i.rsSQL2 = fs_SQLEmpCtr
				i.filterVisible3 = True
				i.filterCaption3 = "All Managers"
				i.filterField3 = "Project.EmployeeID"
				i.comboField3 = "EmployeeID"
				fs_SQLEmpCtr = "SELECT EmployeeID, EmpFName, EmpLname FROM Employee ORDER BY EmployeeID;"
				i.rsSQL3 = fs_SQLEmpCtr
			' Account details is one of the branches that shows all four status check boxes
			' (billable, billed, approved, overtime), all with the TX code, and dates on
			' TimeExpense.TEDate.
			Case "mnuProject15"
				i.fs_ReportName = gs_ReportDir & "Project\Project Account Details.rpt"
				i.blnClientsVisible = False
				i.blnProjectsVisible = True
				i.blnBillableVisible = True
				i.strBillable = "TX"
				i.blnBilledVisible = True
				i.strBilled = "TX"
				i.blnApprovedVisible = True
				i.strApproved = "TX"
				i.blnOTVisible = True
				i.strOT = "TX"
				i.dateVisible1 = True
				i.dateCaption1 = "All Dates"
				i.dateField1 = "TimeExpense.TEDate"
				i.dateVisible2 = False
				i.filterVisible1 = True
				i.filterCaption1 = "All " & gs_Project_CusLabels(0) & "s"
				i.filterField1 = "Project.ProjectID"
				i.comboField1 = "ProjectID"
				fs_SQLEmpCtr = fp_SetEmpCtrSQL("Project")
				i.rsSQL1 = fs_SQLEmpCtr
				i.filterVisible2 = True
				i.filterCaption2 = "All " & gs_Client_CusLabels(0) & "s"
				i.filterField2 = "Project.ClientID"
				i.comboField2 = "ClientID"
				fs_SQLEmpCtr = "SELECT ClientID, ClientCompany, ClientFName, ClientLName FROM Client ORDER BY ClientID; "
				i.rsSQL2 = fs_SQLEmpCtr
				i.filterVisible3 = True
				i.filterCaption3 = "All Managers"
				i.filterField3 = "Project.EmployeeID"
				i.comboField3 = "EmployeeID"
				fs_SQLEmpCtr = "SELECT EmployeeID, EmpFName, EmpLname FROM Employee ORDER BY EmployeeID;"
				i.rsSQL3 = fs_SQLEmpCtr

            ' Account transaction filters on TransactionTable columns instead of Project columns.
            ' It shows no status check boxes and no third filter.
            Case "mnuProject12"
                i.fs_ReportName = gs_ReportDir & "Billing\Account Transaction.rpt"
                i.blnClientsVisible = False
                i.blnProjectsVisible = False
                i.blnBillableVisible = False
                i.blnBilledVisible = False
                i.blnApprovedVisible = False
                i.blnOTVisible = False
                i.dateVisible1 = True
                ' The date range applies to the invoice date of each transaction row.
                i.dateField1 = "TransactionTable.InvoiceDate"
                i.dateCaption1 = "All Dates"
                i.dateVisible2 = False
                i.filterVisible1 = True
                i.filterCaption1 = "All " & gs_Project_CusLabels(0) & "s"
                i.filterField1 = "TransactionTable.ProjectID"
                i.comboField1 = "ProjectID"
                fs_SQLEmpCtr = fp_SetEmpCtrSQL("Project")
                i.rsSQL1 = fs_SQLEmpCtr
                i.filterVisible2 = True
                i.filterCaption2 = "All " & gs_Client_CusLabels(0) & "s"
                i.filterField2 = "TransactionTable.ClientID"
                i.comboField2 = "ClientID"
                fs_SQLEmpCtr = "SELECT ClientID, ClientCompany, ClientFName, ClientLName FROM Client ORDER BY ClientID; "
                i.rsSQL2 = fs_SQLEmpCtr
                i.filterVisible3 = False

            ' Same settings as the billing schedule branch. Only the report file differs.
            Case "mnuProject6"
				i.fs_ReportName = gs_ReportDir & "Project\Project List.rpt"
				i.blnClientsVisible = False
				i.blnProjectsVisible = True
				i.blnBillableVisible = False
				i.blnBilledVisible = False
				i.blnApprovedVisible = False
				i.blnOTVisible = False
				i.dateVisible1 = True
				i.dateCaption1 = "All Start Dates"
				i.dateField1 = "Project.ProjectStartDate"
				i.dateVisible2 = False
				i.filterVisible1 = True
				i.filterCaption1 = "All " & gs_Project_CusLabels(0) & "s"
				i.filterField1 = "Project.ProjectID"
				i.comboField1 = "ProjectID"
				fs_SQLEmpCtr = fp_SetEmpCtrSQL("Project")
				i.rsSQL1 = fs_SQLEmpCtr
				i.filterVisible2 = True
				i.filterCaption2 = "All " & gs_Client_CusLabels(0) & "s"
				i.filterField2 = "Project.ClientID"
				i.comboField2 = "ClientID"
				fs_SQLEmpCtr = "SELECT ClientID, ClientCompany, ClientFName, ClientLName FROM Client ORDER BY ClientID; "
				i.rsSQL2 = fs_SQLEmpCtr
				i.filterVisible3 = True
				i.filterCaption3 = "All Managers"
				i.filterField3 = "Project.EmployeeID"
				i.comboField3 = "EmployeeID"
				fs_SQLEmpCtr = "SELECT EmployeeID, EmpFName, EmpLname FROM Employee ORDER BY EmployeeID;"
				i.rsSQL3 = fs_SQLEmpCtr
				
			' Same settings again as the billing schedule and project list branches, pointing at
			' the detailed master file report.
			Case "mnuProject7"
				i.fs_ReportName = gs_ReportDir & "Project\Project Master File(detail).rpt"
				i.blnClientsVisible = False
				i.blnProjectsVisible = True
				i.blnBillableVisible = False
				i.blnBilledVisible = False
				i.blnApprovedVisible = False
				i.blnOTVisible = False
				i.dateVisible1 = True
				i.dateCaption1 = "All Start Dates"
				i.dateField1 = "Project.ProjectStartDate"
				i.dateVisible2 = False
				i.filterVisible1 = True
				i.filterCaption1 = "All " & gs_Project_CusLabels(0) & "s"
				i.filterField1 = "Project.ProjectID"
				i.comboField1 = "ProjectID"
				fs_SQLEmpCtr = fp_SetEmpCtrSQL("Project")
				i.rsSQL1 = fs_SQLEmpCtr
				i.filterVisible2 = True
				i.filterCaption2 = "All " & gs_Client_CusLabels(0) & "s"
				i.filterField2 = "Project.ClientID"
				i.comboField2 = "ClientID"
				fs_SQLEmpCtr = "SELECT ClientID, ClientCompany, ClientFName, ClientLName FROM Client ORDER BY ClientID; "
				i.rsSQL2 = fs_SQLEmpCtr
				i.filterVisible3 = True
				i.filterCaption3 = "All Managers"
				i.filterField3 = "Project.EmployeeID"
				i.comboField3 = "EmployeeID"
				fs_SQLEmpCtr = "SELECT EmployeeID, EmpFName, EmpLname FROM Employee ORDER BY EmployeeID;"
				i.rsSQL3 = fs_SQLEmpCtr
				
			' This branch uses the TE code and TimeEntry columns. The employee filter sits in slot
			' 2 and slot 3 is hidden, unlike the TX branches, which put employees in slot 3.
			Case "mnuProject8"
				i.fs_ReportName = gs_ReportDir & "Project\Project Time Records(by emp-activity).rpt"
				i.blnClientsVisible = False
				i.blnProjectsVisible = False
				i.blnBillableVisible = True
				i.strBillable = "TE"
				i.blnBilledVisible = True
				i.strBilled = "TE"
				i.blnApprovedVisible = True
				i.strApproved = "TE"
				i.blnOTVisible = True
				i.strOT = "TE"
				i.dateVisible1 = True
				i.dateVisible2 = False
				i.filterVisible1 = True
				i.filterVisible2 = True
				i.filterVisible3 = False
				i.dateCaption1 = "All Dates"
				i.dateField1 = "TimeEntry.TEDate"
				i.filterCaption1 = "All " & gs_Project_CusLabels(0) & "s"
				i.filterCaption2 = "All " & gs_Employee_CusLabels(0) & "s"
				i.filterField1 = "TimeEntry.ProjectID"
				i.comboField1 = "ProjectID"
				fs_SQLEmpCtr = fp_SetEmpCtrSQL("Project")
				i.rsSQL1 = fs_SQLEmpCtr
				i.filterField2 = "TimeEntry.EmployeeID"
				i.comboField2 = "EmployeeID"
				fs_SQLEmpCtr = "SELECT EmployeeID, EmpFName, EmpLname FROM Employee ORDER BY EmployeeID;"
				i.rsSQL2 = fs_SQLEmpCtr
				
			' Both keys share one Case. The If chooses between two report files, and every other
			' setting in the two halves is identical, so a change to one half normally belongs in
			' the other too.
			Case "mnuProject9", "mnuProject16"
				If e.Tool.Key = "mnuProject9" Then
					i.fs_ReportName = gs_ReportDir & "Project\Project Time & Expense.rpt"
					i.blnClientsVisible = False
					i.blnProjectsVisible = True
					i.blnBillableVisible = True
					i.strBillable = "TX"
					i.blnBilledVisible = True
					i.strBilled = "TX"
					i.blnApprovedVisible = True
					i.strApproved = "TX"
					i.blnOTVisible = True
					i.strOT = "TX"
					i.dateVisible1 = True
					i.dateCaption1 = "All Dates"
					i.dateField1 = "TimeExpense.TEDate"
					i.dateVisible2 = False
					i.filterVisible1 = True
					i.filterCaption1 = "All " & gs_Project_CusLabels(0) & "s"
					i.filterField1 = "Project.ProjectID"
					i.comboField1 = "ProjectID"
					fs_SQLEmpCtr = fp_SetEmpCtrSQL("Project")
					i.rsSQL1 = fs_SQLEmpCtr
					i.filterVisible2 = True
					i.filterCaption2 = "All " & gs_Client_CusLabels(0) & "s"
					i.filterField2 = "Project.ClientID"
					i.comboField2 = "ClientID"
					fs_SQLEmpCtr = "SELECT ClientID, ClientCompany, ClientFName, ClientLName FROM Client ORDER BY ClientID; "
					i.rsSQL2 = fs_SQLEmpCtr
					i.filterVisible3 = True
					' In the time and expense branches, filter 3 is an employee filter on
					' TimeExpense.EmployeeID, not the manager filter on Project.EmployeeID used by
					' the project list branches.
					i.filterCaption3 = "All " & gs_Employee_CusLabels(0) & "s"
					i.filterField3 = "TimeExpense.EmployeeID"
					i.comboField3 = "EmployeeID"
					fs_SQLEmpCtr = "SELECT EmployeeID, EmpFName, EmpLname FROM Employee ORDER BY EmployeeID;"
					i.rsSQL3 = fs_SQLEmpCtr
				Else
					i.fs_ReportName = gs_ReportDir & "Project\Project Time & Expense(with memo).rpt"
					i.blnClientsVisible = False
					i.blnProjectsVisible = True
					i.blnBillableVisible = True
					i.strBillable = "TX"
					i.blnBilledVisible = True
					i.strBilled = "TX"
					i.blnApprovedVisible = True
					i.strApproved = "TX"
					i.blnOTVisible = True
					i.strOT = "TX"
					i.dateVisible1 = True
					i.dateCaption1 = "All Dates"
					i.dateField1 = "TimeExpense.TEDate"
					i.dateVisible2 = False
					i.filterVisible1 = True
					i.filterCaption1 = "All " & gs_Project_CusLabels(0) & "s"
					i.filterField1 = "Project.ProjectID"
					i.comboField1 = "ProjectID"
					fs_SQLEmpCtr = fp_SetEmpCtrSQL("Project")
					i.rsSQL1 = fs_SQLEmpCtr
					i.filterVisible2 = True
					i.filterCaption2 = "All " & gs_Client_CusLabels(0) & "s"
					i.filterField2 = "Project.ClientID"
					i.comboField2 = "ClientID"
					fs_SQLEmpCtr = "SELECT ClientID, ClientCompany, ClientFName, ClientLName FROM Client ORDER BY ClientID; "
					i.rsSQL2 = fs_SQLEmpCtr
					i.filterVisible3 = True
					i.filterCaption3 = "All " & gs_Employee_CusLabels(0) & "s"
					i.filterField3 = "TimeExpense.EmployeeID"
					i.comboField3 = "EmployeeID"
					fs_SQLEmpCtr = "SELECT EmployeeID, EmpFName, EmpLname FROM Employee ORDER BY EmployeeID;"
					i.rsSQL3 = fs_SQLEmpCtr
					
				End If
				
			' Like the emp-activity branch (TE code, TimeEntry columns, employee in slot 2), but
			' the project list is visible here.
			Case "mnuProject10"
				i.fs_ReportName = gs_ReportDir & "Project\Project Time Records.rpt"
				i.blnClientsVisible = False
				i.blnProjectsVisible = True
				i.blnBillableVisible = True
				i.strBillable = "TE"
				i.blnBilledVisible = True
				i.strBilled = "TE"
				i.blnApprovedVisible = True
				i.strApproved = "TE"
				i.blnOTVisible = True
				i.strOT = "TE"
				i.dateVisible1 = True
				i.dateVisible2 = False
				i.filterVisible1 = True
				i.filterVisible2 = True
				i.filterVisible3 = False
				i.dateCaption1 = "All Dates"
				i.dateField1 = "TimeEntry.TEDate"
				i.filterCaption1 = "All " & gs_Project_CusLabels(0) & "s"
				i.filterField1 = "TimeEntry.ProjectID"
				i.comboField1 = "ProjectID"
				fs_SQLEmpCtr = fp_SetEmpCtrSQL("Project")
				i.rsSQL1 = fs_SQLEmpCtr
				i.filterCaption2 = "All " & gs_Employee_CusLabels(0) & "s"
				i.filterCaption2 = Replace(i.filterCaption2, "Employee", gs_Employee_CusLabels(0))
				i.filterField2 = "TimeEntry.EmployeeID"
				i.comboField2 = "EmployeeID"
				fs_SQLEmpCtr = "SELECT EmployeeID, EmpFName, EmpLname FROM Employee ORDER BY EmployeeID;"
				i.rsSQL2 = fs_SQLEmpCtr

            ' Hours comparison keeps the TimeEntry date and the project and employee filters but
            ' hides all status check boxes.
            Case "mnuProject13"
                i.fs_ReportName = gs_ReportDir & "Project\Project Control Hours Comparison.rpt"
                i.blnClientsVisible = False
                i.blnProjectsVisible = True
                i.blnBillableVisible = False
                i.blnBilledVisible = False
                i.blnApprovedVisible = False
                i.blnOTVisible = False
                i.dateVisible1 = True
                i.dateVisible2 = False
                i.filterVisible1 = True
                i.filterVisible2 = True
                i.filterVisible3 = False
                i.dateCaption1 = "All Dates"
                i.dateField1 = "TimeEntry.TEDate"
                i.filterCaption1 = "All " & gs_Project_CusLabels(0) & "s"
                i.filterField1 = "TimeEntry.ProjectID"
                i.comboField1 = "ProjectID"
                fs_SQLEmpCtr = fp_SetEmpCtrSQL("Project")
                i.rsSQL1 = fs_SQLEmpCtr
                i.filterCaption2 = "All " & gs_Employee_CusLabels(0) & "s"
                i.filterCaption2 = Replace(i.filterCaption2, "Employee", gs_Employee_CusLabels(0))
                i.filterField2 = "TimeEntry.EmployeeID"
                i.comboField2 = "EmployeeID"
                fs_SQLEmpCtr = "SELECT EmployeeID, EmpFName, EmpLname FROM Employee ORDER BY EmployeeID;"
                i.rsSQL2 = fs_SQLEmpCtr

            ' Expense report uses the EL code with ExpenseLog date and employee columns. Overtime
            ' is hidden, while billable, billed and approved are shown.
            Case "mnuProject11"
				i.fs_ReportName = gs_ReportDir & "Project\Project Expense.rpt"
				i.blnClientsVisible = False
				i.blnProjectsVisible = True
				i.blnBillableVisible = True
				i.strBillable = "EL"
				i.blnBilledVisible = True
				i.strBilled = "EL"
				i.blnApprovedVisible = True
				i.strApproved = "EL"
				i.blnOTVisible = False
				i.dateVisible1 = True
				i.dateCaption1 = "All Dates"
				i.dateField1 = "ExpenseLog.ELDate"
				i.dateVisible2 = False
				i.filterVisible1 = True
				i.filterCaption1 = "All " & gs_Project_CusLabels(0) & "s"
				i.filterField1 = "Project.ProjectID"
				i.comboField1 = "ProjectID"
				fs_SQLEmpCtr = fp_SetEmpCtrSQL("Project")
				i.rsSQL1 = fs_SQLEmpCtr
				i.filterVisible2 = True
				i.filterCaption2 = "All " & gs_Client_CusLabels(0) & "s"
				i.filterField2 = "Project.ClientID"
				i.comboField2 = "ClientID"
				fs_SQLEmpCtr = "SELECT ClientID, ClientCompany, ClientFName, ClientLName FROM Client ORDER BY ClientID; "
				i.rsSQL2 = fs_SQLEmpCtr
				i.filterVisible3 = True
				i.filterCaption3 = "All " & gs_Employee_CusLabels(0) & "s"
				i.filterField3 = "ExpenseLog.EmployeeID"
				i.comboField3 = "EmployeeID"
				fs_SQLEmpCtr = "SELECT EmployeeID, EmpFName, EmpLname FROM Employee ORDER BY EmployeeID;"
				i.rsSQL3 = fs_SQLEmpCtr
				
			' Summary version of the budget comparison. It has the same visible controls as
			' mnuProject2, with only the project combo and no date range.
			Case "mnuProject14"
				i.fs_ReportName = gs_ReportDir & "Budget\Budget Comparison Summary.rpt"
				i.blnClientsVisible = False
				i.blnProjectsVisible = True
				i.blnBillableVisible = True
				i.strBillable = "TX"
				i.blnBilledVisible = True
				i.strBilled = "TX"
				i.blnApprovedVisible = False
				i.blnOTVisible = False
				i.dateVisible1 = False
				i.dateVisible2 = False
				i.filterVisible1 = True
				i.filterCaption1 = "All " & gs_Project_CusLabels(0) & "s"
				i.filterField1 = "Project.ProjectID"
				i.comboField1 = "ProjectID"
				fs_SQLEmpCtr = fp_SetEmpCtrSQL("Project")
				i.rsSQL1 = fs_SQLEmpCtr
				i.filterVisible2 = False
				i.filterVisible3 = False
				
			' Due date report. Its key is lowercase, unlike mnuProject1 to mnuProject16, so the
			' tool key must be spelled exactly this way.
			Case "mnuproject17"
				i.fs_ReportName = gs_ReportDir & "Project\Project Due Date.rpt"
				i.blnClientsVisible = True
				i.blnProjectsVisible = True
				i.blnBillableVisible = False
				i.blnBilledVisible = False
				i.blnApprovedVisible = False
				i.blnOTVisible = False
				i.dateVisible1 = True
				i.dateCaption1 = "All Start Dates"
				i.dateField1 = "Project.ProjectStartDate"
				i.dateVisible2 = False
				i.filterVisible1 = True
				i.filterCaption1 = "All " & gs_Project_CusLabels(0) & "s"
				i.filterField1 = "Project.ProjectID"
				i.comboField1 = "ProjectID"
				fs_SQLEmpCtr = fp_SetEmpCtrSQL("Project")
				i.rsSQL1 = fs_SQLEmpCtr
				i.filterVisible2 = True
				i.filterCaption2 = "All " & gs_Client_CusLabels(0) & "s"
				i.filterField2 = "Project.ClientID"
				i.comboField2 = "ClientID"
				fs_SQLEmpCtr = "SELECT ClientID, ClientCompany, ClientFName, ClientLName FROM Client ORDER BY ClientID; "
				i.rsSQL2 = fs_SQLEmpCtr
				i.filterVisible3 = True
				i.filterCaption3 = "All Managers"
				i.filterField3 = "Project.EmployeeID"
				i.comboField3 = "EmployeeID"
				fs_SQLEmpCtr = "SELECT EmployeeID, EmpFName, EmpLname FROM Employee ORDER BY EmployeeID;"
				i.rsSQL3 = fs_SQLEmpCtr
				
			' Only this branch resets the dialog's check boxes, and only this branch ticks one
			' afterward.
			Case "mnuproject18"
				i.fs_ReportName = gs_ReportDir & "Project\Project Time Records by Activity Code.rpt"
                ' The reset runs before any flags are set and before chkOT is ticked, so the tick
                ' below is not undone by the reset.
                i.fp_ResetCheckBoxes()
                i.blnClientsVisible = False
				i.blnProjectsVisible = True
				i.blnBillableVisible = True
				i.strBillable = "TE"
				i.blnBilledVisible = True
				i.strBilled = "TE"
				i.blnApprovedVisible = True
				i.strApproved = "TE"
                i.blnOTVisible = True
				i.strOT = "TE"
                ' Overtime entries start included for this report. Other branches leave chkOT in
                ' whatever state the dialog already has.
                i.chkOT.Checked = True
                i.dateVisible1 = True
				i.dateCaption1 = "All Dates"
				i.dateField1 = "TimeEntry.TEDate"
				i.dateVisible2 = False
				i.filterVisible1 = True
				i.filterCaption1 = "All " & gs_Project_CusLabels(0) & "s"
				i.filterField1 = "Project.ProjectID"
				i.comboField1 = "ProjectID"
				fs_SQLEmpCtr = fp_SetEmpCtrSQL("Project")
				i.rsSQL1 = fs_SQLEmpCtr
				i.filterVisible2 = True
				i.filterCaption2 = "All " & gs_Client_CusLabels(0) & "s"
				i.filterField2 = "Project.ClientID"
				i.comboField2 = "ClientID"
				fs_SQLEmpCtr = "SELECT ClientID, ClientCompany, ClientFName, ClientLName FROM Client ORDER BY ClientID; "
				i.rsSQL2 = fs_SQLEmpCtr
				i.filterVisible3 = True
				i.filterCaption3 = "All " & gs_Employee_CusLabels(0) & "s"
				i.filterField3 = "TimeEntry.EmployeeID"
				i.comboField3 = "EmployeeID"
				fs_SQLEmpCtr = "SELECT EmployeeID, EmpFName, EmpLname FROM Employee ORDER BY EmployeeID;"
				i.rsSQL3 = fs_SQLEmpCtr
				
			' Report is taken from the TimeExpense folder rather than Project, but it is
			' configured exactly like the project time and expense branches.
			Case "mnuproject19"
				i.fs_ReportName = gs_ReportDir & "TimeExpense\Time & Expense Summarized By Project(dd).rpt"
				i.blnClientsVisible = False
				i.blnProjectsVisible = True
				i.blnBillableVisible = True
				i.strBillable = "TX"
				i.blnBilledVisible = True
				i.strBilled = "TX"
				i.blnApprovedVisible = True
				i.strApproved = "TX"
				i.blnOTVisible = True
				i.strOT = "TX"
				i.dateVisible1 = True
				i.dateCaption1 = "All Dates"
				i.dateField1 = "TimeExpense.TEDate"
				i.dateVisible2 = False
				i.filterVisible1 = True
				i.filterCaption1 = "All " & gs_Project_CusLabels(0) & "s"
				i.filterField1 = "Project.ProjectID"
				i.comboField1 = "ProjectID"
				fs_SQLEmpCtr = fp_SetEmpCtrSQL("Project")
				i.rsSQL1 = fs_SQLEmpCtr
				i.filterVisible2 = True
				i.filterCaption2 = "All " & gs_Client_CusLabels(0) & "s"
				i.filterField2 = "Project.ClientID"
				i.comboField2 = "ClientID"
				fs_SQLEmpCtr = "SELECT ClientID, ClientCompany, ClientFName, ClientLName FROM Client ORDER BY ClientID; "
				i.rsSQL2 = fs_SQLEmpCtr
				i.filterVisible3 = True
				i.filterCaption3 = "All " & gs_Employee_CusLabels(0) & "s"
				i.filterField3 = "TimeExpense.EmployeeID"
				i.comboField3 = "EmployeeID"
				fs_SQLEmpCtr = "SELECT EmployeeID, EmpFName, EmpLname FROM Employee ORDER BY EmployeeID;"
				i.rsSQL3 = fs_SQLEmpCtr

            ' Profitability summary shows billable, billed and approved but hides overtime. The
            ' date range uses TimeExpense.TEDate.
            Case "mnuproject20"
                i.fs_ReportName = gs_ReportDir & "Project\Project Profitability(Summary).rpt"
                i.blnClientsVisible = False
                i.blnProjectsVisible = True
                i.blnBillableVisible = True
                i.strBillable = "TX"
                i.blnBilledVisible = True
                i.strBilled = "TX"
                i.blnApprovedVisible = True
                i.strApproved = "TX"
                i.blnOTVisible = False
                i.dateVisible1 = True
                i.dateCaption1 = "All Dates"
                i.dateField1 = "TimeExpense.TEDate"
                i.dateVisible2 = False
                i.filterVisible1 = True
                i.filterCaption1 = "All " & gs_Project_CusLabels(0) & "s"
                ' Replace swaps any literal "Project" left in the caption for the custom label.
                i.filterCaption1 = Replace(i.filterCaption1, "Project", gs_Project_CusLabels(0))
                i.filterField1 = "Project.ProjectID"
                i.comboField1 = "ProjectID"
                fs_SQLEmpCtr = fp_SetEmpCtrSQL("Project")
                i.rsSQL1 = fs_SQLEmpCtr
                i.filterVisible2 = True
                i.filterCaption2 = "All " & gs_Client_CusLabels(0) & "s"
                ' The client caption is rebuilt the same way from the caption just assigned on the
                ' dialog.
                i.filterCaption2 = Replace(frmRptFilter.DefInstance.filterCaption2, "Client", gs_Client_CusLabels(0))
                i.filterField2 = "Project.ClientID"
                i.comboField2 = "ClientID"
                fs_SQLEmpCtr = "SELECT ClientID, ClientCompany, ClientFName, ClientLName FROM Client ORDER BY ClientID; "
                i.rsSQL2 = fs_SQLEmpCtr
                i.filterVisible3 = True
                i.filterCaption3 = "All " & gs_Employee_CusLabels(0) & "s"
                i.filterField3 = "TimeExpense.EmployeeID"
                i.comboField3 = "EmployeeID"
                fs_SQLEmpCtr = "SELECT EmployeeID, EmpFName, EmpLname FROM Employee ORDER BY EmployeeID;"
                i.rsSQL3 = fs_SQLEmpCtr
		End Select
		
        ' Parenting is repeated after configuration, this time through My.Forms rather than
        ' DefInstance.
        fp_AssignParent(My.Forms.frmRptFilter)
		' Show is non-modal, so this handler continues at once and the report runs later from the
		' dialog.
		i.Show()
		' fp_formActivate is called after Show and after every property above, so it sees this
		' branch's settings.
		i.fp_formActivate()
        i.BringToFront()
        ' Only the local reference is cleared. The dialog shown above stays open.
        i = Nothing
	End Sub
#End Region

#End Region
End Class
