' Manages the pay-bills grid on the vendor bill payment form. Ticking Pay fills or clears a row's
' Pay Amount, and editing Pay Amount updates the bank balance label and sets the Pay tick to
' match. Toolbar clicks go to save, refresh, bulk tick changes, the discount and credit dialog,
' and screens for the selected bill or payment. The ldt_Discount table is shared with the discount
' dialog and trimmed when a row is unticked, and dt_Credits is read after that dialog closes. The
' balance label depends on the grid's first summary, so row amounts must change before the balance
' is worked out.
Partial Public Class frmAPPayVendorBill
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Starts from the account balance returned by gf_GetBankBalance and applies the grid's first
    ''' summary, the pay total. It subtracts that total when the payment method is "Check" and adds
    ''' it for any other method. For example, a balance of 5,000 and a total of 1,200 give 3,800 for
    ''' a check and 6,200 otherwise.
    ''' </summary>
    Private Sub fp_GetBankBalance()

        If cmbPaymentMethod.ActiveRow.Cells("PaymentTypeName").Value = "Check" Then
            fBankBalance = gf_GetBankBalance(cmbBankAccount.Value) - gridPayBills.Rows.SummaryValues(0).SummaryText
        Else
            fBankBalance = gf_GetBankBalance(cmbBankAccount.Value) + gridPayBills.Rows.SummaryValues(0).SummaryText
        End If

        ' fBankBalance keeps this figure after the pay total is applied; the Pay Amount handler
        ' works the figure out again from the bank's balance.
        lblBankBalance.Text = fBankBalance.ToString("c")
    End Sub
    ''' <summary>
    ''' Only two columns matter here. A Pay Amount edit redraws the balance label and sets the row's
    ''' Pay tick to match. A Pay edit switches the discount and credit tools.
    ''' </summary>
    Private Sub gridPayBills_AfterCellUpdate(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles gridPayBills.AfterCellUpdate

        If e.Cell.Column.Header.Caption = "Pay Amount" Then
            If cmbPaymentMethod.ActiveRow.Cells("PaymentTypeName").Value = "Check" Then
                ' The label is worked out again here without calling fp_GetBankBalance, so
                ' fBankBalance is left unchanged.
                lblBankBalance.Text = (gf_GetBankBalance(cmbBankAccount.Value) - gridPayBills.Rows.SummaryValues(0).SummaryText).ToString("c")
            Else
                lblBankBalance.Text = (gf_GetBankBalance(cmbBankAccount.Value) + gridPayBills.Rows.SummaryValues(0).SummaryText).ToString("c")
            End If


            ' Writing the cell inside its own AfterCellUpdate raises the event again; the second
            ' pass sees 0 and goes on normally.
            If IsDBNull(e.Cell.Value) = True Then e.Cell.Value = 0

            ' A row with a zero pay amount but non-zero credits stays ticked. For example, Pay
            ' Amount 0 with Credits 150 still sets Pay to -1.
            If e.Cell.Value > 0 Then
                ' -1 is VB's True. Writing Pay raises this event again for the Pay column, which
                ' reaches the tool branch below; CellChange is not raised by code writes, so
                ' fp_PayCellValueChanged does not run from here.
                e.Cell.Row.Cells("Pay").Value = -1
            ElseIf e.Cell.Row.Cells("Credits").Value <> 0 Then
                e.Cell.Row.Cells("Pay").Value = -1
            Else
                e.Cell.Row.Cells("Pay").Value = 0
            End If

        ElseIf e.Cell.Column.Header.Caption = "Pay" Then
            ' An unticked row cannot take a discount or credit. A ticked row gets both tools only
            ' when fbAllowDiscount allows.
            If e.Cell.Value = 0 Then
                TB.Tools("kDiscount").SharedProps.Enabled = False
                TB.Tools("kCredit").SharedProps.Enabled = False

            Else
                TB.Tools("kDiscount").SharedProps.Enabled = fbAllowDiscount
                TB.Tools("kCredit").SharedProps.Enabled = fbAllowDiscount
            End If
        End If

    End Sub
Private Sub gridPayBills_AfterRowActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridPayBills.AfterRowActivate
        ' Applies the same rule as the Pay branch to the newly active row. Cells(0) is the column
        ' the bulk tick loops in TB_ToolClick write before calling fp_PayCellValueChanged.
        If gridPayBills.ActiveRow.Cells(0).Value = 0 Then
            TB.Tools("kDiscount").SharedProps.Enabled = False
            TB.Tools("kCredit").SharedProps.Enabled = False

        Else
            TB.Tools("kDiscount").SharedProps.Enabled = fbAllowDiscount
            TB.Tools("kCredit").SharedProps.Enabled = fbAllowDiscount
        End If
    End Sub

    Private Sub gridPayBills_BeforeRowsDeleted(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.BeforeRowsDeletedEventArgs) Handles gridPayBills.BeforeRowsDeleted
        ' Cancels every delete, so rows never leave the grid this way.
        e.Cancel = True
    End Sub
    Private Sub gridPayBills_CellChange(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles gridPayBills.CellChange
        ' CellChange fires while the user is still editing, and fp_PayCellValueChanged reads the
        ' cell's Text, which already shows the new state.
        If e.Cell.Column.Header.Caption = "Pay" Then
            fp_PayCellValueChanged(gridPayBills.ActiveRow)
        End If
    End Sub
    ''' <summary>
    ''' When the row is ticked, Pay Amount becomes Amount Due. When it is unticked, Pay Amount
    ''' becomes 0, the bill's APCreditUsed rows that have no payment transaction are deleted, and
    ''' Credits is zeroed. In both cases the bill's discount row in ldt_Discount is removed and
    ''' Discount is zeroed, so each tick change starts with no discount. The Pay Amount write raises
    ''' AfterCellUpdate, which updates the balance label.
    ''' </summary>
    Private Sub fp_PayCellValueChanged(ByRef gdr As Infragistics.Win.UltraWinGrid.UltraGridRow)
        If gdr.Cells("Pay").Text = 1 Then
            gdr.Cells("Pay Amount").Value = gdr.Cells("Amount Due").Value
        Else
            gdr.Cells("Pay Amount").Value = 0
            Dim lsSQL As String = "DELETE FROM APCreditUsed WHERE PayBillTransactionID is NULL AND VendorBillID="
            ' The Jet provider takes the id in its {guid {...}} literal form; other providers get
            ' it as a quoted, braced string.
            If UCase(gs_DataProvider) = "JET" Then
                lsSQL = lsSQL & " {guid {" & gdr.Cells("VendorBillID").Value.ToString & "}}"
            Else
                lsSQL = lsSQL & "'{" & gdr.Cells("VendorBillID").Value.ToString & "}'"
            End If

            gf_ExecuteQuery(lsSQL, cnGlobal)
            gdr.Cells("Credits").Value = 0
        End If
        ' Only the first matching discount row is removed.
        If ldt_Discount.Select("VendorBillID='" + gdr.Cells("VendorBillID").Value.ToString + "'").Length > 0 Then
            Dim r As DataRow = ldt_Discount.Select("VendorBillID='" + gdr.Cells("VendorBillID").Value.ToString + "'")(0)
            ldt_Discount.Rows.Remove(r)
            gdr.Cells("Discount").Value = 0
        End If
    End Sub
    Private Sub gridPayBills_DoubleClickRow(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.DoubleClickRowEventArgs) Handles gridPayBills.DoubleClickRow

    End Sub
    ''' <summary>
    ''' Opens the vendor bills screen through the main menu handler, so it is created the same way
    ''' as from the menu. It then makes sure the grid has an active row, looks up the bill number
    ''' from that row's second cell and loads that bill.
    ''' </summary>
    Private Sub lp_OpenVBScreen()

        Cursor.Current = Cursors.WaitCursor

        ' Stops when the user's rights do not allow the vendor bills form.
        If Not gf_SecurityAllowOpenForm("frmVendorBills") = True Then Return
        With frmMain.DefInstance

            Dim tool As Infragistics.Win.UltraWinToolbars.ToolBase
            tool = .MainMenu.Tools.Item("kVendorBills")
            If Not tool Is Nothing Then
                .mnuAccounting(.MainMenu, New Infragistics.Win.UltraWinToolbars.ToolClickEventArgs(tool, Nothing))
            End If
        End With
        ' When that label reads "View Previous Bills", its click handler runs before the bill
        ' lookup below.
        If frmVendorBills.lblPrevInv.Text = "View Previous Bills" Then frmVendorBills.lblPrevInv_Click(Nothing, Nothing)
        ' The first selected row is preferred; if nothing is selected, the first row in the grid
        ' is used.
        If gridPayBills.ActiveRow Is Nothing And gridPayBills.Selected.Rows.Count <> 0 Then
            gridPayBills.Selected.Rows(0).Activate()
        ElseIf gridPayBills.ActiveRow Is Nothing Then
            gridPayBills.Rows(0).Activate()
        End If

        ' Single quotes in the bill number are doubled so they stay inside the SQL string literal.
        Dim ls_Sql As String = "SELECT BillNumber FROM VendorBill WHERE BillNumber='" & gridPayBills.ActiveRow.Cells(1).Text.Replace("'", "''") & "'"
        frmVendorBills.cmbBillNo.Text = gf_ExecuteQueryScalar(ls_Sql, cnGlobal, False)

        ' Setting Text alone does not load the bill, so the ValueChanged handler is called
        ' directly.
        frmVendorBills.cmbBillNo_ValueChanged(Nothing, Nothing)

    End Sub
    Private Sub cmbBankAccount_AfterCloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbBankAccount.AfterCloseUp
        Try
            If cmbBankAccount.SelectedRow Is Nothing Then Return
            ' Row 0 of the account list is an entry for adding a new account. The number passed to
            ' gp_AddNewAccount is 4 when the payment method is at index 1 and 2 otherwise.
            If cmbBankAccount.SelectedRow.Index = 0 Then
                If cmbPaymentMethod.SelectedRow.Index = 1 Then
                    gp_AddNewAccount(4)
                Else
                    gp_AddNewAccount(2)
                End If

                cmbBankAccount.SelectedRow = Nothing
                ' The selection is cleared so that the add-new row does not stay chosen. Any error
                ' in this handler is shown to the user.
                cmbBankAccount.Text = " "
            End If
            ' Runs after any account change so the label reflects the chosen account.
            fp_GetBankBalance()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    Private Sub cmbBankAccount_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbBankAccount.InitializeLayout
        With e.Layout
            With .Bands(0)
                ' Hides the id, balance and type columns and widens Account to 190.
                .Columns("AccountID").Hidden = True
                .Columns("OpenBalance").Hidden = True
                .Columns("Account").Width = 190
                .Columns("AccountTypeID").Hidden = True
            End With
        End With
        gp_SetColorScheme(sender, False, False, True, True, 10, 0)

    End Sub
    Friend Sub fp_Refresh()

        ' On the pay tab, the grid is refilled first, pending discounts are cleared, and then the
        ' balance is worked out from the new pay total. On the other tab, only previous payments
        ' are refilled.
        If utcPayBills.SelectedTab.Index = 0 Then
            fp_FillGridPayBills(False)
            ldt_Discount.Clear()
            fp_GetBankBalance()

        Else
            fp_FillGridPreviousPayments()

        End If

    End Sub
    Private Sub TB_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles TB.ToolClick
        Select Case e.Tool.Key
            Case "kSave"
                ' Saving needs a payment method, because the balance and payment type depend on
                ' it.
                If cmbPaymentMethod.ActiveRow Is Nothing Then Exit Sub
                fp_SavePayment()
            Case "kClose"
                Me.Close()
            Case "kRefresh"
                fp_Refresh()
            Case "kViewBill"
                If utcPayBills.SelectedTab.Index = 1 Then
                    If gridPreviousPayments.ActiveRow Is Nothing Then Exit Sub
                    ' A blank CheckID opens the credit card payment form; a payment with a CheckID
                    ' opens the write checks screen.
                    If gridPreviousPayments.ActiveRow.Cells("CheckID").Text.Trim = "" Then

                        ' Any error while opening the credit card payment form is ignored.
                        Try
                            If gf_SecurityAllowOpenForm("frmAPBillCCPayment") = True Then
                                If gb_NonMdi = False Then
                                    frmAPBillCCPayment.MdiParent = frmMain.DefInstance
                                Else
                                    frmAPBillCCPayment.ShowInTaskbar = True
                                End If
                                frmAPBillCCPayment.BackColor = gc_FormColor
                                If frmAPBillCCPayment.WindowState = FormWindowState.Minimized Then frmAPBillCCPayment.WindowState = FormWindowState.Normal
                                frmAPBillCCPayment.Show()
                                frmAPBillCCPayment.BringToFront()
                                ' gp_SearchCombo positions the combo on the payment's
                                ' APTransactionID. Its AfterCloseUp handler is then called so that
                                ' payment loads.
                                gp_SearchCombo(gridPreviousPayments.ActiveRow.Cells("APTransactionID").Value.ToString, frmAPBillCCPayment.cmbPreviousCCPayments, "APTransactionID", True, False, False)
                                frmAPBillCCPayment.cmbPreviousCCPayments_AfterCloseUp(Nothing, Nothing)
                            End If
                        Catch ex As Exception

                        End Try
                    Else
                        If gf_SecurityAllowOpenForm("frmAPWriteChecks") = True Then
                            With frmMain.DefInstance
                                Dim tool As Infragistics.Win.UltraWinToolbars.ToolBase
                                tool = .MainMenu.Tools("kWriteChecks")
                                If Not tool Is Nothing Then
                                    Dim lb_Change As Boolean
                                    lb_Change = False
                                    ' lb_Change records whether the write checks form was already
                                    ' open before the menu handler runs, and it is passed to
                                    ' fp_Cancel.
                                    If Not Application.OpenForms().Item("frmAPWriteChecks") Is Nothing Then lb_Change = True
                                    Dim ls_CreditID As String, ls_APTransactionID As String
                                    ' Both ids are read from the grid before the menu call shows
                                    ' the other form.
                                    ls_CreditID = gridPreviousPayments.ActiveRow.Cells("CreditAccountID").Value.ToString
                                    ls_APTransactionID = gridPreviousPayments.ActiveRow.Cells("APTransactionID").Value.ToString
                                    .mnuAccounting(.MainMenu, New Infragistics.Win.UltraWinToolbars.ToolClickEventArgs(tool, Nothing))
                                    frmAPWriteChecks.cmbBankAccount.Value = ls_CreditID
                                    frmAPWriteChecks.fp_Cancel(lb_Change)
                                    gp_SearchCombo(ls_APTransactionID, frmAPWriteChecks.cmbPreviousChecks, "APTransactionID", True, False, False)
                                    frmAPWriteChecks.cmbPreviousChecks_AfterCloseUp(Nothing, Nothing)

                                End If
                            End With
                        End If
                    End If
                Else
                    If gridPayBills.ActiveRow Is Nothing Then Exit Sub
                    lp_OpenVBScreen()
                End If
            Case "kDiscount"

                fp_Discount("Discount")
            Case "kCredit"
                fp_Discount("Credit")
            Case "kHelp"
                If utcPayBills.SelectedTab.Index = 0 Then
                    gp_ShowHelp(124, Me)
                Else
                    gp_ShowHelp(125, Me)
                End If
            Case "kPrint"
                fp_Print()
            Case "kAutofit"
                ' AutoFit and BestFit work as a pair: turning one on unchecks the other, and
                ' turning either off sets both grids to no auto-fit.
                If CType(TB.Tools("kAutoFit"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = True Then
                    CType(TB.Tools("kBestFit"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = False
                    gridPayBills.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ResizeAllColumns
                    gridPreviousPayments.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ResizeAllColumns
                Else
                    gridPayBills.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.None
                    gridPreviousPayments.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.None
                End If
            Case "kBestFit"
                Dim lb_Checked As Boolean
                lb_Checked = CType(TB.Tools("kBestFit"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked
                If lb_Checked = True Then
                    CType(TB.Tools("kAutoFit"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = False
                    Dim oCust As New clsCustomizeGridControl
                    oCust.PerformBestFit(gridPayBills, True)
                    oCust.PerformBestFit(gridPreviousPayments, True)
                Else
                    gridPayBills.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.None
                    gridPreviousPayments.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.None
                End If

            Case "kUnselectAll"
                Dim I As Integer
                ' Walks only rows that pass the current filter, by visible index, so filtered-out
                ' rows keep their ticks. Each row then goes through fp_PayCellValueChanged, so
                ' unticking also deletes that bill's pending credits and discount.
                For I = 0 To gridPayBills.Rows.FilteredInRowCount - 1
                    gridPayBills.Rows.GetRowAtVisibleIndex(I).Cells(0).Value = 0
                    fp_PayCellValueChanged(gridPayBills.Rows.GetRowAtVisibleIndex(I))
                Next
            Case "kReverseSelect"
                Dim I As Integer
                For I = 0 To gridPayBills.Rows.FilteredInRowCount - 1
                    ' Flips the tick: 0 becomes 1 and any other value becomes 0.
                    gridPayBills.Rows.GetRowAtVisibleIndex(I).Cells(0).Value = IIf(gridPayBills.Rows.GetRowAtVisibleIndex(I).Cells(0).Value = 0, 1, 0)
                    fp_PayCellValueChanged(gridPayBills.Rows.GetRowAtVisibleIndex(I))
                Next
            Case "kSelectAll"
                Dim I As Integer
                For I = 0 To gridPayBills.Rows.FilteredInRowCount - 1
                    gridPayBills.Rows.GetRowAtVisibleIndex(I).Cells(0).Value = 1
                    fp_PayCellValueChanged(gridPayBills.Rows.GetRowAtVisibleIndex(I))
                Next
        End Select
    End Sub
    ''' <summary>
    ''' Does nothing on the previous payments tab or without an active row. It fills frmAPDiscount
    ''' with the row's bill id and amounts, opens it on the Discount tab (0) or the Credit tab (1),
    ''' and waits until it closes. It then copies the bill's discount and credits back into the row
    ''' and works out the Pay Amount again.
    ''' </summary>
    Private Sub fp_Discount(ByVal l_sender As String)
        If utcPayBills.SelectedTab.Index = 1 Then Exit Sub
        If gridPayBills.ActiveRow Is Nothing Then Return
        frmAPDiscount.fs_VBID = gridPayBills.ActiveRow.Cells("VendorBillID").Value.ToString & ""
        frmAPDiscount.lblAmtDue.Text = gridPayBills.ActiveRow.Cells("Amount Due").Value.ToString & ""
        frmAPDiscount.lblDiscUsed.Text = gridPayBills.ActiveRow.Cells("Discount").Value.ToString & ""
        ' A DataTable is a reference type, so rows the dialog adds or changes are seen in
        ' ldt_Discount here.
        frmAPDiscount.ldt_Discount = ldt_Discount
        frmAPDiscount.lblAmtPay.Text = gridPayBills.ActiveRow.Cells("Pay Amount").Text
        frmAPDiscount.fs_credit_Amount = gridPayBills.ActiveRow.Cells("Credits").Text
        frmAPDiscount.BackColor = gc_FormColor

        If l_sender = "Discount" Then
            frmAPDiscount.utcCreditDiscount.Tabs(0).Selected = True

        Else
            frmAPDiscount.utcCreditDiscount.Tabs(1).Selected = True

        End If
        frmAPDiscount.Text = "Discount and Credits"
        frmAPDiscount.ShowDialog()
        If ldt_Discount.Select("VendorBillID='" + gridPayBills.ActiveRow.Cells("VendorBillID").Value.ToString + "'").Length > 0 Then

            ' Column 1 of the bill's first discount row becomes the row's Discount.
            gridPayBills.ActiveRow.Cells("Discount").Value = ldt_Discount.Select("VendorBillID='" + gridPayBills.ActiveRow.Cells("VendorBillID").Value.ToString + "'")(0).Item(1)

        End If

        ' Credits are read only when dt_Credits has been set.
        If Not dt_Credits Is Nothing Then

            ' Only credits for this vendor and bill that have no payment transaction are counted.
            ' The Select check keeps Compute from running over no rows.
            If dt_Credits.Select("VendorID='" & gridPayBills.ActiveRow.Cells("Vendor ID").Value.ToString & "' AND VendorBillID='" & gridPayBills.ActiveRow.Cells("VendorBillID").Value.ToString & "' AND PayBillTransactionID IS NULL").Length > 0 Then
                gridPayBills.ActiveRow.Cells("Credits").Value = dt_Credits.Compute("SUM(Amount)", "VendorID='" & gridPayBills.ActiveRow.Cells("Vendor ID").Value.ToString & "' AND VendorBillID='" & gridPayBills.ActiveRow.Cells("VendorBillID").Value.ToString & "' AND PayBillTransactionID IS NULL")
            End If
        End If

        ' Empty cells count as 0. Amount due 1,000 less a 20 discount and 150 in credits
        ' gives 830. This write also raises AfterCellUpdate, which re-ticks the row and updates
        ' the balance label.
        gridPayBills.ActiveRow.Cells("Pay Amount").Value = Val(gf_CleanNumber(gridPayBills.ActiveRow.Cells("Amount Due").Value)) - Val(gf_CleanNumber(gridPayBills.ActiveRow.Cells("Discount").Value)) - Val(gf_CleanNumber(gridPayBills.ActiveRow.Cells("Credits").Value))


    End Sub
End Class
