' Handles the events of the payment entry form: choosing a payment method, filtering by invoice,
' client or project, printing credit memos, and sending payments to MYOB or QuickBooks. The form's
' Load handler restores grid and drop-down preferences and the locale currency symbols, then
' starts a blank payment through cmdNew_Click. The selection handlers feed each other through
' shared state. cmbProj's active row drives project lookups, cmbPay's active row names the current
' payment, and gridP's active row supplies the project and invoice for transfers. Module-level
' flags such as fi_AddNew, fb_SelfOnly and fb_deleteRetPay carry state between these handlers and
' the rest of the form.
Imports System.Data.OleDb
Imports CrystalDecisions.CrystalReports.Engine


Partial Public Class frmPayment
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reacts to a change of payment method in three steps: toggling auto-apply, blocking
    ''' credit-card use without permission, and showing or hiding the credit memo link.
    ''' </summary>
    Private Sub cmbMethod_ValueChanged(ByVal sender As Object, _
                   ByVal e As System.EventArgs) _
                   Handles cmbMethod.ValueChanged
        ' Debit and NSF payments are not spread over invoices, so auto-apply is switched off for
        ' them. "DEBIT" is compared trimmed and uppercased, while "NSF" must match the text
        ' exactly.
        If cmbMethod.Text.Trim.ToUpper = "DEBIT" Or _
            cmbMethod.Text = "NSF" Then

            chkAutoApply.Enabled = False
        Else

            chkAutoApply.Enabled = True
        End If

        Try
            ' Entry 8 of the payment security array gates credit-card payments. Any exception
            ' raised while reading it is swallowed, so the method change is then allowed.
            If gi_PaymentSec(8) = 0 Then 'No Permission to use Credit Card
                If cmbMethod.Text.Trim.ToUpper = "CREDIT CARD" Then
                    MessageBox.Show("You need a higher level of permissions to use 'Credit Card' as payment method.", My.Resources.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    ' ValueChanged is muted while the text is forced back to "Check". Without
                    ' this, the assignment would re-enter this handler.
                    cmbMethod.EventManager.SetEnabled(Infragistics.Win.UltraWinGrid.ComboEventIds.ValueChanged, False)
                    cmbMethod.Text = "Check"
                    cmbMethod.EventManager.SetEnabled(Infragistics.Win.UltraWinGrid.ComboEventIds.ValueChanged, True)

                End If
            End If
        Catch ex As Exception

        End Try

        'Make credit report visible if payment type is "Credit"
        If fi_AddNew = -1 Then
            ' When fi_AddNew is -1, the credit memo link stays hidden whatever method is chosen.
            lblCreditReport.Visible = False
        ElseIf cmbMethod.Text = String.Empty Then
            lblCreditReport.Visible = False
        Else

            If cmbMethod.Text.Trim.ToUpper = "CREDIT" Then
                lblCreditReport.Visible = True
            Else
                ' For a non-credit method the link is hidden only while the delete tool is
                ' enabled. Otherwise its current visibility is left as it was.
                If TB.Tools("kDelete").SharedProps.Enabled Then lblCreditReport.Visible = False
            End If

            ' Lets the form repaint the link's new visibility before the handler returns.
            Application.DoEvents()
        End If
    End Sub

    Private Sub cmbViewBy_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbViewBy.Enter
        ' Stores the view mode as it was on entry, so other code can tell whether the user changed
        ' it.
        fs_GotFocus = cmbViewBy.Text
    End Sub

    ''' <summary>
    ''' Maps single keystrokes to view modes. P or p selects the project label, C or c selects the
    ''' client label, and any other key selects "Invoice".
    ''' </summary>
    Private Sub cmbViewBy_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles cmbViewBy.KeyPress
        Dim li_KeyAscii As Short = Asc(e.KeyChar)
        If li_KeyAscii = 80 Or li_KeyAscii = 112 Then
            cmbViewBy.Text = gs_Project_CusLabels(0)
        ElseIf li_KeyAscii = 67 Or li_KeyAscii = 99 Then
            cmbViewBy.Text = gs_Client_CusLabels(0)
        Else
            cmbViewBy.Text = "Invoice"
        End If
        ' Because li_KeyAscii is zeroed first, the test below always passes. The typed character
        ' is therefore always swallowed and never appears in the box.
        li_KeyAscii = 0
        If li_KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

    Private Sub lblCreditReport_LinkClicked(ByVal sender As System.Object, _
                            ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) _
                            Handles lblCreditReport.LinkClicked
        fp_PrintCreditMemo()
    End Sub

    ''' <summary>
    ''' Prints the Crystal credit memo for one payment. With no argument it uses the payment in
    ''' cmbPay's active row, which must be of method Credit. With strPayID supplied, both the
    ''' active-row and method checks are skipped.
    ''' </summary>
    Private Sub fp_PrintCreditMemo(Optional ByVal strPayID As String = "")

        ' Nothing to print when no payment row is active and no ID was passed.
        If IsNothing(cmbPay.ActiveRow) And strPayID = "" Then Exit Sub

        If cmbMethod.Text.Trim.ToUpper <> "CREDIT" And strPayID = "" Then
            MessageBox.Show("Payment must be of type Credit!", My.Resources.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        ' From here on, any runtime error jumps to LocalErrorHandler, which resets the cursor and
        ' shows a message.
        On Error GoTo LocalErrorHandler

        Dim szReportName As String
        Dim szSelectFormula As String
        Dim szSortFields() As String
        Dim szGroupFields() As String
        Dim szReportPath As String

        '----------------------------------------------------------------
        'Credit Memos reported on
        '----------------------------------------------------------------

        szReportName = "Payment\Credit Memo.rpt"

        If szReportName <> "" Then
            szReportPath = gs_ReportDir & szReportName

            If strPayID = "" Then
                ' The GUID is uppercased and wrapped in braces inside quotes to match the report's
                ' PayID field. For example, PayID 1a2b-... gives {TransactionTable.PayID} =
                ' '{1A2B-...}'.
                szSelectFormula = "{TransactionTable.PayID} = '{" & UCase(cmbPay.ActiveRow.Cells("PayId").Text) & "}'"
            Else
                szSelectFormula = "{TransactionTable.PayID} = '{" & UCase(strPayID) & "}'"
            End If

            ' Single-element sort and group arrays are passed, so the report keeps its own
            ' ordering and grouping.
            ReDim szSortFields(0)
            ReDim szGroupFields(0)

            Cursor.Current = Cursors.WaitCursor

            ' "PV" is passed as the first argument together with the path and selection formula.
            ' The remaining arguments are left at empty or false values.
            gp_PrintReport("PV", szReportPath, szSelectFormula, 0, szSortFields, szGroupFields, "", False, "", False, Nothing, False, False, "")

            Cursor.Current = Cursors.Default
        Else
            GoTo ExitProcedure
        End If

        ' Normal exit, skipping the error-handling labels below.
        Exit Sub

        '----------------------------------------------------------------
LocalErrorHandler:
        Dim lsErrMsg As String

        Cursor.Current = Cursors.Default

        lsErrMsg = "An unknown Error occurred while opening the database in frm_ManInv fp_Print Procedure." & vbNewLine
        lsErrMsg = lsErrMsg & " Please contact software vendor.  Error Num: " & Err.Number & ""
        lsErrMsg = lsErrMsg & " " & vbNewLine & ErrorToString(Err.Number)

        ' Resume clears the pending error and continues at SubExit, which shows the built message
        ' once.
        Resume SubExit

SubExit:
        MessageBox.Show(Me, lsErrMsg, "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Cursor.Current = Cursors.Default
        Exit Sub

ExitProcedure:
        Cursor.Current = Cursors.Default

    End Sub

    Private Sub cmbMethod_KeyDown(ByVal sender As Object, _
               ByVal e As System.Windows.Forms.KeyEventArgs) _
               Handles cmbMethod.KeyDown
        ' Key handling for the method combo is delegated to the shared drop-down key routine.
        gp_ddkeyup(e, cmbMethod, True)
    End Sub

    ''' <summary>
    ''' Load order matters here: preferences and locale symbols are set up before cmdNew_Click
    ''' prepares a blank payment.
    ''' </summary>
    Private Sub frmPayment_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.BackColor = gc_FormColor

        ' Restores the saved column layout of each drop-down, keyed by the form name and each
        ' combo's column count.
        gp_GetPreferencesDropDowns2(Me.Name, cmbInv, cmbInv.DisplayLayout.Bands(0).Columns.Count, False, False)

        gp_GetPreferencesDropDowns2(Me.Name, cmbClient, cmbClient.DisplayLayout.Bands(0).Columns.Count, False, False)

        gp_GetPreferencesDropDowns2(Me.Name, cmbProj, cmbProj.DisplayLayout.Bands(0).Columns.Count, False, False)

        gp_GetPreferencesDropDowns2(Me.Name, cmbPay, cmbPay.DisplayLayout.Bands(0).Columns.Count, False, False)

        gp_GetPreferencesDropDowns2(Me.Name, cmbMethod, cmbMethod.DisplayLayout.Bands(0).Columns.Count, False, False)

        GetRegistrySettings.gp_GetPreferences(Me.Name, gridP, gridP.DisplayLayout.Bands(0).Columns.Count, False, False)
        toolTipPayment.SetToolTip(chkClient, "Choose the " & gs_Client_CusLabels(0) & " Status")
        toolTipPayment.SetToolTip(chkProject, "Choose the " & gs_Project_CusLabels(0) & " Status")

        gp_CheckForMessages(gs_UserID, MessageActionType.USES_PAYMENT_SCREEN, "")

        ' Currency, decimal and group symbols come from the current Windows region and culture, so
        ' amounts follow local formatting.
        fl_CurrencySymbol = Globalization.RegionInfo.CurrentRegion.CurrencySymbol
        fl_DecimalSymbol = Globalization.CultureInfo.CurrentCulture.NumberFormat.CurrencyDecimalSeparator
        fl_SeperatorSymbol = Globalization.CultureInfo.CurrentCulture.NumberFormat.CurrencyGroupSeparator


        datePay.MaxDate = DateAdd(DateInterval.Year, 10, Today)
        Me.Tag = "Payment"
        ' When opened from another screen (bFromIR or bFromRH), the form preselects the project
        ' held in szProjectID.
        If bFromIR = True Or bFromRH = True Then
            fp_selectProject(szProjectID)
        End If

        ' Self-only users are locked to the second view mode, index 1, and cannot pick a client.
        If fb_SelfOnly = True Then
            cmbViewBy.SelectedIndex = 1
            cmbViewBy.Enabled = False
            cmbClient.Enabled = False
        End If

        If Not objBQInstrumentGlobal Is Nothing Then
            objBQInstrumentGlobal.StartUsageTrack(Me.Name)
        End If

        ' Starts the form on a fresh payment, as if New had been pressed.
        cmdNew_Click()

        Try

            fp_SaveReadGridColumns(False)

            ' Appending "" turns a Nothing result into an empty string. A setting such as "True"
            ' is then compared with True through late-bound conversion. Any value that cannot
            ' convert to Boolean throws, and the Try swallows it.
            Dim val As Object = GetRegistrySettings.gf_GetSettings("FRMINVREV", "VOIDINVOICES", "String", "") & ""
            If val.ToString.Trim.Length > 0 Then
                ' With the void setting on, the delete tool is relabeled "Void".
                If val = True Then TB.Tools("kDelete").SharedProps.Caption = "Void"
            End If

            g_objAutoComp.Reload()

            gp_SetSpellCheckDefaults(txtCliNotes)
            gp_GlobalMemoFontSettings(txtCliNotes, TBSpell)
            TBSpell.Toolbars(0).Visible = False

            ' Payment dates may range from the application's initial date up to ten years after
            ' today.
            datePay.MinDate = gd_IntialDate
            datePay.MaxDate = DateAdd(DateInterval.Year, 10, Today)
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Finds sID in the ProjectID column of cmbProj. When a row is found, it selects that row and
    ''' runs the close-up handler, just as if the user had picked the project from the list.
    ''' </summary>
    Friend Sub fp_selectProject(ByVal sID As String)
        gp_SearchCombo(sID, cmbProj, "ProjectID", False, False, False)

        If Not cmbProj.ActiveRow Is Nothing Then
            cmbProj.ActiveRow.Selected = True
            cmbProj.SelectedRow = cmbProj.ActiveRow
            ' Nothing is passed for sender and event args, so cmbProj_AfterCloseUp must not depend
            ' on them.
            cmbProj_AfterCloseUp(Nothing, Nothing)
        End If
    End Sub

    Private Sub cmbRef_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles cmbRef.KeyUp
        ' Shifted keys are ignored, so typing capitals or selecting with Shift does not trigger
        ' auto-completion.
        If e.Shift = True Then
            Exit Sub
        End If
        gp_AutoCompleteCombo(sender, e)
    End Sub
    Private Sub cmbMemo_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles cmbMemo.KeyUp
        If e.Shift = True Then
            Exit Sub
        End If
        gp_AutoCompleteCombo(sender, e)
    End Sub

    Private Sub cmbInv_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmbInv.Validating
        ' Leaving the invoice box refreshes the payment data, with False passed as the refresh
        ' argument.
        cmdRefresh_Click(False)
    End Sub

    ''' <summary>
    ''' When an AmtApplied cell is activated, its value is rewritten as a Decimal.
    ''' </summary>
    Private Sub gridP_AfterCellActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridP.AfterCellActivate
        If gridP.ActiveCell Is Nothing Then Exit Sub
        Select Case gridP.ActiveCell.Column.Key

            Case "AmtApplied"

                ' AfterCellUpdate is disabled around the rewrite, so the conversion does not run
                ' the cell-update logic.
                gridP.EventManager.SetEnabled(Infragistics.Win.UltraWinGrid.GridEventIds.AfterCellUpdate, False)
                gridP.ActiveCell.Value = CDec(gridP.ActiveCell.Value)
                gridP.EventManager.SetEnabled(Infragistics.Win.UltraWinGrid.GridEventIds.AfterCellUpdate, True)

        End Select

    End Sub

    'To send the records to MYOB.
    Public Sub fp_SendtoMYOB()
        ' Holds the payment ID text passed to SendDataToMYOB. It is compared against the row's
        ' PayID afterwards.
        Dim lintPayID As String
        Dim lstrError As String
        Dim strClient, strProject, strError, strSQL As String
        Dim strSettingValue As String

        ' Both a payment in cmbPay and a detail row in gridP are needed. The detail row supplies
        ' the project and invoice to check.
        If cmbPay.ActiveRow Is Nothing OrElse gridP.ActiveRow Is Nothing Then
            MessageBox.Show("You have not selected Payment first.", My.Resources.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        'check for an linktype as client
        strClient = cmbClient.Text.Trim

        ' Each prerequisite is checked by reading its MYOBLinkID. An empty result means the record
        ' has not yet been sent to MYOB, so the transfer stops.
        strSQL = "SELECT MYOBLinkID FROM Client WHERE ClientID = '" & Replace(strClient, "'", "''") & "';"
        strError = gf_ExecuteQueryScalar(strSQL, Nothing, False)
        If strError = "" Then
            MsgBox("You need to transfer the " & _
                            gs_Client_CusLabels(0) & " " & strClient & _
                            " before you can tranfer this payment.", _
                            MsgBoxStyle.Information, _
                            My.Resources.ApplicationName)
            Exit Sub
        End If

        'check for the link type As project if the link type is project
        strProject = CStr(gridP.ActiveRow.Cells("ProjectID").Value)
        strSQL = "SELECT MYOBLinkID FROM Project WHERE ProjectID = '" & Replace(strProject, "'", "''") & "';"
        strError = gf_ExecuteQueryScalar(strSQL, Nothing, False)
        If strError = "" Then
            MsgBox("You need to transfer the " & _
                            gs_Project_CusLabels(0) & " " & strProject & _
                            " before you can tranfer this payment.", _
                            MsgBoxStyle.Information, _
                            My.Resources.ApplicationName)
            Exit Sub
        End If
        ' The invoice is looked up by number among rows with no PayID, meaning the invoice row
        ' itself rather than a payment line.
        strSQL = "SELECT MYOBLinkID FROM TransactionTable WHERE TransactionInvNum = '" & Replace(CStr(gridP.ActiveRow.Cells("Inv #").Value), "'", "''") & "' AND PayID IS NULL;"
        strError = gf_ExecuteQueryScalar(strSQL, Nothing, False)
        If strError = "" Then
            MsgBox("You need to transfer the Invoice " & _
                                       gridP.ActiveRow.Cells("Inv #").Value & _
                                       " before you can tranfer this payment.", _
                                       MsgBoxStyle.Information, _
                                        My.Resources.ApplicationName)
            Exit Sub
        End If

        'Get the linked acount information As specified by user.
        strSettingValue = GetRegistrySettings.gf_GetSettings("MYOB", "PAYMENT_SEND_DEPOSIT_ACCOUNT", "", "")
        ' A deposit account from the MYOB sync settings is required before any payment is sent.
        If strSettingValue = "" Then
            MessageBox.Show("You need to specify a deposit account for transferring payments in the Sync Settings ", My.Resources.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        lstrError = "Success"

        lintPayID = cmbPay.ActiveRow.Cells("PayID").Value.ToString

        'Send the data to MYOB
        If SendDataToMYOB("PAYMENT", lintPayID) = False Then
            ' An unchanged ID counts as a failure. "Updated" or "Overwrite" leaves the row as it
            ' is. Any other value marks the payment row as linked.
            If lintPayID = cmbPay.ActiveRow.Cells("PayID").Value.ToString Then
                lstrError = "Errors encountered in transferring data to MYOB!"
            ElseIf lintPayID = "Updated" Or lintPayID = "Overwrite" Then

            Else
                Try
                    ' Any error while setting the grid's Linked cell is ignored.
                    cmbPay.ActiveRow.Cells("Linked").Value = 1
                Catch ex As Exception

                End Try
            End If
        Else
            Exit Sub
        End If

        If lstrError = "Success" Then
            MsgBox("Data transferred to MYOB successfully!", MsgBoxStyle.Information, My.Resources.ApplicationName)
        Else
            MsgBox("Errors encountered in transferring data to MYOB!", MsgBoxStyle.Information, My.Resources.ApplicationName)
        End If
    End Sub

    ''' <summary>
    ''' Sends the current client's payments to QuickBooks. It first checks that the client, and the
    ''' project if one is entered, already have a QBLinkID.
    ''' </summary>
    Private Sub cmdSentoQB_Click()
        Dim lstrError As String
        Dim lstrClient, lstrClientError, lstrSQL, lstrProjID, lstrResMsg As String
        'check for an linktype as client
        lstrClient = cmbClient.Text.Trim
        lstrSQL = "SELECT QBLinkID FROM Client WHERE ClientID = '" & Replace(lstrClient, "'", "''") & "';"
        lstrClientError = gf_ExecuteQueryScalar(lstrSQL, Nothing, False)
        If lstrClientError = "" Then
            MsgBox("You need to transfer the " & _
                            gs_Client_CusLabels(0) & " " & lstrClient & _
                            ", before you can tranfer this payment.", _
                            MsgBoxStyle.Information, _
                             My.Resources.ApplicationName)
            Exit Sub
        Else
            'check for the link type As project if the link type is project
            lstrProjID = cmbProj.Text.Trim
            ' A project check is made only when a project is entered. Client-level payments need
            ' just the client link.
            If lstrProjID <> "" Then
                lstrSQL = "SELECT QBLinkID FROM Project WHERE ProjectID = '" & Replace(lstrProjID, "'", "''") & "';"
                lstrError = gf_ExecuteQueryScalar(lstrSQL, Nothing, False)
                If lstrError = "" Then
                    MsgBox("You need to transfer the " & _
                                    gs_Project_CusLabels(0) & " " & lstrProjID & _
                                    ", before you can tranfer this payment.", _
                                    MsgBoxStyle.Information, _
                                     My.Resources.ApplicationName)
                    Exit Sub
                End If
            End If
        End If
        lstrResMsg = lstrClient
        If lstrResMsg = "" Then Exit Sub
        ' SendDataToQB is called with 10 and the client ID. A result of 0 reports success, 1 exits
        ' silently, and any other value falls through to the error message.
        Select Case SendDataToQB(10, lstrResMsg, True, False)
            Case 0
                MsgBox("Payment(s) transferred to QuickBooks successfully!", MsgBoxStyle.Information, My.Resources.ApplicationName)
                Exit Sub
            Case 1
                Exit Sub
        End Select
        MsgBox("Errors encountered in transferring data to QuickBooks!", MsgBoxStyle.Information, My.Resources.ApplicationName)
    End Sub

    ''' <summary>
    ''' Whenever an invoice row is selected, checks whether that invoice is joint before retainers
    ''' can be applied.
    ''' </summary>
    Private Sub cmbInv_RowSelected(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.RowSelectedEventArgs) Handles cmbInv.RowSelected
        If Not cmbInv.ActiveRow Is Nothing Then
            chkJointInvoice()
        End If
    End Sub


    Public Sub chkJointInvoice()
        If cmbInv.ActiveRow Is Nothing Then Exit Sub
        Try
            Dim lodap As OleDbDataAdapter
            Dim lodat As New DataTable
            Dim strInv, strSQL As String
            strInv = cmbInv.ActiveRow.Cells(0).Text
            ' TransactionJointInv = -1 is the stored True flag for joint invoices. The invoice
            ' number comes from the first cell of the selected row.
            strSQL = "SELECT TransactionInvNum FROM TransactionTable WHERE (TransactionInvNum='" & Replace(strInv, "'", "''") & "' AND TransactionJointInv=-1);"

            lodap = New OleDbDataAdapter(strSQL, cnGlobal)
            lodap.Fill(lodat)

            'a joint invoice cannot take a retainer
            If lodat.Rows.Count <= 0 Then
                chkRetainer.Enabled = True
            Else
                chkRetainer.Enabled = False
            End If
            lodap = Nothing
            lodat = Nothing
        Catch ex As Exception
            ' Query failures are reported through the shared exception handler and leave
            ' chkRetainer unchanged.
            gp_ExceptionHandler(ex, False, False)

        Finally
        End Try
    End Sub

    'To verify user should enter the amount
    'to pay those retainer associated with Inv or project
    Private Function fp_deleteRetainerPayment(Optional ByVal lb_Void As Boolean = False) As Boolean

        Dim lstrSQL As String
        Dim lcmdPayment As OleDbCommand
        Dim lstrClient, lstrProject As String
        Dim lcurAmtApplied As Double

        ' The active payment's PayId cell must hold a Guid. The cast happens before the Try, so an
        ' invalid value is not caught here.
        Dim lgStrPayId As Guid = CType(cmbPay.ActiveRow.Cells("PayId").Value, Guid)
        Try

            ' Invoice number '0' marks the retainer lines of this payment. The query is scoped to
            ' the project or the client, depending on the current view mode.
            If cmbViewBy.Text.Trim = gs_Project_CusLabels(0) Then
                lstrProject = cmbProj.Text.Trim
                lstrSQL = "SELECT  (TransactionTable.TransactionPayAmtApplied) FROM TransactionTable, Payment" & _
                " WHERE ((TransactionTable.ProjectID='" & Replace(lstrProject, "'", "''") & "') And" & _
                "(TransactionTable.PayID= '" & lgStrPayId.ToString & "') And (TransactionTable.TransactionInvNum='0'));"

            ElseIf cmbViewBy.Text.Trim = gs_Client_CusLabels(0) Then
                lstrClient = cmbClient.Text.Trim
                lstrSQL = "SELECT  (TransactionTable.TransactionPayAmtApplied) FROM TransactionTable, Payment" & _
                " WHERE (((TransactionTable.ClientID='" & Replace(lstrClient, "'", "''") & "')OR (TransactionTable.ProjectID='" & Replace(lstrProject, "'", "''") & "')) And" & _
               "(TransactionTable.PayID= '" & lgStrPayId.ToString & "') And (TransactionTable.TransactionInvNum='0'));"
            End If

            ' In any other view mode no query is built, the amount stays 0, and no prompt is
            ' shown.
            If Not lstrSQL Is Nothing Then
                lcmdPayment = New OleDbCommand(lstrSQL, cnGlobal)
                ' ExecuteScalar returns the first matching row's applied amount, which is
                ' converted to Double.
                lcurAmtApplied = CType(lcmdPayment.ExecuteScalar, Double)
            End If

            ' Only a positive applied amount needs confirmation. lb_Void chooses between the Void
            ' and Delete wording.
            If lcurAmtApplied > 0 Then
                If lb_Void = True Then
                    _dialogResult = MessageBox.Show("This Retainer Amount has been fully or partially applied to Invoice(s)." & vbCrLf & _
                                                "Are you sure you want to Void it.", _
                                                "Retainer Associated !", _
                                                 MessageBoxButtons.YesNo, MessageBoxIcon.Information)
                Else
                    _dialogResult = MessageBox.Show("This Retainer Amount has been fully or partially applied to Invoice(s)." & vbCrLf & _
                                                    "Are you sure you want to delete it.", _
                                                    "Retainer Associated !", _
                                                     MessageBoxButtons.YesNo, MessageBoxIcon.Information)
                End If
                If _dialogResult = System.Windows.Forms.DialogResult.Yes Then
                    fb_deleteRetPay = True
                Else
                    fb_deleteRetPay = False
                End If
            End If

        Catch ex As Exception
            gp_ExceptionHandler(ex, False, False)
        Finally
            ' The command is disposed whether the query succeeded, failed or was never built.
            If Not lcmdPayment Is Nothing Then
                lcmdPayment.Dispose()
            End If
        End Try
    End Function
End Class
