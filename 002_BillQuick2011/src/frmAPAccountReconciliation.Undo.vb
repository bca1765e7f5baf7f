Partial Public Class frmAPAccountReconciliation
    Inherits System.Windows.Forms.Form

    Private Sub fp_UndoPrevRecon()
        Dim lsSql As String
        Dim lsBeginBalance As String
        Dim lsReconID As String
        Dim liResult As DialogResult
        Dim lsMessage As String
        Try

            'Make sure user has picked an account before continueing
            If cmbAccounts.Value & "" = "" Then
                MessageBox.Show("Please choose an account to reconcile before attempting an undo reconciliation process", My.Resources.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If

            'If reconst number is 1 the nthis is the first ever reconciliation and there is no need to undo anything.
            'Inform the user to that effect and exit this proc
            If fCurrentReconNumber = 1 Then
                MessageBox.Show("There are no previous reconciliations for this account.", My.Resources.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If

            'if we get here then there is a previous reconciliation to undo
            'lets first get the beginning balance of that statement, we'll use that to inform the user witht eexapctd beginning balance result of the undo
            lsSql = "SELECT BeginningBalance FROM Reconciliation WHERE AccountID='" & Replace(CStr(cmbAccounts.Value), "'", "''") & "" & "' AND ReconSerial=" & fCurrentReconNumber - 1 & ";"
            ' The account ID had its single quotes doubled so it can sit inside the SQL string
            ' literal.
            lsBeginBalance = gf_ExecuteQueryScalar(lsSql, Nothing, False)

            ' No earlier row, or a null balance, is shown as a previous beginning balance of zero.
            If lsBeginBalance = "" Then
                lsBeginBalance = "0"
            End If

            ' Let the user know that we are about to remove previous reconciliation to this account
            ' and ask if they are sure
            lsMessage = "Undoing the previous reconciliation will have the following effect on your account beginning balance." & vbNewLine & vbNewLine
            lsMessage = lsMessage & "Current Beginning Balance:" & Space(22) & lblBeginBalance.Text & vbNewLine
            lsMessage = lsMessage & "Previous Beginning Balance:" & Space(20) & CDbl(lsBeginBalance).ToString("c") & vbNewLine & vbNewLine
            lsMessage = lsMessage & "Undoing a previous reconciliation also removes the cleared status of all transactions, service charges, interest and balance adjustments." & vbNewLine
            lsMessage = lsMessage & "You will need to reconcile your previous statement again."
            ' Only OK goes on with the undo. Cancel or any other result leaves the data untouched.
            liResult = BQMessageBox2011.BQMessageShow.Show(lsMessage, "Undo Previous Reconciliation", BQMessageBox2011.BQMessageShow.BQButtonType.OKCancel, BQMessageBox2011.BQMessageShow.BQIconType.Exclamation, BQMessageBox2011.BQMessageShow.BQDefaultSelectedButton.Button1, "Continue", "Cancel", "Cancel", "No to all", "Yes to all")

            Select Case liResult

                Case Windows.Forms.DialogResult.OK
                    ' get the reconID of the previous reconciliation to this account
                    lsSql = "SELECT ReconID FROM Reconciliation WHERE AccountID='" & Replace(CStr(cmbAccounts.Value), "'", "''") & "' AND ReconSerial=" & fCurrentReconNumber - 1 & ";"
                    lsReconID = gf_ExecuteQueryScalar(lsSql, Nothing, False)

                    ' delete the previous reconciliation for this account
                    lsSql = "DELETE FROM Reconciliation WHERE ReconID="
                    ' Jet and SQL Server take GUID literals in different forms, so ReconID is
                    ' wrapped as {guid {...}} for Access and as a quoted '{...}' string otherwise.
                    ' The same branch repeats for each of the three statements, and a change to
                    ' one must be made to all.
                    If UCase(gs_DataProvider) = "JET" Then
                        ' if this is an access database
                        lsSql = lsSql & " {guid {" & lsReconID & "}}"
                    Else
                        ' else this is SQL Se4rver DB
                        lsSql = lsSql & " '{" & lsReconID & "}'"
                    End If
                    ' The three statements all use the ReconID captured above, so deleting the
                    ' Reconciliation row first does not stop the later updates from finding their
                    ' rows.
                    gf_ExecuteQuery(lsSql, Nothing)

                    ' Mark all APTransaction Details and Balance Adjustments for that recon as cleared=False and ReconID=Null
                    lsSql = "UPDATE APTransactionDetails SET IsCleared=0,ReconID=NULL WHERE ReconID="
                    If UCase(gs_DataProvider) = "JET" Then
                        ' if this is an access database
                        lsSql = lsSql & " {guid {" & lsReconID & "}}"
                    Else
                        ' else this is SQL Se4rver DB
                        lsSql = lsSql & " '{" & lsReconID & "}'"
                    End If
                    gf_ExecuteQuery(lsSql, Nothing)

                    ' Delete all discrepancies for this recon
                    lsSql = "DELETE FROM ReconDiscrepancies WHERE ReconID="
                    If UCase(gs_DataProvider) = "JET" Then
                        ' if this is an access database
                        lsSql = lsSql & " {guid {" & lsReconID & "}}"
                    Else
                        ' else this is SQL Se4rver DB
                        lsSql = lsSql & " '{" & lsReconID & "}'"
                    End If

                    gf_ExecuteQuery(lsSql, Nothing)

                    ' Let the user know that the process is complete and tell him to remove any service charge, interest and balance ajudstments
                    lsMessage = "Previous reconciliation for this account has been undone." & vbNewLine & vbNewLine
                    lsMessage = lsMessage & "Please note that service charges, interest and balance adjustments have not been removed." & vbNewLine
                    lsMessage = lsMessage & "If you want to reconcile from scratch you must manually remove these entries from the account register."
                    BQMessageBox2011.BQMessageShow.Show(lsMessage, "Undo Previous Reconciliation Complete", BQMessageBox2011.BQMessageShow.BQButtonType.OK, BQMessageBox2011.BQMessageShow.BQIconType.Exclamation, BQMessageBox2011.BQMessageShow.BQDefaultSelectedButton.Button1, "OK", "No", "Cancel", "No to all", "Yes to all")

                    ' now load the form fresh
                    fp_NewStatement(cmbAccounts.Value)
                    ' We also reset the reconciliation number/id/accountid of the previous reconciliation
                    fsCurrentReconAccountID = ""

                Case Windows.Forms.DialogResult.Cancel   ' user wants to Cancel process

                    ' exit this proc
                    Exit Sub
            End Select
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, False)
        End Try
    End Sub

    ''' <summary>
    ''' Copies each row's Clear value into IsCleared in both grids, then commits pending cell edits
    ''' so the rows no longer read as changed.
    ''' </summary>
    Private Sub fp_UpdateIsClearedDBColumnSQL()
        Dim lRow As Infragistics.Win.UltraWinGrid.UltraGridRow
        Dim lRowsEnum As Infragistics.Win.UltraWinGrid.RowEnumerator

        Try

            ' Update visible rows for the two grids to keep the Data grids and the DB table in sync
            lRowsEnum = gridDebits.Rows.GetEnumerator()
            While lRowsEnum.MoveNext()
                lRow = lRowsEnum.Current()
                lRow.Cells("IsCleared").Value = lRow.Cells("Clear").Value
            End While

            lRowsEnum = gridCredits.Rows.GetEnumerator()
            While lRowsEnum.MoveNext()
                lRow = lRowsEnum.Current()
                lRow.Cells("IsCleared").Value = lRow.Cells("Clear").Value
            End While

            ' set everything back to Not changed
            gridDebits.UpdateData()
            gridCredits.UpdateData()

        Catch ex As Exception
        End Try
    End Sub

    Private Sub cmdPrint_Click()


        ' Printing Register
        ' Header-
        ' Title: Account Register for <Acc Name> As of mmm-dd-yyyy

        ' Report fields:
        ' Account:AccountID
        ' NoneCompute: Current date
        Dim lasValue(), lasFormula() As String
        Dim lsWhereClause As String
        Dim lsReportPath As String

        Try

            Cursor.Current = Cursors.WaitCursor

            Dim lForm As frmSelectReport

            lForm = New frmSelectReport
            lForm.MaximizeBox = False
            lForm.fs_CallingForm = Me.Name
            lForm.ShowDialog()
            lForm.Dispose()

            ' An empty path means no report was chosen in the picker, so nothing is printed.
            If gs_SelectedRptPath <> "" Then
                lsReportPath = gs_SelectedRptPath
            Else
                Exit Sub
            End If

            ' ReDim with upper bound 1 gives two elements (indexes 0 and 1), so the count passed
            ' to the report is 2 even though both entries stay empty.
            ReDim lasValue(1)
            ReDim lasFormula(1)

            lsWhereClause = ""


            ' The selection formula limits the register to the account chosen in the combo.
            lsWhereClause = "({AccountList.AccountID}='" & Replace(CStr(cmbAccounts.Value), "'", "''") & "')"

            ' Print the report
            ' last parameter is the heading for the client that will display as the parameters for the report
            gp_PrintReport("PV", lsReportPath, lsWhereClause, _
                    CShort(lasValue.Length), _
                     lasValue, lasFormula, "", True, "", False, Nothing, False, False, "")

            Cursor.Current = Cursors.Default
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, False)
            Cursor.Current = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' One handler serves all four amount boxes. A blank entry is set to 0 before it is checked
    ''' against the maximum.
    ''' </summary>
    Private Sub txtEndingBalance_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEndingBalance.LostFocus, txtIntEarned.LostFocus, txtServCharge.LostFocus, txtFinanceChg.LostFocus

        Try

            If sender.Text.Trim = "" Then
                sender.Text = 0
            End If

            ' The limit 99999999.99 is built with the local decimal separator so that CDbl parses
            ' it under the current culture. With "," as separator, "99999999,99" gives
            ' 99,999,999.99. Text that is not a number makes CDbl throw, and the box keeps what
            ' was typed.
            If CDbl(sender.Text) > CDbl("99999999" & BQGlobal.DecimalSeperator & "99") Then
                MessageBox.Show("Amount is greater than maximum allowed." & vbNewLine & "The maximum allowed number is " & CDbl("99999999" & BQGlobal.DecimalSeperator & "99"), My.Resources.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                sender.Text = CDbl("0" & BQGlobal.DecimalSeperator & "00").ToString("c")

                ' On tab index 1 the reset amount is mirrored to the ending balance label and the
                ' summary is recalculated. On other tabs focus goes back to the box so the amount
                ' can be entered again.
                If TabRecon.SelectedTab.Index = 1 Then
                    lblEndingBalance.Text = sender.text
                    fp_RecalcSummary()
                Else
                    sender.focus()
                End If
                Exit Sub
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub cmbAccounts_Int_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbAccounts_Int.Leave, cmbAccounts_Ser.Leave, cmbAccounts_Fin.Leave

        Try
            ' Leaving any of these three combos with the first row selected clears the selection,
            ' so row 0 is never kept as a choice.
            If sender.SelectedRow IsNot Nothing AndAlso sender.SelectedRow.Index = 0 Then
                sender.SelectedRow = Nothing
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub btnGetLegerBalance_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnGetLegerBalance.Click
        Try

            ' The register balance is shown as currency. If reading it throws, the box keeps its
            ' previous text.
            txtEndingBalance.Text = gf_GetBankBalance(cmbAccounts.Value).ToString("c")

        Catch ex As Exception
        End Try

    End Sub

    Private Sub btnGetLegerBalance_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnGetLegerBalance.MouseHover

        Try
            lToolTip.SetToolTip(btnGetLegerBalance, "Get register balance")

        Catch ex As Exception

        End Try
    End Sub

End Class
