' Handles clicks on the client report menu by loading the report filter form with the settings for
' the chosen report and then showing it. The clicked tool's key picks one Case. That Case sets the
' report file under gs_ReportDir and chooses which of the billable, billed, approved and overtime
' options appear. It also sets one date range slot and up to three lookup filters. Each lookup
' filter is a triple: the qualified field the report filters on, the column the combo binds to,
' and the SQL that fills the combo. All settings are assigned before the form is shown and
' activated at the end.
Option Strict Off
Option Explicit On
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Report Events"
    ''' <summary>
    ''' Only e.Tool.Key is read from the Infragistics click arguments; sender is not used. The
    ''' method has no return value and produces its effect entirely through the properties it sets
    ''' on the filter form.
    ''' </summary>
    Public Sub mnuClientReports(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        ' rptFilter points at frmRptFilter.DefInstance, so every assignment below goes to that
        ' instance rather than to a freshly created form.
        Dim rptFilter As frmRptFilter = frmRptFilter.DefInstance
        Dim strSQL As String
        Dim mnuTag As String

        ' fp_AssignParent is called on the same instance before any setting is written, and again
        ' just before the form is shown.
        fp_AssignParent(frmRptFilter.DefInstance)

        ' A key that matches no Case leaves every property unassigned here, so the form is then
        ' shown with whatever values it already holds.
        mnuTag = e.Tool.Key
        Select Case mnuTag
            ' Client list: filtered by client and by the ClientSince date only. All four check
            ' options are hidden, and filter slots 2 and 3 are switched off.
            Case "mnuClient1"

                ' The path is gs_ReportDir joined directly to a subfolder and file name, with no
                ' separator added. For example, gs_ReportDir & "Client\Client List.rpt" only forms
                ' a valid path if gs_ReportDir already ends with a separator.
                rptFilter.fs_ReportName = gs_ReportDir & "Client\Client List.rpt"
                rptFilter.blnClientsVisible = True
                rptFilter.blnProjectsVisible = False
                rptFilter.blnBillableVisible = False
                rptFilter.blnBilledVisible = False
                rptFilter.blnApprovedVisible = False
                rptFilter.blnOTVisible = False

                ' Only the first date range slot is used in this handler, and every Case sets
                ' dateVisible2 to False. dateField1 names the table.column that the date range
                ' applies to, and dateCaption1 is the text shown when no range is chosen.
                rptFilter.dateVisible1 = True
                rptFilter.dateField1 = "Client.ClientSince"
                rptFilter.dateCaption1 = "All Dates"
                rptFilter.dateVisible2 = False

                rptFilter.filterVisible1 = True
                rptFilter.filterVisible2 = False
                rptFilter.filterVisible3 = False

                ' If gs_Client_CusLabels(0) holds "Client", the caption becomes "All Clients"; the
                ' plural is formed by appending a plain "s" to element 0.
                rptFilter.filterCaption1 = "All " & gs_Client_CusLabels(0) & "s"
                ' filterField1 is the table-qualified field that the report is filtered on.
                ' comboField1 is the bare column of the lookup query that the combo uses, and
                ' ClientID appears in that query's select list.
                rptFilter.filterField1 = "Client.ClientID"
                rptFilter.comboField1 = "ClientID"

                ' Fills the client lookup, with rows sorted by ClientID so the combo lists clients
                ' in ID order.
                strSQL = "SELECT ClientID, ClientCompany, ClientFName, ClientLName FROM Client " & _
                    "ORDER BY ClientID;"

                ' Slot n always takes its rows from rsSQLn, so this query pairs with filterField1
                ' and comboField1.
                rptFilter.rsSQL1 = strSQL

            ' Same settings as mnuClient1; only the report file differs, pointing to the detail
            ' version of the client list.
            Case "mnuClient2"

                rptFilter.fs_ReportName = gs_ReportDir & "Client\Client List(detail).rpt"
                rptFilter.blnClientsVisible = True
                rptFilter.blnProjectsVisible = False
                rptFilter.blnBillableVisible = False
                rptFilter.blnBilledVisible = False
                rptFilter.blnApprovedVisible = False
                rptFilter.blnOTVisible = False

                rptFilter.dateVisible1 = True
                rptFilter.dateField1 = "Client.ClientSince"
                rptFilter.dateCaption1 = "All Dates"
                rptFilter.dateVisible2 = False

                rptFilter.filterVisible1 = True
                rptFilter.filterVisible2 = False
                rptFilter.filterVisible3 = False

                rptFilter.filterCaption1 = "All " & gs_Client_CusLabels(0) & "s"
                rptFilter.filterField1 = "Client.ClientID"
                rptFilter.comboField1 = "ClientID"

                strSQL = "SELECT ClientID, ClientCompany, ClientFName, ClientLName FROM Client " & _
                    "ORDER BY ClientID;"

                rptFilter.rsSQL1 = strSQL

            ' Expenses by client uses all three filter slots: client, then employee, then expense
            ' item. The billable, billed and approved options are shown, while overtime stays
            ' hidden.
            Case "mnuclient3"      'By Client

                rptFilter.fs_ReportName = gs_ReportDir & "TimeExpense\Expenses By Client(Summary).rpt"
                rptFilter.blnClientsVisible = True
                rptFilter.blnProjectsVisible = True
                rptFilter.blnBillableVisible = True
                ' Cases whose date field is on the expense log pass "EL" for these option codes,
                ' and cases dated on TimeExpense pass "TX". When adding a case, keep the code in
                ' step with dateField1.
                rptFilter.strBillable = "EL"
                rptFilter.blnBilledVisible = True
                rptFilter.strBilled = "EL"
                rptFilter.blnApprovedVisible = True
                rptFilter.strApproved = "EL"
                rptFilter.blnOTVisible = False

                rptFilter.dateVisible1 = True
                rptFilter.dateField1 = "Expenselog.ELDate"
                rptFilter.dateCaption1 = "All Dates"
                rptFilter.dateVisible2 = False

                ' In this case filter slots 2 and 3 are switched on further down, next to their
                ' own settings, rather than together here as in the client list cases.
                rptFilter.filterVisible1 = True
                rptFilter.filterCaption1 = "All " & gs_Client_CusLabels(0) & "s"
                rptFilter.filterField1 = "Client.ClientID"
                rptFilter.comboField1 = "ClientID"

                strSQL = "SELECT ClientID, ClientCompany, ClientFName, ClientLName FROM Client " & _
                    "ORDER BY ClientID;"

                rptFilter.rsSQL1 = strSQL

                ' Slot 2 is set on Expenselog.EmployeeID, so choosing an employee narrows the
                ' expense rows themselves.
                rptFilter.filterVisible2 = True
                rptFilter.filterCaption2 = "All " & gs_Employee_CusLabels(0) & "s"
                rptFilter.filterField2 = "Expenselog.EmployeeID"
                rptFilter.comboField2 = "EmployeeID"

                ' Employee lookup, sorted by EmployeeID; the select list contains EmployeeID,
                ' which comboField2 names.
                strSQL = "SELECT EmployeeID, EmpFName, EmpLname FROM Employee " & _
                    "ORDER BY EmployeeID;"

                rptFilter.rsSQL2 = strSQL

                rptFilter.filterVisible3 = True
                ' If gs_ExpenseCode_CusLabels(0) holds "Expense", this caption reads "All Expense
                ' Items"; here " Items" is appended instead of a plural "s".
                rptFilter.filterCaption3 = "All " & gs_ExpenseCode_CusLabels(0) & " Items"
                rptFilter.filterField3 = "Expenselog.ExpID"
                rptFilter.comboField3 = "ExpID"

                ' Unlike the client and employee lookups, the expense item query is built by
                ' fp_SetEmpCtrSQL rather than written inline. The ExpID named in comboField3 has
                ' to be a column of the rows it returns.
                strSQL = fp_SetEmpCtrSQL("Expense")

                rptFilter.rsSQL3 = strSQL

            ' Expenses by item hides the client and project options and keeps billable, billed and
            ' approved with the "EL" code. Its three filters are employee, project and expense
            ' item, all on Expenselog fields.
            Case "mnuclient4"      'Expenses By Item

                rptFilter.fs_ReportName = gs_ReportDir & "TimeExpense\Expenses By Item.rpt"
                rptFilter.blnClientsVisible = False
                rptFilter.blnProjectsVisible = False
                rptFilter.blnBillableVisible = True
                rptFilter.strBillable = "EL"
                rptFilter.blnBilledVisible = True
                rptFilter.strBilled = "EL"
                rptFilter.blnApprovedVisible = True
                rptFilter.strApproved = "EL"
                rptFilter.blnOTVisible = False

                rptFilter.dateVisible1 = True
                rptFilter.dateCaption1 = "All Dates"
                rptFilter.dateField1 = "ExpenseLog.ELDate"
                rptFilter.dateVisible2 = False

                rptFilter.filterVisible1 = True
                rptFilter.filterCaption1 = "All " & gs_Employee_CusLabels(0) & "s"
                rptFilter.filterField1 = "Expenselog.EmployeeID"
                rptFilter.comboField1 = "EmployeeID"

                strSQL = "SELECT EmployeeID, EmpFName, EmpLname FROM Employee " & _
                    "ORDER BY EmployeeID;"

                rptFilter.rsSQL1 = strSQL

                rptFilter.filterVisible2 = True
                ' The project filter for the expense report sits on Expenselog.ProjectID, so it
                ' narrows expense rows by project.
                rptFilter.filterCaption2 = "All " & gs_Project_CusLabels(0) & "s"
                rptFilter.filterField2 = "Expenselog.ProjectID"
                rptFilter.comboField2 = "ProjectID"

                ' The project lookup comes from fp_SetEmpCtrSQL("Project"), the same call used for
                ' every project filter in this handler.
                strSQL = fp_SetEmpCtrSQL("Project")

                rptFilter.rsSQL2 = strSQL

                rptFilter.filterVisible3 = True
                rptFilter.filterCaption3 = "All " & gs_ExpenseCode_CusLabels(0) & " Items"
                rptFilter.filterField3 = "Expenselog.ExpID"
                rptFilter.comboField3 = "ExpID"
                strSQL = fp_SetEmpCtrSQL("Expense")
                rptFilter.rsSQL3 = strSQL

            ' Invoice register: one client filter, dated by TransactionTable.InvoiceDate, with all
            ' check options hidden. mnuclient6 repeats this setup for the monthly billing summary.
            Case "mnuclient5"      'Invoice Register

                rptFilter.fs_ReportName = gs_ReportDir & "Billing\Invoice Register by Client.rpt"
                rptFilter.blnClientsVisible = True
                rptFilter.blnProjectsVisible = True
                rptFilter.blnBillableVisible = False
                rptFilter.blnBilledVisible = False
                rptFilter.blnApprovedVisible = False
                rptFilter.blnOTVisible = False

                rptFilter.dateVisible1 = True
                ' The date range applies to the invoice date on TransactionTable, not to the
                ' client's ClientSince date used by the client list cases.
                rptFilter.dateField1 = "TransactionTable.InvoiceDate"
                rptFilter.dateCaption1 = "All Dates"
                rptFilter.dateVisible2 = False

                rptFilter.filterVisible1 = True
                rptFilter.filterVisible2 = False
                rptFilter.filterVisible3 = False

                rptFilter.filterCaption1 = "All " & gs_Client_CusLabels(0) & "s"
                rptFilter.filterField1 = "Client.ClientID"
                rptFilter.comboField1 = "ClientID"

                strSQL = "SELECT ClientID, ClientCompany, ClientFName, ClientLName FROM Client " & _
                    "ORDER BY ClientID;"

                rptFilter.rsSQL1 = strSQL

            ' Monthly billing summary has the same filter layout as mnuclient5; only the report
            ' file differs.
            Case "mnuclient6"      'Monthly Billing Summary

                rptFilter.fs_ReportName = gs_ReportDir & "Billing\Monthly Billing Summary.rpt"
                rptFilter.blnClientsVisible = True
                rptFilter.blnProjectsVisible = True
                rptFilter.blnBillableVisible = False
                rptFilter.blnBilledVisible = False
                rptFilter.blnApprovedVisible = False
                rptFilter.blnOTVisible = False

                rptFilter.dateVisible1 = True
                rptFilter.dateField1 = "TransactionTable.InvoiceDate"
                rptFilter.dateCaption1 = "All Dates"
                rptFilter.dateVisible2 = False

                rptFilter.filterVisible1 = True
                rptFilter.filterVisible2 = False
                rptFilter.filterVisible3 = False

                rptFilter.filterCaption1 = "All " & gs_Client_CusLabels(0) & "s"
                rptFilter.filterField1 = "Client.ClientID"
                rptFilter.comboField1 = "ClientID"

                strSQL = "SELECT ClientID, ClientCompany, ClientFName, ClientLName FROM Client " & _
                    "ORDER BY ClientID;"

                rptFilter.rsSQL1 = strSQL

            ' Project time and expense by client uses three filters: project, then client, then
            ' employee. All four options are shown with the "TX" code. mnuclient9 and mnuclient10
            ' use this same filter layout.
            Case "mnuclient7"      '****PROJECT TIME AND EXPENSE REPORT

                rptFilter.fs_ReportName = gs_ReportDir & "Project\Project Time & Expense (By Client).rpt"
                rptFilter.blnClientsVisible = False
                rptFilter.blnProjectsVisible = True
                rptFilter.blnBillableVisible = True
                rptFilter.strBillable = "TX"
                rptFilter.blnBilledVisible = True
                rptFilter.strBilled = "TX"
                rptFilter.blnApprovedVisible = True
                rptFilter.strApproved = "TX"
                ' Overtime is shown only in the cases dated on TimeExpense.TEDate, and each of
                ' those passes "TX" to strOT.
                rptFilter.blnOTVisible = True
                rptFilter.strOT = "TX"

                rptFilter.dateVisible1 = True
                rptFilter.dateCaption1 = "All Dates"
                rptFilter.dateField1 = "TimeExpense.TEDate"
                rptFilter.dateVisible2 = False

                rptFilter.filterVisible1 = True
                rptFilter.filterCaption1 = "All " & gs_Project_CusLabels(0) & "s"
                rptFilter.filterField1 = "Project.ProjectID"
                rptFilter.comboField1 = "ProjectID"

                ' Slot 1 here is the project filter, so the project lookup fills the first combo
                ' and the client lookup moves to slot 2.
                strSQL = fp_SetEmpCtrSQL("Project")

                rptFilter.rsSQL1 = strSQL

                rptFilter.filterVisible2 = True
                rptFilter.filterCaption2 = "All " & gs_Client_CusLabels(0) & "s"
                ' This client filter is on Project.ClientID, so choosing a client narrows the
                ' projects, and through them the time and expense rows, rather than a Client
                ' table.
                rptFilter.filterField2 = "Project.ClientID"
                rptFilter.comboField2 = "ClientID"

                strSQL = "SELECT ClientID, ClientCompany, ClientFName, ClientLName FROM Client " & _
                    "ORDER BY ClientID; "

                rptFilter.rsSQL2 = strSQL

                rptFilter.filterVisible3 = True
                rptFilter.filterCaption3 = "All " & gs_Employee_CusLabels(0) & "s"
                rptFilter.filterField3 = "TimeExpense.EmployeeID"
                rptFilter.comboField3 = "EmployeeID"

                ' Employee lookup for slot 3; it is the same query as the inline employee lookups
                ' elsewhere, assembled with a separate ";" concatenation.
                strSQL = "SELECT EmployeeID, EmpFName, EmpLname FROM Employee " & _
                    "ORDER BY EmployeeID" & ";"

                rptFilter.rsSQL3 = strSQL

            ' Retainer history is dated by Payment.PayDate and filtered on TransactionTable
            ' fields, with project first and client second. mnuclient11, mnuclient14 and
            ' mnuclient15 share this layout and differ only in report file and date field.
            Case "mnuclient8"      'Advance Retainer History

                rptFilter.fs_ReportName = gs_ReportDir & "Payment\Retainer_History.rpt"
                rptFilter.blnClientsVisible = False
                rptFilter.blnProjectsVisible = True
                rptFilter.blnBillableVisible = False
                rptFilter.blnBilledVisible = False
                rptFilter.blnApprovedVisible = False
                rptFilter.blnOTVisible = False

                rptFilter.dateVisible1 = True
                rptFilter.dateField1 = "Payment.PayDate"
                rptFilter.dateCaption1 = "All Dates"
                rptFilter.dateVisible2 = False

                rptFilter.filterVisible1 = True
                rptFilter.filterCaption1 = "All " & gs_Project_CusLabels(0) & "s"
                ' The project and client filters in this group are on TransactionTable, not on
                ' Project, so they narrow transactions directly.
                rptFilter.filterField1 = "TransactionTable.ProjectID"
                rptFilter.comboField1 = "ProjectID"

                strSQL = fp_SetEmpCtrSQL("Project")

                rptFilter.rsSQL1 = strSQL

                rptFilter.filterVisible2 = True
                rptFilter.filterCaption2 = "All " & gs_Client_CusLabels(0) & "s"
                rptFilter.filterField2 = "TransactionTable.ClientID"
                rptFilter.comboField2 = "ClientID"

                strSQL = "SELECT ClientID, ClientCompany, ClientFName, ClientLName FROM Client " & _
                    "ORDER BY ClientID; "

                rptFilter.rsSQL2 = strSQL

                ' Slot 3 is switched off explicitly here; without this line, this case would leave
                ' filterVisible3 unassigned.
                rptFilter.filterVisible3 = False

            ' The customized time and expense summary matches mnuclient7 in every setting except
            ' the report file.
            Case "mnuclient9"      '****Time & Expense summary Report(Customized)

                rptFilter.fs_ReportName = gs_ReportDir & "TimeExpense\Time & Expense Summarized By Client(dd).rpt"
                rptFilter.blnClientsVisible = False
                rptFilter.blnProjectsVisible = True
                rptFilter.blnBillableVisible = True
                rptFilter.strBillable = "TX"
                rptFilter.blnBilledVisible = True
                rptFilter.strBilled = "TX"
                rptFilter.blnApprovedVisible = True
                rptFilter.strApproved = "TX"
                rptFilter.blnOTVisible = True
                rptFilter.strOT = "TX"

                rptFilter.dateVisible1 = True
                rptFilter.dateCaption1 = "All Dates"
                rptFilter.dateField1 = "TimeExpense.TEDate"
                rptFilter.dateVisible2 = False

                rptFilter.filterVisible1 = True
                rptFilter.filterCaption1 = "All " & gs_Project_CusLabels(0) & "s"
                rptFilter.filterField1 = "Project.ProjectID"
                rptFilter.comboField1 = "ProjectID"

                strSQL = fp_SetEmpCtrSQL("Project")

                rptFilter.rsSQL1 = strSQL

                rptFilter.filterVisible2 = True
                rptFilter.filterCaption2 = "All " & gs_Client_CusLabels(0) & "s"
                rptFilter.filterField2 = "Project.ClientID"
                rptFilter.comboField2 = "ClientID"

                strSQL = "SELECT ClientID, ClientCompany, ClientFName, ClientLName FROM Client " & _
                    "ORDER BY ClientID; "

                rptFilter.rsSQL2 = strSQL

                rptFilter.filterVisible3 = True
                rptFilter.filterCaption3 = "All " & gs_Employee_CusLabels(0) & "s"
                rptFilter.filterField3 = "TimeExpense.EmployeeID"
                rptFilter.comboField3 = "EmployeeID"

                strSQL = "SELECT EmployeeID, EmpFName, EmpLname FROM Employee " & _
                    "ORDER BY EmployeeID;"

                rptFilter.rsSQL3 = strSQL

            ' Work in progress detail matches mnuclient7 except for the billed option and the
            ' report file.
            Case "mnuclient10"      'Work in Progress(Detail) By Client

                rptFilter.fs_ReportName = gs_ReportDir & "Billing\Work in Progress(Detail) By Client.rpt"
                rptFilter.blnClientsVisible = False
                rptFilter.blnProjectsVisible = True
                rptFilter.blnBillableVisible = True
                rptFilter.strBillable = "TX"
                ' The billed option is hidden and strBilled is not assigned in this case, while
                ' billable, approved and overtime keep the "TX" code.
                rptFilter.blnBilledVisible = False
                rptFilter.blnApprovedVisible = True
                rptFilter.strApproved = "TX"
                rptFilter.blnOTVisible = True
                rptFilter.strOT = "TX"

                rptFilter.dateVisible1 = True
                rptFilter.dateCaption1 = "All Dates"
                rptFilter.dateField1 = "TimeExpense.TEDate"
                rptFilter.dateVisible2 = False

                rptFilter.filterVisible1 = True
                rptFilter.filterCaption1 = "All " & gs_Project_CusLabels(0) & "s"
                rptFilter.filterField1 = "Project.ProjectID"
                rptFilter.comboField1 = "ProjectID"

                strSQL = fp_SetEmpCtrSQL("Project")

                rptFilter.rsSQL1 = strSQL

                rptFilter.filterVisible2 = True
                rptFilter.filterCaption2 = "All " & gs_Client_CusLabels(0) & "s"
                rptFilter.filterField2 = "Project.ClientID"
                rptFilter.comboField2 = "ClientID"

                strSQL = "SELECT ClientID, ClientCompany, ClientFName, ClientLName FROM Client " & _
                    "ORDER BY ClientID; "

                rptFilter.rsSQL2 = strSQL

                rptFilter.filterVisible3 = True
                rptFilter.filterCaption3 = "All " & gs_Employee_CusLabels(0) & "s"
                rptFilter.filterField3 = "TimeExpense.EmployeeID"
                rptFilter.comboField3 = "EmployeeID"

                strSQL = "SELECT EmployeeID, EmpFName, EmpLname FROM Employee " & _
                    "ORDER BY EmployeeID" & ";"

                rptFilter.rsSQL3 = strSQL

            ' Client transaction details: project and client filters on TransactionTable, dated by
            ' InvoiceDate, with slot 3 off.
            Case "mnuclient11"      'Client Transaction Details

                rptFilter.fs_ReportName = gs_ReportDir & "Client\Client Transaction Details.rpt"
                rptFilter.blnClientsVisible = False
                rptFilter.blnProjectsVisible = True
                rptFilter.blnBillableVisible = False
                rptFilter.blnBilledVisible = False
                rptFilter.blnApprovedVisible = False
                rptFilter.blnOTVisible = False

                rptFilter.dateVisible1 = True
                rptFilter.dateField1 = "TransactionTable.InvoiceDate"
                rptFilter.dateCaption1 = "All Dates"
                rptFilter.dateVisible2 = False

                rptFilter.filterVisible1 = True
                rptFilter.filterCaption1 = "All " & gs_Project_CusLabels(0) & "s"
                rptFilter.filterField1 = "TransactionTable.ProjectID"
                rptFilter.comboField1 = "ProjectID"

                strSQL = fp_SetEmpCtrSQL("Project")

                rptFilter.rsSQL1 = strSQL

                rptFilter.filterVisible2 = True
                rptFilter.filterCaption2 = "All " & gs_Client_CusLabels(0) & "s"
                rptFilter.filterField2 = "TransactionTable.ClientID"
                rptFilter.comboField2 = "ClientID"

                strSQL = "SELECT ClientID, ClientCompany, ClientFName, ClientLName FROM Client " & _
                    "ORDER BY ClientID; "

                rptFilter.rsSQL2 = strSQL

                rptFilter.filterVisible3 = False

            ' Client payments: one client filter on Client.ClientID with the InvoiceDate range and
            ' all check options hidden. The client and project visibility flags are both on.
            Case "mnuclient12"      'Client Payments

                rptFilter.fs_ReportName = gs_ReportDir & "Client\Client Payments.rpt"
                rptFilter.blnClientsVisible = True
                rptFilter.blnProjectsVisible = True
                rptFilter.blnBillableVisible = False
                rptFilter.blnBilledVisible = False
                rptFilter.blnApprovedVisible = False
                rptFilter.blnOTVisible = False

                rptFilter.dateVisible1 = True
                rptFilter.dateField1 = "TransactionTable.InvoiceDate"
                rptFilter.dateCaption1 = "All Dates"
                rptFilter.dateVisible2 = False

                rptFilter.filterVisible1 = True
                rptFilter.filterVisible2 = False
                rptFilter.filterVisible3 = False

                rptFilter.filterCaption1 = "All " & gs_Client_CusLabels(0) & "s"
                rptFilter.filterField1 = "Client.ClientID"
                rptFilter.comboField1 = "ClientID"

                strSQL = "SELECT ClientID, ClientCompany, ClientFName, ClientLName FROM Client " & _
                    "ORDER BY ClientID;"

                rptFilter.rsSQL1 = strSQL

            ' Work in hand by client has no date range. Both date slots are hidden, and dateField1
            ' and dateCaption1 are not assigned in this case.
            Case "mnuclient13"      '****Work in hand for project not assign with any client

                rptFilter.fs_ReportName = gs_ReportDir & "Billing\Work In Hand By Client(dd).rpt"
                rptFilter.blnClientsVisible = False
                rptFilter.blnProjectsVisible = True
                rptFilter.blnBillableVisible = False
                rptFilter.blnBilledVisible = False
                rptFilter.blnApprovedVisible = False
                rptFilter.blnOTVisible = False

                rptFilter.dateVisible1 = False
                rptFilter.dateVisible2 = False

                rptFilter.filterVisible1 = True
                rptFilter.filterCaption1 = "All " & gs_Client_CusLabels(0) & "s"
                ' The only filter is on Project.ClientID, so choosing a client narrows the
                ' projects listed in the report.
                rptFilter.filterField1 = "Project.ClientID"
                rptFilter.comboField1 = "ClientID"

                ' This lookup lists ClientLName before ClientFName and has no ClientCompany
                ' column, unlike the other client lookups. The combo still binds on ClientID,
                ' which the query returns.
                strSQL = "SELECT ClientID, ClientLName, ClientFName FROM Client " & _
                    "ORDER BY ClientID;"

                rptFilter.rsSQL1 = strSQL

                ' Slots 2 and 3 are switched off after slot 1 is configured, leaving a single
                ' client filter.
                rptFilter.filterVisible2 = False
                rptFilter.filterVisible3 = False

            ' Cash receipt journal by client: dated by Payment.PayDate like mnuclient8, with
            ' project and client filters on TransactionTable.
            Case "mnuclient14"      'Cash Receipt Journal By Client

                rptFilter.fs_ReportName = gs_ReportDir & "Payment\Cash Receipt Journal by Client.rpt"
                rptFilter.blnClientsVisible = False
                rptFilter.blnProjectsVisible = True
                rptFilter.blnBillableVisible = False
                rptFilter.blnBilledVisible = False
                rptFilter.blnApprovedVisible = False
                rptFilter.blnOTVisible = False

                rptFilter.dateVisible1 = True
                ' Payment.PayDate is used here, so the range selects receipts by payment date
                ' rather than by invoice date.
                rptFilter.dateField1 = "Payment.PayDate"
                rptFilter.dateCaption1 = "All Dates"
                rptFilter.dateVisible2 = False

                rptFilter.filterVisible1 = True
                rptFilter.filterCaption1 = "All " & gs_Project_CusLabels(0) & "s"
                rptFilter.filterField1 = "TransactionTable.ProjectID"
                rptFilter.comboField1 = "ProjectID"

                strSQL = fp_SetEmpCtrSQL("Project")

                rptFilter.rsSQL1 = strSQL

                rptFilter.filterVisible2 = True
                rptFilter.filterCaption2 = "All " & gs_Client_CusLabels(0) & "s"
                rptFilter.filterField2 = "TransactionTable.ClientID"
                rptFilter.comboField2 = "ClientID"

                strSQL = "SELECT ClientID, ClientCompany, ClientFName, ClientLName FROM Client " & _
                    "ORDER BY ClientID; "

                rptFilter.rsSQL2 = strSQL

                rptFilter.filterVisible3 = False

            ' Billing analysis by client: project and client filters on TransactionTable, dated by
            ' InvoiceDate, with slot 3 off.
            Case "mnuclient15"      'Billing analysis by client
                rptFilter.fs_ReportName = gs_ReportDir & "Billing\Billing Analysis by Client.rpt"
                rptFilter.blnClientsVisible = False
                rptFilter.blnProjectsVisible = True
                rptFilter.blnBillableVisible = False
                rptFilter.blnBilledVisible = False
                rptFilter.blnApprovedVisible = False
                rptFilter.blnOTVisible = False

                rptFilter.dateVisible1 = True
                rptFilter.dateField1 = "TransactionTable.InvoiceDate"
                rptFilter.dateCaption1 = "All Dates"
                rptFilter.dateVisible2 = False

                rptFilter.filterVisible1 = True
                rptFilter.filterCaption1 = "All " & gs_Project_CusLabels(0) & "s"
                rptFilter.filterField1 = "TransactionTable.ProjectID"
                rptFilter.comboField1 = "ProjectID"

                ' The project lookup again comes from fp_SetEmpCtrSQL("Project"), so its columns
                ' are set there rather than in this method.
                strSQL = fp_SetEmpCtrSQL("Project")

                rptFilter.rsSQL1 = strSQL

                rptFilter.filterVisible2 = True
                rptFilter.filterCaption2 = "All " & gs_Client_CusLabels(0) & "s"
                rptFilter.filterField2 = "TransactionTable.ClientID"
                rptFilter.comboField2 = "ClientID"

                strSQL = "SELECT ClientID, ClientCompany, ClientFName, ClientLName FROM Client " & _
                    "ORDER BY ClientID; "

                rptFilter.rsSQL2 = strSQL

                rptFilter.filterVisible3 = False

            ' Client billed, paid and owed: a single client filter dated by Client.ClientSince,
            ' the same filter setup as the client list cases.
            Case "mnuclient16"      'Client  billed/paid/owed
                rptFilter.fs_ReportName = gs_ReportDir & "Client\ClientBilledPaidOwed.rpt"
                rptFilter.blnClientsVisible = True
                rptFilter.blnProjectsVisible = True
                rptFilter.blnBillableVisible = False
                rptFilter.blnBilledVisible = False
                rptFilter.blnApprovedVisible = False
                rptFilter.blnOTVisible = False

                rptFilter.dateVisible1 = True
                ' Dates apply to ClientSince, so the range picks clients by start date rather than
                ' by invoice or payment date.
                rptFilter.dateField1 = "Client.ClientSince"
                rptFilter.dateCaption1 = "All Dates"
                rptFilter.dateVisible2 = False

                rptFilter.filterVisible1 = True
                rptFilter.filterVisible2 = False
                rptFilter.filterVisible3 = False

                rptFilter.filterCaption1 = "All " & gs_Client_CusLabels(0) & "s"
                rptFilter.filterField1 = "Client.ClientID"
                rptFilter.comboField1 = "ClientID"

                strSQL = "SELECT ClientID, ClientCompany, ClientFName, ClientLName FROM Client " & _
                    "ORDER BY ClientID;"

                rptFilter.rsSQL1 = strSQL

        End Select

        'display choice form
        fp_AssignParent(My.Forms.frmRptFilter)
        ' Show is reached only after the chosen Case has assigned its settings, and
        ' fp_AssignParent has just been called on My.Forms.frmRptFilter.
        rptFilter.Show()
        ' fp_formActivate is called after Show, once the form has been displayed.
        rptFilter.fp_formActivate()
        rptFilter.BringToFront()
        ' Show is modeless and returns at once, so this line runs while the form stays open.
        ' Setting the variable to Nothing drops only this method's reference.
        rptFilter = Nothing


    End Sub
#End Region

End Class
