' Reconciles an accounts payable account against a statement. fp_SelectGridRows marks rows in the
' Credits and Debits grids as cleared with the current fReconID and totals the cleared amounts
' into labels. fp_Reconcile checks the remaining difference and, after the user chooses how to
' proceed, calls fp_InitReconiliation. fp_InitReconiliation writes one Reconciliation row, reading
' back the total labels, then pushes the cleared rows through the data adapters. A final
' (non-draft) save also posts charge and interest entries and offers a report. The key key press,
' leave and validation handlers keep the four amount boxes numeric and require an account for any
' nonzero charge before saving.
#Region "Imports"
Imports System.Data.OleDb
Imports Infragistics.Win.UltraWinGrid

#End Region

Partial Public Class frmAPAccountReconciliation
    Inherits System.Windows.Forms.Form


#Region " Windows Form Designer generated code "
#Region "Member Variables   "
#End Region


#End Region

#Region "Grid Functions"
    'Mark cleared or marked transactions in the Credits/Debits collections
    Private Sub fp_SelectGridRows(ByRef pSelectType As String)
        Dim dvView As DataView
        Dim ldblAmount As Double

        Try
            ' Commits any pending cell edit into the bound table first, so the loop below does not
            ' overwrite a value the user is still typing.
            gridCredits.UpdateData()

            ' pSelectType is ByRef, so the caller's variable is rewritten: "SELECT" becomes "-1"
            ' (CInt(True)) and "UNSELECT" becomes "0".
            pSelectType = pSelectType.ToUpper
            Dim lValue As Object
            ' Any other text leaves lValue as Nothing, and only "REVERSE" reaches the toggle
            ' branch in each grid.
            If pSelectType = "SELECT" Then
                pSelectType = CType(CInt(True), String)
                lValue = fReconID.ToString
            ElseIf pSelectType = "UNSELECT" Then
                pSelectType = CType(CInt(False), String)
                lValue = DBNull.Value
            End If
            If pSelectType <> "REVERSE" Then
                Dim lrow As UltraGridRow
                For Each lrow In gridCredits.Rows
                    lrow.Cells.Item("Clear").Value = pSelectType
                    lrow.Cells.Item("ReconID").Value = lValue
                Next lrow
            Else
                Dim lrow As UltraGridRow
                For Each lrow In gridCredits.Rows
                    ' Toggles each row: a cleared value of -1 gives Abs(-1) - 1 = 0, and an
                    ' uncleared 0 gives Abs(0) - 1 = -1.
                    lrow.Cells("Clear").Value = Math.Abs(lrow.Cells("Clear").Value) - 1
                    ' IIf evaluates both branches, then picks one: a row that was just uncleared
                    ' loses its ReconID, and a row that was just cleared takes the current
                    ' fReconID.
                    lrow.Cells.Item("ReconID").Value = IIf((lrow.Cells.Item("Clear").Value = 0), DBNull.Value, fReconID.ToString)

                Next lrow
            End If

            ' Debits get exactly the same treatment as credits, so both grids always share one
            ' selection state.
            gridDebits.UpdateData()
            If pSelectType <> "REVERSE" Then
                Dim lrow As UltraGridRow
                For Each lrow In gridDebits.Rows
                    lrow.Cells.Item("Clear").Value = pSelectType
                    lrow.Cells.Item("ReconID").Value = lValue

                Next lrow
            Else
                Dim lrow As UltraGridRow
                For Each lrow In gridDebits.Rows
                    lrow.Cells("Clear").Value = Math.Abs(lrow.Cells("Clear").Value) - 1
                    lrow.Cells.Item("ReconID").Value = IIf((lrow.Cells.Item("Clear").Value = 0), DBNull.Value, fReconID.ToString)

                Next lrow
            End If


            ' Commits both grids again so the DataTables hold the new Clear values before Compute
            ' sums them.
            gridDebits.UpdateData()
            gridCredits.UpdateData()

            dvView = New DataView
            ' Compute runs on the view's underlying Table, so the sum covers every row whose Clear
            ' is nonzero, whatever filter the view has.
            dvView = gridDebits.DataSource.defaultView()
            Try
                ' When no row is cleared, Compute returns DBNull and the conversion to Double
                ' throws; the empty Catch leaves ldblAmount at 0.
                ldblAmount = dvView.Table.Compute("SUM(Amount)", "Clear <> 0")
            Catch ex As Exception

            End Try
            ' Shown as currency text; fp_InitReconiliation later reads this label back through
            ' gf_CleanNumber as the Debits total.
            lblDebitsTotal.Text = ldblAmount.ToString("c")
            ' Reset so that a failed credit sum shows zero rather than the debit total.
            ldblAmount = 0
            dvView = gridCredits.DataSource.defaultView()
            Try
                ldblAmount = dvView.Table.Compute("SUM(Amount)", "Clear <> 0")
            Catch ex As Exception

            End Try
            lblCreditsTotal.Text = ldblAmount.ToString("c")


        Catch ex As Exception
            ' Any other failure only shows a message, and the grids keep whatever values were
            ' already written.
            MessageBox.Show(ex.Message, My.Resources.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub
#End Region
#Region "Controls Validation"
    ''' <summary>
    ''' Filters keystrokes for all four amount boxes. Tab, period, comma and minus are decided here
    ''' before the shared numeric check.
    ''' </summary>
    Private Sub txtEndingBalance_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) _
        Handles txtEndingBalance.KeyPress, txtIntEarned.KeyPress, txtServCharge.KeyPress, txtFinanceChg.KeyPress


        'validates only for numbers in a text box
        Dim KeyAscii As Short
        ' Character codes used below are 9 for Tab, 46 for the period, 44 for the comma and 45 for
        ' the minus sign.
        KeyAscii = Asc(e.KeyChar)
        If KeyAscii = 9 Then  'Tab key
            Exit Sub
        End If

        ' Where the current culture uses the comma as the decimal mark, the period is rejected. In
        ' every other culture the comma is rejected instead.
        If System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator = "," Then
            If KeyAscii = 46 Then 'Decimal  
                e.Handled = True
                Exit Sub
            End If

        Else
            If KeyAscii = 44 Then 'COMMA  
                e.Handled = True
                Exit Sub
            End If
        End If

        'allow negative sign in ending balance 
        If Not sender.Equals(txtEndingBalance) Then
            ' The minus sign is rejected for interest, service charge and finance charge, so those
            ' amounts are entered as positive numbers.
            If KeyAscii = 45 Then
                e.Handled = True
                Exit Sub
            End If
        End If


        ' KeyAscii is read again after the shared check; a value of 0 means the key was refused,
        ' so it is marked handled and discarded.
        mdlGProc.gp_DoNumKeyPress(sender, KeyAscii)
        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' On leaving, numeric text is reformatted as currency and anything else is emptied. Later CDbl
    ''' and IsNumeric checks therefore see currency text or an empty string.
    ''' </summary>
    Private Sub txtEndingBalance_Leave(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles txtEndingBalance.Leave, txtIntEarned.Leave, txtServCharge.Leave, txtFinanceChg.Leave

        Try
            If IsNumeric(sender.text) Then
                sender.Text = Format(sender.Text, "Currency")
            Else
                sender.Text = ""
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Returns False after a message when a nonzero charge has no account. Debit accounts check
    ''' service charge and interest, and other accounts check only the finance charge. An exception
    ''' reaches the end without Return, so the result is the default False.
    ''' </summary>
    Private Function fp_CheckReconcilationAPEntries() As Boolean

        Try

            If fbIsDebitAccount = False Then
                ' The amount is tested by converting to Double and back to text, so "0.00" gives
                ' "0" and is skipped, while "12.50" gives "12.5" and needs an account.
                If IsNumeric(txtFinanceChg.Text) AndAlso CDbl(txtFinanceChg.Text) & "" <> "0" Then
                    ' An empty value or the first row of the combo both count as no account.
                    ' OrElse keeps SelectedRow from being read when the value is empty.
                    If (cmbAccounts_Fin.Value & "" = "" OrElse cmbAccounts_Fin.SelectedRow.Index = 0) Then
                        MessageBox.Show("A finance charge entry requires an associated account. Please provide one.", My.Resources.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Return False
                    End If
                End If
            Else
                If IsNumeric(txtServCharge.Text) AndAlso CDbl(txtServCharge.Text) & "" <> "0" Then
                    If (cmbAccounts_Ser.Value & "" = "" OrElse cmbAccounts_Ser.SelectedRow.Index = 0) Then
                        MessageBox.Show("A service charge entry requires an associated account. Please provide one.", My.Resources.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Return False
                    End If
                End If
                If IsNumeric(txtIntEarned.Text) AndAlso CDbl(txtIntEarned.Text) & "" <> "0" Then
                    If (cmbAccounts_Int.Value & "" = "" OrElse cmbAccounts_Int.SelectedRow.Index = 0) Then
                        MessageBox.Show("An interest earned entry requires an associated account. Please provide one.", My.Resources.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Return False
                    End If
                End If
            End If


            Return True

        Catch ex As Exception

        End Try
    End Function
#End Region

#Region "Main Functions"
    ''' <summary>
    ''' lblDifference must parse as a number; a nonzero difference asks the user to return, save a
    ''' draft, auto adjust or open help before anything is saved.
    ''' </summary>
    Private Sub fp_Reconcile()
        Dim lDialogResult As System.Windows.Forms.DialogResult
        Dim lsMessage As String
        Dim dvView As New DataView

        Try

            If CDbl(lblDifference.Text) <> CDbl("0") Then

                lsMessage = "There is a discrepancy of " & CDbl(lblDifference.Text).ToString("c") & " between your statement and the transactions that you have cleared."
                lsMessage = lsMessage & ControlChars.NewLine & ControlChars.NewLine
                lsMessage = lsMessage & "-Choose Return to correct this discrepancy."
                lsMessage = lsMessage & ControlChars.NewLine & ControlChars.NewLine
                lsMessage = lsMessage & "-Choose Save Draft to complete reconciliation later. " & My.Resources.ApplicationName & " will save your changes."
                lsMessage = lsMessage & ControlChars.NewLine & ControlChars.NewLine
                lsMessage = lsMessage & "-Choose Auto Adjust to force " & My.Resources.ApplicationName & " to enter a journal entry for the difference."
                lsMessage = lsMessage & ControlChars.NewLine & ControlChars.NewLine


                ' The custom buttons map to OK, Cancel and Ignore in the order Return, Save Draft,
                ' Auto Adjust. Any other result falls to Help.
                lDialogResult = BQMessageBox2011.BQMessageShow.Show(lsMessage, My.Resources.ApplicationName, BQMessageBox2011.BQMessageShow.BQButtonType.BQYesNoCancelHelp, BQMessageBox2011.BQMessageShow.BQIconType.BQExclamation, BQMessageBox2011.BQMessageShow.BQDefaultSelectedButton.BQSecondButton, "Return", "Save Draft", "Auto Adjust", "Help", "Yes to all")

                Select Case lDialogResult
                    Case Windows.Forms.DialogResult.OK 'Return
                        Exit Sub
                    Case Windows.Forms.DialogResult.Cancel 'Save draft recon
                        fp_InitReconiliation(True)
                    Case Windows.Forms.DialogResult.Ignore 'Perform Auto Adjust
                        ' Auto Adjust first posts the whole difference as an entry in the first
                        ' amount column, then saves as a final reconciliation.
                        fp_MakeAPTablesEntry(True, "Reconciliation adjustment", CDbl(lblDifference.Text), "66900", CDbl(lblDifference.Text), 0)
                        fp_InitReconiliation(False)
                    Case Else   'Help
                        ' Help only shows the topic; nothing is saved and the form stays open.
                        mdlGProc.gp_ShowHelp(CShort(269), Me)
                End Select
            Else
                fp_InitReconiliation(False)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, My.Resources.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub
    ''' <summary>
    ''' pIsDraft sets IsDraftRecon and decides whether entries are posted and the completion dialog
    ''' shown. pIsClosing only stops a draft save from closing the form.
    ''' </summary>
    Private Sub fp_InitReconiliation(ByRef pIsDraft As Boolean, Optional ByRef pIsClosing As Boolean = False)
        'Saves the reconciliation
        Dim lsSQLStmt As String
        Dim lsMessage As String
        Try
            ' Resuming a draft reuses its fReconID, so the old row is deleted before the insert
            ' below to keep one Reconciliation row per ReconID.
            If fbIsDraftRecon Then
                'delete the draft entry
                lsSQLStmt = "DELETE FROM Reconciliation WHERE ReconID="
                ' Jet needs the {guid {...}} literal; other providers take the ID as a quoted,
                ' braced string.
                If UCase(mdlMain.gs_DataProvider) = "JET" Then
                    lsSQLStmt &= " {guid {" & Me.fReconID.ToString & "}}"
                Else
                    lsSQLStmt &= " '{" & Me.fReconID.ToString & "}'"
                End If
                mdlGDatabase.gf_ExecuteQuery(lsSQLStmt, Nothing)
            End If

            lsSQLStmt = "INSERT INTO Reconciliation "
            lsSQLStmt &= "(ReconID,AccountID,StatementDate,TransactionDate,BeginningBalance,EndingBalance,ReconSerial,Debits,Credits,ServiceAccountID,ServiceAmount,InterestAccountID,InterestAmount,FCAccountID,FCAmount,IsDraftRecon) "
            lsSQLStmt &= " VALUES ("
            'Reconciliation Transaction ID
            If gs_DataProvider.ToUpper = "JET" Then
                lsSQLStmt &= " {guid {" & Me.fReconID.ToString & "}},"
                'account ID
                lsSQLStmt &= "'" & Replace(fsCurrentReconAccountID, "'", "''") & "',"
                'Statement date
                lsSQLStmt &= mdlGProc.gf_GetDecimalDate(CDate(cmbStatementDate.Value)) & ","
                'Last reconcilliation date
                lsSQLStmt &= mdlGProc.gf_GetDecimalDate(Now) & ","
            Else
                lsSQLStmt &= " '{" & Me.fReconID.ToString & "}',"
                'account ID
                lsSQLStmt &= "'" & Replace(fsCurrentReconAccountID, "'", "''") & "',"
                'Statement date
                lsSQLStmt &= "'" & mdlGProc.gf_ConvertDateToISOFormat(CDate(cmbStatementDate.Value)) & "',"
                'Last reconcilliation date
                lsSQLStmt &= "'" & mdlGProc.gf_ConvertDateToISOFormat(Now) & "',"
            End If

            'Beginning balance
            lsSQLStmt &= mdlGProc.gf_CleanNumber(lblBeginBalance.Text) & ","
            'Statement ending balance
            lsSQLStmt &= mdlGProc.gf_CleanNumber(lblEndingBalance.Text) & ","
            'Reconciliation Serial ID
            lsSQLStmt &= fCurrentReconNumber & ","
            'Debits total
            lsSQLStmt &= mdlGProc.gf_CleanNumber(lblDebitsTotal.Text) & ","
            'Credits total
            lsSQLStmt &= mdlGProc.gf_CleanNumber(lblCreditsTotal.Text) & ","
            ' Each optional account fills two columns, the account and its amount, or two NULLs,
            ' so the value list always matches the 16 named columns.
            If cmbAccounts_Ser.Value & "" <> "" Then
                'Service charge account to record service charge entry
                lsSQLStmt &= "'" & Replace(cmbAccounts_Ser.Value & "", "'", "''") & "',"
                ' A negative service charge is stored as positive, so -25 becomes 25.
                Dim ldAmount As Double = Math.Abs(CDbl(lblServChg.Text))   'Entry is always going to be a debit entry
                'Service charge posted
                lsSQLStmt &= mdlGProc.gf_CleanNumber(ldAmount.ToString) & ","
            Else
                'Service charge account to record service charge entry
                lsSQLStmt &= "NULL,NULL,"
            End If

            If cmbAccounts_Int.Value & "" <> "" Then
                'interest earned account to record interest earned entry
                lsSQLStmt &= "'" & Replace(cmbAccounts_Int.Value & "", "'", "''") & "',"
                'interest earned posted
                lsSQLStmt &= mdlGProc.gf_CleanNumber(lblIntEarned.Text) & ","
            Else
                'interest earned account to record interest earned entry
                lsSQLStmt &= "NULL,NULL,"
            End If


            If cmbAccounts_Fin.Value & "" <> "" Then

                'FC account to record FC entry
                lsSQLStmt &= "'" & Replace(cmbAccounts_Fin.Value & "", "'", "''") & "',"
                'finance charge posted
                lsSQLStmt &= mdlGProc.gf_CleanNumber(lblServChg.Text) & ","
            Else
                'FC account to record FC entry
                lsSQLStmt &= "NULL,NULL,"
            End If
            ' CInt gives -1 for True and 0 for False, so IsDraftRecon holds -1 or 0.
            lsSQLStmt &= CInt(pIsDraft).ToString
            lsSQLStmt &= ")"
            mdlGDatabase.gf_ExecuteQuery(lsSQLStmt, Nothing)

            fp_UpdateMissingReconID()
            ' A draft save passes False and finalizing an earlier draft passes True; finalizing a
            ' fresh reconciliation calls neither.
            If pIsDraft = True Then
                fp_SetReconTransientState(False)
            ElseIf fbIsDraftRecon = True Then
                fp_SetReconTransientState(True)
            End If


            'update credits/debits
            ' The cleared flags go from Clear into IsCleared, which the two adapter updates below
            ' write with the ReconIDs.
            fp_UpdateIsClearedDBColumnSQL()
            ' DataAdapter.Update writes only the rows that changed in each DataTable.
            daCreditRenconcile.Update(dsAP.Tables("Credits"))
            daDebitRenconcile.Update(dsAP.Tables("Debits"))

            'update entries (do not update entries if draft)
            If pIsDraft = False Then
                ' Entries are posted only on a final save, each needing an account and a nonzero
                ' amount. Service charge goes in the first amount column, interest earned in the
                ' second. Finance charge, for other accounts, goes in the first.
                If fbIsDebitAccount Then
                    If (cmbAccounts_Ser.Value & "" <> "" AndAlso (txtServCharge.Text & "" <> "" AndAlso Not CDbl(txtServCharge.Text) = 0)) Then
                        fp_MakeAPTablesEntry(False, "Service charge", CDbl(txtServCharge.Text), cmbAccounts_Ser.Value, CDbl(txtServCharge.Text), 0)
                    End If
                    If (cmbAccounts_Int.Value & "" <> "" AndAlso (txtIntEarned.Text & "" <> "" AndAlso Not CDbl(txtIntEarned.Text) = 0)) Then
                        fp_MakeAPTablesEntry(False, "Interest earned", CDbl(txtIntEarned.Text), cmbAccounts_Int.Value, 0, CDbl(txtIntEarned.Text))
                    End If

                Else
                    If (cmbAccounts_Fin.Value & "" <> "" AndAlso (txtFinanceChg.Text & "" <> "" AndAlso Not CDbl(txtFinanceChg.Text) = 0)) Then
                        fp_MakeAPTablesEntry(False, "Finance charge", CDbl(txtFinanceChg.Text), cmbAccounts_Fin.Value, CDbl(txtFinanceChg.Text), 0)
                    End If
                End If


                lsMessage = My.Resources.ApplicationName & " has successfully reconciled your account balance for this account." & vbCrLf
                lsMessage = lsMessage & "All the selected transactions have been marked cleared in the account register."
                lsMessage = lsMessage & ControlChars.NewLine & ControlChars.NewLine
                lsMessage = lsMessage & "-Choose Report to view the current reconciliation report." & vbCrLf
                lsMessage = lsMessage & "-Choose Close && New to reconcile another account." & vbCrLf
                lsMessage = lsMessage & "-Choose Close to close the current reconciliation process." & vbCrLf & vbCrLf

                Dim lDialogResult As DialogResult = New DialogResult
                ' The buttons map to OK for Report, Cancel for Close & New and Retry for Close.
                ' Any other result matches no Case and leaves the form open.
                lDialogResult = BQMessageBox2011.BQMessageShow.Show(lsMessage, "Reconciliation Complete", BQMessageBox2011.BQMessageShow.BQButtonType.BQYesNoCancelRetry, BQMessageBox2011.BQMessageShow.BQIconType.BQInformation, BQMessageBox2011.BQMessageShow.BQDefaultSelectedButton.BQFirstButton, "Report", "Close&&New", "Close", "No to all", "Yes to all")

                Select Case lDialogResult
                    Case Windows.Forms.DialogResult.OK   'Report
                        Dim gsCrystalSelect As String = ""
                        Dim stfnames(1) As String
                        Dim stvalues(1) As String
                        Dim lrptFormula As String = ""

                        lrptFormula = ""
                        ' The report selection filters on this ReconID written as a braced GUID
                        ' string, the same form used for non-Jet providers.
                        gsCrystalSelect = "({Reconciliation.ReconID}='{" & Me.fReconID.ToString & "}')"

                        gp_PrintReport("PV", gs_ReportDir & "\Accounts Payable\Reconciliation Detail.rpt", gsCrystalSelect, _
                                       CShort(stfnames.Length), stfnames, stvalues, "", _
                                       1, "", CShort(False), Nothing, False, False, lrptFormula)

                        System.Windows.Forms.Cursor.Current = Cursors.Default

                        ' The reconciliation is marked as saved before Close is called.
                        fReconSaved = True
                        Me.Close()
                    Case Windows.Forms.DialogResult.Cancel 'Close and new
                        'Shows the reconciliation window
                        TabRecon.SelectedTab = TabRecon.Tabs(0)
                        ' Close & New returns to the first tab and starts a statement for the
                        ' account still selected in cmbAccounts. The current account ID is cleared
                        ' afterwards.
                        fp_NewStatement(cmbAccounts.Value)
                        fsCurrentReconAccountID = ""
                    Case Windows.Forms.DialogResult.Retry 'Close
                        fReconSaved = True
                        Me.Close()
                End Select
            Else

                ' A draft save closes the form unless the caller passed pIsClosing as True.
                If Not pIsClosing Then
                    fReconSaved = True
                    Me.Close()
                End If
            End If

        Catch ex As Exception
            ' A failure at any step shows only a message; the statements already executed before
            ' the failure are not undone here.
            MessageBox.Show(ex.Message, My.Resources.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try


    End Sub
#End Region

End Class
