' Fills and wires the filter combos of a vendor-bill payment form: a fixed three-row
' payment-method list, a bill-number list and an active vendor list read from the database, plus
' layouts for those combos and for the payment grid. Selection and validation handlers on the
' bill, vendor and due-date controls call fp_AutoRefresh, while the payment-method handler
' re-filters the bank account combo by account type and may reselect an account. The constructor
' runs InitializeComponent and then fp_InitializeForm, which applies the security flags before
' anything else. fb_IsLoading holds back the show-all refresh, and fi_previous_paymethod_value is
' captured before each payment-method dropdown opens so the close-up handler can compare old and
' new values.
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid

Partial Public Class frmAPPayVendorBill
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' While True, optShowAll_CheckedChanged exits without refreshing; it is True at declaration
    ''' and set True again in New.
    ''' </summary>
    Dim fb_IsLoading As Boolean = True
    ''' <summary>
    ''' Payment-method value recorded in BeforeDropDown; it starts at 1, so the first close-up on
    ''' Check is not skipped by the early-exit test.
    ''' </summary>
    Dim fi_previous_paymethod_value As Integer = 1

    ''' <summary>
    ''' Builds an in-memory table of three payment methods whose values are the strings "0", "1" and
    ''' "2"; the later numeric comparisons on cmbPaymentMethod.Value depend on VB converting these
    ''' strings to numbers.
    ''' </summary>
    Private Sub fp_FillPaymentTypesCombo()
        Dim drData As DataRow

        Dim dtData As New DataTable

        dtData.Columns.Add("PaymentTypeName")
        dtData.Columns.Add("PaymentTypeValue")

        drData = dtData.NewRow
        drData.Item("PaymentTypeName") = "Check"
        drData.Item("PaymentTypeValue") = "0"
        dtData.Rows.Add(drData)

        drData = dtData.NewRow
        drData.Item("PaymentTypeName") = "Credit Card"
        drData.Item("PaymentTypeValue") = "1"
        dtData.Rows.Add(drData)

        drData = dtData.NewRow
        drData.Item("PaymentTypeName") = "EFT"
        drData.Item("PaymentTypeValue") = "2"
        dtData.Rows.Add(drData)

        Me.cmbPaymentMethod.DisplayMember = "PaymentTypeName"
        Me.cmbPaymentMethod.ValueMember = "PaymentTypeValue"
        Me.cmbPaymentMethod.DataSource = dtData
        ' Selecting row 0 makes Check the default method.
        Me.cmbPaymentMethod.SelectedRow = Me.cmbPaymentMethod.Rows(0)


    End Sub
    ''' <summary>
    ''' Loads every vendor bill for cmbBillNo and the Employee rows with IsSub = -1 and Status
    ''' 'Active' for both vendor range combos.
    ''' </summary>
    Private Sub fp_fillCombos()
        Try
            Dim drData As DataRow
            'Fill Bill numbers 
            Dim lsql As String = ""
            Dim dtData As DataTable
            lsql = "SELECT VendorBill.BillNumber ,VendorBill.BillDate,VendorBill.VendorID "
            lsql = lsql + " FROM VendorBill Order by BillNumber;"
            dtData = gf_GetDataTable(lsql, cnGlobal)
            Me.cmbBillNo.DataSource = dtData

            'Fill vendor combos
            lsql = "SELECT Employee.EmployeeID, Employee.EmpLName,  Employee.EmpFName, Employee.EmpTitle" &
                    " FROM Employee WHERE Employee.IsSub=-1 AND Status='Active';"
            dtData = gf_GetDataTable(lsql, cnGlobal)

            ' A placeholder row with EmployeeID "All Vendors" is inserted at index 0; the vendor
            ' handlers and gp_SetFirstRowStyle treat row index 0 as this entry.
            drData = dtData.NewRow
            drData.Item("EmployeeID") = "All Vendors"
            dtData.Rows.InsertAt(drData, 0)
            ' Both combos are bound to the same DataTable, so their row indexes line up and index
            ' 0 is the placeholder in each.
            Me.cmbVendorIDFrom.DataSource = dtData
            Me.cmbVendorIDTo.DataSource = dtData

        Catch ex As Exception
            ' On a query failure the error is reported and the combos keep whatever was already
            ' bound.
            gp_ExceptionHandler(ex, False, False)
        End Try

    End Sub
    ''' <summary>
    ''' Shared by both vendor combos. If From has a row and either combo sits on the "All Vendors"
    ''' row, the range widens to all real vendors: with rows [All Vendors, V1, V2, V3], From becomes
    ''' V1 (the sibling after row 0) and To becomes V3 (the last row). The bill number is cleared
    ''' afterwards even when From is empty, so a bill filter is never combined with a vendor range.
    ''' </summary>
    Private Sub cmbVendorIDFrom_AfterCloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbVendorIDFrom.AfterCloseUp, cmbVendorIDTo.AfterCloseUp
        If Not cmbVendorIDFrom.SelectedRow Is Nothing Then
            If (cmbVendorIDFrom.SelectedRow.Index = 0) OrElse (Not cmbVendorIDTo.SelectedRow Is Nothing AndAlso cmbVendorIDTo.SelectedRow.Index = 0) Then
                cmbVendorIDFrom.SelectedRow = cmbVendorIDFrom.GetRow(ChildRow.First).GetSibling(SiblingRow.Next)
                cmbVendorIDTo.SelectedRow = cmbVendorIDTo.GetRow(ChildRow.Last)
            End If
            fp_AutoRefresh()
        End If
        cmbBillNo.Text = ""
    End Sub
    ''' <summary>
    ''' When the To combo gets focus while empty, it takes From's text, so the default range covers
    ''' a single vendor.
    ''' </summary>
    Private Sub cmbVendorIDTo_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbVendorIDTo.GotFocus, cmbVendorIDTo.Enter
        If cmbVendorIDFrom.Text.Trim <> "" And cmbVendorIDTo.Text.Trim = "" Then
            cmbVendorIDTo.Text = cmbVendorIDFrom.Text
        End If
    End Sub

    ''' <summary>
    ''' Orders, sizes and captions the four columns returned by the vendor query; renaming a column
    ''' in that query makes these lookups throw. The ID caption comes from gs_Vendor_CusLabels(0),
    ''' the rows allow extended selection and multi-column sort, and row 0 gets the "All Vendors"
    ''' styling.
    ''' </summary>
    Private Sub cmbVendorID_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbVendorIDFrom.InitializeLayout, cmbVendorIDTo.InitializeLayout
        Dim lLayOut As UltraGridLayout
        lLayOut = e.Layout
        Dim lBand As UltraGridBand
        lBand = lLayOut.Bands(0)

        lBand.Columns("EmployeeID").Width = 90
        lBand.Columns("EmployeeID").Header.VisiblePosition = 0
        lBand.Columns("EmployeeID").Header.Caption = gs_Vendor_CusLabels(0) & " ID"
        lBand.Columns("EmployeeID").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Left
        lBand.Columns("EmployeeID").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Left

        lBand.Columns("EmpLName").Header.VisiblePosition = 1
        lBand.Columns("EmpLName").Header.Caption = "Last Name"
        lBand.Columns("EmpLName").Width = 100
        lBand.Columns("EmpLName").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Left
        lBand.Columns("EmpLName").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Left

        lBand.Columns("EmpFName").Header.VisiblePosition = 2
        lBand.Columns("EmpFName").Header.Caption = "First Name"
        lBand.Columns("EmpFName").Width = 100
        lBand.Columns("EmpFName").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Left
        lBand.Columns("EmpFName").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Left

        lBand.Columns("EmpTitle").Header.Caption = "Title"
        lBand.Columns("EmpTitle").Width = 130
        lBand.Columns("EmpTitle").Header.VisiblePosition = 3
        lBand.Columns("EmpTitle").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Left
        lBand.Columns("EmpTitle").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Left

        lBand.Override.SelectTypeRow = Infragistics.Win.UltraWinGrid.SelectType.Extended
        lBand.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti

        lBand = Nothing
        lLayOut = Nothing

        gp_SetColorScheme(sender, False, False, True, True, 10, 0)

        gp_SetFirstRowStyle(sender, 0, "All Vendors")

    End Sub

    Private Sub cmbVendorID_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbVendorIDFrom.TextChanged, cmbVendorIDTo.TextChanged

    End Sub

    ''' <summary>
    ''' Text that matches no list row is blanked instead of being kept as a filter; only a real
    ''' selection triggers a refresh.
    ''' </summary>
    Private Sub cmbBillNo_AfterCloseUp(ByVal sender As Object, ByVal e As EventArgs) Handles cmbBillNo.AfterCloseUp
        If sender.SelectedRow Is Nothing Then
            sender.Text = ""
        Else
            fp_AutoRefresh()
        End If
    End Sub

    ''' <summary>
    ''' DisplayMember and ValueMember are both BillNumber, so the combo's Text and Value are the
    ''' same bill number.
    ''' </summary>
    Private Sub cmbBillNo_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbBillNo.InitializeLayout
        e.Layout.Bands(0).Columns("BillDate").Header.Caption = "Date"
        e.Layout.Bands(0).Columns("VendorID").Header.Caption = "Vendor ID"
        e.Layout.Bands(0).Columns("BillNumber").Header.Caption = "Bill Number"
        gp_SetColorScheme(sender, False, False, True, True, 10, 0)
        cmbBillNo.DisplayMember = "BillNumber"
        cmbBillNo.ValueMember = "BillNumber"

    End Sub

    ''' <summary>
    ''' Shared validation for the bill and both vendor combos, using the same rule as the bill
    ''' close-up. Exceptions are swallowed and e.Cancel is never set, so focus can always leave the
    ''' combo. sender is late-bound and relies on each control exposing SelectedRow and Text.
    ''' </summary>
    Private Sub cmbVendorID_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmbBillNo.Validating, cmbVendorIDFrom.Validating, cmbVendorIDTo.Validating
        Try
            If sender.SelectedRow Is Nothing Then
                sender.Text = ""
            Else
                fp_AutoRefresh()
            End If
        Catch ex As Exception
            'do not display error
        End Try
    End Sub
    ''' <summary>
    ''' Re-filters the bank account combo to the account type that fits the chosen payment method,
    ''' then decides whether to select, clear or keep the bank account.
    ''' </summary>
    Private Sub cmbPaymentMethod_AfterCloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbPaymentMethod.AfterCloseUp
        Try
            If cmbPaymentMethod.ActiveRow Is Nothing Then Exit Sub
            ' Skips the work when the new method is Check and the previous one was Check or EFT;
            ' those two methods apply the same account type filter (2).
            If cmbPaymentMethod.Value = 0 AndAlso (fi_previous_paymethod_value = 0 Or fi_previous_paymethod_value = 2) Then
                Exit Sub
            End If

            'Disable accounts that do not match this payment method
            If cmbPaymentMethod.ActiveRow.Cells("PaymentTypeName").Value = "Check" Then
                'Clear filter and add new filter
                cmbBankAccount.Rows.ColumnFilters("AccountTypeID").ClearFilterConditions()
                ' Check and EFT keep only AccountTypeID 2, and Credit Card (the Else branch) keeps
                ' only 4; the check-number options are shown only for Check.
                cmbBankAccount.Rows.ColumnFilters("AccountTypeID").FilterConditions.Add(Infragistics.Win.UltraWinGrid.FilterComparisionOperator.Equals, 2)
                optAssignCheckNumber.Visible = True
                optToBePrinted.Visible = True

            ElseIf cmbPaymentMethod.ActiveRow.Cells("PaymentTypeName").Value = "EFT" Then
                'Clear filter and add new filter
                cmbBankAccount.Rows.ColumnFilters("AccountTypeID").ClearFilterConditions()
                cmbBankAccount.Rows.ColumnFilters("AccountTypeID").FilterConditions.Add(Infragistics.Win.UltraWinGrid.FilterComparisionOperator.Equals, 2)
                optAssignCheckNumber.Visible = False
                optToBePrinted.Visible = False

            Else
                'Clear filter and add new filter
                cmbBankAccount.Rows.ColumnFilters("AccountTypeID").ClearFilterConditions()
                cmbBankAccount.Rows.ColumnFilters("AccountTypeID").FilterConditions.Add(Infragistics.Win.UltraWinGrid.FilterComparisionOperator.Equals, 4)
                optAssignCheckNumber.Visible = False
                optToBePrinted.Visible = False

            End If
            ' With Or as the operator, the Nothing condition added next also keeps rows whose
            ' AccountTypeID is empty, alongside the rows of the chosen type.
            Me.cmbBankAccount.Rows.ColumnFilters("AccountTypeID").LogicalOperator = FilterLogicalOperator.Or

            cmbBankAccount.Rows.ColumnFilters("AccountTypeID").FilterConditions.Add(Infragistics.Win.UltraWinGrid.FilterComparisionOperator.Equals, Nothing)

            ' The code never picks visible index 0; it takes the row at visible index 1, so it
            ' needs more than one visible row. With no current account and such a row available,
            ' that row is selected and the balance reloaded.
            If cmbBankAccount.Rows.VisibleRowCount > 1 AndAlso cmbBankAccount.Value Is Nothing Then
                cmbBankAccount.SelectedRow = cmbBankAccount.Rows(cmbBankAccount.Rows.GetRowAtVisibleIndex(1).Index)
                fp_GetBankBalance()
            ElseIf cmbBankAccount.Value Is Nothing OrElse cmbBankAccount.Rows.VisibleRowCount <= 1 Then
                cmbBankAccount.SelectedRow = Nothing
                cmbBankAccount.Text = " "
            Else
                'Select the first account again when the selected account does not suit the payment method
                Dim accounttypename As String = ""
                ' A current account is kept unless it is a DEBIT account under Credit Card (1) or
                ' a CREDIT account under Check or EFT (0 or 2); in those two cases the row at
                ' visible index 1 is selected instead. For example, a CREDIT account selected and
                ' then a switch to Check causes reselection.
                If Not (gf_IsCreditOrDebitAccount(accounttypename, False, cmbBankAccount.Value) = "DEBIT" AndAlso cmbPaymentMethod.Value = 1) Then
                    Dim accounttypename2 As String = ""
                    If Not (gf_IsCreditOrDebitAccount(accounttypename2, False, cmbBankAccount.Value) = "CREDIT" AndAlso (cmbPaymentMethod.Value = 0 OrElse cmbPaymentMethod.Value = 2)) Then
                        Exit Sub
                    End If
                End If
                cmbBankAccount.SelectedRow = cmbBankAccount.Rows(cmbBankAccount.Rows.GetRowAtVisibleIndex(1).Index)
                fp_GetBankBalance()
            End If

        Catch ex As Exception
            gp_ExceptionHandler(ex, False, False)
            Exit Sub
        End Try
    End Sub
    ''' <summary>
    ''' Stores the method value before the list opens so the close-up handler can see what changed.
    ''' </summary>
    Private Sub cmbPaymentMethod_BeforeDropDown(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmbPaymentMethod.BeforeDropDown
        fi_previous_paymethod_value = cmbPaymentMethod.Value
    End Sub


    ''' <summary>
    ''' Hides the band and column headers and the value column (index 1), relying on the
    ''' name-then-value column order built in fp_FillPaymentTypesCombo.
    ''' </summary>
    Private Sub cmbPaymentMethod_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbPaymentMethod.InitializeLayout
        Me.cmbPaymentMethod.DisplayLayout.Bands(0).HeaderVisible = False
        Me.cmbPaymentMethod.DisplayLayout.Bands(0).ColHeadersVisible = False
        e.Layout.Bands(0).Columns(0).Width = 185
        e.Layout.Bands(0).Columns(1).Hidden = True
        gp_SetColorScheme(sender, False, False, True, True, 10, 0)
    End Sub
    Private Sub dtpShowDue_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpShowDue.Validated
        fp_AutoRefresh()
    End Sub

    ''' <summary>
    ''' Refreshes only when the option becomes checked outside loading; unchecking it does nothing
    ''' here.
    ''' </summary>
    Private Sub optShowAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optShowAll.CheckedChanged
        If fb_IsLoading Then Exit Sub
        If Me.optShowAll.Checked = True Then
            fp_AutoRefresh()
        End If
    End Sub
    ''' <summary>
    ''' InitializeComponent must run first because the security setup touches toolbar tools created
    ''' there.
    ''' </summary>
    Public Sub New()
        Me.InitializeComponent()
        fb_IsLoading = True
        fp_InitializeForm()

    End Sub


    ''' <summary>
    ''' Applies security first; without read access the form is closed and the rest of the setup is
    ''' skipped. It then hides toolbar tools, stamps the accounts refresh time and restores the
    ''' auto-refresh toggle.
    ''' </summary>
    Private Sub fp_InitializeForm()
        fp_SetSecurity()
        If fbAllowRead = False Then
            Me.Close()
            Exit Sub
        End If
        gp_HideToolBarTools(Me.TB)
        f_dtLastRefreshedAccounts = Now

        ' The kAuto state is read from this form's registry setting AUTOREFRESH, with "0" as the
        ' default, which CBool turns into False.
        CType(Me.TB.Tools("kAuto"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = CBool(GetRegistrySettings.gf_GetRegSetting("BQ2011", Me.Name, "AUTOREFRESH", "0"))

    End Sub


    ''' <summary>
    ''' Sets fbAllowRead, fbAllowPayBills and fbAllowDiscount. With security off or the SUPERVISOR
    ''' user, all three are True and the toolbar is left unchanged. Otherwise read access needs both
    ''' gi_MainSec(58) and gi_AP_PayVendorBills(0) to be nonzero; elements 1 and 2 of
    ''' gi_AP_PayVendorBills then enable kSave and kDiscount.
    ''' </summary>
    Private Sub fp_SetSecurity()
        Try
            'Set security for existing screen
            If gb_SecurityOn = False Or gs_UserID.Trim.ToUpper = "SUPERVISOR" Then
                'No security check
                fbAllowRead = True
                fbAllowPayBills = True
                fbAllowDiscount = True
                Exit Sub
            Else
                'Check for access rights
                If gi_MainSec(58) = 0 Or gi_AP_PayVendorBills(0) = 0 Then
                    ' The form is not closed here; fp_InitializeForm closes it after seeing
                    ' fbAllowRead False.
                    MessageBox.Show(My.Resources.MsgPermissions, My.Resources.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    ' If no read access just show message and exit proc set the flag so the form unload itself 
                    ' This procedure is called before the from is shows
                    fbAllowRead = False
                    Exit Sub
                Else
                    fbAllowRead = True
                    fbAllowPayBills = True
                    fbAllowDiscount = True
                End If

                'Disable and hide the controls for which the user doesn't have rights

                If gi_AP_PayVendorBills(1) = 0 Then
                    fbAllowPayBills = False
                    Me.TB.Tools("kSave").SharedProps.Enabled = False
                Else
                    fbAllowPayBills = True
                    Me.TB.Tools("kSave").SharedProps.Enabled = True
                End If


                If gi_AP_PayVendorBills(2) = 0 Then
                    fbAllowDiscount = False
                    Me.TB.Tools("kDiscount").SharedProps.Enabled = False
                Else
                    fbAllowDiscount = True
                    Me.TB.Tools("kDiscount").SharedProps.Enabled = True
                End If
            End If

        Catch ex As Exception
            gp_ExceptionHandler(ex, False, False)
        End Try
    End Sub

    ''' <summary>
    ''' Cancelling the event suppresses the grid's own error display.
    ''' </summary>
    Private Sub gridPayBills_Error(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.ErrorEventArgs) Handles gridPayBills.Error

        e.Cancel = True
    End Sub

    ''' <summary>
    ''' Lays out the bills grid: every column read-only except Pay and Pay Amount, currency
    ''' formatting with right alignment, fixed positions for Pay, Discount and Credits, and totals
    ''' for the money columns.
    ''' </summary>
    Private Sub gridPayBills_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles gridPayBills.InitializeLayout
        Dim lslist As String, lIdx As Integer
        Try
            ' OnUpdate keeps cell edits out of the data source until the grid is explicitly
            ' updated.
            gridPayBills.UpdateMode = Infragistics.Win.UltraWinGrid.UpdateMode.OnUpdate
            'Set the header information
            With e.Layout.Bands(0)
                .Columns("Pay").Style = ColumnStyle.CheckBox
                '****************************************
                ' Setting column Visibility
                '*****************************************

                .Columns("Pay").Width = 40
                .Columns("Pay").Header.VisiblePosition = 0


                .Columns("VendorBillID").Hidden = True


                ' All columns are locked first and the editable ones unlocked afterwards;
                ' reversing this order would lock Pay and Pay Amount again.
                For lIdx = 0 To .Columns.Count - 1 Step 1
                    .Columns(lIdx).CellActivation = Activation.NoEdit
                Next

                If fbAllowPayBills Then
                    .Columns("Pay").CellActivation = Activation.AllowEdit
                Else
                    .Columns("Pay").CellActivation = Activation.NoEdit
                End If

                .Columns("Pay Amount").CellActivation = Activation.AllowEdit
                'Set the dat column ,Ref and Amountformat
                .Columns("Pay Amount").Format = "c"
                .Columns("Pay Amount").FormatInfo = BQNumberFormatInfo
                .Columns("Amount Due").Format = "c"
                .Columns("Amount Due").FormatInfo = BQNumberFormatInfo
                .Columns("Amount Due").CellAppearance.TextHAlign = HAlign.Right
                .Columns("Amount Due").Header.Appearance.TextHAlign = HAlign.Right
                .Columns("Pay Amount").CellAppearance.TextHAlign = HAlign.Right
                .Columns("Pay Amount").Header.Appearance.TextHAlign = HAlign.Right
                ' The ceiling is built with the locale's decimal separator so CDbl parses it
                ' correctly; with "." it becomes 99999999.99.
                .Columns("Pay Amount").MaxValue = CDbl("99999999" & DecimalSeperator & "99")
                .Columns("Discount").Format = "c"
                .Columns("Discount").FormatInfo = BQNumberFormatInfo
                .Columns("Discount").DefaultCellValue = 0.0
                .Columns("Discount").Header.VisiblePosition = 6
                .Columns("Discount").CellAppearance.TextHAlign = HAlign.Right
                .Columns("Discount").Header.Appearance.TextHAlign = HAlign.Right

                .Columns("Credits").CellAppearance.TextHAlign = HAlign.Right
                .Columns("Credits").Header.Appearance.TextHAlign = HAlign.Right
                .Columns("Credits").Format = "c"
                .Columns("Credits").FormatInfo = BQNumberFormatInfo
                .Columns("Credits").DefaultCellValue = 0.0
                .Columns("Credits").Header.VisiblePosition = 7
                .Columns("Credits").Header.Caption = "Credits Used"


            End With
            lslist = "Pay Amount, Discount, Credits,Amount Due"
            ' Adds summary totals for Pay Amount, Discount, Credits and Amount Due.
            gp_SetGridSummary(lslist, sender, False, "Pay Amount, Discount, Credits,Amount Due")
            sender.DisplayLayout.AutoFitStyle = AF_STYLE.ResizeAllColumns
            gp_SetColorScheme(sender, False, False, True, True, 10, 0)
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, False)
        End Try
    End Sub

    ''' <summary>
    ''' Row deletion in the previous-payments grid is always cancelled.
    ''' </summary>
    Private Sub gridPreviousPayments_BeforeRowsDeleted(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.BeforeRowsDeletedEventArgs) Handles gridPreviousPayments.BeforeRowsDeleted
        e.Cancel = True
    End Sub
End Class
