' Handles the payment form's toolbar commands. cmdUpdate_Click checks a pending payment in order:
' project status, invoice or reference lookup, amount, date against the closing date, method,
' client, remainder and overpayment. It then saves edited client notes, hands the payment to
' fp_AddNew and moves project journal links, and resets the panel through cmdNew_Click. The
' module-level flags fi_AddNew, fi_ClientChange, fb_DeleteJournalEntries and fs_VendorBillIDList
' tie this method to fp_AddNew. cmdCancel_Click discards the entry the same way, and
' cmdRefresh_Click reloads details for the current view-by choice.
Option Strict Off
Option Explicit On

Partial Public Class frmPayment
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' pUseCreditCard adds one rule: unless the retainer box is checked, the payment must be fully
    ''' applied, with a remainder of zero. The flag is also passed to fp_AddNew. Once kClose is
    ''' disabled, each validation exit re-enables it before leaving.
    ''' </summary>
    Private Sub cmdUpdate_Click(Optional ByVal pUseCreditCard As Boolean = False)

        On Error GoTo Err_Renamed
        Dim lMsg As String : lMsg = ""
        Dim lStrSQL As String


        ' Single quotes in the project ID are doubled so the literal stays valid SQL. This check
        ' runs whether or not the retainer box is checked. It runs before kClose is disabled, so
        ' an early exit here leaves the toolbar as it was.
        lStrSQL = "SELECT ProjectStatus FROM Project WHERE ProjectID = '" & Replace(Trim(cmbProj.Text), "'", "''") & "';"

        If gf_ExecuteQueryScalar(lStrSQL, cnGlobal, False) = "Main" Then
            MessageBox.Show("You cannot use 'Apply as Retainer' if the " & gs_Project_CusLabels(0) & " Status  is 'Main'", My.Resources.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        Dim lMsg1, lMsg2, lMsg3, lMsg4, lMsg5, lMsg101, lMsg102 As String
        Dim lRowToRefresh As System.Guid
        Dim lLinkID As System.Guid
        Dim sLinkID As String
        Dim lDR() As DataRow

        'Validating Invoice Number
        If cmbViewBy.Text = "Invoice" AndAlso bFromIR Then
            ' When bFromIR is set, the typed text is first resolved against the matching combo
            ' column, so the existence checks below see a selected row.
            gp_SearchCombo(cmbInv.Text, cmbInv, "TransactionInvNum", False, False, False)
        End If

        If cmbViewBy.Text = "Reference No" AndAlso bFromIR Then
            gp_SearchCombo(cmbInv.Text, cmbInv, "ReferenceNo", False, False, False)
        End If

        'Validating Invoice Number


        If cmbViewBy.Text = "Reference No" Then
            ' A value is rejected only when no row is selected and the typed text is not an item.
            ' A typed value that matches an item passes without being selected.
            If cmbInv.SelectedRow Is Nothing Then
                If cmbInv.IsItemInList(cmbInv.Text) = False Then
                    MessageBox.Show("The reference number you selected does not exist", My.Resources.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            End If
        End If

        If cmbViewBy.Text = "Invoice" Then

            If cmbInv.SelectedRow Is Nothing Then
                If cmbInv.IsItemInList(cmbInv.Text) = False Then
                    MessageBox.Show("The invoice number you selected does not exist", My.Resources.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            End If
        End If

        'End of validating

        TB.Tools("kClose").SharedProps.Enabled = False

        lRowToRefresh = System.Guid.NewGuid
        lLinkID = System.Guid.NewGuid

        ' Errors are ignored while committing the focused control. If there is no active control,
        ' or it has no binding, the code simply moves on.
        On Error Resume Next

        ' EndCurrentEdit pushes the focused control's pending value into its data source, so the
        ' checks below read the edited value.
        If Me.ActiveControl.DataBindings.Count > 0 Then
            Me.ActiveControl.DataBindings(0).BindingManagerBase.EndCurrentEdit()
        End If

        'If Payament amount text box in edit mode then
        If Me.ActiveControl.Name = mskPayAmt.Name Then
            ' Focus has not left the amount box yet, so its Leave handling is run by hand before
            ' the amount is read.
            Call mskPayAmt_Leave(Me.mskPayAmt, System.EventArgs.Empty)
        End If

        On Error GoTo Err_Renamed

        ' fi_AddNew is -1 while a new payment is being entered and 0 when there is nothing to
        ' save. It is set back to 0 once the save completes.
        Select Case fi_AddNew
            Case 0
                MsgBox(" Nothing to Update ", MsgBoxStyle.Exclamation, "Warning")
            Case -1
                Dim lPayAmt As String
                lPayAmt = mskPayAmt.Text & ""
                If lPayAmt = "" Then lPayAmt = "0"

                ' A zero or negative amount gets past this check only with the retainer box
                ' checked. Exactly 0 is still refused by the next amount check. For example, -50
                ' with the retainer checked passes both checks, while 0 fails the second.
                If CDbl(lPayAmt) <= CDbl("0") Then
                    If Me.chkRetainer.Checked Then
                        'OK
                    Else
                        MsgBox("Payment amount must be greater than 0.", MsgBoxStyle.Exclamation, "Warning")
                        mskPayAmt.Text = FormatCurrency(0, BQGlobal.DecimalPlaces)
                        TB.Tools("kClose").SharedProps.Enabled = True
                        Exit Sub
                    End If
                End If

                If datePay.Value.ToString <> "" Then
                    If gs_ClosingDate <> "" Then
                        ' The comparison uses <=, so a payment dated on the closing date itself is
                        ' refused as well. For example, with a closing date of 12/31, a 12/31
                        ' payment is blocked.
                        If CDate(datePay.Value.ToString) <= CDate(gs_ClosingDate) Then
                            MessageBox.Show("Payment date cannot be older than the closing date.", My.Resources.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                            TB.Tools("kClose").SharedProps.Enabled = True
                            Exit Sub
                        End If
                    End If
                End If

                'Payment Date
                lMsg = CStr(datePay.Value) & ""
                If lMsg = "" Then
                    MsgBox("Payment date is required.", MsgBoxStyle.Exclamation, "Warning")
                    TB.Tools("kClose").SharedProps.Enabled = True

                    Exit Sub
                End If

                'Payment amount
                lMsg = mskPayAmt.Text & ""
                If lMsg = "" Then lMsg = "0"

                If CDbl(lMsg) = 0 Then
                    MsgBox("Must enter a payment amount greater than 0.", MsgBoxStyle.Exclamation, "Warning")
                    TB.Tools("kClose").SharedProps.Enabled = True
                    Exit Sub
                End If
                'End of Payment Amount
                'Validating Payment Method
                lMsg = cmbMethod.Text & ""
                ' NSF and Debit payments need every amount applied. A remainder of 25.00 blocks
                ' the save, while 0 lets it continue.
                If (lMsg = "NSF" Or (lMsg = "Debit")) AndAlso CDbl(lblRemainder.Text) <> 0 Then
                    MsgBox("There is still " & lblRemainder.Text & "  unused payment,please apply to complete transaction.", MsgBoxStyle.Exclamation, "Warning")
                    TB.Tools("kClose").SharedProps.Enabled = True
                    Exit Sub
                End If

                'End of validation

                'Validating

                Select Case UCase(lMsg)
                    ' Methods are matched on the upper-cased text, so case differences still
                    ' match. These methods need no further check here.
                    Case "CHECK", "CASH", "CREDIT", "WRITEOFF", "OTHER", "DEBIT", "NSF", "CREDIT CARD", "EFT", "MONEY ORDER"

                    Case "USE RETAINER"

                        'Check for overpayment in fp_checkretainer()
                        If fp_CheckRetainer() = False Then
                            TB.Tools("kClose").SharedProps.Enabled = True
                            Exit Sub
                        End If
                    ' Any other text, including an empty method, is refused.
                    Case Else
                        MsgBox("Must enter a payment type from list only.", MsgBoxStyle.Exclamation, "Warning")
                        TB.Tools("kClose").SharedProps.Enabled = True
                        Exit Sub
                End Select
                'End of Payment Method

                If cmbViewBy.Text = "Invoice" Then
                    If cmbInv.SelectedRow Is Nothing Then
                        ' Passing True here runs a fuller search when nothing is selected. If no
                        ' row is selected even after that search, reading SelectedRow.Cells raises
                        ' an error, and the handler at Err_Renamed reports it.
                        gp_SearchCombo(cmbInv.Text, cmbInv, "TransactionInvNum", True, False, False)
                    End If
                    cmbClient.Text = cmbInv.SelectedRow.Cells("ClntID").Text.Trim & ""
                    ' If the grid row has no client, the client is taken from the first matching
                    ' row of the cached Invoice table.
                    If cmbClient.Text.Trim = "" Then
                        Dim lInvDR() As DataRow
                        lInvDR = f_dsCombos.Tables("Invoice").Select("TransactionInvNum='" & Replace(cmbInv.Text.Trim, "'", "''") & "'")
                        If lInvDR.Length > 0 Then
                            cmbClient.Text = lInvDR(0).Item("ClntID").ToString.Trim
                        End If
                    End If
                End If

                If cmbViewBy.Text = "Reference No" Then
                    If cmbInv.SelectedRow Is Nothing Then
                        gp_SearchCombo(cmbInv.Text, cmbInv, "ReferenceNo", True, False, False)
                    End If
                    cmbClient.Text = cmbInv.SelectedRow.Cells("ClntID").Text.Trim & ""
                    If cmbClient.Text.Trim = "" Then

                        Dim lInvDR() As DataRow
                        lInvDR = f_dsCombos.Tables("Invoice").Select("ReferenceNo='" & Replace(cmbInv.Text.Trim, "'", "''") & "'")
                        If lInvDR.Length > 0 Then

                            cmbClient.Text = lInvDR(0).Item("ClntID").ToString.Trim

                        End If
                    End If
                End If

                'ClientID or invoice is requred
                lMsg = cmbClient.Text & ""
                ' A client is required, whether picked directly or derived from the invoice above.
                If lMsg = "" Then
                    MsgBox("Please Specify " & gs_Client_CusLabels(0) & " ID or Invoice Number.", MsgBoxStyle.Exclamation, "Warning")
                    TB.Tools("kClose").SharedProps.Enabled = True
                    Exit Sub
                End If

                ' A blank remainder is treated as 0, so the numeric conversions below do not fail.
                If lblRemainder.Text = "" Then lblRemainder.Text = "0"

                If pUseCreditCard Then

                    If Not Me.chkRetainer.Checked Then
                        If CDec(lblRemainder.Text) <> 0 Then
                            MsgBox("Payment must be fully applied to invoices prior to processing credit card", MsgBoxStyle.Information, My.Resources.ApplicationName)
                            TB.Tools("kClose").SharedProps.Enabled = True
                            Exit Sub
                        End If

                    End If
                End If

                ' For a retainer, lChkOverPayment stays False. Otherwise it holds
                ' fp_chkOverPayment's result, and False reloads the grid and abandons the save.
                ' The value is passed on to fp_AddNew.
                Dim lChkOverPayment = False
                If chkRetainer.Checked Then
                Else
                    lChkOverPayment = fp_chkOverPayment()
                    If lChkOverPayment = False Then
                        TB.Tools("kClose").SharedProps.Enabled = True
                        cmdRefresh_Click()
                        Exit Sub
                    End If
                End If

                'Retainer or Not?'
                Select Case chkRetainer.CheckState
                    Case CheckState.Checked 'Retainer is checked
                        lMsg1 = Trim(cmbProj.Text) & ""
                    Case CheckState.Unchecked
                        'You can't assign in more then remaining invoice amount
                        lMsg102 = lblRemainder.Text
                        If lblRemainder.Text <> "" Then
                            ' A negative remainder stops the save. For example, -20 is refused,
                            ' while 0 or 5 continues.
                            If CDbl(lblRemainder.Text) < CDbl("0") Then
                                MsgBox("You can not apply payments more than the Pay Amount.", MsgBoxStyle.Exclamation, "Warning")
                                TB.Tools("kClose").SharedProps.Enabled = True
                                Exit Sub
                            End If
                        End If
                End Select

                ' fi_ClientChange of -1 marks edited client notes. The memo is written to the
                ' cached Client row and to the database, and the flag is then cleared, so the
                ' notes are saved once per edit.
                If fi_ClientChange = -1 Then
                    lMsg2 = Trim(cmbClient.Text) & ""
                    If lMsg2 <> "" Then
                        lDR = f_dsCombos.Tables("Client").Select("ClientID = '" & Replace(lMsg2, "'", "''") & "'")

                        If lDR.Length > 0 Then 'found a client
                            lDR(0).BeginEdit()
                            lDR(0)("ClientMemo") = gf_CleanString(txtCliNotes.Rtf) & ""
                            lDR(0).EndEdit()

                            gp_cnGlobal(True)
                            ' The ? placeholders are positional, so the parameters must be added
                            ' in the same order as they appear in the SQL.
                            f_ObjCmd.CommandText = _
                                    "UPDATE Client SET ClientMemo = ? WHERE ClientID = ?;"
                            f_ObjCmd.Parameters.Clear()
                            f_ObjCmd.Parameters.AddWithValue("ClientMemo", txtCliNotes.Rtf & "")
                            f_ObjCmd.Parameters.AddWithValue("ClientID", lMsg2)
                            f_ObjCmd.ExecuteNonQuery()
                            f_ObjCmd.Parameters.Clear()
                        End If
                    End If
                    fi_ClientChange = 0
                End If


                ' fp_AddNew writes the payment itself, using the overpayment result and the credit
                ' card flag worked out above.
                fp_AddNew(lChkOverPayment, pUseCreditCard)

                'Update project journals here, if anything in invnum has changed
                Dim lSQL As String
                ' fs_Row and fs_InvNum are read as parallel arrays for fi_TotRows entries. Type 3
                ' journal entries linked to the old key (the fs_Row value followed by "{}") are
                ' moved to the invoice number. Each move is written to the event log.
                If fb_DeleteJournalEntries Then
                    gp_cnGlobal(True)
                    For lcount As Integer = 0 To fi_TotRows - 1
                        lSQL = "UPDATE ProjectJournal SET LinkID = ? WHERE JType = 3 AND LinkID = ?"
                        f_ObjCmd.CommandText = lSQL
                        f_ObjCmd.Parameters.Clear()
                        f_ObjCmd.Parameters.AddWithValue("NewLinkID", fs_InvNum(lcount) & "")
                        f_ObjCmd.Parameters.AddWithValue("OldLinkID", fs_Row(lcount) & "{}")
                        f_ObjCmd.ExecuteNonQuery()
                        f_ObjCmd.Parameters.Clear()

                        WriteToEventLogFile(gs_UserID & "~" & Chr(246) & "~Payment~" & Chr(246) & "~" & "Journal" & "~" & Chr(246) & "~" & fs_InvNum(lcount))
                    Next
                End If
                ' The pending flag is cleared before the panel is reset and a fresh entry is
                ' started.
                fi_AddNew = 0

                ' This reset repeats cmdCancel_Click's, except that the payment date is kept.
                Call fp_EDPymtPanel("D")
                TB.Tools("kSave").SharedProps.Enabled = False
                chkAutoApply.Enabled = False

                TB.Tools("kDelete").SharedProps.Enabled = fbDelete

                If cmbPay.Text = "" Then

                Else
                    TB.Tools("kDelete").SharedProps.Enabled = fbDelete
                End If

                TB.Tools("kCancel").SharedProps.Enabled = False
                cmbPay.Text = ""
                mskPayAmt.Text = ""
                cmbMethod.Text = ""
                cmbRef.Text = ""
                chkRetainer.CheckState = System.Windows.Forms.CheckState.Unchecked
                cmbMemo.Text = "" 'this is system memo
                lblRemainder.Text = ""
                Call cmdNew_Click()


                ' The changes are sent for synchronization only when the main menu caption shows
                ' real-time synchronization is on.
                If frmMain.DefInstance.MainMenu.Tools("mnuSubscribe").SharedProps.Caption = "Real-Tim&e Synchronization with QuickBooks" Then
                    'Any changes
                    Call SendDataToQB(10, "", True, True)
                End If

        End Select

        lDR = Nothing

        TB.Tools("kClose").SharedProps.Enabled = True

        ' A non-empty fs_VendorBillIDList offers a report of the linked vendor bills. The list is
        ' cleared whether or not the user accepts.
        If Not fs_VendorBillIDList = "" Then
            lMsg3 = My.Resources.ApplicationName & " has detected that the invoice(s) you received payment for did" & vbNewLine
            lMsg3 = lMsg3 & "include one or more " & gs_Vendor_CusLabels(0) & " bills." & vbNewLine & vbNewLine
            lMsg3 = lMsg3 & "Would you like to review which " & gs_Vendor_CusLabels(0) & " bills are linked to this payment?" & vbNewLine

            If MsgBox(lMsg3, MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Resources.ApplicationName) = MsgBoxResult.Yes Then

                Dim lRptName, lRptTitle, lFilter As String
                Dim lFormula(1), lFormulaValue(1) As String
                lRptName = "Accounting\Vendor Bill Status(Detail).rpt"
                lRptName = gs_ReportDir & lRptName
                lFilter = ""

                ' The list is placed between a single pair of quotes, so several IDs must already
                ' be joined by ',' inside it. ucase on both sides makes the match ignore case.
                lFilter = "ucase({VendorBill.VendorBillID}) IN('" & fs_VendorBillIDList.ToUpper & "')"
                gp_PrintReport("PV", lRptName, lFilter, 2, lFormula, lFormulaValue, "", False, "", False, Nothing, False, False, "")


                Cursor.Current = Cursors.Default

            End If

            fs_VendorBillIDList = ""
        End If


        Exit Sub
' Any runtime error after the first handler is set ends here. kClose is re-enabled and the cursor
' restored, so the form can still be closed.
Err_Renamed:
        TB.Tools("kClose").SharedProps.Enabled = True

        lDR = Nothing
        gp_ErrHandler(Err.Number, ErrorToString(), "frmPayment_cmdUpdate_Click", False, False)
        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Requires a view-by choice. It then discards the pending entry, resets every field including
    ''' the date to today, and starts a new entry through cmdNew_Click.
    ''' </summary>
    Friend Sub cmdCancel_Click()

        If Me.cmbViewBy.Text.Trim = "" Then
            MessageBox.Show("Please choose the appropriate view by from list...", My.Resources.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            Call fp_EDPymtPanel("D")
            TB.Tools("kSave").SharedProps.Enabled = False
            chkAutoApply.Enabled = False
            TB.Tools("kDelete").SharedProps.Enabled = fbDelete
            If cmbPay.Text = "" Then
            Else
                TB.Tools("kDelete").SharedProps.Enabled = fbDelete
            End If

            TB.Tools("kCancel").SharedProps.Enabled = False
            cmbPay.Text = ""
            mskPayAmt.Text = ""
            cmbMethod.Text = ""
            cmbRef.Text = ""
            chkRetainer.CheckState = System.Windows.Forms.CheckState.Unchecked
            cmbMemo.Text = "" 'this is system memo
            lblRemainder.Text = ""
            datePay.Value = Today
            Call cmdNew_Click()
        End If
    End Sub

    Private Sub cmdClose_Click()
        ' The wait cursor covers Close, which may run the form's closing handlers, and is restored
        ' afterwards.
        Cursor.Current = Cursors.WaitCursor
        Close()
        Cursor.Current = Cursors.Default

    End Sub

    Private Sub cmdHelp_Click()
        ' Any failure while showing help is passed to gp_ErrHandler, not left unhandled.
        On Error GoTo Err_Renamed

        Call gp_ShowHelp(76, Me)
        Exit Sub
Err_Renamed:
        gp_ErrHandler(Err.Number, ErrorToString(Err.Number), "frmPayment_cmdhelp_Click()", False, False)
    End Sub

    ''' <summary>
    ''' Opens the payment panel for input, hides the credit report label and lets fp_NewPayment
    ''' prepare a fresh payment. Focus then goes to the combo that matches the current view-by
    ''' choice.
    ''' </summary>
    Private Sub cmdNew_Click()

        Call fp_EDPymtPanel("E")

        TB.Tools("kCancel").SharedProps.Enabled = True
        chkAutoApply.Enabled = True

        lblCreditReport.Visible = False
        Call fp_NewPayment()

        Select Case cmbViewBy.Text
            Case "Reference No", "Invoice"
                cmbInv.Focus()
            Case gs_Project_CusLabels(0)
                cmbProj.Focus()
            Case gs_Client_CusLabels(0)
                cmbClient.Focus()
        End Select

        cmbPay.Text = ""
    End Sub

    Private Sub cmdPrint_Click()
        Call fp_PrintDetails()
    End Sub

    ''' <summary>
    ''' Reloads the payment details for the current view-by selection. An empty selection exits
    ''' quietly unless pShowMessage is True, and cmdUpdate_Click relies on the silent default.
    ''' </summary>
    Private Sub cmdRefresh_Click(Optional ByVal pShowMessage As Boolean = False)
        Cursor.Current = Cursors.WaitCursor
        Try

            ' Exit Sub inside Try still runs Finally, so every exit path restores the cursor and
            ' re-enables kRefresh.
            If (cmbViewBy.Text.Trim = String.Empty) Then
                Exit Sub
            End If
            TB.Tools("kRefresh").SharedProps.Enabled = False
            Select Case cmbViewBy.Text.Trim
                Case "Client", gs_Client_CusLabels(0)
                    If (cmbClient.Text.Trim = String.Empty) Then
                        If pShowMessage Then
                            MessageBox.Show("Please select a Client ID before viewing details.", My.Resources.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End If
                        Exit Sub
                    End If
                Case "Project", gs_Project_CusLabels(0)
                    If (cmbProj.Text.Trim = String.Empty) Then
                        If pShowMessage Then
                            MessageBox.Show("Please select a Project ID before viewing details.", My.Resources.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End If
                        Exit Sub
                    End If
                Case "Invoice"
                    If (cmbInv.Text.Trim = String.Empty) Then
                        If pShowMessage Then
                            MessageBox.Show("Please select a Invoice # before viewing details.", My.Resources.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End If
                        Exit Sub
                    End If
                Case "Reference No"
                    If (cmbInv.Text.Trim = String.Empty) Then
                        If pShowMessage Then
                            MessageBox.Show("Please select a Reference # before viewing details.", My.Resources.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End If
                        Exit Sub
                    End If
            End Select


            ' After the reload, the remainder starts out equal to the payment amount.
            Call fp_RetrievePaymentDetails()

            lblRemainder.Text = mskPayAmt.Text
        Catch lExcp As Exception
            ' Exceptions from the reload are swallowed without a message; Finally still runs.
            Exit Sub
        Finally
            Cursor.Current = Cursors.Default
            TB.Tools("kRefresh").SharedProps.Enabled = True
            If fbNew Then
                gridP.Enabled = True
            End If
        End Try
    End Sub

End Class
