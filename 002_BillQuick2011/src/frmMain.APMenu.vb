' Turns Accounts Payable toolbar clicks into configured report-filter screens, compacts and
' repairs a Jet database file, and opens the reminders window, all as members of the main form.
' The report handler picks a .rpt path from the lower-cased tool key. It then writes flags,
' captions, field names and combo SQL onto the shared frmRptFilter default instance, and all of
' this must happen before Show and fp_formActivate run. Combo SQL embeds the user-configurable
' vendor, employee, client and project labels, escaped either for bracketed aliases or for quoted
' literals. The repair routine acts only under the JET provider and closes the global connection
' before working on the file.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.Compatibility
Imports Infragistics.Win.UltraWinTree
Imports VB = Microsoft.VisualBasic
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinToolbars
Imports CrystalDecisions
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports
Imports Infragistics.Win.UltraWinGrid
Imports System.Drawing.Printing
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Vendor Menus"

    ''' <summary>
    ''' Handles every Accounts Payable tool. The key chooses the report and which of the filter
    ''' form's two date pickers and three combo filters appear. Each filter is described by a
    ''' caption, the report field it restricts, the combo column shown, and the SQL that fills that
    ''' combo.
    ''' </summary>
    Friend Sub mnuAP(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)

        ' With exactly one paid user, the message is shown and the routine returns before the
        ' filter form is touched.
        If gvi_NumOfPaidUsers = 1 Then
            MsgBox(My.Resources.LiteMessage, MsgBoxStyle.Information, My.Resources.ApplicationName)
            Exit Sub
        End If

        ' frmRF is a local alias to the shared default instance, so settings written here stay on
        ' that instance until something overwrites them. A key matching no case below still shows
        ' the form with whatever settings it held before.
        Dim frmRF As frmRptFilter = frmRptFilter.DefInstance
        fp_AssignParent(frmRptFilter.DefInstance)

        ' Keys are lower-cased, so "mnuAP1" and "mnuap1" reach the same branch. Keys grouped in
        ' one case share the filter setup and differ only in report file.
        Select Case CType(e, Infragistics.Win.UltraWinToolbars.ToolEventArgs).Tool.Key.ToLower
            Case "mnuap1", "mnuap11", "mnuap12", "mnuap16"
                Select Case CType(e, Infragistics.Win.UltraWinToolbars.ToolEventArgs).Tool.Key.ToLower
                    Case "mnuap1"
                        frmRF.fs_ReportName = gs_ReportDir & "Accounts Payable\AP Aging(Summary)(dd).rpt"
                    Case "mnuap11"
                        frmRF.fs_ReportName = gs_ReportDir & "Accounts Payable\AP Aging Detail.rpt"
                    Case "mnuap12"
                        frmRF.fs_ReportName = gs_ReportDir & "Accounts Payable\Paid Vendor Bills.rpt"
                    Case "mnuap16"
                        frmRF.fs_ReportName = gs_ReportDir & "Accounts Payable\Unpaid Vendor Bills.rpt"
                End Select
                ' The client, project, billable, billed, approved and overtime options are hidden
                ' in every branch except mnuap13, which leaves them as they were.
                frmRF.blnClientsVisible = False
                frmRF.blnProjectsVisible = False
                frmRF.blnBillableVisible = False
                frmRF.blnBilledVisible = False
                frmRF.blnApprovedVisible = False
                frmRF.blnOTVisible = False

                'Date filters
                frmRF.dateVisible1 = True
                ' Two date pickers let bill date and due date be ranged independently. Each
                ' dateField is a table.column name from the report's data.
                frmRF.dateField1 = "VendorBill.BillDate"
                frmRF.dateCaption1 = "All Bill Dates"
                frmRF.dateVisible2 = True
                frmRF.dateField2 = "VendorBill.BillDueDate"
                frmRF.dateCaption2 = "All Bill Due Dates"

                'Vendor filters
                frmRF.filterVisible1 = True
                ' The caption pluralises the custom vendor label by appending "s", so a label
                ' "Supplier" gives "All Suppliers".
                frmRF.filterCaption1 = "All " & gs_Vendor_CusLabels(0) & "s"
                frmRF.filterField1 = "VendorBill.VendorID"
                frmRF.comboField1 = gs_Vendor_CusLabels(0) & " ID"
                'The where clause gets only subcontractors set up as vendors
                Dim rs As String = "SELECT EmployeeID AS [" & Replace(gs_Vendor_CusLabels(0), "]", "]]") & " ID], EmpCompany AS [Company] FROM Employee WHERE IsSub = -1 ORDER BY EmployeeID; "

                ' Doubling any ] in the label keeps it inside the bracketed alias; a label "A]B"
                ' becomes [A]]B ID]. The resulting column name equals comboField1, label plus "
                ' ID".
                frmRF.rsSQL1 = rs

                frmRF.filterVisible2 = True
                frmRF.filterCaption2 = "All " & gs_Vendor_CusLabels(0) & " Bills"
                frmRF.filterField2 = "VendorBill.BillNumber"
                frmRF.comboField2 = "Bill Number"
                ' Rows with a null BillNumber are excluded so the combo offers no blank bill; the
                ' rest are ordered by bill number.
                rs = "SELECT BillNumber AS [Bill Number],BillDate as [Bill Date]  FROM VendorBill WHERE BillNumber IS NOT NULL " & _
                     "ORDER BY BillNumber; "

                frmRF.rsSQL2 = rs

                ' These reports use only two combo filters. The third is hidden explicitly because
                ' the shared instance may still show it from an earlier report.
                frmRF.filterVisible3 = False


            ' Uses the same filter layout as the aging, paid and unpaid group; only the report
            ' file differs.
            Case "mnuap2", "mnuap8", "mnuap9", "mnuap10"
                'Expense by Vendor
                'Vendor Balance
                Select Case CType(e, Infragistics.Win.UltraWinToolbars.ToolEventArgs).Tool.Key.ToLower
                    Case "mnuap2"
                        frmRF.fs_ReportName = gs_ReportDir & "Accounts Payable\Vendor Balance(Summary)(dd).rpt"
                    Case "mnuap8"
                        frmRF.fs_ReportName = gs_ReportDir & "Accounts Payable\Expense by vendor Detail.rpt"
                    Case "mnuap9"
                        frmRF.fs_ReportName = gs_ReportDir & "Accounts Payable\Expense by vendor(Summary).rpt"
                    Case "mnuap10"
                        frmRF.fs_ReportName = gs_ReportDir & "Accounts Payable\Vendor Balance Detail.rpt"
                End Select
                frmRF.blnClientsVisible = False
                frmRF.blnProjectsVisible = False
                frmRF.blnBillableVisible = False
                frmRF.blnBilledVisible = False
                frmRF.blnApprovedVisible = False
                frmRF.blnOTVisible = False

                'Date filters
                frmRF.dateVisible1 = True
                frmRF.dateField1 = "VendorBill.BillDate"
                frmRF.dateCaption1 = "All Bill Dates"
                frmRF.dateVisible2 = True
                frmRF.dateField2 = "VendorBill.BillDueDate"
                frmRF.dateCaption2 = "All Bill Due Dates"

                'Vendor filters
                frmRF.filterVisible1 = True
                frmRF.filterCaption1 = "All " & gs_Vendor_CusLabels(0) & "s"
                frmRF.filterField1 = "VendorBill.VendorID"
                frmRF.comboField1 = gs_Vendor_CusLabels(0) & " ID"
                'The where clause gets only subcontractors set up as vendors
                Dim rs As String = "SELECT EmployeeID AS [" & Replace(gs_Vendor_CusLabels(0), "]", "]]") & " ID], EmpCompany AS [Company] FROM Employee WHERE IsSub = -1 ORDER BY EmployeeID; "

                frmRF.rsSQL1 = rs

                frmRF.filterVisible2 = True
                frmRF.filterCaption2 = "All " & gs_Vendor_CusLabels(0) & " Bills"
                frmRF.filterField2 = "VendorBill.BillNumber"
                frmRF.comboField2 = "Bill Number"
                rs = "SELECT BillNumber AS [Bill Number],BillDate as [Bill Date]  FROM VendorBill WHERE BillNumber IS NOT NULL " & _
                     "ORDER BY BillNumber; "

                frmRF.rsSQL2 = rs

                frmRF.filterVisible3 = False


            ' Check Details uses one date picker on CheckDate, a bank account filter against
            ' APTransactionDetails.CreditAccountID, a check number filter and a payee type filter.
            Case "mnuap3"
                '"Check Detail"
                frmRF.fs_ReportName = gs_ReportDir & "Accounts Payable\Check Details.rpt"
                frmRF.blnClientsVisible = False
                frmRF.blnProjectsVisible = False
                frmRF.blnBillableVisible = False
                frmRF.blnBilledVisible = False
                frmRF.blnApprovedVisible = False
                frmRF.blnOTVisible = False


                'date filters
                frmRF.dateVisible1 = True
                frmRF.dateField1 = "CheckDetails.CheckDate" 'APTransactionDetails
                frmRF.dateCaption1 = "All Check Dates"
                frmRF.dateVisible2 = False

                'account filters (ie banking accounts)
                frmRF.filterVisible1 = True
                frmRF.filterCaption1 = "All Bank Accounts"
                frmRF.filterField1 = "APTransactionDetails.CreditAccountID" 'AccountList.AccountID 
                'Populate the banking accounts combobox
                frmRF.comboField1 = "Bank Account"
                ' The account list is limited to AccountTypeID=2 and shows ID and name, ordered by
                ' AccountID.
                Dim rs As String = "SELECT AccountID AS [Bank Account], AccountName AS [Name] FROM AccountList " & _
                     "WHERE AccountTypeID=2 ORDER BY AccountID;"
                frmRF.rsSQL1 = rs

                '*Populate the check number combo
                frmRF.filterVisible2 = True
                frmRF.filterCaption2 = "All Checks"
                frmRF.filterField2 = "CheckDetails.CheckNumber"
                frmRF.comboField2 = "Check Number"
                rs = "SELECT CheckNumber AS [Check Number],CheckDate as [Check Date]  FROM CheckDetails WHERE CheckNumber IS NOT NULL " & _
                     "ORDER BY CheckNumber; "
                frmRF.rsSQL2 = rs

                'payee type filters
                frmRF.filterVisible3 = True
                frmRF.filterCaption3 = "All Payee Types"
                frmRF.filterField3 = "APTransactionTable.PayeeType"
                frmRF.comboField3 = "Payee Type"

                '*Populate the Payee Type combo
                'Use the JET SWITCH operator instead of the SQL CASE, so the filter condition will be uses on the PayeeFrom value as well.
                If gs_DataProvider.ToUpper = "JET" Then
                    ' Labels are inserted as quoted literals with ' doubled, so O'Brien becomes
                    ' 'O''Brien'. SWITCH and CASE both map 0 to the vendor label, 1 to the
                    ' employee label and 2 to the client label; any other value yields Null.
                    rs = "SELECT DISTINCT SWITCH(PayeeType=0,'" & Replace(gs_Vendor_CusLabels(0), "'", "''") & "',PayeeType=1,'" & Replace(gs_Employee_CusLabels(0), "'", "''") & "',PayeeType=2,'" & Replace(gs_Client_CusLabels(0), "'", "''") & "') "
                Else
                    rs = "SELECT DISTINCT CASE PayeeType WHEN 0 THEN '" & Replace(gs_Vendor_CusLabels(0), "'", "''") & "' " & _
                        "WHEN  1 THEN '" & Replace(gs_Employee_CusLabels(0), "'", "''") & "' WHEN 2 THEN '" & Replace(gs_Client_CusLabels(0), "'", "''") & "' END "
                End If
                ' DISTINCT over the label and the raw PayeeType gives one row per type in use;
                ' rows with PayeeType 0 and 2 give two combo rows. The raw number is returned
                ' alongside its label.
                rs = rs & "AS [Payee Type],PayeeType FROM APTransactionTable WHERE PayeeType IS NOT NULL;"
                frmRF.rsSQL3 = rs

            ' Deposit Detail filters by the deposit-to account on Deposit, and by deposit-from
            ' account and depositor type on DepositDetails.
            Case "mnuap4"
                '"Deposit Detail"
                frmRF.fs_ReportName = gs_ReportDir & "Accounts Payable\Deposit Detail.rpt"
                frmRF.blnClientsVisible = False
                frmRF.blnProjectsVisible = False
                frmRF.blnBillableVisible = False
                frmRF.blnBilledVisible = False
                frmRF.blnApprovedVisible = False
                frmRF.blnOTVisible = False

                'date filters
                frmRF.dateVisible1 = True
                frmRF.dateField1 = "Deposit.TransactionDate" 'DepositDetails.DepositDetailDate
                frmRF.dateCaption1 = "All Deposit Dates"
                frmRF.dateVisible2 = False

                'account filters (ie banking accounts)
                frmRF.filterVisible1 = True
                frmRF.filterCaption1 = "All Deposit To Accounts"
                frmRF.filterField1 = "Deposit.DepositToAccountID" 'AccountList.AccountID 
                'Populate the banking accounts combobox
                frmRF.comboField1 = "Deposit To Account"
                ' Deposit-to accounts are those with AccountTypeID 2 or 12, with the type name
                ' joined from AccountTypeList for display. The query has no ORDER BY, so row order
                ' is left to the database.
                Dim rs As String = "SELECT AccountID AS [Deposit To Account], AccountName AS [Name],AccountTypeName AS [Type] FROM AccountList " & _
                     "INNER JOIN AccountTypeList ON AccountList.AccountTypeID=AccountTypeList.AccountTypeID " & _
                     "WHERE AccountList.AccountTypeID=2 OR  AccountList.AccountTypeID=12;"
                frmRF.rsSQL1 = rs

                '*Populate the DepositFrom Account combo
                'use second filter for Deposited From Account,
                frmRF.filterVisible2 = True
                frmRF.filterCaption2 = "All Deposit From Accounts"
                frmRF.filterField2 = "DepositDetails.DepositFromAccountID" 'AccountList.AccountID 
                'Populate the accounts combobox
                frmRF.comboField2 = "Deposit From Account"
                'Note: DepositFromAccountID values are ours, so string them by our sort order.
                rs = "SELECT AccountID AS [Deposit From Account], AccountName AS [Name],AccountTypeName AS [Type] FROM AccountList " & _
                     "INNER JOIN AccountTypeList ON AccountList.AccountTypeID=AccountTypeList.AccountTypeID " & _
                     "ORDER BY " & gf_SetAccountOrderBy(False, False) & ";"
                ' The deposit-from list takes every account, ordered by the expression
                ' gf_SetAccountOrderBy returns.
                frmRF.rsSQL2 = rs

                '*Populate the Depositor Type combo
                'Use the JET SWITCH operator instead of the SQL CASE, so the filter condition will be uses on the DepositorType value as well.
                frmRF.filterVisible3 = True
                frmRF.filterCaption3 = "All Depositor Types"
                frmRF.filterField3 = "DepositDetails.DepositorType"
                frmRF.comboField3 = "Depositor Type"
                ' Builds the same label mapping as the payee type combo, applied to DepositorType
                ' with the same quote doubling.
                If gs_DataProvider.ToUpper = "JET" Then
                    rs = "SELECT DISTINCT SWITCH(DepositorType=0,'" & Replace(gs_Vendor_CusLabels(0), "'", "''") & "',DepositorType=1,'" & Replace(gs_Employee_CusLabels(0), "'", "''") & "',DepositorType=2,'" & Replace(gs_Client_CusLabels(0), "'", "''") & "') "
                Else
                    rs = "SELECT DISTINCT CASE DepositorType WHEN 0 THEN '" & Replace(gs_Vendor_CusLabels(0), "'", "''") & "' " & _
                        "WHEN  1 THEN '" & Replace(gs_Employee_CusLabels(0), "'", "''") & "' WHEN 2 THEN '" & Replace(gs_Client_CusLabels(0), "'", "''") & "' END "
                End If
                ' One row per depositor type present in DepositDetails.
                rs = rs & "AS [Depositor Type],DepositorType FROM DepositDetails WHERE DepositorType IS NOT NULL;"

                frmRF.rsSQL3 = rs

            ' These three reports share the chart-of-accounts filter and differ in date handling
            ' and in the second filter.
            Case "mnuap5", "mnuap14", "mnuap15"

                Select Case CType(e, Infragistics.Win.UltraWinToolbars.ToolEventArgs).Tool.Key.ToLower
                    Case "mnuap5"
                        'do not allow "All Dates" for this report
                        frmRF.fs_ReportName = gs_ReportDir & "Accounts Payable\Transaction Detail by Account.rpt"
                    Case "mnuap14"
                        frmRF.fs_ReportName = gs_ReportDir & "Accounts Payable\Journal.rpt"
                    Case "mnuap15"
                        frmRF.fs_ReportName = gs_ReportDir & "Accounts Payable\General Ledger.rpt"
                End Select
                frmRF.blnClientsVisible = False
                frmRF.blnProjectsVisible = False
                frmRF.blnBillableVisible = False
                frmRF.blnBilledVisible = False
                frmRF.blnApprovedVisible = False
                frmRF.blnOTVisible = False

                'date filters
                If CType(e, Infragistics.Win.UltraWinToolbars.ToolEventArgs).Tool.Key.ToLower = "mnuap14" Then
                    ' Here only the Journal filters on a date, using the transaction table's date.
                    ' Transaction Detail by Account and General Ledger start with the date picker
                    ' hidden.
                    frmRF.dateVisible1 = True
                    frmRF.dateField1 = "APTransactionTable.TransactionDate"    'date is stored differently in the APTransactionDetail than the APTransactionTable
                    frmRF.dateCaption1 = "All AP Transaction Dates"
                Else
                    frmRF.dateVisible1 = False
                End If
                frmRF.dateVisible2 = False

                '11/09/08 December 2008 changes
                If frmRF.fs_ReportName = (gs_ReportDir & "Accounts Payable\General Ledger.rpt") Then
                    ' General Ledger gets a single As Of date instead. This block runs after the
                    ' generic date settings, so it overrides the dateVisible1 = False set just
                    ' above; moving it earlier would leave the picker hidden. Comparing the path
                    ' works like checking key mnuap15, since only that key assigns this path.
                    frmRF.dateVisible1 = True
                    frmRF.dateField1 = "APASOF"
                    frmRF.dateCaption1 = "As Of"
                    frmRF.Opt1FromDate.Text = "As of:"
                    frmRF.Opt1FromDate.Checked = True

                    ' Disabling Panel2 and hiding the second date combo, the All Dates option and
                    ' Label4 leaves one date entry. These controls are changed directly on the
                    ' form, and nothing in this file sets them back for later reports.
                    frmRF.Panel2.Enabled = False
                    frmRF.cmbDate1.Visible = False
                    frmRF.cmbDate1b.Visible = False
                    frmRF.Opt1AllDate.Visible = False
                    frmRF.Label4.Visible = False
                End If

                'Account filters (listing Chart of Accounts)
                frmRF.filterVisible1 = True
                frmRF.filterCaption1 = "All Accounts"
                frmRF.filterField1 = "AccountList.AccountID" 'AccountList.AccountID 
                'Populate the accounts combobox
                frmRF.comboField1 = "Account ID"
                'Populate the accounts descriptive listview
                'Note: AccountID values are ours, so string them by our sort order.
                Dim rs As String = "SELECT AccountID AS [Account ID], AccountName AS [Name] ,AccountTypeName AS [Type] FROM AccountList " & _
                     "INNER JOIN AccountTypeList ON AccountList.AccountTypeID=AccountTypeList.AccountTypeID " & _
                     "ORDER BY " & gf_SetAccountOrderBy(False, False) & ";"
                ' The combo lists the full chart of accounts, joined to each account's type name.
                frmRF.rsSQL1 = rs

                'payee selection for journal report
                If CType(e, Infragistics.Win.UltraWinToolbars.ToolEventArgs).Tool.Key.ToLower = "mnuap14" Then
                    ' The Journal adds a payee type filter built like the Check Detail one; the
                    ' other two reports hide the second filter.
                    frmRF.filterVisible2 = True
                    frmRF.filterCaption2 = "All Payee Types"
                    frmRF.filterField2 = "APTransactionTable.PayeeType"
                    frmRF.comboField2 = "Payee Type"
                    If gs_DataProvider.ToUpper = "JET" Then
                        rs = "SELECT DISTINCT SWITCH(PayeeType=0,'" & Replace(gs_Vendor_CusLabels(0), "'", "''") & "',PayeeType=1,'" & Replace(gs_Employee_CusLabels(0), "'", "''") & "',PayeeType=2,'" & Replace(gs_Client_CusLabels(0), "'", "''") & "') "
                    Else
                        rs = "SELECT DISTINCT CASE PayeeType WHEN 0 THEN '" & Replace(gs_Vendor_CusLabels(0), "'", "''") & "' " & _
                            "WHEN  1 THEN '" & Replace(gs_Employee_CusLabels(0), "'", "''") & "' WHEN 2 THEN '" & Replace(gs_Client_CusLabels(0), "'", "''") & "' END "
                    End If
                    rs = rs & "AS [Payee Type],PayeeType FROM APTransactionTable WHERE PayeeType IS NOT NULL ;"
                    frmRF.rsSQL2 = rs
                Else
                    frmRF.filterVisible2 = False
                End If
                frmRF.filterVisible3 = False

            ' The accrual Profit & Loss report takes date, account, project and employee filters,
            ' all against ProfitAndLossAccrual columns.
            Case "mnuap6"
                'Profit & Loss - Accrual Basis
                frmRF.fs_ReportName = gs_ReportDir & "Accounts Payable\Profit & Loss - Accrual Basis.rpt"
                frmRF.blnClientsVisible = False
                frmRF.blnProjectsVisible = False
                frmRF.blnBillableVisible = False
                frmRF.blnBilledVisible = False
                frmRF.blnApprovedVisible = False
                frmRF.blnOTVisible = False

                'Date filters
                frmRF.dateVisible1 = True
                frmRF.dateField1 = "ProfitAndLossAccrual.InvoiceDate"
                frmRF.dateCaption1 = "All Dates"
                frmRF.dateVisible2 = False

                'Account filters (listing Chart of Accounts)
                frmRF.filterVisible1 = True
                frmRF.filterCaption1 = "All Accounts"
                frmRF.filterField1 = "ProfitAndLossAccrual.AccountID" 'AccountList.AccountID 
                'Populate the accounts combobox
                frmRF.comboField1 = "Account ID"
                'Populate the accounts descriptive listview
                'Note: AccountID values are ours, so string them by our sort order.
                Dim rs As String = "SELECT AccountID AS [Account ID], AccountName AS [Name] ,AccountTypeName AS [Type] FROM AccountList " & _
                     "INNER JOIN AccountTypeList ON AccountList.AccountTypeID=AccountTypeList.AccountTypeID " & _
                     "ORDER BY " & gf_SetAccountOrderBy(False, False) & ";"
                frmRF.rsSQL1 = rs


                'Project filters
                frmRF.filterVisible2 = True
                frmRF.filterField2 = "ProfitAndLossAccrual.ProjectID"
                frmRF.filterCaption2 = "All " & gs_Project_CusLabels(0) & "s"
                frmRF.comboField2 = "ProjectID"
                ' The project list query comes from fp_SetEmpCtrSQL("Project") and is passed on
                ' unchanged.
                rs = fp_SetEmpCtrSQL("Project")
                frmRF.rsSQL2 = rs

                'Employee filters
                frmRF.filterVisible3 = True
                frmRF.filterField3 = "ProfitAndLossAccrual.EmployeeID"
                frmRF.filterCaption3 = "All " & gs_Employee_CusLabels(0) & "s"
                frmRF.comboField3 = "EmployeeID"
                'Sort by Employee ID(which is probably EmployeeName+MMDDYY) instead of last name
                'so will list the most recent employee with the same lastname at the top of the employee list.
                rs = "SELECT EmployeeID, EmpFName, EmpLname FROM Employee ORDER BY EmployeeID; "
                frmRF.rsSQL3 = rs
            ' The cash-basis branch mirrors the accrual branch but reads ProfitAndLossCash and
            ' filters dates on PayDate rather than InvoiceDate.
            Case "mnuap7"
                'Profit & Loss - Cash Basis
                frmRF.fs_ReportName = gs_ReportDir & "Accounts Payable\Profit & Loss - Cash Basis.rpt"
                frmRF.blnClientsVisible = False
                frmRF.blnProjectsVisible = False
                frmRF.blnBillableVisible = False
                frmRF.blnBilledVisible = False
                frmRF.blnApprovedVisible = False
                frmRF.blnOTVisible = False

                'Date filters
                frmRF.dateVisible1 = True
                frmRF.dateField1 = "ProfitAndLossCash.PayDate"
                frmRF.dateCaption1 = "All Dates"
                frmRF.dateVisible2 = False

                'Account filters (listing Chart of Accounts)
                frmRF.filterVisible1 = True
                frmRF.filterCaption1 = "All Accounts"
                frmRF.filterField1 = "ProfitAndLossCash.AccountID" 'AccountList.AccountID 
                'Populate the accounts combobox
                frmRF.comboField1 = "Account ID"
                'Populate the accounts descriptive listview
                'Note: AccountID values are ours, so string them by our sort order.
                Dim rs As String = "SELECT AccountID AS [Account ID], AccountName AS [Name] ,AccountTypeName AS [Type] FROM AccountList " & _
                     "INNER JOIN AccountTypeList ON AccountList.AccountTypeID=AccountTypeList.AccountTypeID " & _
                     "ORDER BY " & gf_SetAccountOrderBy(False, False) & ";"
                frmRF.rsSQL1 = rs


                'Project filters
                frmRF.filterVisible2 = True
                frmRF.filterField2 = "ProfitAndLossCash.ProjectID"
                frmRF.filterCaption2 = "All " & gs_Project_CusLabels(0) & "s"
                frmRF.comboField2 = "ProjectID"
                rs = fp_SetEmpCtrSQL("Project")
                frmRF.rsSQL2 = rs

                'Employee filters
                frmRF.filterVisible3 = True
                frmRF.filterField3 = "ProfitAndLossCash.EmployeeID"
                frmRF.filterCaption3 = "All " & gs_Employee_CusLabels(0) & "s"
                frmRF.comboField3 = "EmployeeID"
                'Sort by Employee ID(which is probably EmployeeName+MMDDYY) instead of last name
                'so will list the most recent employee with the same lastname at the top of the employee list.
                rs = "SELECT EmployeeID, EmpFName, EmpLname FROM Employee ORDER BY EmployeeID; "
                frmRF.rsSQL3 = rs


            ' The balance sheet variant is chosen by the REPORT_BASIS setting in section AP.
            Case "mnuap13"

                'NEW FOR YEAR-END 2008 Jan 2009 release

                Dim section As String = "AP" 'AR/AP/CO/CL/Etc.
                Dim key As String = "REPORT_BASIS"

                ' When gf_GetSettings returns "ACCRUAL", the accrual detail report from the
                ' Company folder is used; any other returned value selects the cash report.
                If gf_GetSettings(section, key, "", "ACCRUAL") = "ACCRUAL" Then
                    frmRF.fs_ReportName = gs_ReportDir & "Company\Balance Sheet Accrual - Detail.rpt"
                Else
                    frmRF.fs_ReportName = gs_ReportDir & "Company\Balance Sheet Cash - Detail.rpt"

                End If

                ' Applies the same single As Of date setup as General Ledger, here
                ' unconditionally.
                frmRF.dateVisible1 = True
                frmRF.dateField1 = "APASOF"
                frmRF.dateVisible2 = False

                frmRF.dateCaption1 = "As Of"
                frmRF.Opt1FromDate.Text = "As of:"
                frmRF.Opt1FromDate.Checked = True

                frmRF.Panel2.Enabled = False
                frmRF.cmbDate1.Visible = False
                frmRF.cmbDate1b.Visible = False
                frmRF.Opt1AllDate.Visible = False
                frmRF.Label4.Visible = False

                'Account filters (listing Chart of Accounts)
                frmRF.filterVisible1 = True
                frmRF.filterCaption1 = "All Accounts"
                frmRF.filterField1 = "AccountList.AccountID" 'AccountList.AccountID 
                'Populate the accounts combobox
                frmRF.comboField1 = "Account ID"
                'Populate the accounts descriptive listview
                'Note: AccountID values are ours, so string them by our sort order.
                Dim rs As String = "SELECT AccountID AS [Account ID], AccountName AS [Name] ,AccountTypeName AS [Type] FROM AccountList " & _
                     "INNER JOIN AccountTypeList ON AccountList.AccountTypeID=AccountTypeList.AccountTypeID " & _
                     "ORDER BY " & gf_SetAccountOrderBy(False, False) & ";"
                frmRF.rsSQL1 = rs

                ' Only the account filter applies to the balance sheet.
                frmRF.filterVisible2 = False
                frmRF.filterVisible3 = False

        End Select

        ' After configuration the parent is assigned again. Show followed by fp_formActivate lets
        ' the form act on the properties set above, and BringToFront raises it if it was already
        ' open.
        fp_AssignParent(frmRptFilter)
        frmRF.Show()
        frmRF.fp_formActivate()
        frmRF.BringToFront()

        ' Clears only the local variable; the form stays reachable through DefInstance.
        frmRF = Nothing

    End Sub
#End Region
#Region "Repair Database"

    ''' <summary>
    ''' Keeps a copy of the database at gs_DBDir &amp; ".Pr", compacts into gs_DBDir &amp; "2.mdb"
    ''' through JRO, copies that file over the original, then deletes it. For gs_DBDir "X.mdb" the
    ''' files are "X.mdb.Pr" and "X.mdb2.mdb".
    ''' </summary>
    Private Sub fp_UtiRepair()
        Dim vi_Ans As Integer
        Dim vs_Msg As String

        ' Any other provider returns silently, with no message.
        If Not gs_DataProvider.ToUpper = "JET" Then Exit Sub

        vs_Msg = "Prior to repairing your database," & ControlChars.NewLine
        vs_Msg = vs_Msg & "make sure no one else is using " & My.Resources.ApplicationName & "." & ControlChars.NewLine & ControlChars.NewLine
        vs_Msg = vs_Msg & "Also, please make sure all the screens are closed." & ControlChars.NewLine & ControlChars.NewLine
        vs_Msg = vs_Msg & "The repair and compact process can take several minutes to" & ControlChars.NewLine
        vs_Msg = vs_Msg & "complete. Please do not interupt the repair process. Interrupting" & ControlChars.NewLine
        vs_Msg = vs_Msg & "the process might damage your data." & ControlChars.NewLine & ControlChars.NewLine
        vs_Msg = vs_Msg & "Click Yes when ready."

        vi_Ans = MsgBox(vs_Msg, MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Confirm Repair")

        ' No or closing the box cancels without touching the file.
        If vi_Ans <> MsgBoxResult.Yes Then Exit Sub
        Cursor.Current = Cursors.WaitCursor
        ' Error trapping starts only after the user agrees; any run-time error from here jumps to
        ' UtiRepair_Error.
        On Error GoTo UtiRepair_Error

        ' The global connection is closed so the database file is not held open during compaction.
        ' It is not reopened in this routine on any path.
        If cnGlobal.State = ConnectionState.Open Then cnGlobal.Close()

        Dim vo_JetEngine As JRO.JetEngine
        Dim vo_File As Long

        vo_JetEngine = New JRO.JetEngine

        Dim vs_NewFile As String = gs_DBDir & ".Pr"

        vo_File = CopyFile(gs_DBDir, vs_NewFile, 0)

        ' Source and destination use the same password. Compaction writes a separate destination
        ' file, and if that file is left over from an earlier run the call raises an error that
        ' the handler reports.
        vo_JetEngine.CompactDatabase("Provider=Microsoft.Jet.OLEDB.4.0;Jet OLEDB:Database Password=" & gs_DBPwd & ";Data Source=" & gs_DBDir, _
           "Provider=Microsoft.Jet.OLEDB.4.0;Jet OLEDB:Database Password=" & gs_DBPwd & ";Data Source=" & gs_DBDir & "2.mdb" & ";Jet OLEDB:Engine Type=5")

        Dim vs_TmpFile As String

        vs_TmpFile = gs_DBDir & "2.mdb"
        ' A zero return is treated as failure: the message is built and control skips the Kill, so
        ' the compacted file stays on disk.
        vo_File = CopyFile(vs_TmpFile, gs_DBDir, 0)
        If vo_File = 0 Then
            vs_Msg = " An error occurred while attempting to repair the database " & ControlChars.NewLine & _
                        " The compacted copy " & vs_TmpFile & " could not replace " & gs_DBDir
            GoTo UtiRepair_Continue
        End If
        ' The temporary file is removed only after it has been copied back successfully.
        Kill(gs_DBDir & "2.mdb")

        Cursor.Current = Cursors.Default
        MsgBox("Database Repair Successfully Completed", MsgBoxStyle.Exclamation, My.Resources.ApplicationName)
        Exit Sub

UtiRepair_Error:
        ' Err.Number and Err.Description are read before Resume, which clears the Err object.
        vs_Msg = " An error occurred while attempting to repair the database " & ControlChars.NewLine & _
                    " Error Num " & CStr(Err.Number) & " " & Err.Description
        Resume UtiRepair_Continue
UtiRepair_Continue:
101:    Cursor.Current = Cursors.Default

        ' Both failure paths end here, showing the message prepared by whichever path ran.
        vi_Ans = MsgBox(vs_Msg, MsgBoxStyle.ApplicationModal + MsgBoxStyle.Exclamation, "Error")
        Cursor.Current = Cursors.Default

    End Sub
#End Region
#Region "Display Reminders"
    ''' <summary>
    ''' Opens the reminders window: as a taskbar-visible window in tabbed-MDI or non-MDI modes, and
    ''' otherwise as an MDI child of the main form.
    ''' </summary>
    Friend Sub fp_viewReminders()

        ' Exits with a message when there is exactly one paid user, the same check the report
        ' handler uses.
        If gvi_NumOfPaidUsers = 1 Then
            MsgBox(My.Resources.LiteMessage, MsgBoxStyle.Information, My.Resources.ApplicationName)
            Exit Sub
        End If

        ' Repaints the main form before the reminder window appears.
        DefInstance.Refresh()
        Dim frmReminder As frmReminder = frmReminder.DefInstance
        ' When DefInstance yields Nothing, no window is shown.
        If Not IsNothing(frmReminder) Then
            ' gb_TabMdi is tested first, so it takes precedence if both flags are set; both
            ' branches make the same setting.
            If gb_TabMdi Then
                frmReminder.ShowInTaskbar = True
            ElseIf gb_NonMdi Then
                frmReminder.ShowInTaskbar = True
            Else
                frmReminder.MdiParent = DefInstance
            End If
            ' When NoAccess is True the window is disposed instead of shown.
            If frmReminder.NoAccess = True Then
                frmReminder.Dispose()
            Else
                frmReminder.Show()
                frmReminder.BringToFront()
            End If
        End If

    End Sub
#End Region


End Class
