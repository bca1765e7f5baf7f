' Event handlers for the vendor bill payment form: they lay out the read-only previous-payments
' grid, swap toolbar state when the tab changes, refresh the bill list when a filter option
' becomes checked, and apply fallback values to the payment method, bank account and payment date
' inputs when focus leaves them. The option handlers check the form's fb_IsLoading flag so that
' option changes made while loading do not call fp_AutoRefresh. Moving to the second tab reloads
' previous payments through fp_FillGridPreviousPayments on every visit.
Partial Public Class frmAPPayVendorBill
    Inherits System.Windows.Forms.Form

#Region "Form Methods"

    ''' <summary>
    ''' Columns are looked up by name, so the data source must supply each one used here; if any is
    ''' missing, the outer Try swallows the error and the rest of the layout, summary and color
    ''' scheme are not applied.
    ''' </summary>
    Private Sub gridPreviousPayments_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles gridPreviousPayments.InitializeLayout
        Dim ls_Header As String
        Dim li_Column As Integer
        Try
            With e.Layout.Bands(0)
                .Columns("CheckID").Hidden = True
                .Columns("VendorBillID").Hidden = True
                .Columns("APTransactionID").Hidden = True
                .Columns("CreditAccountID").Hidden = True

                ' Every column, hidden ones included, is made NoEdit, so the grid is view-only.
                For li_Column = 0 To .Columns.Count - 1
                    .Columns(li_Column).CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
                Next

                .Columns("Check Date").Header.Caption = "Payment Date"

                .Columns("VendorID").Header.Caption = "Vendor ID"
                .Columns("BillNumber").Header.Caption = "Bill Number"
                .Columns("BillDueDate").Header.Caption = "Due Date"

                .Columns("Amount").Format = "c"
                .Columns("Amount").FormatInfo = BQGlobal.BQNumberFormatInfo
                .Columns("Amount").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Right
                .Columns("Amount").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Right

                .Columns("Type").Header.Caption = "Type"
                .Columns("Type").Width = 26
                .Columns("Type").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Left
                .Columns("Type").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Left
                .Columns("Type").CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
                ' The Type column shows a picture instead of its number: value 1 maps to the
                ' checks image and 0 to the credit card image. The inner Try keeps a failure here
                ' from skipping the summary, color and fit settings below.
                Dim lvl_Type As Infragistics.Win.ValueList
                Dim lvli_Type As Infragistics.Win.ValueListItem
                Try
                    lvl_Type = e.Layout.ValueLists.Add("Type")
                    lvl_Type.DisplayStyle = Infragistics.Win.ValueListDisplayStyle.Picture
                    lvli_Type = lvl_Type.ValueListItems.Add(1)
                    lvli_Type.Appearance.Image = My.Resources.WriteChecks
                    lvli_Type.Appearance.ImageHAlign = Infragistics.Win.HAlign.Center
                    lvli_Type = lvl_Type.ValueListItems.Add(0)
                    lvli_Type.Appearance.Image = My.Resources.CreditCard
                    lvli_Type.Appearance.ImageHAlign = Infragistics.Win.HAlign.Center
                    e.Layout.Bands(0).Columns("Type").ValueList = lvl_Type
                Catch ex As Exception

                End Try


            End With

            ls_Header = "Amount"
            ' Adds a summary of the Amount column, labelled "Amount", to this grid.
            mdlGProc.gp_SetGridSummary(ls_Header, sender, False, "Amount")
            mdlGProc.gp_SetColorScheme((sender))
            With sender.DisplayLayout
                ' Columns are resized to fill the grid width, and a filter row is shown above the
                ' data.
                .AutoFitStyle = mdlGDecl.AF_STYLE.ResizeAllColumns
                .Override.FilterUIType = Infragistics.Win.UltraWinGrid.FilterUIType.FilterRow
            End With
        Catch ex As Exception

        End Try

    End Sub

    Private Sub utcPayBills_SelectedTabChanged(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinTabControl.SelectedTabChangedEventArgs) Handles utcPayBills.SelectedTabChanged
        ' Tab index 1 holds previous payments. There, kViewBill acts on a payment and kSelect is
        ' disabled; any other tab restores the bill caption and re-enables kSelect.
        If utcPayBills.SelectedTab.Index = 1 Then
            fp_FillGridPreviousPayments()
            TB.Tools("kViewBill").SharedProps.Caption = "View Payment"
            TB.Tools("kSelect").SharedProps.Enabled = False
        Else
            TB.Tools("kViewBill").SharedProps.Caption = "View Bill"
            TB.Tools("kSelect").SharedProps.Enabled = True
        End If

    End Sub

#End Region

#Region "Toolbar Bill No Selected Actions"
    Private Sub optBillNo_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optBillNo.CheckedChanged
        If Me.fb_IsLoading Then Exit Sub
        ' The bill number option refreshes only once a bill number has been entered.
        If cmbBillNo.Text = "" Then Exit Sub
        If optBillNo.Checked Then
            fp_AutoRefresh()
        End If
    End Sub

    Private Sub optShowDue_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optShowDue.CheckedChanged
        If Me.fb_IsLoading Then Exit Sub

        ' CheckedChanged fires for both the option being unchecked and the one being checked, so
        ' only the newly checked option triggers a refresh.
        If optShowDue.Checked Then
            fp_AutoRefresh()
        End If
    End Sub

#End Region

#Region "Controls"

    Private Sub cmbPaymentMethod_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbPaymentMethod.KeyDown
        mdlGProc.gp_ddkeyup(e, sender, True)
    End Sub

    Private Sub cmbPaymentMethod_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbPaymentMethod.KeyPress
        ' Marking every key press handled discards typed characters, so the value can only change
        ' through the keys passed to gp_ddkeyup in KeyDown.
        e.Handled = True
    End Sub

    Private Sub cmbPaymentMethod_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbPaymentMethod.Leave
        ' Leaving with nothing selected falls back to the first row, which requires the list to
        ' hold at least one row.
        If cmbPaymentMethod.ActiveRow Is Nothing Then
            cmbPaymentMethod.ActiveRow = cmbPaymentMethod.Rows(0)
        End If
    End Sub

    Private Sub cmbBankAccount_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbBankAccount.KeyDown
        mdlGProc.gp_ddkeyup(e, sender, True)
    End Sub

    Private Sub cmbBankAccount_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbBankAccount.Leave
        Try
            ' With exactly one visible row, the box is cleared to a single space with no active
            ' row. With several rows and blank text, the row at visible index 1 is chosen: for
            ' visible rows A, B, C, that is B. Errors are ignored.
            If cmbBankAccount.Rows.VisibleRowCount = 1 Then
                cmbBankAccount.Text = " "
                cmbBankAccount.ActiveRow = Nothing
            ElseIf cmbBankAccount.Rows.VisibleRowCount > 1 Then
                If cmbBankAccount.Text.Trim = "" Then
                    cmbBankAccount.SelectedRow = cmbBankAccount.Rows(cmbBankAccount.Rows.GetRowAtVisibleIndex(1).Index)
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub cmbPaymentDate_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbPaymentDate.Leave
        ' Any value that is not a date, including an empty one, is replaced with today's date.
        If IsDate(cmbPaymentDate.Value) = False Then cmbPaymentDate.Value = Today
    End Sub

    Private Sub llblHowDoI_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles llblHowDoI.MouseDown
        ' The help menu opens just below the link label, at offset (3, 15) from its top-left
        ' corner.
        cmnuHowDoI.Show(llblHowDoI, New Point(3, 15))
    End Sub

    Private Sub mnuHowDoI15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHowDoI1.Click, mnuHowDoI2.Click
        Dim li_ID As Short = 0

        ' The clicked item's text selects an ID: "Pay Bills" gives 117, "Write Checks" gives 120,
        ' and any other text leaves it at 0.
        Select Case CType(sender, System.Windows.Forms.MenuItem).Text

            Case "Pay Bills"
                li_ID = 117

            Case "Write Checks"
                li_ID = 120

        End Select

        Try
        Catch ex As Exception

        End Try
    End Sub

#End Region

    Private Sub cmbBankAccount_ValueChanged(sender As Object, e As System.EventArgs) Handles cmbBankAccount.ValueChanged

    End Sub
End Class
