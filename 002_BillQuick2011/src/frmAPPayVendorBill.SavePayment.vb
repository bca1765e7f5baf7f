Imports WIN = Infragistics.Win

Partial Public Class frmAPPayVendorBill
    Inherits System.Windows.Forms.Form

#Region "Functions"

    ''' <summary>
    ''' Saves one payment per vendor and returns only after the follow-up dialogs close. For each
    ''' vendor it writes a header row in APTransactionTable, and for each bill a debit detail row. A
    ''' bill with a nonzero discount also gets a ledger detail row and a discount credit detail row.
    ''' It then writes one bank credit detail row for the vendor total. Check and EFT payments also
    ''' get a CheckDetails row. The vendor's unapplied APCreditUsed rows are stamped with the new
    ''' transaction ID. On success it clears pending discounts and refills the grid.
    ''' </summary>
    Private Sub fp_SavePayment()

        Dim lds_CheckBills As New DataTable
        Dim lsc_EmployeeDetails As DataTable

        'Changes are regarding implementing a Payment against credit functionalities 

        Dim lrow_SelectRows() As DataRow
        Dim lb_ToCheckPrintChecks As Boolean
        Dim lb_DiscountedAccounts As Boolean = False

        ' Collects the SQL literal of every header ID written in this save, separated by commas,
        ' for the IN lists used by the cancel path and by the summary form. It stays Nothing when
        ' no vendor had a bill to pay.
        Dim ls_APTransactionIDS As String

        ' Collects the SQL literals of all paid VendorBillIDs across vendors, in the same
        ' comma-separated form, for the payment summary form.
        Dim ls_VendorBillsPaid As String

        Dim lguid_APTransactionID As Guid

        Dim lguid_CheckID As Guid

        ' Holds the GUID string of the latest check. It is set while the header is built and used
        ' again for the CheckDetails row of the same vendor, so the two rows share one check ID.
        Dim ls_CheckIDs As String

        Dim ls_CheckField As String
        ' Comma-separated check ID literals for all vendors, handed to the check-number assignment
        ' dialog.
        Dim ls_CheckValue As String

        Dim lguid_PayTransGUID As Guid

        Dim ldbl_EFTPayAmount As Double

        ' Built up per bill inside the detail loop, then replaced by the DataTable sum after the
        ' bank credit entry. That final value becomes the header amount and the check amount.
        Dim ld_TotalCreditAmount As Double

        Dim ldbl_CCPayAmount As Double

        Dim ldbl_PayFromCredit As Double

        Dim ldbl_PayFromCharge As Double
        
        Dim ldbl_CreditUsed As Double
        Dim ldbl_ChargeUsed As Double

        Dim ldt_APCreditUsed As DataTable
        Dim ldt_APCreditCharges As DataTable

        Dim ldt_EmpAdd As DataTable
        Dim ls_Query As String

        ' for storing Bank Charge and Pay Field Values
        Dim ls_BankChargeField As String
        Dim ls_BankChargeValue As String
       
        Dim Lguid_TransVendorDetailID As Guid

        Dim Lguid_TransBalanceDetailID As Guid

        Dim lguid_APTransDetailID As Guid

        Dim lstr_LoopGUID As String
        Dim lguid_LoopGUID As Guid
        Dim lstr_GUID As String

        Dim li_Cnt As Integer
        Dim Li_NoOfRows As Integer

        Dim ls_APCreditUsedSELECT As String
        Dim lobj_AdapCredit As Object
        Dim lcmd_BuildAdapCredit As System.Data.OleDb.OleDbCommandBuilder
        Dim dt_APCreditUsed As DataTable
        Dim li_APCCount As Integer
        Dim lstr_GUIDID As String

        Dim lstr_VendorID As String
        Dim ls_DebitEntryQuery As String

        'Get all select grid data and create Dictionary to hold the values to be paid
        Try
            ' Commits any cell still in edit into the bound DataTable, so the Select below sees
            ' the latest Pay Amount. If the commit fails, the error is shown and nothing is
            ' written.
            gridPayBills.UpdateData()
        Catch ex As Exception
            MessageBox.Show(ex.Message, My.Resources.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

        ' Nothing is written unless a payment method, a payment date and a bank account are all
        ' chosen.
        If cmbPaymentMethod.ActiveRow Is Nothing OrElse cmbPaymentDate.Value Is Nothing OrElse cmbBankAccount.ActiveRow Is Nothing Or cmbPaymentDate.Value Is Nothing Then

            MessageBox.Show("Some of the required fields are empty. Please fill all required fields to proceed.", My.Resources.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If


        'Loop through the select grid and find all the Vendor IDs
        Dim lstr_AllVendorQuery As String
        ' The vendor list comes only from bills that have at least one TimeExpense row. DISTINCT
        ' makes each vendor appear once, so each vendor gets at most one transaction and one check
        ' per save.
        lstr_AllVendorQuery = "SELECT DISTINCT VendorBill.VendorID FROM VendorBIll INNER JOIN TimeExpense ON VendorBill.VendorBillID=TimeExpense.VendorBillID;"
        Dim lds_VendorID As New DataTable
        lds_VendorID = gf_GetDataTable(lstr_AllVendorQuery, cnGlobal)

        ' Worked case: vendor A has bills of 300 and 200 with Pay Amount set. This gives one
        ' header, two debit details, one bank credit of 500 and, for check or EFT, one 500 check.
        For li_Cnt = 0 To lds_VendorID.Rows.Count - 1
            ' DataTable.Select works on the bound table itself, so rows hidden by a grid filter
            ' are included whenever their Pay Amount is above zero.
            lds_CheckBills = gridPayBills.DataSource

            ' Only rows with a positive Pay Amount for this vendor are paid. The vendor ID has
            ' single quotes doubled for the filter literal.
            lrow_SelectRows = lds_CheckBills.Select("[Pay Amount]> 0 AND [Vendor ID] ='" & lds_VendorID.Rows(li_Cnt).Item(0).ToString.Replace("'", "''") & "'")
            ' Reset for each vendor, so a vendor without matching rows never reaches the
            ' CheckDetails insert.
            lb_ToCheckPrintChecks = False

            'Generate GUID for APPayTransistion 
            lguid_APTransactionID = Guid.NewGuid()

            ' A new transaction ID is made for each vendor in the list. Its bare string form is
            ' wrapped as a Jet or quoted literal wherever it is written to SQL.
            lstr_GUID = lguid_APTransactionID.ToString()

            'Select APCreditUsed where APPayTransactionID=NULL, update the API into this
            ls_APCreditUsedSELECT = "SELECT * FROM APCreditUsed WHERE PayBillTransactionID IS NULL AND VendorID='" & lds_VendorID.Rows(li_Cnt).Item(0).ToString.Replace("'", "''") & "'"


            ' The command builder derives an UPDATE from this single-table SELECT.
            ' OverwriteChanges makes that UPDATE match rows on the key alone, so values changed in
            ' the database since the Fill do not raise a concurrency error.
            lobj_AdapCredit = New System.Data.OleDb.OleDbDataAdapter(ls_APCreditUsedSELECT, cnGlobal)
            lcmd_BuildAdapCredit = New System.Data.OleDb.OleDbCommandBuilder(lobj_AdapCredit)
            lcmd_BuildAdapCredit.ConflictOption = ConflictOption.OverwriteChanges
            dt_APCreditUsed = New DataTable

            ' Loads this vendor's credit rows that are still unlinked, meaning
            ' PayBillTransactionID is NULL.
            lobj_AdapCredit.Fill(dt_APCreditUsed)

            'Link the unassigned credits to this transaction.
            For li_APCCount = 0 To dt_APCreditUsed.Rows.Count - 1
                ' Each unlinked credit is tied to the new transaction. If check numbering is
                ' cancelled, the UPDATE in the cancel path sets these back to NULL.
                dt_APCreditUsed.Rows(li_APCCount).Item("PayBillTransactionID") = lstr_GUID
            Next
            ' Sends only the modified rows back through the generated UPDATE. This runs before the
            ' test for selected bills.
            lobj_AdapCredit.Update(dt_APCreditUsed)

            'Create a query to insert into the Bill pay transaction table
            If lrow_SelectRows.Length > 0 Then
                ' Method values 0 and 2 lead to a CheckDetails row. Any other value writes no
                ' check and gets the Credit Card summary at the end.
                If cmbPaymentMethod.Value = 0 OrElse cmbPaymentMethod.Value = 2 Then
                    lb_ToCheckPrintChecks = True
                Else
                    lb_ToCheckPrintChecks = False
                End If

                Dim ls_TransactionFields As String
                Dim ls_TransactionValues As String
                Dim ls_TransactionIDS As String

                Dim ls_TransBalanceDetailFields As String
                Dim ls_TransBalanceDetailValues As String

                Dim ls_TransVendorDetailField As String
                Dim ls_TransVendorDetailValues As String

                Dim ls_LedgerEntryQuery As String
                Dim ls_CreditEntryQuery As String

                Dim ld_DiscAmount As Double

                Dim li_Cntr1 As Integer
                Dim li_Cntr2 As Integer
                Dim li_Cntr3 As Integer

                Dim ls_VendorID As String

                Dim lguid_APTransactionTableID As Guid
                Dim lguid_APTransDetailID1 As Guid
                Dim lguid_APTransDetailID2 As Guid

                Dim lstr_CreditAplGLAcct As String
                Dim lstr_CreditSummaryQuery As String

                Dim lstr_APTransactionID As String
                Dim lstr_APTransDetailID1 As String
                Dim lstr_APTransDetailID2 As String

                ' Every selected row belongs to the same vendor because of the Select filter, so
                ' the first row supplies the payee.
                lstr_VendorID = lrow_SelectRows(0).Item("Vendor ID").ToString()

                ld_TotalCreditAmount = 0
                ldbl_PayFromCredit = 0

                'Create the Common table Query
                ls_TransactionFields = "INSERT INTO APTransactionTable (" & _
                        "APTransactionID," & _
                        "TransactionType," & _
                        "Ref," & _
                        "PayeeID," & _
                        "PayeeType," & _
                        "CheckID," & _
                        "TransactionDate," & _
                        "CreatedOn," & _
                        "TransactionMemo," & _
                        "LastUpdated," & _
                        "LastUpdatedBy," & _
                        "TransactionAmount," & _
                        "ParentAccountID" & _
                        ") "

                ' Above field list is constant for Jet/Sql. For each row in grid.
                ls_TransactionFields = ls_TransactionFields & "VALUES ("

                ' Jet takes the {guid {...}} literal and the other providers a quoted braced
                ' string. The same literal is appended to ls_APTransactionIDS. An unset String
                ' compares equal to "" in VB, so the first append gets no leading comma.
                If UCase(gs_DataProvider) = "JET" Then
                    ls_TransactionFields = ls_TransactionFields & " {guid {" & lstr_GUID & "}},"
                    If ls_APTransactionIDS = "" Then
                        ls_APTransactionIDS = " {guid {" & lstr_GUID & "}}"
                    Else
                        ls_APTransactionIDS = ls_APTransactionIDS & ", {guid {" & lstr_GUID & "}}"
                    End If
                Else
                    ls_TransactionFields = ls_TransactionFields & " '{" & lstr_GUID & "}',"
                    If ls_APTransactionIDS = "" Then
                        ls_APTransactionIDS = " '{" & lstr_GUID & "}'"
                    Else
                        ls_APTransactionIDS = ls_APTransactionIDS & ", '{" & lstr_GUID & "}'"
                    End If

                End If

                'TransactionType
                ls_TransactionFields = ls_TransactionFields & TransactionType.BillPayment & ","

                'Ref :-  If payment Type is Check or eft update directly
                If cmbPaymentMethod.Value = 0 Then
                    ' For method 0 the Ref is 'To Print' when To Be Printed is chosen, otherwise
                    ' NULL. Method 2 gets 'EFT' and other methods NULL.
                    If optToBePrinted.Checked = True Then
                        '28 Mar 2008
                        ls_TransactionFields = ls_TransactionFields + "'To Print',"
                    Else
                        '28 Mar 2008
                        ls_TransactionFields = ls_TransactionFields + "NULL,"
                    End If
                ElseIf cmbPaymentMethod.Value = 2 Then
                    ls_TransactionFields = ls_TransactionFields & "'EFT',"
                Else
                    ls_TransactionFields = ls_TransactionFields & "NULL,"
                End If


                'PayeeID and PayeeType
                ls_TransactionFields = ls_TransactionFields _
                                              & "'" + lstr_VendorID.Replace("'", "''") + "'," & CStr(0) + ","

                ' check ID
                If (cmbPaymentMethod.Value = 0 Or cmbPaymentMethod.Value = 2) Then

                    ' A check ID is made only for method 0 or 2, and it goes into the header's
                    ' CheckID column. Other methods write NULL, which lets the previous-payments
                    ' screen tell card payments apart.
                    lguid_CheckID = Guid.NewGuid()
                    ls_CheckIDs = lguid_CheckID.ToString()
                    If UCase(gs_DataProvider) = "JET" Then
                        ls_TransactionFields = ls_TransactionFields & " {guid {" & ls_CheckIDs & "}},"
                    Else
                        ls_TransactionFields = ls_TransactionFields & " '{" & ls_CheckIDs & "}',"
                    End If
                Else
                    ls_TransactionFields = ls_TransactionFields & "NULL,"
                End If

                ' SQL gets a quoted ISO date string and other providers the unquoted number from
                ' gf_GetDecimalDate. The header's TransactionDate is the chosen payment date.
                If UCase(gs_DataProvider) = "SQL" Then
                    ls_TransactionFields = ls_TransactionFields _
                                           & "'" & gf_ConvertDateToISOFormat(CDate(cmbPaymentDate.Value)) & "',"
                Else
                    ls_TransactionFields = ls_TransactionFields _
                                           & gf_GetDecimalDate(CDate(cmbPaymentDate.Value)) & ","
                End If

                ' CreatedOn is the local current time.
                If UCase(gs_DataProvider) = "SQL" Then
                    ls_TransactionFields = ls_TransactionFields _
                                           & "'" & gf_ConvertDateToISOFormat(Now) & "',"
                Else
                    ls_TransactionFields = ls_TransactionFields _
                                           & "" & gf_GetDecimalDate(Now) & ","
                End If

                ' TransactionMemo is always NULL.
                ls_TransactionFields = ls_TransactionFields & "NULL,"

                ' LastUpdated is the current time converted to UTC.
                If UCase(gs_DataProvider) = "SQL" Then
                    ls_TransactionFields = ls_TransactionFields _
                                           & "'" & gf_ConvertDateToISOFormat(TimeZone.CurrentTimeZone.ToUniversalTime(Now)) & "',"
                Else
                    ls_TransactionFields = ls_TransactionFields _
                                           & "" & gf_GetDecimalDate(TimeZone.CurrentTimeZone.ToUniversalTime(Now)) & ","
                End If

                ' LastUpdatedBy is the logged-in user ID.
                ls_TransactionFields = ls_TransactionFields _
                                       & "'" & gs_UserID & "',"

                'TransactionAmount
                ls_TransactionFields = ls_TransactionFields _
                                               & "" & gf_CleanNumber(CDbl(lrow_SelectRows(0).Item("Pay Amount").ToString())) & ","


                'ParentAccountID
                ls_TransactionFields = ls_TransactionFields + ("'" & Convert.ToString(cmbBankAccount.Value).Replace("'", "''") & "'")


                ' Closes the VALUES list. The column count must match the 13 fields listed above.
                ls_TransactionFields = ls_TransactionFields & ")"

                ls_TransactionFields = ls_TransactionFields & ";"

                ' The header is inserted before any detail row, so every detail's APTransactionID
                ' refers to an existing transaction.
                gf_ExecuteQuery(ls_TransactionFields, cnGlobal)

                'Log the payment
                WriteToEventLogFile(gs_UserID + "~" + Chr(246) + "~" + "Pay Vendor Bills" + "~" + Chr(246) + "~" + "New" + "~" + Chr(246) + "~" + "Vendor  : " + lstr_VendorID)

                'Create the Transaction Details table
                For li_Cntr2 = 0 To lrow_SelectRows.Length - 1

                    ' Marks the bill as discounted only when its pending discount row has a
                    ' nonzero DiscountAmount. This flag decides whether the ledger and discount
                    ' credit inserts are completed and run.
                    If ldt_Discount.Select("VendorBillID='" & lrow_SelectRows(li_Cntr2).Item("VendorBillID").ToString() & "' AND DiscountAmount<>0").Length > 0 Then
                        lb_DiscountedAccounts = True
                    Else
                        lb_DiscountedAccounts = False
                    End If

                    'for APTransaction with Credit limit
                    ls_DebitEntryQuery = ""
                    'Debit entry to Expense GLAccount for Rows that cover all the bill amounts.
                    ls_DebitEntryQuery = "INSERT INTO APTransactionDetails (APTransDetailID,APTransactionID,TransactionDate,TransactionType,"
                    ' Three inserts are built side by side for each bill. The debit entry carries
                    ' the pay amount. The ledger entry and the credit entry carry the discount and
                    ' are typed BillCredit.
                    ls_DebitEntryQuery = ls_DebitEntryQuery + "Ref,PayeeType,PayeeID,isCleared,DebitAccountID,ThisAccountID,TransactionMemo,DueDate,DebitAmount,"
                    ls_DebitEntryQuery = ls_DebitEntryQuery + "LastUpdated,LastUpdatedBy,AccountLineID,AccountLineIDType,VendorBillID,CreatedOn) VALUES ("
                    'For return of unused credit  Liability Accounts Payable-General
                    ls_LedgerEntryQuery = "INSERT INTO APTransactionDetails (APTransDetailID,APTransactionID,TransactionDate,TransactionType,"
                    ls_LedgerEntryQuery = ls_LedgerEntryQuery + "Ref,PayeeType,PayeeID,isCleared,DebitAccountID,ThisAccountID,TransactionMemo,DueDate,DebitAmount,"
                    ' The ledger insert has the same columns as the debit insert. Only its ID,
                    ' type and amount differ.
                    ls_LedgerEntryQuery = ls_LedgerEntryQuery + "LastUpdated,LastUpdatedBy,AccountLineID,AccountLineIDType,VendorBillID,CreatedOn) VALUES ("

                    'Credit entry to the discount account.
                    ls_CreditEntryQuery = "INSERT INTO APTransactionDetails (APTransDetailID,APTransactionID,TransactionDate,TransactionType,"
                    ls_CreditEntryQuery = ls_CreditEntryQuery + "Ref,PayeeType,PayeeID,isCleared,CreditAccountID,ThisAccountID,TransactionMemo,DueDate,CreditAmount,"
                    ' The credit insert has no AccountLineID columns, so its VALUES list is
                    ' shorter than the other two.
                    ls_CreditEntryQuery = ls_CreditEntryQuery + "LastUpdated,LastUpdatedBy,VendorBillID,CreatedOn) VALUES ("

                    ' Each bill gets three new detail IDs, one per possible insert, even when only
                    ' the debit is written.
                    lguid_APTransDetailID = Guid.NewGuid()
                    lstr_APTransDetailID1 = lguid_APTransDetailID.ToString()

                    lguid_APTransDetailID = Guid.NewGuid()
                    lstr_APTransDetailID2 = lguid_APTransDetailID.ToString()

                    lguid_APTransDetailID = Guid.NewGuid()
                    lstr_LoopGUID = lguid_APTransDetailID.ToString()

                    If UCase(gs_DataProvider) = "JET" Then
                        ls_DebitEntryQuery = ls_DebitEntryQuery + " {guid {" & lstr_APTransDetailID1 & "}},"
                        ls_LedgerEntryQuery = ls_LedgerEntryQuery + " {guid {" & lstr_APTransDetailID2 & "}},"
                        ls_CreditEntryQuery = ls_CreditEntryQuery + " {guid {" & lstr_LoopGUID & "}},"
                    Else
                        ls_DebitEntryQuery = ls_DebitEntryQuery + " '{" & lstr_APTransDetailID1 & "}',"
                        ls_LedgerEntryQuery = ls_LedgerEntryQuery + " '{" & lstr_APTransDetailID2 & "}',"
                        ls_CreditEntryQuery = ls_CreditEntryQuery + " '{" & lstr_LoopGUID & "}',"
                    End If

                    ' All detail rows of this vendor point to the same header transaction.
                    If UCase(gs_DataProvider) = "JET" Then
                        ls_DebitEntryQuery = ls_DebitEntryQuery + " {guid {" & lstr_GUID & "}},"
                        ls_LedgerEntryQuery = ls_LedgerEntryQuery + " {guid {" & lstr_GUID & "}},"
                        ls_CreditEntryQuery = ls_CreditEntryQuery + " {guid {" & lstr_GUID & "}},"
                    Else
                        ls_DebitEntryQuery = ls_DebitEntryQuery + " '{" & lstr_GUID & "}',"
                        ls_LedgerEntryQuery = ls_LedgerEntryQuery + " '{" & lstr_GUID & "}',"
                        ls_CreditEntryQuery = ls_CreditEntryQuery + " '{" & lstr_GUID & "}',"
                    End If

                    ' Detail TransactionDate uses the current time, while the header uses the
                    ' chosen payment date.
                    If UCase(gs_DataProvider) = "SQL" Then
                        ls_DebitEntryQuery = ls_DebitEntryQuery + "'" + gf_ConvertDateToISOFormat(Now()) + "',"
                        ls_LedgerEntryQuery = ls_LedgerEntryQuery + "'" + gf_ConvertDateToISOFormat(Now()) + "',"
                        ls_CreditEntryQuery = ls_CreditEntryQuery + "'" + gf_ConvertDateToISOFormat(Now()) + "',"
                    Else
                        ls_DebitEntryQuery = ls_DebitEntryQuery + "" & gf_GetDecimalDate(Now()) & ","
                        ls_LedgerEntryQuery = ls_LedgerEntryQuery + "" & gf_GetDecimalDate(Now()) & ","
                        ls_CreditEntryQuery = ls_CreditEntryQuery + "" & gf_GetDecimalDate(Now()) & ","
                    End If

                    'TransactionType and Ref
                    ls_DebitEntryQuery = ls_DebitEntryQuery & TransactionType.BillPayment & ",NULL,"
                    ' The ledger and credit entries use BillCredit, and the debit entry uses
                    ' BillPayment.
                    ls_LedgerEntryQuery = ls_LedgerEntryQuery & TransactionType.BillCredit & ",NULL,"
                    ls_CreditEntryQuery = ls_CreditEntryQuery & TransactionType.BillCredit & ",NULL,"

                    'Payee Type
                    ls_DebitEntryQuery = ls_DebitEntryQuery + "'" & CStr(0) & "',"
                    ls_LedgerEntryQuery = ls_LedgerEntryQuery + "'" & CStr(0) & "',"
                    ls_CreditEntryQuery = ls_CreditEntryQuery + "'" & CStr(0) & "',"

                    'PayeeID
                    ls_DebitEntryQuery = ls_DebitEntryQuery _
                                          & "'" + lstr_VendorID.Replace("'", "''") + "',"

                    ls_LedgerEntryQuery = ls_LedgerEntryQuery _
                                      & "'" + lstr_VendorID.Replace("'", "''") + "',"

                    ls_CreditEntryQuery = ls_CreditEntryQuery _
                                      & "'" + lstr_VendorID.Replace("'", "''") + "',"

                    'Cleared field

                    ls_DebitEntryQuery = ls_DebitEntryQuery + "0,"
                    ' Every detail row starts not cleared.
                    ls_LedgerEntryQuery = ls_LedgerEntryQuery + "0,"
                    ls_CreditEntryQuery = ls_CreditEntryQuery + "0,"

                    'DebitAccountID field
                    ls_DebitEntryQuery = ls_DebitEntryQuery + "'20000',"
                    ' The debit and ledger entries both put the same fixed account value in
                    ' DebitAccountID and ThisAccountID.
                    ls_LedgerEntryQuery = ls_LedgerEntryQuery + "'20000',"
                    ' Column 2 of the bill's discount row is the discount account, written as both
                    ' CreditAccountID and ThisAccountID. Without a discount these values are
                    ' skipped, and the credit query is then never executed.
                    If lb_DiscountedAccounts = True Then
                        ls_CreditEntryQuery = ls_CreditEntryQuery + ("'" & Convert.ToString(ldt_Discount.Select("VendorBillID='" + lrow_SelectRows(li_Cntr2).Item("VendorBillID").ToString().Replace("'", "''") + "'")(0)(2)).Replace("'", "''") & "',")
                    End If

                    'ThisAccountID field
                    ls_DebitEntryQuery = ls_DebitEntryQuery + "'20000',"
                    ls_LedgerEntryQuery = ls_LedgerEntryQuery + "'20000',"
                    If lb_DiscountedAccounts = True Then
                        ls_CreditEntryQuery = ls_CreditEntryQuery + ("'" & Convert.ToString(ldt_Discount.Select("VendorBillID='" + lrow_SelectRows(li_Cntr2).Item("VendorBillID").ToString().Replace("'", "''") + "'")(0)(2)).Replace("'", "''") & "',")
                    End If

                    'TransactionMemo field 
                    ls_DebitEntryQuery = ls_DebitEntryQuery + "NULL,"
                    ls_LedgerEntryQuery = ls_LedgerEntryQuery + "NULL,"
                    ls_CreditEntryQuery = ls_CreditEntryQuery + "NULL,"

                    'DueDate  
                    If UCase(gs_DataProvider) = "SQL" Then
                        ' DueDate comes from the grid row's Due Date. CDate throws if that cell
                        ' cannot be read as a date, and that would stop the save partway.
                        ls_DebitEntryQuery = ls_DebitEntryQuery + "'" + gf_ConvertDateToISOFormat(CDate(lrow_SelectRows(li_Cntr2).Item("Due Date").ToString())) + "',"
                        ls_LedgerEntryQuery = ls_LedgerEntryQuery + "'" + gf_ConvertDateToISOFormat(CDate(lrow_SelectRows(li_Cntr2).Item("Due Date").ToString())) + "',"
                        ls_CreditEntryQuery = ls_CreditEntryQuery + "'" + gf_ConvertDateToISOFormat(CDate(lrow_SelectRows(li_Cntr2).Item("Due Date").ToString())) + "',"
                    Else
                        ls_DebitEntryQuery = ls_DebitEntryQuery + "" & gf_GetDecimalDate(CDate(lrow_SelectRows(li_Cntr2).Item("Due Date").ToString())) & ","
                        ls_LedgerEntryQuery = ls_LedgerEntryQuery + "" & gf_GetDecimalDate(CDate(lrow_SelectRows(li_Cntr2).Item("Due Date"))) & ","
                        ls_CreditEntryQuery = ls_CreditEntryQuery + "" & gf_GetDecimalDate(CDate(lrow_SelectRows(li_Cntr2).Item("Due Date").ToString())) & ","
                    End If

                    ' Amount field
                    ls_DebitEntryQuery = ls_DebitEntryQuery + "" & gf_CleanNumber(CDbl(lrow_SelectRows(li_Cntr2).Item("Pay Amount").ToString())) & ","
                    ' Column 1 of the discount row is the discount amount. For a 1,000 bill with a
                    ' 20 discount paying 980, the debit is 980 and both the ledger and credit
                    ' entries carry 20.
                    If lb_DiscountedAccounts = True Then
                        ls_LedgerEntryQuery = ls_LedgerEntryQuery + "" & gf_CleanNumber(CDbl(ldt_Discount.Select("VendorBillID='" + lrow_SelectRows(li_Cntr2).Item("VendorBillID").ToString() + "'")(0)(1))) & ","
                        ls_CreditEntryQuery = ls_CreditEntryQuery + "" & gf_CleanNumber(CDbl(ldt_Discount.Select("VendorBillID='" + lrow_SelectRows(li_Cntr2).Item("VendorBillID").ToString() + "'")(0)(1))) & ","
                    End If

                    ' Lastupdated and Lastupdatedby field 
                    If UCase(gs_DataProvider) = "SQL" Then
                        ' LastUpdated on details is the payment date converted to UTC, not the
                        ' current time.
                        ls_DebitEntryQuery = ls_DebitEntryQuery & "'" & gf_ConvertDateToISOFormat(TimeZone.CurrentTimeZone.ToUniversalTime(CDate(cmbPaymentDate.Value))) + "',"
                        ls_LedgerEntryQuery = ls_LedgerEntryQuery & "'" & gf_ConvertDateToISOFormat(TimeZone.CurrentTimeZone.ToUniversalTime(CDate(cmbPaymentDate.Value))) + "',"
                        ls_CreditEntryQuery = ls_CreditEntryQuery & "'" & gf_ConvertDateToISOFormat(TimeZone.CurrentTimeZone.ToUniversalTime(CDate(cmbPaymentDate.Value))) + "',"
                    Else
                        ls_DebitEntryQuery = ls_DebitEntryQuery & "" & gf_GetDecimalDate(TimeZone.CurrentTimeZone.ToUniversalTime(CDate(cmbPaymentDate.Value))) + ","
                        ls_LedgerEntryQuery = ls_LedgerEntryQuery & "" & gf_GetDecimalDate(TimeZone.CurrentTimeZone.ToUniversalTime(CDate(cmbPaymentDate.Value))) + ","
                        ls_CreditEntryQuery = ls_CreditEntryQuery & "" & gf_GetDecimalDate(TimeZone.CurrentTimeZone.ToUniversalTime(CDate(cmbPaymentDate.Value))) + ","
                    End If

                    ls_DebitEntryQuery = ls_DebitEntryQuery & "'" & gs_UserID & "',"
                    ls_LedgerEntryQuery = ls_LedgerEntryQuery & "'" & gs_UserID & "',"
                    ls_CreditEntryQuery = ls_CreditEntryQuery & "'" & gs_UserID & "',"

                    ' AccountLineID is the vendor ID and AccountLineIDType is '0'. Only the debit
                    ' and ledger inserts have these columns.
                    ls_DebitEntryQuery = ls_DebitEntryQuery + "'" + lstr_VendorID.Replace("'", "''") + "',"
                    ls_LedgerEntryQuery = ls_LedgerEntryQuery + "'" + lstr_VendorID.Replace("'", "''") + "',"
                    ls_DebitEntryQuery = ls_DebitEntryQuery + "'" & CStr(0) & "',"
                    ls_LedgerEntryQuery = ls_LedgerEntryQuery + "'" & CStr(0) & "',"

                    'VendorBillID
                    If UCase(gs_DataProvider) = "JET" Then
                        ' Adds the bill ID as the VendorBillID value. It also appends the ID to
                        ' the list of paid bills that the summary form receives.
                        ls_DebitEntryQuery = ls_DebitEntryQuery & " {guid {" & lrow_SelectRows(li_Cntr2).Item("VendorBillID").ToString() & "}}"
                        ls_LedgerEntryQuery = ls_LedgerEntryQuery & " {guid {" & lrow_SelectRows(li_Cntr2).Item("VendorBillID").ToString() & "}}"
                        ls_CreditEntryQuery = ls_CreditEntryQuery & " {guid {" & lrow_SelectRows(li_Cntr2).Item("VendorBillID").ToString() & "}}"
                        If ls_VendorBillsPaid <> "" Then
                            ls_VendorBillsPaid = ls_VendorBillsPaid & ", {guid {" & lrow_SelectRows(li_Cntr2).Item("VendorBillID").ToString() & "}}"
                        Else
                            ls_VendorBillsPaid = " {guid {" & lrow_SelectRows(li_Cntr2).Item("VendorBillID").ToString() & "}}"
                        End If
                    Else
                        ls_DebitEntryQuery = ls_DebitEntryQuery & " '{" & lrow_SelectRows(li_Cntr2).Item("VendorBillID").ToString() & "}'"
                        ls_LedgerEntryQuery = ls_LedgerEntryQuery & " '{" & lrow_SelectRows(li_Cntr2).Item("VendorBillID").ToString() & "}'"
                        ls_CreditEntryQuery = ls_CreditEntryQuery & " '{" & lrow_SelectRows(li_Cntr2).Item("VendorBillID").ToString() & "}'"
                        If ls_VendorBillsPaid <> "" Then
                            ls_VendorBillsPaid = ls_VendorBillsPaid & ", '{" & lrow_SelectRows(li_Cntr2).Item("VendorBillID").ToString() & "}'"
                        Else
                            ls_VendorBillsPaid = " '{" & lrow_SelectRows(li_Cntr2).Item("VendorBillID").ToString() & "}'"
                        End If
                    End If

                    ' CreatedOn is the current time in UTC. It brings its own leading comma
                    ' because the VendorBillID value ends without one.
                    If UCase(gs_DataProvider) = "SQL" Then
                        ls_DebitEntryQuery = ls_DebitEntryQuery + ",'" + gf_ConvertDateToISOFormat(TimeZone.CurrentTimeZone.ToUniversalTime(Now)) + "'"
                        ls_LedgerEntryQuery = ls_LedgerEntryQuery + ",'" + gf_ConvertDateToISOFormat(TimeZone.CurrentTimeZone.ToUniversalTime(Now)) + "'"
                        ls_CreditEntryQuery = ls_CreditEntryQuery + ",'" + gf_ConvertDateToISOFormat(TimeZone.CurrentTimeZone.ToUniversalTime(Now)) + "'"
                    Else
                        ls_DebitEntryQuery = ls_DebitEntryQuery & "," & gf_GetDecimalDate(TimeZone.CurrentTimeZone.ToUniversalTime(Now))
                        ls_LedgerEntryQuery = ls_LedgerEntryQuery & "," & gf_GetDecimalDate(TimeZone.CurrentTimeZone.ToUniversalTime(Now))
                        ls_CreditEntryQuery = ls_CreditEntryQuery & "," & gf_GetDecimalDate(TimeZone.CurrentTimeZone.ToUniversalTime(Now))
                    End If

                    ls_DebitEntryQuery = ls_DebitEntryQuery + ")"
                    ls_DebitEntryQuery = ls_DebitEntryQuery + ";"

                    ls_LedgerEntryQuery = ls_LedgerEntryQuery + ")"
                    ls_LedgerEntryQuery = ls_LedgerEntryQuery + ";"

                    ls_CreditEntryQuery = ls_CreditEntryQuery + ")"
                    ls_CreditEntryQuery = ls_CreditEntryQuery + ";"

                    ' The debit entry is always written. The discount pair is written only for a
                    ' discounted bill, so the half-built strings of other bills never run.
                    gf_ExecuteQuery(ls_DebitEntryQuery, cnGlobal)
                    If lb_DiscountedAccounts = True Then
                        gf_ExecuteQuery(ls_LedgerEntryQuery, cnGlobal)
                        gf_ExecuteQuery(ls_CreditEntryQuery, cnGlobal)
                    End If
                    ' Running total of pay amounts, for example 300 + 200 = 500.
                    ld_TotalCreditAmount = ld_TotalCreditAmount + CDbl(lrow_SelectRows(li_Cntr2).Item("Pay Amount").ToString())
                Next

                'Create the credit entry to the bank account for the paid bills

                ls_CreditEntryQuery = ""
                ' One bank-side credit entry per vendor covers all of the vendor's paid bills
                ' together.
                ls_CreditEntryQuery = "INSERT INTO APTransactionDetails (APTransDetailID,APTransactionID,TransactionDate,TransactionType,"
                ls_CreditEntryQuery = ls_CreditEntryQuery + "Ref,PayeeType,PayeeID,isCleared,CreditAccountID,ThisAccountID,TransactionMemo,DueDate,CreditAmount,"
                ls_CreditEntryQuery = ls_CreditEntryQuery + "LastUpdated,LastUpdatedBy,VendorBillID,CreatedOn) VALUES ("

                'Generate GUID for the detail row
                lguid_APTransDetailID = Guid.NewGuid()

                lstr_APTransDetailID1 = lguid_APTransDetailID.ToString()

                If UCase(gs_DataProvider) = "JET" Then
                    ls_CreditEntryQuery = ls_CreditEntryQuery & " {guid {" & lstr_APTransDetailID1 & "}},"
                Else
                    ls_CreditEntryQuery = ls_CreditEntryQuery & " '{" & lstr_APTransDetailID1 & "}',"
                End If

                If UCase(gs_DataProvider) = "JET" Then
                    ls_CreditEntryQuery = ls_CreditEntryQuery & " {guid {" & lstr_GUID & "}},"
                Else
                    ls_CreditEntryQuery = ls_CreditEntryQuery & " '{" & lstr_GUID & "}',"
                End If

                ' Like the per-bill details, this entry's TransactionDate is the current time.
                If UCase(gs_DataProvider) = "SQL" Then
                    ls_CreditEntryQuery = ls_CreditEntryQuery & "'" + gf_ConvertDateToISOFormat(Now()) + "',"
                Else
                    ls_CreditEntryQuery = ls_CreditEntryQuery & "" & gf_GetDecimalDate(Now()) & ","
                End If

                'TransactionType and Ref
                ls_CreditEntryQuery = ls_CreditEntryQuery & CStr(20) & ",NULL,"

                'Payee Type
                ls_CreditEntryQuery = ls_CreditEntryQuery & "'" & CStr(0) & "',"

                'PayeeID
                ls_CreditEntryQuery = ls_CreditEntryQuery & "'" & lstr_VendorID.Replace("'", "''") & "',"

                'Cleared field
                ls_CreditEntryQuery = ls_CreditEntryQuery & "0,"

                'CreditAccountID and ThisAccountID
                ls_CreditEntryQuery = ls_CreditEntryQuery + ("'" & Convert.ToString(cmbBankAccount.Value).Replace("'", "''") & "',")
                ' The selected bank account fills both CreditAccountID and ThisAccountID.
                ls_CreditEntryQuery = ls_CreditEntryQuery + ("'" & Convert.ToString(cmbBankAccount.Value).Replace("'", "''") & "',")

                'TransactionMemo
                ls_CreditEntryQuery = ls_CreditEntryQuery + "NULL,"

                'DueDate
                If UCase(gs_DataProvider) = "SQL" Then
                    ' DueDate is NULL for every provider, because this row does not belong to a
                    ' single bill.
                    ls_CreditEntryQuery = ls_CreditEntryQuery + "NULL,"
                Else
                    ls_CreditEntryQuery = ls_CreditEntryQuery + "NULL,"
                End If


                ' CreditAmount field
                ls_CreditEntryQuery = ls_CreditEntryQuery & "" & _
                                      gf_CleanNumber(CDbl(lds_CheckBills.Compute("SUM([Pay Amount])", "[Pay Amount]> 0 AND [Vendor ID] ='" & lds_VendorID.Rows(li_Cnt).Item(0).ToString.Replace("'", "''") & "'"))) & ","


                ' Lastupdated and Lastupdatedby field 
                If UCase(gs_DataProvider) = "SQL" Then
                    ' LastUpdated is the payment date in UTC, matching the per-bill detail rows.
                    ' The CreditAmount before it is the Compute sum of this vendor's positive Pay
                    ' Amounts, 500 in the example.
                    ls_CreditEntryQuery = ls_CreditEntryQuery & "'" & gf_ConvertDateToISOFormat(TimeZone.CurrentTimeZone.ToUniversalTime(CDate(cmbPaymentDate.Value))) + "',"
                Else
                    ls_CreditEntryQuery = ls_CreditEntryQuery & "" & gf_GetDecimalDate(TimeZone.CurrentTimeZone.ToUniversalTime(CDate(cmbPaymentDate.Value))) + ","
                End If

                ls_CreditEntryQuery = ls_CreditEntryQuery & "'" & gs_UserID & "',"

                ' VendorBillID is NULL for the same reason: the amount spans several bills.
                If UCase(gs_DataProvider) = "JET" Then
                    ls_CreditEntryQuery = ls_CreditEntryQuery & " Null"
                Else
                    ls_CreditEntryQuery = ls_CreditEntryQuery & "NULL"
                End If

                If UCase(gs_DataProvider) = "SQL" Then
                    ls_CreditEntryQuery = ls_CreditEntryQuery & ",'" & gf_ConvertDateToISOFormat(TimeZone.CurrentTimeZone.ToUniversalTime(Now)) + "'"
                Else
                    ls_CreditEntryQuery = ls_CreditEntryQuery & "," & gf_GetDecimalDate(TimeZone.CurrentTimeZone.ToUniversalTime(Now))
                End If

                ls_CreditEntryQuery = ls_CreditEntryQuery + ")"
                ls_CreditEntryQuery = ls_CreditEntryQuery + ";"

                gf_ExecuteQuery(ls_CreditEntryQuery, cnGlobal)

                ' Uses the same filter as the row Select, so it equals the sum of the selected
                ' rows. The header's TransactionAmount is corrected to this total, and the check
                ' insert later uses it as the check amount.
                ld_TotalCreditAmount = CDbl(lds_CheckBills.Compute("SUM([Pay Amount])", "[Pay Amount]> 0 AND [Vendor ID] ='" & lds_VendorID.Rows(li_Cnt).Item(0).ToString.Replace("'", "''") & "'"))
                If UCase(gs_DataProvider) = "JET" Then
                    ls_Query = "UPDATE APTransactionTable SET TransactionAmount=" & gf_CleanNumber(ld_TotalCreditAmount) & " WHERE APTransactionID={guid {" & lstr_GUID & "}}"
                Else
                    ls_Query = "UPDATE APTransactionTable SET TransactionAmount=" & gf_CleanNumber(ld_TotalCreditAmount) & " WHERE APTransactionID= '{" & lstr_GUID & "}'"
                End If
                gf_ExecuteQuery(ls_Query)

            End If

            'If check Generating Check Details
            If lb_ToCheckPrintChecks Then
                ' TransactionTable fields
                ' CheckID
                ls_CheckField = "INSERT INTO CHECKDETAILS (CheckID,APTransactionID,CheckNumber,CheckDate,PayeeFullName,PayeeStreet1,PayeeStreet2,PayeeCity,PayeeState,PayeeZip,PayeeCountry,TransactionDate,"
                ' The check row shares the header's APTransactionID. Its CheckID is the same ID
                ' stored in the header.
                ls_CheckField = ls_CheckField + "Amount,PrintStatus,TaxIncluded,TaxAmountTotal,LastUpdated,LastUpdatedBy) VALUES ("

                ' The check ID literal is also added to the list given to the check-number
                ' assignment dialog.
                If UCase(gs_DataProvider) = "JET" Then
                    ls_CheckField = ls_CheckField & " {guid {" & ls_CheckIDs & "}},"
                    If ls_CheckValue <> "" Then
                        ls_CheckValue = ls_CheckValue & ", {guid {" & ls_CheckIDs & "}}"
                    Else
                        ls_CheckValue = " {guid {" & ls_CheckIDs & "}}"
                    End If
                Else
                    ls_CheckField = ls_CheckField & " '{" & ls_CheckIDs & "}',"
                    If ls_CheckValue <> "" Then
                        ls_CheckValue = ls_CheckValue & ", '{" & ls_CheckIDs & "}'"
                    Else
                        ls_CheckValue = " '{" & ls_CheckIDs & "}'"
                    End If
                End If

                If UCase(gs_DataProvider) = "JET" Then
                    ls_CheckField = ls_CheckField & " {guid {" & lstr_GUID & "}},"
                Else
                    ls_CheckField = ls_CheckField & " '{" & lstr_GUID & "}',"
                End If

                ' CheckNumber field
                If cmbPaymentMethod.Value = 2 Then
                    ' CheckNumber is 'EFT' for method 2 and 'To Print' when printing is chosen.
                    ' Otherwise it is NULL, which leaves the number to be assigned in the dialog
                    ' after the loop.
                    ls_CheckField = ls_CheckField + "'EFT',"
                ElseIf optToBePrinted.Checked = True Then
                    ls_CheckField = ls_CheckField + "'To Print',"
                Else
                    ls_CheckField = ls_CheckField + "NULL,"
                End If

                'CheckDate 
                If UCase(gs_DataProvider) = "SQL" Then
                    ' CheckDate is the chosen payment date.
                    ls_CheckField = ls_CheckField & "'" & gf_ConvertDateToISOFormat(CDate(cmbPaymentDate.Value)) & "',"
                Else
                    ls_CheckField = ls_CheckField _
                                           & gf_GetDecimalDate(CDate(cmbPaymentDate.Value)) & ","
                End If


                ' select employee data from employee table
                Dim lstr_SelectQuery_Emp As String
                ' The payee name is the company if set, otherwise first and last name. If that
                ' result is a single space, the EmployeeID is used instead. Jet and SQL each have
                ' their own form of this expression.
                lstr_SelectQuery_Emp = "SELECT "

                If UCase(gs_DataProvider) = "JET" Then
                    lstr_SelectQuery_Emp = lstr_SelectQuery_Emp + "IIF( IIF(  IsNULL(EmpCompany),IIF( ISNULL( EmpFName),'',EmpFName) + ' ' + IIF( ISNULL( EmpLName),'',EmpLName)  , EmpCompany)=' ',EmployeeID , IIF(  IsNULL(EmpCompany),IIF( ISNULL( EmpFName),'',EmpFName) + ' ' + IIF( ISNULL( EmpLName),'',EmpLName)  , EmpCompany)) "
                Else
                    lstr_SelectQuery_Emp = lstr_SelectQuery_Emp + "CASE WHEN ISNull(EmpCompany,ISNull(EMPFName,'') + ' ' + ISNull(EMPLName,''))=' ' THEN EMPloyeeID ELSE ISNull(EmpCompany,ISNull(EMPFName,'') + ' ' + ISNull(EMPLName,'')) END"
                End If

                lstr_SelectQuery_Emp = lstr_SelectQuery_Emp + ",EmpStreet,EmpStreet2,EmpCity,EmpState,EmpZip,EmpCountry "
                ' The payee name and address are looked up in Employee using the vendor ID.
                lstr_SelectQuery_Emp = lstr_SelectQuery_Emp + "FROM Employee WHERE EmployeeID='" & lstr_VendorID.Replace("'", "''") & "';"

                ldt_EmpAdd = New DataTable
                ' One row is expected. Rows(0) throws if no Employee row matches the vendor ID.
                ldt_EmpAdd = gf_GetDataTable(lstr_SelectQuery_Emp, cnGlobal)

                If ldt_EmpAdd.Rows(0).Item(0).ToString IsNot DBNull.Value Then
                    ' Each name and address value is written with quotes doubled. A NULL column's
                    ' ToString gives an empty string, so it is written as ''.
                    ls_CheckField = ls_CheckField & "'" & ldt_EmpAdd.Rows(0).Item(0).ToString().Replace("'", "''") & "',"
                Else
                    ls_CheckField = ls_CheckField & "'',"
                End If

                If ldt_EmpAdd.Rows(0).Item(1).ToString IsNot DBNull.Value Then
                    ls_CheckField = ls_CheckField & "'" & ldt_EmpAdd.Rows(0).Item(1).ToString().Replace("'", "''") & "',"

                Else
                    ls_CheckField = ls_CheckField & "'',"
                End If

                If ldt_EmpAdd.Rows(0).Item(2).ToString IsNot DBNull.Value Then
                    ls_CheckField = ls_CheckField & "'" & ldt_EmpAdd.Rows(0).Item(2).ToString().Replace("'", "''") & "',"

                Else
                    ls_CheckField = ls_CheckField & "'',"
                End If


                If ldt_EmpAdd.Rows(0).Item(3).ToString IsNot DBNull.Value Then
                    ls_CheckField = ls_CheckField & "'" & ldt_EmpAdd.Rows(0).Item(3).ToString().Replace("'", "''") & "',"

                Else
                    ls_CheckField = ls_CheckField & "'',"
                End If

                If ldt_EmpAdd.Rows(0).Item(4).ToString IsNot DBNull.Value Then
                    ls_CheckField = ls_CheckField & "'" & ldt_EmpAdd.Rows(0).Item(4).ToString().Replace("'", "''") & "',"

                Else
                    ls_CheckField = ls_CheckField & "'',"
                End If

                If ldt_EmpAdd.Rows(0).Item(5).ToString IsNot DBNull.Value Then
                    ls_CheckField = ls_CheckField & "'" & ldt_EmpAdd.Rows(0).Item(5).ToString().Replace("'", "''") & "',"

                Else
                    ls_CheckField = ls_CheckField & "'',"
                End If

                If ldt_EmpAdd.Rows(0).Item(6).ToString IsNot DBNull.Value Then
                    ls_CheckField = ls_CheckField & "'" & ldt_EmpAdd.Rows(0).Item(6).ToString().Replace("'", "''") & "',"

                Else
                    ls_CheckField = ls_CheckField & "'',"
                End If

                ' TransactionDate 
                If UCase(gs_DataProvider) = "SQL" Then
                    ' TransactionDate on the check is the current time.
                    ls_CheckField = ls_CheckField & "'" & gf_ConvertDateToISOFormat(Now) & "',"
                Else
                    ls_CheckField = ls_CheckField & "" & gf_GetDecimalDate(Now) & ","
                End If

                ' Amount
                ls_CheckField = ls_CheckField _
                                      & gf_CleanNumber(ld_TotalCreditAmount) & ","

                ' PrintStatus
                If optToBePrinted.Checked AndAlso cmbPaymentMethod.Value = 0 Then
                    ' PrintStatus is 1 only for a check (method 0) marked To Be Printed. EFT and
                    ' the other check options get 0.
                    ls_CheckField = ls_CheckField & "1,"
                Else
                    ls_CheckField = ls_CheckField & "0,"
                End If

                ' TaxIncluded and TaxAmountTotal
                ls_CheckField = ls_CheckField & "0,0,"

                ' Lastupdated and Lastupdatedby field
                If UCase(gs_DataProvider) = "SQL" Then
                    ls_CheckField = ls_CheckField & "'" & gf_ConvertDateToISOFormat(Now) + "',"
                Else
                    ls_CheckField = ls_CheckField & "" & gf_GetDecimalDate(Now) & ","
                End If

                ' Closes the VALUES list with LastUpdatedBy, the current user.
                ls_CheckField = ls_CheckField & "'" & gs_UserID & "')"

                ls_CheckField = ls_CheckField & ";"

                ' One check row is written per vendor, inside the vendor loop.
                gf_ExecuteQuery(ls_CheckField)

            End If

        Next

        ' Still Nothing when no vendor had a positive Pay Amount. In that case no dialog opens and
        ' the grid is simply reloaded.
        If ls_APTransactionIDS Is Nothing Then

            fp_FillGridPayBills(False)

        Else
            If cmbPaymentMethod.Value = 0 Or cmbPaymentMethod.Value = 2 Then
                ''Check if the PrintNow is checked by the user. if so, Show the Pop up form to AssignCheck numbers, otherwise ask if the user 
                'wants to print checks
                If optAssignCheckNumber.Checked AndAlso cmbPaymentMethod.Value = 0 Then
                    ' The assign-check-numbers path runs only for method 0 with that option
                    ' chosen. The dialog receives every check ID written in this save.
                    Dim lfrm_AssignCheckNumbers As New frmAPAssignCheckNumbers
                    Dim ldlg_Assign As DialogResult
                    lfrm_AssignCheckNumbers.gs_CheckIDS = ls_CheckValue

                    lfrm_AssignCheckNumbers.lblBankAccount.Text = cmbBankAccount.Text

                    lfrm_AssignCheckNumbers.BackColor = gc_FormColor

                    ldlg_Assign = lfrm_AssignCheckNumbers.ShowDialog
                    lfrm_AssignCheckNumbers.Dispose()

                    ' Any result other than OK undoes the whole save for all vendors. It deletes
                    ' detail rows, then headers, then check rows, and sets the linked credits back
                    ' to NULL. Exit Sub skips the discount clear and the refill, so the grid keeps
                    ' the entered amounts.
                    If Not ldlg_Assign = Windows.Forms.DialogResult.OK Then
                        'Delete the records & exit
                        ls_Query = "DELETE  FROM APTransactionDetails WHERE APTransactionID IN (" + ls_APTransactionIDS + ");"
                        gf_ExecuteQuery(ls_Query)

                        ls_Query = "DELETE  FROM APTransactionTable WHERE APTransactionID IN (" + ls_APTransactionIDS + ");"
                        gf_ExecuteQuery(ls_Query)

                        ls_Query = "DELETE  FROM CheckDetails WHERE APTransactionID IN (" + ls_APTransactionIDS + ");"
                        gf_ExecuteQuery(ls_Query)

                        ls_Query = "UPDATE APCreditUsed SET PayBillTransactionID = NULL WHERE PayBillTransactionID IN (" + ls_APTransactionIDS + ");"
                        gf_ExecuteQuery(ls_Query)

                        Exit Sub
                    Else
                        ' After numbers are assigned, the summary shows check numbers.
                        Dim lfrm_PaymentSummary As New frmAPPaymentSummary

                        lfrm_PaymentSummary.gsVendorBillsPaid = ls_VendorBillsPaid
                        lfrm_PaymentSummary.lblPaymentDateValue.Text = cmbPaymentDate.Value
                        lfrm_PaymentSummary.lblPaymentAccountValue.Text = cmbBankAccount.Text
                        lfrm_PaymentSummary.lblPaymentMethodValue.Text = "Check"
                        lfrm_PaymentSummary.gShowCheckNumber = True
                        lfrm_PaymentSummary.gsAPTransactionIDs = ls_APTransactionIDS

                        lfrm_PaymentSummary.BackColor = gc_FormColor

                        ldlg_Assign = lfrm_PaymentSummary.ShowDialog
                        lfrm_PaymentSummary.Dispose()
                    End If
                Else
                    ' This path covers EFT and checks without number assignment. The summary hides
                    ' check numbers.
                    Dim lfrm_PaymentSummary As New frmAPPaymentSummary

                    lfrm_PaymentSummary.gsVendorBillsPaid = ls_VendorBillsPaid
                    lfrm_PaymentSummary.lblPaymentDateValue.Text = cmbPaymentDate.Value
                    lfrm_PaymentSummary.lblPaymentAccountValue.Text = cmbBankAccount.Text
                    lfrm_PaymentSummary.lblPaymentMethodValue.Text = "Check"
                    lfrm_PaymentSummary.gShowCheckNumber = False
                    lfrm_PaymentSummary.gsAPTransactionIDs = ls_APTransactionIDS

                    lfrm_PaymentSummary.BackColor = gc_FormColor

                    ' fb_IsEFT tells the summary whether the payment was EFT.
                    If (cmbPaymentMethod.Value = 2) Then
                        lfrm_PaymentSummary.fb_IsEFT = True
                    Else
                        lfrm_PaymentSummary.fb_IsEFT = False
                    End If
                    ' A Yes answer opens the print-checks form on the same bank account. Its
                    ' close-up handler is called directly so the form acts as if the account had
                    ' just been picked.
                    If lfrm_PaymentSummary.ShowDialog() = Windows.Forms.DialogResult.Yes Then
                        Dim lfrm_PrintChecks As New frmAPPrintChecks

                        'added extra Conditions. As it is failed to hide in Non-Mdi mode.
                        If gb_NonMdi = False Then
                            lfrm_PrintChecks.MdiParent = frmMain.DefInstance
                        Else
                            lfrm_PrintChecks.ShowInTaskbar = True
                        End If

                        lfrm_PrintChecks.BackColor = gc_FormColor
                        lfrm_PrintChecks.Show()
                        lfrm_PrintChecks.cmbBankAccount.Text = cmbBankAccount.Text
                        lfrm_PrintChecks.cmbBankAccount_AfterCloseUp(Nothing, Nothing)
                        lfrm_PrintChecks.BringToFront()
                    End If
                    lfrm_PaymentSummary.Dispose()
                End If
            Else

                ' Any method other than 0 or 2 gets a summary labelled Credit Card, and no check
                ' rows exist for it.
                Dim lfrm_PaymentSummary As New frmAPPaymentSummary
                lfrm_PaymentSummary.gsVendorBillsPaid = ls_VendorBillsPaid
                lfrm_PaymentSummary.lblPaymentDateValue.Text = cmbPaymentDate.Value
                lfrm_PaymentSummary.lblPaymentAccountValue.Text = cmbBankAccount.Text
                lfrm_PaymentSummary.lblPaymentMethodValue.Text = "Credit Card"
                lfrm_PaymentSummary.gShowCheckNumber = False
                lfrm_PaymentSummary.gsAPTransactionIDs = ls_APTransactionIDS

                lfrm_PaymentSummary.BackColor = gc_FormColor

                lfrm_PaymentSummary.ShowDialog()
                lfrm_PaymentSummary.Dispose()
            End If
            ' Sets the flag on frmAccountPayable only after a save that wrote transactions and was
            ' not cancelled.
            frmAccountPayable.fbTransactionAgainstAPEditedOrAdded = True
            ' The saved discounts are dropped before the refill, so they cannot apply to the
            ' reloaded bills.
            ldt_Discount.Clear()

            fp_FillGridPayBills(False)
        End If

    End Sub

#End Region

End Class
