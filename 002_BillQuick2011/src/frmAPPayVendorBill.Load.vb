' Loads, refreshes and saves the vendor bill payment screen. It fills a grid of open bills and a
' grid of earlier payments from SQL built from the same vendor-range, due-date and bill-number
' controls, and it restores and saves layout and filter choices in the registry. Load builds the
' discount table, fills the combos, reads the registry, then fills the bill grid, bank combo,
' payment types and bank balance, and picks a default payment method and account. Activated
' reloads the bank combo when the account list has changed, and reloads the grids when
' auto-refresh is on. Credit rows with no PayBillTransactionID are deleted on every bill grid fill
' and again when the form closes.
Imports System.Math
Partial Public Class frmAPPayVendorBill
    Inherits System.Windows.Forms.Form

#Region "Functions which set and fill controls without changing form level variables"
    ''' <summary>
    ''' Builds one row per bill with its remaining balance, then adds three numeric columns the user
    ''' edits: Pay Amount, Discount and Credits. With lb_schemaonly set, the WHERE 1=2 clause
    ''' returns the columns with no rows, so the grid gets its layout but no data.
    ''' </summary>
    Private Sub fp_FillGridPayBills(Optional ByVal lb_schemaonly As Boolean = False)

        Dim ldt_VendorBills As DataTable
        Dim lc_CreditsUsed As DataColumn
        Dim lc_Disc As DataColumn
        Dim lc_PayAmount As DataColumn
        Dim i As Integer
        Dim ls_TotalPayment As String
        Dim ls_Credit As String
        Dim ls_SQL As String

        'If user previously starts preparing a bill payment but didn't print or pay the check 
        'then all the previously applied credits become invalid.
        'here we attempt to delete all rows with a null PayBillTransactionID.
        mdlGDatabase.gf_ExecuteQuery("DELETE FROM APCreditUsed WHERE PayBillTransactionID is NULL;", cnGlobal)

        'Fill Grid with All Vendor Bills (Invoices) where amount due, allow paying partial payments
        ls_SQL = "SELECT 0 AS Pay,MAX(BillNumber) AS [Bill Number],MAX(BillDueDate) AS [Due Date],MAX(VendorID) AS [Vendor ID],MAX(BillRef) AS [Ref],SUM(TECostRate*TEHours) AS [Amount Due],"
        ' The INNER JOIN keeps only bills that have at least one TimeExpense line. The MAX calls
        ' pick the single bill-level value inside each group. Amount Due starts as the sum of rate
        ' times hours, e.g. 10 h at 40.00 plus 5 h at 20.00 gives 500.00.
        ls_SQL = ls_SQL & "VendorBill.VendorBillID AS VendorBillID FROM VendorBill INNER JOIN TimeExpense ON VendorBill.VendorBillID=TimeExpense.VendorBillID "

        If lb_schemaonly = False Then
            ' WHERE 1=1 lets each optional filter below be appended with a leading AND.
            ls_SQL = ls_SQL & " WHERE 1=1 "

            ' The vendor range is applied only when the From box has text. Both ends have their
            ' apostrophes doubled so they stay inside the SQL string literal.
            If cmbVendorIDFrom.Text <> "" Then
                ls_SQL = ls_SQL & " AND VendorBill.VendorID BETWEEN '" &
                Replace(cmbVendorIDFrom.Text, "'", "''") & "' AND '" & Replace(cmbVendorIDTo.Text, "'", "''") & "' "
            End If

            ' The due-date option takes precedence, and the bill number is looked at only when it
            ' is off. SQL Server takes a quoted date string, while the other provider needs #
            ' delimiters.
            If optShowDue.Checked = True Then
                If gs_DataProvider = "SQL" Then
                    ls_SQL = ls_SQL & " AND VendorBill.BillDueDate <= '" & MakeUSDATE(CDate(dtpShowDue.Value), False) & "' "
                Else
                    ls_SQL = ls_SQL & " AND VendorBill.BillDueDate <= #" & MakeUSDATE(CDate(dtpShowDue.Value), False) & "# "
                End If
            Else
                If optBillNo.Checked = True Then
                    ' A blank bill number adds no condition, so every bill that passed the vendor
                    ' filter is listed.
                    If cmbBillNo.Text.Trim() <> "" Then
                        ls_SQL = ls_SQL & " AND VendorBill.BillNumber = '" & Replace(cmbBillNo.Text, "'", "''") & "' "
                    End If
                End If
            End If

        Else
            ls_SQL = ls_SQL + " WHERE 1=2 "
        End If

        ' Grouping on both the number and the ID gives one row per bill, which the MAX and SUM
        ' columns above rely on.
        ls_SQL = ls_SQL & "GROUP BY VendorBill.BillNumber,VendorBill.VendorBillID"

        ldt_VendorBills = mdlGProc.gf_GetDataTable(ls_SQL, cnGlobal)

        ' Pay Amount has no default because each row gets its value in the loop below. Discount
        ' and Credits start at 0.
        lc_PayAmount = New DataColumn("Pay Amount", System.Type.GetType("System.Double"))
        ldt_VendorBills.Columns.Add(lc_PayAmount)

        lc_Disc = New DataColumn("Discount", System.Type.GetType("System.Double"))
        lc_Disc.DefaultValue = 0
        ldt_VendorBills.Columns.Add(lc_Disc)

        lc_CreditsUsed = New DataColumn("Credits", System.Type.GetType("System.Double"))
        lc_CreditsUsed.DefaultValue = 0
        ldt_VendorBills.Columns.Add(lc_CreditsUsed)

        'Now set the amount due
        For i = 0 To ldt_VendorBills.Rows.Count - 1

            ' Two scalar queries run per bill: posted payments and bill credits from
            ' APTransactionDetails, then applied trade credits from APCreditUsed.
            ls_SQL = "SELECT SUM(DebitAmount) FROM APTransactionDetails WHERE VendorBillID="

            ' Jet compares the ID against a GUID literal wrapped in {guid {...}}. Other providers
            ' compare it with a braced string.
            If UCase(gs_DataProvider) = "JET" Then
                ls_SQL = ls_SQL & "{guid {" & ldt_VendorBills.Rows(i)("VendorBillID").ToString & "}}"
            Else
                ls_SQL = ls_SQL & "'{" & ldt_VendorBills.Rows(i)("VendorBillID").ToString & "}'"
            End If

            ' Only bill payment and bill credit transactions reduce the balance. Other AP
            ' transaction types on the same bill are not counted.
            ls_SQL = ls_SQL + " AND (TransactionType =" & TransactionType.BillPayment & " OR TransactionType=" & TransactionType.BillCredit & ")"

            ls_TotalPayment = mdlGDatabase.gf_ExecuteQueryScalar(ls_SQL, Nothing, False)
            'TRADE CREDIT DEDUCTION
            ls_SQL = "SELECT SUM(Amount) FROM APCreditUsed WHERE VendorBillID="

            If UCase(gs_DataProvider) = "JET" Then
                ls_SQL = ls_SQL & "{guid {" & ldt_VendorBills.Rows(i)("VendorBillID").ToString & "}}"
            Else
                ls_SQL = ls_SQL & "'{" & ldt_VendorBills.Rows(i)("VendorBillID").ToString & "}'"
            End If

            ' The DELETE at the top of this method runs first, so this sum counts only credits
            ' already tied to a payment. SUM yields no value when nothing matches, and both
            ' results become "0" below.
            ls_Credit = gf_ExecuteQueryScalar(ls_SQL, cnGlobal, False) & ""

            If ls_TotalPayment = "" Then
                ls_TotalPayment = "0"
            End If
            If ls_Credit = "" Then
                ls_Credit = "0"
            End If

            ' Amount due is the billed total minus payments already posted and credits already
            ' applied. For example, 500.00 billed, 200.00 paid and 50.00 credit gives 250.00. An
            ' empty credit result is treated as zero.
            ldt_VendorBills.Rows(i)("Amount Due") = CDbl(ldt_VendorBills.Rows(i)("Amount Due")) - CDbl(ls_TotalPayment) - CDbl(ls_Credit)
            ' Rounding to the configured decimal places removes floating-point remainders. Without
            ' it, a fully paid bill could keep a tiny positive balance and pass the
            ' greater-than-zero filter.
            ldt_VendorBills.Rows(i)("Amount Due") = System.Math.Round(ldt_VendorBills.Rows(i)("Amount Due"), BQGlobal.DecimalPlaces)
            ' Builds "0.0" or "0,0" from the locale's decimal separator, and the Double column
            ' converts it to zero.
            ldt_VendorBills.Rows(i)("Pay Amount") = "0" & (BQGlobal.DecimalSeperator & "0")

        Next i


        gridPayBills.DataSource = ldt_VendorBills

        ' The filter only hides bills whose balance is zero or negative. Those rows stay in the
        ' bound DataTable.
        gridPayBills.Rows.ColumnFilters("Amount Due").FilterConditions.Add(Infragistics.Win.UltraWinGrid.FilterComparisionOperator.GreaterThan, 0)


    End Sub

    ''' <summary>
    ''' Lists earlier bill payments under the same filters as the bill grid, but with no schema-only
    ''' mode. AD2 is the other detail row of the same AP transaction and supplies the credited cash
    ''' account. The LEFT JOIN keeps payments that have no check record.
    ''' </summary>
    Private Sub fp_FillGridPreviousPayments()
        Dim ldt_PreviousPayments As New DataTable, ls_sql As String
        'Admin Change: if previous payment is made through credit card do not display check number

        If gs_DataProvider = "SQL" Then
            ' SQL Server uses CASE and the other provider IIF to build the same three columns. A
            ' missing check gives Type 0, the text 'Credit Card Payment' and the transaction date
            ' instead of the check date.
            ls_sql = "SELECT CASE WHEN CheckDetails.CheckID IS NULL THEN 0 ELSE 1 END AS Type," +
            "CASE WHEN CheckDetails.CheckID IS NULL THEN 'Credit Card Payment' ELSE CheckDetails.CheckNumber  END AS [Check Number],  " +
            "CASE WHEN CheckDetails.CheckID IS NULL THEN AD1.TransactionDate ELSE CheckDetails.CheckDate END AS [Check Date],"
        Else
            ls_sql = "SELECT IIF(CheckDetails.CheckID IS NULL, 0, 1) AS Type," +
            "IIF(CheckDetails.CheckID  IS NULL ,'Credit Card Payment',CheckDetails.CheckNumber) AS [Check Number],  " +
            "IIF(CheckDetails.CheckID IS NULL,AD1.TransactionDate ,CheckDetails.CheckDate ) AS [Check Date],"
        End If
        ' The cash account is shown as its ID and name joined by " . ", using + for string
        ' concatenation in both dialects.
        ls_sql = ls_sql & "AD1.PayeeID AS [Payee], AD1.DebitAmount AS Amount, " &
        "VendorBill.VendorID, VendorBill.BillNumber, VendorBill.BillDueDate, CheckDetails.CheckID," &
        "AD1.VendorBillID, AD1.APTransactionID,AD2.CreditAccountID," &
        "AccountList.AccountID + ' . ' + AccountList.AccountName  AS [Cash Account] " &
        "FROM (((APTransactionDetails AD1 INNER JOIN " &
        "APTransactionDetails AD2 ON AD1.APTransactionID=AD2.APTransactionID) " &
        "INNER JOIN AccountList ON AccountList.AccountID=AD2.CreditAccountID ) LEFT JOIN CheckDetails " &
        "ON AD1.APTransactionID = CheckDetails.APTransactionID) INNER JOIN VendorBill ON AD1.VendorBillID = VendorBill.VendorBillID " &
        "WHERE AD1.VendorBillID IS NOT NULL AND AD1.TransactionType <> " & TransactionType.BillCredit &
        " AND AD2.TransactionType <> " & TransactionType.BillCredit
        ' Requiring a debit account on AD1 and a credit account on AD2 pairs the debit side with
        ' the credit side, and bill credits are excluded on both sides.
        ls_sql = ls_sql & " AND Ad1.DebitAccountID Is Not NULL And Ad2.CreditAccountID Is Not NULL"
        If cmbVendorIDFrom.Text <> "" Then
            ls_sql = ls_sql & " AND VendorBill.VendorID BETWEEN '" &
            Replace(cmbVendorIDFrom.Text, "'", "''") & "' AND '" & Replace(cmbVendorIDTo.Text, "'", "''") & "' "
        End If

        If optShowDue.Checked = True Then
            If gs_DataProvider = "SQL" Then
                ls_sql = ls_sql & " AND VendorBill.BillDueDate <= '" & MakeUSDATE(CDate(dtpShowDue.Value), False) & "' "
            Else
                ls_sql = ls_sql & " AND VendorBill.BillDueDate <= #" & MakeUSDATE(CDate(dtpShowDue.Value), False) & "# "
            End If
        Else
            If optBillNo.Checked = True Then
                If cmbBillNo.Text.Trim() <> "" Then
                    ls_sql = ls_sql & " AND VendorBill.BillNumber = '" & Replace(cmbBillNo.Text, "'", "''") & "' "
                End If
            End If
        End If
        ls_sql = ls_sql & ";"
        ldt_PreviousPayments = mdlGProc.gf_GetDataTable(ls_sql, cnGlobal)
        gridPreviousPayments.DataSource = ldt_PreviousPayments

    End Sub
#End Region
    ''' <summary>
    ''' f_dtLastRefreshedAccounts is compared with the global account timestamp, so the bank combo
    ''' is rebuilt only after the account list changes. The payment method handler is then rerun
    ''' against the new list.
    ''' </summary>
    Private Sub frmAPPayVendorBill_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Activated

        If f_dtLastRefreshedAccounts < g_dtAccounts Then 'account list has been changed

            gp_fillBankAccountCombo(cmbBankAccount, True, 1)
            cmbPaymentMethod_AfterCloseUp(Nothing, Nothing)
            f_dtLastRefreshedAccounts = Now
        End If

        ' With auto-refresh on, both grids are reloaded, and pending discount rows are cleared
        ' because they belong to the grid rows just replaced.
        If CType(Me.TB.Tools("kAuto"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = True Then
            fp_FillGridPayBills()
            ldt_Discount.Clear()
            fp_GetBankBalance()
            fp_FillGridPreviousPayments()
        End If

        cmbPaymentMethod.Focus()
    End Sub

    ''' <summary>
    ''' Settings are saved before the DELETE, so layout is stored even if the cleanup query fails.
    ''' </summary>
    Private Sub frmAPPayVendorBill_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        fp_SaveRegSettings()

        'If user previously starts preparing a bill payment but didn't print or pay the check 
        'then all the previously applied credits become invalid.
        'here we attempt to delete all rows with a null PayBillTransactionID.
        mdlGDatabase.gf_ExecuteQuery("DELETE FROM APCreditUsed WHERE PayBillTransactionID is NULL;", cnGlobal)

    End Sub

    ''' <summary>
    ''' Position keys depend on MainTabbedCtr: when it is enabled, the *Tabbed keys are written, so
    ''' floating and tabbed sizes are kept apart. A minimized window saves no position.
    ''' </summary>
    Private Sub fp_SaveRegSettings()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        System.Windows.Forms.Application.DoEvents()


        If Not frmMain.DefInstance.MainTabbedCtr.Enabled Then
            If Me.WindowState = FormWindowState.Normal Then
                gf_SaveRegSetting("BQ2011", Name, "Top", (Me.Top))
                gf_SaveRegSetting("BQ2011", Name, "Height", (Me.Height))
                gf_SaveRegSetting("BQ2011", Name, "Width", (Me.Width))
                gf_SaveRegSetting("BQ2011", Name, "Left", (Me.Left))
                gf_SaveRegSetting("BQ2011", Name, "State", "0")
            ElseIf Me.WindowState = FormWindowState.Maximized Then
                gf_SaveRegSetting("BQ2011", Name, "State", "2")
            End If
        Else
            If Me.WindowState = FormWindowState.Normal Then
                gf_SaveRegSetting("BQ2011", Name, "TopTabbed", (Me.Top))
                gf_SaveRegSetting("BQ2011", Name, "HeightTabbed", (Me.Height))
                gf_SaveRegSetting("BQ2011", Name, "WidthTabbed", (Me.Width))
                gf_SaveRegSetting("BQ2011", Name, "LeftTabbed", (Me.Left))
                gf_SaveRegSetting("BQ2011", Name, "State", "0")
            ElseIf Me.WindowState = FormWindowState.Maximized Then
                gf_SaveRegSetting("BQ2011", Name, "State", "2")
            End If

        End If


        ' Toolbar toggles, filter options, and column widths, positions, row heights and sort for
        ' both grids are stored under the form's name.
        gf_SaveRegSetting("BQ2011", Name, "kAutoFit",
        CType(TB.Tools("kAutoFit"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked)

        gf_SaveRegSetting("BQ2011", Name, optShowAll.Name, optShowAll.Checked)
        gf_SaveRegSetting("BQ2011", Name, optShowDue.Name, optShowDue.Checked)
        gf_SaveRegSetting("BQ2011", Name, optBillNo.Name, optBillNo.Checked)
        gf_SaveRegSetting("BQ2011", Name, dtpShowDue.Name, dtpShowDue.Value)
        gf_SaveRegSetting("BQ2011", Name, cmbVendorIDFrom.Name, cmbVendorIDFrom.Text)
        gf_SaveRegSetting("BQ2011", Name, cmbVendorIDTo.Name, cmbVendorIDTo.Text)
        gp_RegistrySetColWidths(Me, gridPayBills, gridPayBills.DisplayLayout.Bands(0).Columns.Count)
        gp_RegistrySetRowHeight(Me, gridPayBills)
        gp_RegistrySetColPos(Me, gridPayBills, gridPayBills.DisplayLayout.Bands(0).Columns.Count)
        SaveGridSort(gridPayBills, Me.Name, "RECORDSORTPayBills", "RECORDSOURCEPayBills", "")
        gp_RegistrySetColWidths(Me, gridPreviousPayments, gridPreviousPayments.DisplayLayout.Bands(0).Columns.Count)
        gp_RegistrySetRowHeight(Me, gridPreviousPayments)
        gp_RegistrySetColPos(Me, gridPreviousPayments, gridPreviousPayments.DisplayLayout.Bands(0).Columns.Count)
        SaveGridSort(gridPreviousPayments, Me.Name, "RECORDSORTPreviousPayments", "RECORDSOURCEPreviousPayments", "")
        gf_SaveRegSetting("BQ2011", Name, "AUTOREFRESH",
        CType(TB.Tools("kAuto"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked)

        ' The wait cursor is reset before the last few saves and usage tracking.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        gp_ShowConfirmMessage("", False, True)

        ' The bank account and payment method are written only when not blank, so an empty combo
        ' does not overwrite the last saved choice.
        Dim ls_BankAccount As String = CStr(cmbBankAccount.Value & "")
        If ls_BankAccount <> "" Then
            gf_SaveRegSetting("BQ2011", Me.Name, "CMBBANKACCOUNT", ls_BankAccount)
        End If
        Dim ls_paymentmethod As String = CStr(cmbPaymentMethod.Value & "")
        If ls_paymentmethod <> "" Then
            gf_SaveRegSetting("BQ2011", Me.Name, "CMBPAYMENTMETHOD", ls_paymentmethod)
        End If

        ' Ends the usage tracking that Load starts.
        If Not objBQInstrumentGlobal Is Nothing Then
            objBQInstrumentGlobal.EndUsageTrack(Me.Name)
        End If


    End Sub

    ''' <summary>
    ''' Defaults apply when a key is missing: AutoFit on, Show All checked, the due date set to
    ''' today and the vendor range blank. Best Fit is always set to the opposite of AutoFit. The
    ''' bill-number box is not restored here.
    ''' </summary>
    Private Sub fp_GetRegSettings()
        gp_SetFormPosition(Me, 0, 0, False, False)
        CType(TB.Tools("kAutoFit"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = CBool(gf_GetRegSetting("BQ2011", Me.Name, "kAutoFit", "1"))
        CType(TB.Tools("kBestFit"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = Not CType(TB.Tools("kAutoFit"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked

        optShowAll.Checked = CBool(gf_GetRegSetting("BQ2011", Me.Name, "optShowAll", "True"))
        optShowDue.Checked = CBool(gf_GetRegSetting("BQ2011", Me.Name, "optShowDue", "False"))
        optBillNo.Checked = CBool(gf_GetRegSetting("BQ2011", Me.Name, "optBillNo", "False"))
        dtpShowDue.Value = gf_GetRegSetting("BQ2011", Me.Name, "dtpShowDue", Now.Date)
        cmbVendorIDFrom.Text = gf_GetRegSetting("BQ2011", Me.Name, "cmbVendorIDFrom", "")
        cmbVendorIDTo.Text = gf_GetRegSetting("BQ2011", Me.Name, "cmbVendorIDTo", "")

        ' A stored "1" docks the first toolbar at the bottom. Any other value leaves it where it
        ' is.
        If gf_GetRegSetting("BQ2011", Me.Name, "DockedPosition", "0") = "1" Then
            TB.Toolbars(0).DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        End If
        gp_GetPreferences(Me.Name, gridPayBills, gridPayBills.DisplayLayout.Bands(0).Columns.Count, False, False)
        gp_GetPreferences(Me.Name, gridPreviousPayments, gridPreviousPayments.DisplayLayout.Bands(0).Columns.Count, False, False)

    End Sub

    ''' <summary>
    ''' Filter controls must be restored from the registry before the bill grid fills, because
    ''' fp_FillGridPayBills reads them to build its query.
    ''' </summary>
    Private Sub frmPayVendorBill_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Try

            ' Holds pending discounts keyed by VendorBillID with an amount and an account.
            ' Activated clears it whenever it reloads the grid.
            ldt_Discount = New DataTable

            ldt_Discount.Columns.Add("VendorBillID", System.Type.GetType("System.String"))
            ldt_Discount.Columns.Add("DiscountAmount", System.Type.GetType("System.Double"))
            ldt_Discount.Columns.Add("AccountID", System.Type.GetType("System.String"))

            fp_fillCombos()
            fp_GetRegSettings()

            Dim lb_Auto As Boolean
            Dim lt_toolUndo As Infragistics.Win.UltraWinToolbars.StateButtonTool
            Dim ls_Value As String
            lt_toolUndo = CType(Me.TB.Tools("kAuto"), Infragistics.Win.UltraWinToolbars.StateButtonTool)
            lb_Auto = lt_toolUndo.Checked

            ' With auto-refresh off, the grid gets its columns but no rows until the user
            ' refreshes.
            If lb_Auto = True Then
                fp_FillGridPayBills()
            Else
                fp_FillGridPayBills(True)
            End If
            gp_fillBankAccountCombo(cmbBankAccount, True, 1)
            fp_FillPaymentTypesCombo()
            fp_GetBankBalance()
            cmbPaymentDate.DateTime = Today
            'DEFAULT PAYMENT ACCOUNT
            'the default payment account may be different from the default bank account for check writing.
            If cmbBankAccount.DataSource.select("AccountTypeID=" & 2).Length > 0 Then
                cmbPaymentMethod.Text = "Check"
            Else
                cmbPaymentMethod.Text = "Credit Card"
            End If
            ' A default account in the AP settings overrides the registry, and the registry method
            ' and account are then ignored. The method switches to Credit Card only when that
            ' account's type name is exactly "Credit Card".
            Dim ls_DefaultBankAccount As String = gf_GetSettings("AP", "DEFAULT_ACC_PAY_BILLS", "String", "")
            If ls_DefaultBankAccount <> "" Then
                Dim ls_sql As String = "SELECT AccountTypeName FROM AccountList INNER JOIN AccountTypeList ON AccountTypeList.AccountTypeID=AccountList.AccountTypeID WHERE AccountID='" & Replace(ls_DefaultBankAccount, "'", "''") & "'"
                If gf_ExecuteQueryScalar(ls_sql, Nothing, False) = "Credit Card" Then
                    cmbPaymentMethod.Text = "Credit Card"
                End If
                cmbBankAccount.Value = ls_DefaultBankAccount
            Else
                ls_Value = gf_GetRegSetting("BQ2011", Me.Name, "CMBPAYMENTMETHOD", "")
                If ls_Value <> "" Then
                    cmbPaymentMethod.Value = ls_Value
                End If
                ls_Value = gf_GetRegSetting("BQ2011", Me.Name, "CMBBANKACCOUNT", "")
                If ls_Value <> "" Then
                    cmbBankAccount.Value = ls_Value
                End If
            End If
            ' Runs the payment method handler once the method and account values are final, as
            ' Activated also does after rebuilding the bank combo.
            cmbPaymentMethod_AfterCloseUp(Nothing, Nothing)

            If Not objBQInstrumentGlobal Is Nothing Then
                objBQInstrumentGlobal.StartUsageTrack(Me.Name)
            End If

        Catch ex As Exception
            ' Any error while loading is shown in a message box. fb_IsLoading is still cleared
            ' afterward, so the form's handlers run even after a partial load.
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        fb_IsLoading = False
    End Sub

End Class
