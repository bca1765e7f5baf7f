' Prepares the shared report-filter form for the billing, payment, accounting and time-and-expense
' report commands on the main form, then shows it. One toolbar click handler branches on the
' clicked tool's key. Each branch sets the report file path under gs_ReportDir and turns the
' filter form's four checkboxes, two date pickers and three filter combos on or off. For each
' visible combo it also sets a caption, the Table.Column to filter on, the key column and the SQL
' that fills the list. Every branch writes to the same frmRptFilter.DefInstance, so any setting a
' branch does not write keeps whatever value the form already held. After the branch, the form is
' shown, fp_formActivate is called and the form is raised.
Option Strict Off
Option Explicit On

Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinTabControl
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.UltraWinTree
Imports Infragistics.Win.UltraWinChart
Imports Infragistics.Win.UltraWinTabbedMdi

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs when a tool on the toolbar is clicked, and e.Tool.Key picks the report. There is no
    ''' Case Else. A key that matches none of the cases below changes no settings, but the filter
    ''' form is still shown, activated and raised with the state it already had.
    ''' </summary>
    Public Sub mnuBillingReports(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        ' Scratch buffer for the combo row-source queries. Each query is built here and then
        ' assigned straight to rsSQL1, rsSQL2 or rsSQL3. Because .NET strings are immutable, later
        ' rebuilding SQL for the next combo does not alter a query that was already assigned.
        Dim SQL As String

        ' The With expression is evaluated once, so every dotted member below refers to the same
        ' filter form object throughout the Select Case and the show sequence at the end.
        With frmRptFilter.DefInstance
            ' Runs first, before any report settings are written to the filter form and before it
            ' is shown.
            Call fp_AssignParent(frmRptFilter.DefInstance)

            ' Each case follows one pattern. fs_ReportName is the .rpt path. The bln*Visible flags
            ' show or hide the Clients, Projects, Billable, Billed, Approved and OT checkboxes.
            ' dateField/dateCaption pair a Table.Column with its label. Each filter slot n gets
            ' filterCaptionn, filterFieldn (the column the report filters), comboFieldn (the key
            ' column of the list) and rsSQLn (the query that fills the list).
            Select Case e.Tool.Key
                ' Two payment reports share this branch. Only the .rpt path differs, chosen by the
                ' inner If. The date filter reads Payment.PayDate, while the project and client
                ' filters read TransactionTable columns.
                Case "mnuClientPaymentDetails", "mnuPaymentDetailsbyDate"
                    If e.Tool.Key = "mnuPaymentDetailsbyDate" Then
                        .fs_ReportName = gs_ReportDir & "Payment\Payment Details by Date.rpt"
                    Else
                        .fs_ReportName = gs_ReportDir & "Payment\Client Payment Details.rpt"
                    End If
                    ' Only the Projects checkbox is shown for the payment-detail reports. The
                    ' billable, billed, approved and overtime boxes are all hidden.
                    .blnClientsVisible = False
                    .blnProjectsVisible = True
                    .blnBillableVisible = False
                    .blnBilledVisible = False
                    .blnApprovedVisible = False
                    .blnOTVisible = False
                    .dateVisible1 = True
                    ' The date picker filters on the payment date. The second date picker is
                    ' switched off just below, so only one date range applies.
                    .dateField1 = "Payment.PayDate"
                    .dateCaption1 = "All Dates"
                    .dateVisible2 = False
                    .filterVisible1 = True
                    ' The caption is built from the first custom project label plus a literal "s".
                    ' For example, a label of "Job" yields "All Jobs". A label that does not
                    ' pluralise by adding "s" is shown as is with the suffix.
                    .filterCaption1 = "All " & gs_Project_CusLabels(0) & "s"
                    .filterField1 = "TransactionTable.ProjectID"
                    .comboField1 = "ProjectID"
                    ' Unlike the client and employee lists, the project list's query comes from
                    ' fp_SetEmpCtrSQL("Project") rather than a fixed SELECT. Every project filter
                    ' in this handler uses that same call.
                    SQL = fp_SetEmpCtrSQL("Project")
                    .rsSQL1 = SQL
                    .filterVisible2 = True
                    .filterCaption2 = "All " & gs_Client_CusLabels(0) & "s"
                    .filterField2 = "TransactionTable.ClientID"
                    .comboField2 = "ClientID"
                    ' Lists every client ordered by ClientID. ClientID is also the first selected
                    ' column, and it is the column named in comboField2.
                    SQL = "SELECT ClientID, ClientCompany, ClientFName, ClientLName FROM Client ORDER BY ClientID; "
                    .rsSQL2 = SQL
                    .filterVisible3 = True
                    .filterCaption3 = "All Payment Types"
                    ' The payment-type filter works on the raw PayMethod code stored in Payment,
                    ' not on the readable name.
                    .filterField3 = "Payment.PayMethod"
                    .comboField3 = "PayMethod"
                    ' Jet SQL has no CASE expression, so the Jet path uses SWITCH while every
                    ' other provider gets a standard CASE. Both map the same codes, for example
                    ' PayMethod '8' becomes 'EFT' and 'A' becomes 'Used-Retainer'. A code outside
                    ' '1'–'9' and 'A' gives Null under both forms, because SWITCH without a match
                    ' and CASE without ELSE both return Null.
                    If gs_DataProvider = "JET" Then
                        ' SWITCH takes condition/value pairs and returns the value of the first
                        ' true condition. DISTINCT leaves one row per code that actually occurs in
                        ' Payment, so a payment method never used does not appear in the combo.
                        SQL = "Select DISTINCT SWITCH(PayMethod='1','Check',PayMethod='2','Cash',PayMethod='3','Credit ',PayMethod='4','Write-Off',PayMethod='5','Other',"
                        SQL = SQL & "PayMethod='6','Debit',PayMethod='7','Credit-Card',PayMethod='8','EFT',PayMethod='9','Money-Order',PayMethod='A','Used-Retainer') As  [Payment Method],PayMethod FROM Payment "
                    Else
                        ' Simple CASE on PayMethod. This mirrors the Jet SWITCH branch above, with
                        ' each WHEN/THEN pair holding one code and its name.
                        SQL = "Select DISTINCT CASE PayMethod "
                        SQL = SQL & "WHEN '1' THEN 'Check' "
                        SQL = SQL & "WHEN '2' THEN 'Cash' "
                        SQL = SQL & "WHEN '3' THEN 'Credit' "
                        SQL = SQL & "WHEN '4' THEN 'Write-Off' "
                        SQL = SQL & "WHEN '5' THEN 'Other' "
                        SQL = SQL & "WHEN '6' THEN 'Debit' "
                        SQL = SQL & "WHEN '7' THEN 'Credit-Card' "
                        SQL = SQL & "WHEN '8' THEN 'EFT' "
                        SQL = SQL & "WHEN '9' THEN 'Money-Order' "
                        SQL = SQL & "WHEN 'A' THEN 'Used-Retainer' "
                        SQL = SQL & "END "
                        ' The alias is bracketed because it contains a space. PayMethod is
                        ' selected as the second column so the combo can show the readable name
                        ' while comboField3 keys on the raw code.
                        SQL = SQL & "As  [Payment Method],PayMethod FROM Payment"
                    End If
                    .rsSQL3 = SQL
                    ' Only the three payment-type branches assign bCustomValues. The other cases
                    ' leave it as the form already holds it.
                    .bCustomValues = True


                ' Vendor bill status in detail or summary form. The inner If picks the file, and
                ' both keys share the filter setup below.
                Case "mnuVBStatus", "mnuVBStatusSummary"
                    If e.Tool.Key = "mnuVBStatus" Then
                        .fs_ReportName = gs_ReportDir & "Accounting\Vendor Bill Status(Detail).rpt"
                    Else
                        .fs_ReportName = gs_ReportDir & "Accounting\Vendor Bill Status(Summary).rpt"
                    End If
                    .blnClientsVisible = False
                    .blnProjectsVisible = False
                    .blnBillableVisible = False
                    .blnBilledVisible = False
                    .blnApprovedVisible = False
                    .blnOTVisible = False
                    ' These two branches are the only ones in this handler that turn on the second
                    ' date picker. They filter separately on bill date (dateField1) and due date
                    ' (dateField2).
                    .dateVisible1 = True
                    .dateField1 = "VendorBill.BillDate"
                    .dateCaption1 = "All Bill Dates"
                    .dateVisible2 = True
                    .dateField2 = "VendorBill.BillDueDate"
                    .dateCaption2 = "All Bill Due Dates"
                    ' The project and client slots are both hidden, so the vendor list sits in
                    ' filter slot 3.
                    .filterVisible1 = False
                    .filterVisible2 = False
                    .filterVisible3 = True
                    ' The caption uses the first custom vendor label, for example "Supplier" gives
                    ' "All Suppliers".
                    .filterCaption3 = "All " & gs_Vendor_CusLabels(0) & "s"
                    .filterField3 = "VendorBill.VendorID"
                    .comboField3 = "EmployeeID"
                    ' The vendor list is drawn from Employee rows whose IsSub is -1, the numeric
                    ' form of True in VB and Jet. The combo keys on EmployeeID, while the filter
                    ' column set above is VendorBill.VendorID.
                    SQL = "SELECT EmployeeID, EmpFName, EmpLName FROM Employee WHERE IsSub = -1 ORDER BY EmployeeID; "
                    .rsSQL3 = SQL

                ' Open purchase orders have no visible date picker. dateField1 and dateCaption1
                ' are still written, but with dateVisible1 False only the vendor filter on
                ' PurchaseOrder.VendorID is offered.
                Case "mnuOpenPO"
                    .fs_ReportName = gs_ReportDir & "Accounting\Open Purchase Orders.rpt"
                    .blnClientsVisible = False
                    .blnProjectsVisible = False
                    .blnBillableVisible = False
                    .blnBilledVisible = False
                    .blnApprovedVisible = False
                    .blnOTVisible = False
                    .dateVisible1 = False
                    .dateField1 = "VendorBill.BillDate"
                    .dateCaption1 = "All Dates"
                    .dateVisible2 = False
                    .filterVisible1 = False
                    .filterVisible2 = False
                    .filterVisible3 = True
                    .filterCaption3 = "All " & gs_Vendor_CusLabels(0) & "s"
                    .filterField3 = "PurchaseOrder.VendorID"
                    .comboField3 = "EmployeeID"
                    ' Same subcontractor query as the vendor bill reports, so both report families
                    ' list the same vendors.
                    SQL = "SELECT EmployeeID, EmpFName, EmpLName FROM Employee WHERE IsSub = -1 ORDER BY EmployeeID; "
                    .rsSQL3 = SQL


                ' The invoice register with cost shows the Clients and Projects checkboxes and
                ' filters on invoice date, project and client. Its settings match mnuBilling4
                ' apart from the .rpt path.
                Case "mnuInvoiceRegisterCost"
                    .fs_ReportName = gs_ReportDir & "Billing\Invoice Register(with cost).rpt"
                    .blnClientsVisible = True
                    .blnProjectsVisible = True
                    .blnBillableVisible = False
                    .blnBilledVisible = False
                    .blnApprovedVisible = False
                    .blnOTVisible = False
                    .dateVisible1 = True
                    .dateField1 = "TransactionTable.InvoiceDate"
                    .dateCaption1 = "All Dates"
                    .dateVisible2 = False
                    .filterVisible1 = True
                    .filterCaption1 = "All " & gs_Project_CusLabels(0) & "s"
                    .filterField1 = "TransactionTable.ProjectID"
                    .comboField1 = "ProjectID"
                    SQL = fp_SetEmpCtrSQL("Project")
                    .rsSQL1 = SQL
                    .filterVisible2 = True
                    .filterCaption2 = "All " & gs_Client_CusLabels(0) & "s"
                    .filterField2 = "TransactionTable.ClientID"
                    .comboField2 = "ClientID"
                    SQL = "SELECT ClientID, ClientCompany, ClientFName, ClientLName FROM Client ORDER BY ClientID; "
                    .rsSQL2 = SQL
                    ' Slot 3 is hidden, so only the project and client combos are offered.
                    .filterVisible3 = False


                ' The billing schedule filters on the Project table itself rather than
                ' TransactionTable. The date is the project start date, and the third slot lists
                ' managers matched against Project.EmployeeID. mnuPB uses the same settings with a
                ' different report file.
                Case "mnuBS"
                    .fs_ReportName = gs_ReportDir & "Billing\Billing Schedule.rpt"
                    .blnClientsVisible = False
                    .blnProjectsVisible = True
                    .blnBillableVisible = False
                    .blnBilledVisible = False
                    .blnApprovedVisible = False
                    .blnOTVisible = False
                    .dateVisible1 = True
                    .dateCaption1 = "All Start Dates"
                    .dateField1 = "Project.ProjectStartDate"
                    .dateVisible2 = False
                    .filterVisible1 = True
                    .filterCaption1 = "All " & gs_Project_CusLabels(0) & "s"
                    .filterField1 = "Project.ProjectID"
                    .comboField1 = "ProjectID"
                    SQL = fp_SetEmpCtrSQL("Project")
                    .rsSQL1 = SQL
                    .filterVisible2 = True
                    .filterCaption2 = "All " & gs_Client_CusLabels(0) & "s"
                    .filterField2 = "Project.ClientID"
                    .comboField2 = "ClientID"
                    SQL = "SELECT ClientID, ClientCompany, ClientFName, ClientLName FROM Client ORDER BY ClientID; "
                    .rsSQL2 = SQL
                    .filterVisible3 = True
                    .filterCaption3 = "All Managers"
                    .filterField3 = "Project.EmployeeID"
                    .comboField3 = "EmployeeID"
                    ' The manager list is every Employee row with no IsSub condition, unlike the
                    ' vendor lists above.
                    SQL = "SELECT EmployeeID, EmpFName, EmpLname FROM Employee ORDER BY EmployeeID;"
                    .rsSQL3 = SQL


                ' The manager billing analysis puts the manager list in slot 1, filtering
                ' Project.EmployeeID, while the date filter uses the invoice date from
                ' TransactionTable. The client and third slots are hidden.
                Case "mnuBilling1"
                    .fs_ReportName = gs_ReportDir & "Project\Project Manager Billing Analysis.rpt"
                    .blnClientsVisible = False
                    .blnProjectsVisible = True
                    .blnBillableVisible = False
                    .blnBilledVisible = False
                    .blnApprovedVisible = False
                    .blnOTVisible = False
                    .dateVisible1 = True
                    .dateField1 = "TransactionTable.InvoiceDate"
                    .dateCaption1 = "All Dates"
                    .dateVisible2 = False
                    .filterVisible1 = True
                    .filterCaption1 = "All Managers"
                    .filterField1 = "Project.EmployeeID"
                    .comboField1 = "EmployeeID"
                    .filterVisible2 = False
                    .filterVisible3 = False
                    SQL = "SELECT EmployeeID, EmpFName, EmpLname FROM Employee ORDER BY EmployeeID; "
                    .rsSQL1 = SQL


                ' The employee default bill rate report has no date filter at all. Both date
                ' pickers are hidden and only the employee combo in slot 1 is shown.
                Case "mnuBilling2"
                    .fs_ReportName = gs_ReportDir & "Employee\Employee Default Bill Rate.rpt"
                    .blnClientsVisible = False
                    .blnProjectsVisible = False
                    .blnBillableVisible = False
                    .blnBilledVisible = False
                    .blnApprovedVisible = False
                    .blnOTVisible = False
                    .dateVisible1 = False
                    .dateVisible2 = False
                    .filterVisible1 = True
                    .filterVisible2 = False
                    .filterVisible3 = False
                    ' The caption comes from the first custom employee label plus "s", the same
                    ' pattern as the other label-based captions.
                    .filterCaption1 = "All " & gs_Employee_CusLabels(0) & "s"
                    .filterField1 = "Employee.EmployeeID"
                    .comboField1 = "EmployeeID"
                    SQL = "SELECT EmployeeID, EmpFName, EmpLname FROM Employee ORDER BY EmployeeID; "
                    frmRptFilter.DefInstance.rsSQL1 = SQL


                ' This report file is also opened by mnuwuwdPrjSummary. The difference is that
                ' this key filters on TransactionTable.TransactionDate while that one filters on
                ' InvoiceDate.
                Case "mnuBilling3"
                    .fs_ReportName = gs_ReportDir & "Billing\WriteUp-WriteDown.rpt"
                    .blnClientsVisible = False
                    .blnProjectsVisible = False
                    .blnBillableVisible = False
                    .blnBilledVisible = False
                    .blnApprovedVisible = False
                    .blnOTVisible = False
                    .dateVisible1 = True
                    .dateField1 = "TransactionTable.TransactionDate"
                    .dateCaption1 = "All Dates"
                    .dateVisible2 = False
                    .filterVisible1 = True
                    .filterCaption1 = "All " & gs_Project_CusLabels(0) & "s"
                    .filterField1 = "TransactionTable.ProjectID"
                    .comboField1 = "ProjectID"
                    SQL = fp_SetEmpCtrSQL("Project")
                    .rsSQL1 = SQL
                    .filterVisible2 = True
                    .filterCaption2 = "All " & gs_Client_CusLabels(0) & "s"
                    .filterField2 = "TransactionTable.ClientID"
                    .comboField2 = "ClientID"
                    SQL = "SELECT ClientID, ClientCompany, ClientFName, ClientLName FROM Client ORDER BY ClientID; "
                    .rsSQL2 = SQL
                    .filterVisible3 = False


                ' The plain invoice register has the same filter layout as the cost version
                ' (mnuInvoiceRegisterCost): invoice date, project and client, with the Clients and
                ' Projects checkboxes shown.
                Case "mnuBilling4"
                    .fs_ReportName = gs_ReportDir & "Billing\invoice register.rpt"
                    .blnClientsVisible = True
                    .blnProjectsVisible = True
                    .blnBillableVisible = False
                    .blnBilledVisible = False
                    .blnApprovedVisible = False
                    .blnOTVisible = False
                    .dateVisible1 = True
                    .dateField1 = "TransactionTable.InvoiceDate"
                    .dateCaption1 = "All Dates"
                    .dateVisible2 = False
                    .filterVisible1 = True
                    .filterCaption1 = "All " & gs_Project_CusLabels(0) & "s"
                    .filterField1 = "TransactionTable.ProjectID"
                    .comboField1 = "ProjectID"
                    SQL = fp_SetEmpCtrSQL("Project")
                    .rsSQL1 = SQL
                    .filterVisible2 = True
                    .filterCaption2 = "All " & gs_Client_CusLabels(0) & "s"
                    .filterField2 = "TransactionTable.ClientID"
                    .comboField2 = "ClientID"
                    SQL = "SELECT ClientID, ClientCompany, ClientFName, ClientLName FROM Client ORDER BY ClientID; "
                    .rsSQL2 = SQL
                    .filterVisible3 = False

                ' Shares its .rpt file with mnuBilling6. The two keys differ in which status box
                ' is preset and whether the Approved box is visible.
                Case "mnuBilling5"
                    .fs_ReportName = gs_ReportDir & "TimeExpense\Project Time & Expense.rpt"
                    ' The reset must come before chkBilled.Checked is set below. Calling it
                    ' afterwards would clear the preset tick this case relies on.
                    .fp_ResetCheckBoxes()   'sets all Check boxes unchecked

                    .blnClientsVisible = False
                    .blnProjectsVisible = True
                    .blnBillableVisible = True
                    ' The time-and-expense cases in this handler pass "TX" in strBillable,
                    ' strBilled and strApproved. Only the two employee write-up cases pass "TE".
                    .strBillable = "TX"
                    .blnBilledVisible = True
                    .strBilled = "TX"
                    ' The Approved box stays hidden here, although strApproved is still written.
                    .blnApprovedVisible = False
                    .strApproved = "TX"
                    .blnOTVisible = False

                    ' Preselects the Billed checkbox, so this menu entry opens with billed entries
                    ' ticked.
                    .chkBilled.Checked = True
                    .dateVisible1 = True
                    .dateVisible2 = False
                    .filterVisible1 = True
                    ' The client slot is hidden. The project filter in slot 1 and the employee
                    ' filter in slot 3 both use TimeExpense columns.
                    .filterVisible2 = False
                    .dateCaption1 = "All Dates"
                    .dateField1 = "TimeExpense.TEDate"
                    .filterCaption1 = "All " & gs_Project_CusLabels(0) & "s"
                    .filterField1 = "TimeExpense.ProjectID"
                    .comboField1 = "ProjectID"
                    SQL = fp_SetEmpCtrSQL("Project")
                    .rsSQL1 = SQL
                    .filterVisible3 = True
                    .filterCaption3 = "All " & gs_Employee_CusLabels(0) & "s"
                    .filterField3 = "TimeExpense.EmployeeID"
                    .comboField3 = "EmployeeID"
                    SQL = "SELECT EmployeeID, EmpFName, EmpLname FROM Employee ORDER BY EmployeeID;"
                    .rsSQL3 = SQL

                ' Same report file as mnuBilling5, but the Approved box is shown and the Unbilled
                ' box is preset instead of Billed.
                Case "mnuBilling6"
                    .fs_ReportName = gs_ReportDir & "TimeExpense\Project Time & Expense.rpt"

                    ' Clears all checkboxes first, so only the Unbilled tick set below is on when
                    ' the form opens.
                    .fp_ResetCheckBoxes()   'sets all Check boxes unchecked

                    .blnClientsVisible = False
                    .blnProjectsVisible = True
                    .blnBillableVisible = True
                    .strBillable = "TX"
                    .blnBilledVisible = True
                    .strBilled = "TX"
                    .blnApprovedVisible = True
                    .strApproved = "TX"
                    .blnOTVisible = False
                    .chkUnBilled.Checked = True
                    .dateVisible1 = True
                    .dateVisible2 = False
                    .filterVisible1 = True
                    .filterVisible2 = False
                    .dateCaption1 = "All Dates"
                    .dateField1 = "TimeExpense.TEDate"
                    .filterCaption1 = "All " & gs_Project_CusLabels(0) & "s"
                    .filterField1 = "TimeExpense.ProjectID"
                    .comboField1 = "ProjectID"
                    SQL = fp_SetEmpCtrSQL("Project")
                    .rsSQL1 = SQL
                    .filterVisible3 = True
                    .filterCaption3 = "All " & gs_Employee_CusLabels(0) & "s"
                    .filterField3 = "TimeExpense.EmployeeID"
                    .comboField3 = "EmployeeID"
                    SQL = "SELECT EmployeeID, EmpFName, EmpLname FROM Employee ORDER BY EmployeeID;"
                    .rsSQL3 = SQL

                ' Work in progress (dd). The Billable, Approved and OT boxes are shown and Billed
                ' is hidden. There is no fp_ResetCheckBoxes call, so the ticks stay as the form
                ' already had them.
                Case "mnuBilling7"
                    .fs_ReportName = gs_ReportDir & "Billing\Work In Progress(dd).rpt"
                    .blnClientsVisible = False
                    .blnProjectsVisible = True
                    .blnBillableVisible = True
                    .strBillable = "TX"
                    .blnBilledVisible = False
                    .blnApprovedVisible = True
                    .strApproved = "TX"
                    .blnOTVisible = True
                    .strOT = "TX"
                    .dateVisible1 = True
                    .dateVisible2 = False
                    .filterVisible1 = True
                    .dateCaption1 = "All Dates"
                    ' The date and employee filters use TimeExpense columns, while the project and
                    ' client filters use Project columns.
                    .dateField1 = "TimeExpense.TEDate"
                    .filterCaption1 = "All " & gs_Project_CusLabels(0) & "s"
                    .filterField1 = "Project.ProjectID"
                    .comboField1 = "ProjectID"
                    SQL = fp_SetEmpCtrSQL("Project")
                    .rsSQL1 = SQL
                    .filterVisible2 = True
                    .filterCaption2 = "All " & gs_Client_CusLabels(0) & "s"
                    .filterField2 = "Project.ClientID"
                    .comboField2 = "ClientID"
                    SQL = "SELECT ClientID, ClientCompany, ClientFName, ClientLName FROM Client ORDER BY ClientID; "
                    .rsSQL2 = SQL
                    .filterVisible3 = True
                    .filterCaption3 = "All " & gs_Employee_CusLabels(0) & "s"
                    .filterField3 = "TimeExpense.EmployeeID"
                    .comboField3 = "EmployeeID"
                    SQL = "SELECT EmployeeID, EmpFName, EmpLname FROM Employee ORDER BY EmployeeID;"
                    .rsSQL3 = SQL

                ' Identical settings to mnuBilling7. Only the report file, the detailed
                ' work-in-progress layout, differs.
                Case "mnuBilling8"
                    .fs_ReportName = gs_ReportDir & "Billing\Work In Progress(detail).rpt"
                    .blnClientsVisible = False
                    .blnProjectsVisible = True
                    .blnBillableVisible = True
                    .strBillable = "TX"
                    .blnBilledVisible = False
                    .blnApprovedVisible = True
                    .strApproved = "TX"
                    .blnOTVisible = True
                    .strOT = "TX"
                    .dateVisible1 = True
                    .dateVisible2 = False
                    .filterVisible1 = True
                    .dateCaption1 = "All Dates"
                    .dateField1 = "TimeExpense.TEDate"
                    .filterCaption1 = "All " & gs_Project_CusLabels(0) & "s"
                    .filterField1 = "Project.ProjectID"
                    .comboField1 = "ProjectID"
                    SQL = fp_SetEmpCtrSQL("Project")
                    .rsSQL1 = SQL
                    .filterVisible2 = True
                    .filterCaption2 = "All " & gs_Client_CusLabels(0) & "s"
                    .filterField2 = "Project.ClientID"
                    .comboField2 = "ClientID"
                    SQL = "SELECT ClientID, ClientCompany, ClientFName, ClientLName FROM Client ORDER BY ClientID; "
                    .rsSQL2 = SQL
                    .filterVisible3 = True
                    .filterCaption3 = "All " & gs_Employee_CusLabels(0) & "s"
                    .filterField3 = "TimeExpense.EmployeeID"
                    .comboField3 = "EmployeeID"
                    SQL = "SELECT EmployeeID, EmpFName, EmpLname FROM Employee ORDER BY EmployeeID;"
                    .rsSQL3 = SQL

                ' Write-up/write-down by project. The Clients and Projects checkboxes are hidden,
                ' but the project and client combos are shown, both filtering TransactionTable
                ' columns by invoice date.
                Case "mnuwuwdPrjDetails"
                    .fs_ReportName = gs_ReportDir & "Billing\WriteUpWriteDown (by project).rpt"
                    .blnClientsVisible = False
                    .blnProjectsVisible = False
                    .blnBillableVisible = False
                    .blnBilledVisible = False
                    .blnApprovedVisible = False
                    .blnOTVisible = False
                    .dateVisible1 = True
                    .dateField1 = "TransactionTable.InvoiceDate"
                    .dateCaption1 = "All Dates"
                    .dateVisible2 = False
                    .filterVisible1 = True
                    .filterCaption1 = "All " & gs_Project_CusLabels(0) & "s"
                    .filterField1 = "TransactionTable.ProjectID"
                    .comboField1 = "ProjectID"
                    SQL = fp_SetEmpCtrSQL("Project")
                    .rsSQL1 = SQL
                    .filterVisible2 = True
                    .filterCaption2 = "All " & gs_Client_CusLabels(0) & "s"
                    .filterField2 = "TransactionTable.ClientID"
                    .comboField2 = "ClientID"
                    SQL = "SELECT ClientID, ClientCompany, ClientFName, ClientLName FROM Client ORDER BY ClientID; "
                    .rsSQL2 = SQL
                    .filterVisible3 = False


                ' Opens the same WriteUp-WriteDown.rpt as mnuBilling3, but its date filter uses
                ' TransactionTable.InvoiceDate rather than TransactionDate.
                Case "mnuwuwdPrjSummary"
                    .fs_ReportName = gs_ReportDir & "Billing\WriteUp-WriteDown.rpt"
                    .blnClientsVisible = False
                    .blnProjectsVisible = False
                    .blnBillableVisible = False
                    .blnBilledVisible = False
                    .blnApprovedVisible = False
                    .blnOTVisible = False
                    .dateVisible1 = True
                    .dateField1 = "TransactionTable.InvoiceDate"
                    .dateCaption1 = "All Dates"
                    .dateVisible2 = False
                    .filterVisible1 = True
                    .filterCaption1 = "All " & gs_Project_CusLabels(0) & "s"
                    .filterField1 = "TransactionTable.ProjectID"
                    .comboField1 = "ProjectID"
                    SQL = fp_SetEmpCtrSQL("Project")
                    .rsSQL1 = SQL
                    .filterVisible2 = True
                    .filterCaption2 = "All " & gs_Client_CusLabels(0) & "s"
                    .filterField2 = "TransactionTable.ClientID"
                    .comboField2 = "ClientID"
                    SQL = "SELECT ClientID, ClientCompany, ClientFName, ClientLName FROM Client ORDER BY ClientID; "
                    .rsSQL2 = SQL
                    .filterVisible3 = False

                ' Write-up/write-down by employee (summary). Only the Billable checkbox is shown,
                ' with strBillable "TE". The date comes from TimeEntry.TeDate and the single combo
                ' filters Employee.EmployeeID.
                Case "mnuwuwdEmpSummary"
                    .fs_ReportName = gs_ReportDir & "Billing\WriteUpWriteDown (by employee)(Summary).rpt"
                    .blnClientsVisible = False
                    .blnProjectsVisible = False
                    .blnBillableVisible = True
                    .strBillable = "TE"
                    .blnBilledVisible = False
                    .blnApprovedVisible = False
                    .blnOTVisible = False
                    .dateVisible1 = True
                    .dateField1 = "TimeEntry.TeDate"
                    .dateCaption1 = "All Dates"
                    .dateVisible2 = False
                    .filterVisible1 = True
                    .filterVisible2 = False
                    .filterVisible3 = False
                    .filterCaption1 = "All " & gs_Employee_CusLabels(0) & "s"
                    .filterField1 = "Employee.EmployeeID"
                    .comboField1 = "EmployeeID"
                    SQL = "SELECT EmployeeID, EmpFName, EmpLname FROM Employee ORDER BY EmployeeID; "
                    .rsSQL1 = SQL

                ' Detail version of the employee write-up report, with the same filter settings as
                ' mnuwuwdEmpSummary.
                Case "mnuwuwdEmpDetails"
                    .fs_ReportName = gs_ReportDir & "Billing\WriteUpWriteDown (by employee)(Detail).rpt"
                    .blnClientsVisible = False
                    .blnProjectsVisible = False
                    .blnBillableVisible = True
                    .strBillable = "TE"
                    .blnBilledVisible = False
                    .blnApprovedVisible = False
                    .blnOTVisible = False
                    .dateVisible1 = True
                    .dateField1 = "TimeEntry.TeDate"
                    .dateCaption1 = "All Dates"
                    .dateVisible2 = False
                    .filterVisible1 = True
                    .filterVisible2 = False
                    .filterVisible3 = False
                    .filterCaption1 = "All " & gs_Employee_CusLabels(0) & "s"
                    .filterField1 = "Employee.EmployeeID"
                    .comboField1 = "EmployeeID"
                    SQL = "SELECT EmployeeID, EmpFName, EmpLname FROM Employee ORDER BY EmployeeID; "
                    .rsSQL1 = SQL


                ' The client statement and the project statement (next case) have identical filter
                ' settings and differ only in the .rpt file.
                Case "mnuBSClient"
                    .fs_ReportName = gs_ReportDir & "Billing\Statement(by client).rpt"
                    .blnClientsVisible = True
                    .blnProjectsVisible = True
                    .blnBillableVisible = False
                    .blnBilledVisible = False
                    .blnApprovedVisible = False
                    .blnOTVisible = False
                    .dateVisible1 = True
                    .dateField1 = "TransactionTable.InvoiceDate"
                    .dateCaption1 = "All Dates"
                    .dateVisible2 = False
                    .filterVisible1 = True
                    .filterCaption1 = "All " & gs_Project_CusLabels(0) & "s"
                    .filterField1 = "TransactionTable.ProjectID"
                    .comboField1 = "ProjectID"
                    SQL = fp_SetEmpCtrSQL("Project")
                    .rsSQL1 = SQL
                    .filterVisible2 = True
                    .filterCaption2 = "All " & gs_Client_CusLabels(0) & "s"
                    .filterField2 = "TransactionTable.ClientID"
                    .comboField2 = "ClientID"
                    SQL = "SELECT ClientID, ClientCompany, ClientFName, ClientLName FROM Client ORDER BY ClientID; "
                    .rsSQL2 = SQL
                    .filterVisible3 = False

                ' Same setup as mnuBSClient: Clients and Projects boxes shown, invoice-date range,
                ' and project and client combos over TransactionTable.
                Case "mnuBSProject"
                    .fs_ReportName = gs_ReportDir & "Billing\Statement(by project).rpt"
                    .blnClientsVisible = True
                    .blnProjectsVisible = True
                    .blnBillableVisible = False
                    .blnBilledVisible = False
                    .blnApprovedVisible = False
                    .blnOTVisible = False
                    .dateVisible1 = True
                    .dateField1 = "TransactionTable.InvoiceDate"
                    .dateCaption1 = "All Dates"
                    .dateVisible2 = False
                    .filterVisible1 = True
                    .filterCaption1 = "All " & gs_Project_CusLabels(0) & "s"
                    .filterField1 = "TransactionTable.ProjectID"
                    .comboField1 = "ProjectID"
                    SQL = fp_SetEmpCtrSQL("Project")
                    .rsSQL1 = SQL
                    .filterVisible2 = True
                    .filterCaption2 = "All " & gs_Client_CusLabels(0) & "s"
                    .filterField2 = "TransactionTable.ClientID"
                    .comboField2 = "ClientID"
                    SQL = "SELECT ClientID, ClientCompany, ClientFName, ClientLName FROM Client ORDER BY ClientID; "
                    .rsSQL2 = SQL
                    .filterVisible3 = False

                ' The cash receipt journal reuses the payment-detail setup: payment date, project,
                ' client and payment-type filters, plus bCustomValues set True.
                Case "mnuPayments1"
                    .fs_ReportName = gs_ReportDir & "Payment\cash receipt journal.rpt"
                    .blnClientsVisible = False
                    .blnProjectsVisible = True
                    .blnBillableVisible = False
                    .blnBilledVisible = False
                    .blnApprovedVisible = False
                    .blnOTVisible = False
                    .dateVisible1 = True
                    .dateField1 = "Payment.PayDate"
                    .dateCaption1 = "All Dates"
                    .dateVisible2 = False
                    .filterVisible1 = True
                    .filterCaption1 = "All " & gs_Project_CusLabels(0) & "s"
                    .filterField1 = "TransactionTable.ProjectID"
                    .comboField1 = "ProjectID"
                    SQL = fp_SetEmpCtrSQL("Project")
                    .rsSQL1 = SQL
                    .filterVisible2 = True
                    .filterCaption2 = "All " & gs_Client_CusLabels(0) & "s"
                    .filterField2 = "TransactionTable.ClientID"
                    .comboField2 = "ClientID"
                    SQL = "SELECT ClientID, ClientCompany, ClientFName, ClientLName FROM Client ORDER BY ClientID; "
                    .rsSQL2 = SQL
                    .filterVisible3 = True
                    .filterCaption3 = "All Payment Types"
                    .filterField3 = "Payment.PayMethod"
                    .comboField3 = "PayMethod"
                    ' The same provider switch as in the payment-detail case. The Jet SWITCH and
                    ' the CASE list map the same ten codes and give the same column alias.
                    If gs_DataProvider = "JET" Then
                        SQL = "Select DISTINCT SWITCH(PayMethod='1','Check',PayMethod='2','Cash',PayMethod='3','Credit ',PayMethod='4','Write-Off',PayMethod='5','Other',"
                        SQL = SQL & "PayMethod='6','Debit',PayMethod='7','Credit-Card',PayMethod='8','EFT',PayMethod='9','Money-Order',PayMethod='A','Used-Retainer') As  [Payment Method],PayMethod FROM Payment "
                    Else
                        SQL = "Select DISTINCT CASE PayMethod "
                        SQL = SQL & "WHEN '1' THEN 'Check' "
                        SQL = SQL & "WHEN '2' THEN 'Cash' "
                        SQL = SQL & "WHEN '3' THEN 'Credit' "
                        SQL = SQL & "WHEN '4' THEN 'Write-Off' "
                        SQL = SQL & "WHEN '5' THEN 'Other' "
                        SQL = SQL & "WHEN '6' THEN 'Debit' "
                        SQL = SQL & "WHEN '7' THEN 'Credit-Card' "
                        SQL = SQL & "WHEN '8' THEN 'EFT' "
                        SQL = SQL & "WHEN '9' THEN 'Money-Order' "
                        SQL = SQL & "WHEN 'A' THEN 'Used-Retainer' "
                        SQL = SQL & "END "
                        SQL = SQL & "As  [Payment Method],PayMethod FROM Payment"
                    End If
                    .rsSQL3 = SQL
                    .bCustomValues = True


                ' Cash receipt journal by client, with the same filters and payment-type list as
                ' mnuPayments1.
                Case "mnuPayments2"
                    .fs_ReportName = gs_ReportDir & "Payment\Cash Receipt Journal by Client.rpt"
                    .blnClientsVisible = False
                    .blnProjectsVisible = True
                    .blnBillableVisible = False
                    .blnBilledVisible = False
                    .blnApprovedVisible = False
                    .blnOTVisible = False
                    .dateVisible1 = True
                    .dateField1 = "Payment.PayDate"
                    .dateCaption1 = "All Dates"
                    .dateVisible2 = False
                    .filterVisible1 = True
                    .filterCaption1 = "All " & gs_Project_CusLabels(0) & "s"
                    .filterField1 = "TransactionTable.ProjectID"
                    .comboField1 = "ProjectID"
                    SQL = fp_SetEmpCtrSQL("Project")
                    .rsSQL1 = SQL
                    .filterVisible2 = True
                    .filterCaption2 = "All " & gs_Client_CusLabels(0) & "s"
                    .filterField2 = "TransactionTable.ClientID"
                    .comboField2 = "ClientID"
                    SQL = "SELECT ClientID, ClientCompany, ClientFName, ClientLName FROM Client ORDER BY ClientID; "
                    .rsSQL2 = SQL
                    .filterVisible3 = True
                    .filterVisible3 = True
                    .filterCaption3 = "All Payment Types"
                    .filterField3 = "Payment.PayMethod"
                    .comboField3 = "PayMethod"
                    ' The third copy of the payment-method query. A change to the code list has to
                    ' be made in all three payment-type branches to keep the combos consistent.
                    If gs_DataProvider = "JET" Then
                        SQL = "Select DISTINCT SWITCH(PayMethod='1','Check',PayMethod='2','Cash',PayMethod='3','Credit ',PayMethod='4','Write-Off',PayMethod='5','Other',"
                        SQL = SQL & "PayMethod='6','Debit',PayMethod='7','Credit-Card',PayMethod='8','EFT',PayMethod='9','Money-Order',PayMethod='A','Used-Retainer') As  [Payment Method],PayMethod FROM Payment "
                    Else
                        SQL = "Select DISTINCT CASE PayMethod "
                        SQL = SQL & "WHEN '1' THEN 'Check' "
                        SQL = SQL & "WHEN '2' THEN 'Cash' "
                        SQL = SQL & "WHEN '3' THEN 'Credit' "
                        SQL = SQL & "WHEN '4' THEN 'Write-Off' "
                        SQL = SQL & "WHEN '5' THEN 'Other' "
                        SQL = SQL & "WHEN '6' THEN 'Debit' "
                        SQL = SQL & "WHEN '7' THEN 'Credit-Card' "
                        SQL = SQL & "WHEN '8' THEN 'EFT' "
                        SQL = SQL & "WHEN '9' THEN 'Money-Order' "
                        SQL = SQL & "WHEN 'A' THEN 'Used-Retainer' "
                        SQL = SQL & "END "
                        SQL = SQL & "As  [Payment Method],PayMethod FROM Payment"
                    End If
                    .rsSQL3 = SQL
                    .bCustomValues = True

                ' The tax registry filters on invoice date, project and client. blnOTVisible is
                ' set to False in this case.
                Case "mnuTR"
                    ' Although the file lives in the Payment report folder, the tax registry
                    ' filters on TransactionTable.InvoiceDate like the invoice and statement
                    ' reports, and shows both the Clients and Projects boxes.
                    .fs_ReportName = gs_ReportDir & "Payment\Tax Registry.rpt"
                    .blnClientsVisible = True
                    .blnProjectsVisible = True
                    .blnBillableVisible = False
                    .blnBilledVisible = False
                    .blnApprovedVisible = False
                    .blnOTVisible = False
                    .dateVisible1 = True
                    .dateField1 = "TransactionTable.InvoiceDate"
                    .dateCaption1 = "All Dates"
                    .dateVisible2 = False
                    .filterVisible1 = True
                    .filterCaption1 = "All " & gs_Project_CusLabels(0) & "s"
                    .filterField1 = "TransactionTable.ProjectID"
                    .comboField1 = "ProjectID"
                    SQL = fp_SetEmpCtrSQL("Project")
                    .rsSQL1 = SQL
                    .filterVisible2 = True
                    .filterCaption2 = "All " & gs_Client_CusLabels(0) & "s"
                    .filterField2 = "TransactionTable.ClientID"
                    .comboField2 = "ClientID"
                    SQL = "SELECT ClientID, ClientCompany, ClientFName, ClientLName FROM Client ORDER BY ClientID; "
                    .rsSQL2 = SQL
                    .filterVisible3 = False

                ' Percentage billed uses exactly the filter settings of the billing schedule
                ' (mnuBS): project start date, then project, client and manager lists over Project
                ' columns.
                Case "mnuPB"
                    .fs_ReportName = gs_ReportDir & "Billing\Percentage Billed.rpt"
                    .blnClientsVisible = False
                    .blnProjectsVisible = True
                    .blnBillableVisible = False
                    .blnBilledVisible = False
                    .blnApprovedVisible = False
                    .blnOTVisible = False
                    .dateVisible1 = True
                    .dateCaption1 = "All Start Dates"
                    .dateField1 = "Project.ProjectStartDate"
                    .dateVisible2 = False
                    .filterVisible1 = True
                    .filterCaption1 = "All " & gs_Project_CusLabels(0) & "s"
                    .filterField1 = "Project.ProjectID"
                    .comboField1 = "ProjectID"
                    SQL = fp_SetEmpCtrSQL("Project")
                    .rsSQL1 = SQL
                    .filterVisible2 = True
                    .filterCaption2 = "All " & gs_Client_CusLabels(0) & "s"
                    .filterField2 = "Project.ClientID"
                    .comboField2 = "ClientID"
                    SQL = "SELECT ClientID, ClientCompany, ClientFName, ClientLName FROM Client ORDER BY ClientID; "
                    .rsSQL2 = SQL
                    .filterVisible3 = True
                    .filterCaption3 = "All Managers"
                    .filterField3 = "Project.EmployeeID"
                    .comboField3 = "EmployeeID"
                    SQL = "SELECT EmployeeID, EmpFName, EmpLname FROM Employee ORDER BY EmployeeID;"
                    .rsSQL3 = SQL

                ' Posted project time and expense with memo. The Billable, Billed and OT boxes are
                ' shown and Approved is hidden. strApproved is not assigned here, so it keeps
                ' whatever value the form held.
                Case "mnubilling17"
                    .fs_ReportName = gs_ReportDir & "Project\Project time & expense with memo(Posted).rpt"
                    .blnClientsVisible = False
                    .blnProjectsVisible = True
                    .blnBillableVisible = True
                    .strBillable = "TX"
                    .blnBilledVisible = True
                    .strBilled = "TX"
                    .blnApprovedVisible = False
                    .blnOTVisible = True
                    .strOT = "TX"
                    .dateVisible1 = True
                    .dateCaption1 = "All Dates"
                    .dateField1 = "TimeExpense.TEDate"
                    .dateVisible2 = False
                    .filterVisible1 = True
                    .filterCaption1 = "All " & gs_Project_CusLabels(0) & "s"
                    .filterField1 = "Project.ProjectID"
                    .comboField1 = "ProjectID"
                    SQL = fp_SetEmpCtrSQL("Project")
                    .rsSQL1 = SQL
                    .filterVisible2 = True
                    .filterCaption2 = "All " & gs_Client_CusLabels(0) & "s"
                    .filterField2 = "Project.ClientID"
                    .comboField2 = "ClientID"
                    SQL = "SELECT ClientID, ClientCompany, ClientFName, ClientLName FROM Client ORDER BY ClientID; "
                    .rsSQL2 = SQL
                    .filterVisible3 = True
                    .filterCaption3 = "All " & gs_Employee_CusLabels(0) & "s"
                    .filterField3 = "TimeExpense.EmployeeID"
                    .comboField3 = "EmployeeID"
                    SQL = "SELECT EmployeeID, EmpFName, EmpLname FROM Employee ORDER BY EmployeeID;"
                    .rsSQL3 = SQL

                ' The phased-project billing analysis uses invoice date, project and client
                ' filters over TransactionTable, with only the Projects checkbox shown.
                Case "mnubilling18"
                    .fs_ReportName = gs_ReportDir & "Billing\Billing Analysis for Phased Projects.rpt"
                    .blnClientsVisible = False
                    .blnProjectsVisible = True
                    .blnBillableVisible = False
                    .blnBilledVisible = False
                    .blnApprovedVisible = False
                    .blnOTVisible = False
                    .dateVisible1 = True
                    .dateField1 = "TransactionTable.InvoiceDate"
                    .dateCaption1 = "All Dates"
                    .dateVisible2 = False
                    .filterVisible1 = True
                    .filterCaption1 = "All " & gs_Project_CusLabels(0) & "s"
                    .filterField1 = "TransactionTable.ProjectID"
                    .comboField1 = "ProjectID"
                    SQL = fp_SetEmpCtrSQL("Project")
                    .rsSQL1 = SQL
                    .filterVisible2 = True
                    .filterCaption2 = "All " & gs_Client_CusLabels(0) & "s"
                    .filterField2 = "TransactionTable.ClientID"
                    .comboField2 = "ClientID"
                    SQL = "SELECT ClientID, ClientCompany, ClientFName, ClientLName FROM Client ORDER BY ClientID; "
                    .rsSQL2 = SQL
                    .filterVisible3 = False

                ' The phased-project billing statement has the same filters as mnubilling18, but
                ' the Clients checkbox is also shown.
                Case "mnubilling19"
                    .fs_ReportName = gs_ReportDir & "Billing\Billing Statement for Phased Project.rpt"
                    .blnClientsVisible = True
                    .blnProjectsVisible = True
                    .blnBillableVisible = False
                    .blnBilledVisible = False
                    .blnApprovedVisible = False
                    .blnOTVisible = False
                    .dateVisible1 = True
                    .dateField1 = "TransactionTable.InvoiceDate"
                    .dateCaption1 = "All Dates"
                    .dateVisible2 = False
                    .filterVisible1 = True
                    .filterCaption1 = "All " & gs_Project_CusLabels(0) & "s"
                    .filterField1 = "TransactionTable.ProjectID"
                    .comboField1 = "ProjectID"
                    SQL = fp_SetEmpCtrSQL("Project")
                    .rsSQL1 = SQL
                    .filterVisible2 = True
                    .filterCaption2 = "All " & gs_Client_CusLabels(0) & "s"
                    .filterField2 = "TransactionTable.ClientID"
                    .comboField2 = "ClientID"
                    SQL = "SELECT ClientID, ClientCompany, ClientFName, ClientLName FROM Client ORDER BY ClientID; "
                    .rsSQL2 = SQL
                    .filterVisible3 = False

                ' WIP reconciliation summary. The checkboxes are cleared and then all hidden, and
                ' both date pickers are hidden even though dateField1 is assigned. This leaves the
                ' three combos (project, client and manager over Project columns) as the only
                ' filters.
                Case "kWIPReconciliation"
                    .fs_ReportName = gs_ReportDir & "Company\WIP Reconciliation Summary (by Project).rpt"
                    .fp_ResetCheckBoxes()   'sets all Check boxes unchecked

                    .blnClientsVisible = True
                    .blnProjectsVisible = True
                    .blnBillableVisible = False
                    ' The strBillable, strBilled and strApproved values are written even though
                    ' their checkboxes are hidden just below and above.
                    .strBillable = "TX"
                    .blnBilledVisible = False
                    .strBilled = "TX"
                    .blnApprovedVisible = False
                    .strApproved = "TX"
                    .blnOTVisible = False
                    .dateVisible1 = False
                    .dateVisible2 = False
                    .filterVisible1 = True
                    .filterVisible2 = True
                    .filterVisible3 = True
                    .dateCaption1 = "All Dates"
                    .dateField1 = "Project.ProjectStartDate"
                    .filterCaption1 = "All " & gs_Project_CusLabels(0) & "s"
                    .filterField1 = "Project.ProjectID"
                    .comboField1 = "ProjectID"
                    SQL = fp_SetEmpCtrSQL("Project")
                    .rsSQL1 = SQL
                    .filterVisible2 = True
                    .filterCaption2 = "All " & gs_Client_CusLabels(0) & "s"
                    .filterField2 = "Project.ClientID"
                    .comboField2 = "ClientID"
                    SQL = "SELECT ClientID, ClientCompany, ClientFName, ClientLName FROM Client ORDER BY ClientID; "
                    .rsSQL2 = SQL
                    .filterVisible3 = True
                    .filterCaption3 = "All Managers"
                    .filterField3 = "Project.EmployeeID"
                    .comboField3 = "EmployeeID"
                    SQL = "SELECT EmployeeID, EmpFName, EmpLname FROM Employee ORDER BY EmployeeID;"
                    .rsSQL3 = SQL

            End Select



            ' Shown only after the chosen case has written every setting it needs, so the form
            ' opens already configured for that report.
            .Show()
            ' Called explicitly after Show. Moving it above the Select Case would run it before
            ' the report's settings are in place.
            Call .fp_formActivate()
            ' Raises the filter form above other windows, which matters when it was already open
            ' behind the main form's content.
            .BringToFront()
        End With
    End Sub


End Class
