Imports System.Data.OleDb

Partial Public Class frmPayment
    Inherits System.Windows.Forms.Form

#Region " Vars "


#End Region

#Region " Controls "
#End Region

#Region " Void Payment "

    ''' <summary>
    ''' Voids or deletes the payment selected in cmbPay. It first passes a series of guards: a
    ''' payment must be chosen, an active row must exist, the row must not already be void, and the
    ''' user must confirm any link warning, any warning for PayMethod "10", and a final prompt. It
    ''' then calls fp_deleteRetainerPayment and ff_CopyPayment, and their results through
    ''' fb_deleteRetPay and _dialogResult decide whether the payment is logged as deleted, left
    ''' alone or voided.
    ''' </summary>
    Private Sub cmdVoid_Click()
        Dim ls_Message As String
        Try
            Windows.Forms.Cursor.Current = Cursors.WaitCursor

            ' Empty text means no payment was picked. The combo is highlighted, dropped down and
            ' focused so the user is led to the list. The cursor is reset by hand because nothing
            ' later in this path does it.
            If cmbPay.Text = "" Then
                MessageBox.Show("Please select the payment you would like to Void" & vbCrLf & _
                                "from the Previous Payments list.", My.Resources.ApplicationName, _
                                MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Windows.Forms.Cursor.Current = Cursors.Default
                cmbPay.Appearance.BackColor = Color.LightYellow
                cmbPay.PerformAction(Infragistics.Win.UltraWinGrid.UltraComboAction.Dropdown)
                cmbPay.Focus()
                Exit Sub
            End If

            ' Text can be present while no row is active, for example after typing, and in that
            ' case the method leaves without a message.
            If cmbPay.ActiveRow Is Nothing Then
                Exit Sub
            End If

            ' IsVoid comes from the payment queries, which give '0' for live Payment rows and '1'
            ' for PaymentArchive rows, so "1" marks an archived (voided) payment.
            If cmbPay.ActiveRow.Cells.Item("IsVoid").Value = "1" Then
                MessageBox.Show("Payement already Void", My.Resources.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If


            ' Linked is 1 when any of QBLinkID, ptlinkid, MYOBLinkID or SBAlinkID is non-null. The
            ' prompt defaults to No, so pressing Enter cancels.
            If cmbPay.ActiveRow.Cells.Item("Linked").Value.ToString() <> "0" Then
                If (MessageBox.Show("The selected Payment is Linked. Do you want to Continue?", "Warning", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No) Then
                    Exit Sub
                End If
            End If


            Dim strClientId As String = ""

            ' Builds the text for the event log only: ClientID, TransactionInvNum, PayDate and
            ' PayAmt joined with colons. It stays empty when no row is selected.
            If Not cmbPay.SelectedRow Is Nothing Then
                strClientId = cmbPay.ActiveRow.Cells.Item("ClientID").Value & ":" & cmbPay.ActiveRow.Cells.Item("TransactionInvNum").Value & ":" & cmbPay.ActiveRow.Cells.Item("PayDate").Value & ":" & cmbPay.ActiveRow.Cells.Item("PayAmt").Value & ""
            End If


            If cmbPay.ActiveRow Is Nothing Then
                Exit Sub
            End If

            Dim gs_PayMethod As String
            gs_PayMethod = cmbPay.ActiveRow.Cells.Item("PayMethod").Text & ""

            ' A PayMethod text of "10" adds this extra warning before the general confirmation.
            ' Its default button is also No.
            If gs_PayMethod = "10" Then
                If (MessageBox.Show("Retainer Amount has been used for this Payment" & Chr(10) & _
                  "Do you still want to  Void it", "Warning", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, _
                              MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No) Then
                    Exit Sub
                End If
            End If

            ls_Message = "Are you sure you want to Void this payment?"
            ' DefaultButton2 makes No the default. Answering No runs cmdCancel_Click so the form
            ' is reset before leaving.
            If MsgBox(ls_Message, MsgBoxStyle.DefaultButton2 + _
                      MsgBoxStyle.Question + MsgBoxStyle.YesNo, _
                      "Void Payment") = MsgBoxResult.No Then

                Call cmdCancel_Click()
                Exit Sub
            End If

            ' The call order matters: fp_deleteRetainerPayment runs before ff_CopyPayment, and the
            ' flags they leave in fb_deleteRetPay and _dialogResult choose the branch below.
            fp_deleteRetainerPayment(True)
            Call ff_CopyPayment()
            ' There are three outcomes. fb_deleteRetPay True or a Yes result logs "Delete". A No
            ' result leaves with nothing changed. Any other result logs "Voided". Both active
            ' branches call fp_VoidPayment first and then reload the unbound combos, payment
            ' details and payment list, so every list reflects the change.
            If fb_deleteRetPay = True Or Me._dialogResult = Windows.Forms.DialogResult.Yes Then
                Call fp_VoidPayment()
                Call fp_FillUnboundCombos()
                Call fp_RetrievePaymentDetails()
                Call fp_FillPaymentCombo()

                ' Net balance is reset and shown through FormatCurrency with DecimalPlaces, e.g. 0
                ' with 2 places shows a zero currency amount with two decimals.
                fdbl_NetBal = 0
                f_PaymenTable.Clear()
                lblNetBal.Text = FormatCurrency(fdbl_NetBal, BQGlobal.DecimalPlaces)
                cmbPay.Text = ""
                ' DoEvents lets the cleared controls repaint before the log write and the
                ' confirmation message.
                Application.DoEvents()
                Windows.Forms.Cursor.Current = Cursors.Default
                ' Uses the same "~", Chr(246), "~" field separators as the other payment log
                ' entries, with "Delete" as the action.
                mdlGProc.WriteToEventLogFile(gs_UserID & "~" & Chr(246) & "~Payment~" & Chr(246) & "~Delete~" & Chr(246) & "~" & strClientId.Trim())
                mdlGProc.gp_ShowConfirmMessage("Payment Deleted Successfully!", True, True)
                Call cmdCancel_Click()
            ElseIf Me._dialogResult = Windows.Forms.DialogResult.No Then
                Exit Sub
            Else
                Call fp_VoidPayment()
                Call fp_FillUnboundCombos()
                Call fp_RetrievePaymentDetails()
                Call fp_FillPaymentCombo()

                fdbl_NetBal = 0
                f_PaymenTable.Clear()
                lblNetBal.Text = FormatCurrency(fdbl_NetBal, BQGlobal.DecimalPlaces)
                cmbPay.Text = ""
                ' Only the void branch also clears the invoice text and selection and calls
                ' cmdRefresh_Click(False) before cmdCancel_Click.
                cmbInv.Text = ""

                Me.cmbInv.SelectedRow = Nothing
                Application.DoEvents()
                Windows.Forms.Cursor.Current = Cursors.Default
                mdlGProc.WriteToEventLogFile(gs_UserID & "~" & Chr(246) & "~Payment~" & Chr(246) & "~Voided~" & Chr(246) & "~" & strClientId.Trim())
                mdlGProc.gp_ShowConfirmMessage("Payment Voided Successfully!", True, True)
                Call cmdRefresh_Click(False)
                Call cmdCancel_Click()

            End If

        Catch ex As Exception
            ' Any failure is shown as a plain message and the wait cursor is cleared.
            MessageBox.Show(ex.Message)
            Windows.Forms.Cursor.Current = Cursors.Default
        End Try

    End Sub

#End Region

#Region " Fill-Procedures "

    'Fill procedure for cmbClient combo
    Private Sub fp_viewByClients()
        ' Fills the project list and the payment list for the client view. First it sets the
        ' project filter in fs_Where(3) from the client text and fb_SelfOnly and fills "Project".
        ' Then it builds the payment query from the index-2 parts, adding the archive half when
        ' Show Void is checked, and fills "Payment". Next it copies those rows into
        ' f_PayComboTable. Last it loads the client memo.
        Dim adoCommand As New OleDbCommand

        Try
            Windows.Forms.Cursor.Current = Cursors.WaitCursor
            With adoCommand
                .CommandType = CommandType.Text
                .Connection = cnGlobal
                .CommandTimeout = CInt(GetRegistrySettings.gf_GetRegSetting("BQ2011", "GENERAL", "CommandTimeOut", "90"))
            End With

            ' There are four filter cases from client and self-only. For example, client A'B
            ' without self-only gives " WHERE ClientID = 'A''B' ", with the quote doubled for the
            ' SQL literal.
            If cmbClient.Text = "" Then
                If fb_SelfOnly = True Then
                    fs_Where(3) = " WHERE (Project.EmployeeID = '" & gs_UserID & "') "
                Else
                    fs_Where(3) = String.Empty
                End If
            Else
                If fb_SelfOnly = True Then
                    fs_Where(3) = " WHERE ClientID = '" & cmbClient.Text.Replace("'", "''") & "' AND (Project.EmployeeID = '" & gs_UserID & "') "
                Else
                    fs_Where(3) = " WHERE ClientID = '" & cmbClient.Text.Replace("'", "''") & "' "
                End If
            End If


            ' Index 3 of the fs_Select, fs_From, fs_Where and fs_Orderby arrays holds the parts of
            ' the project-list query.
            Dim strSQL As String = fs_Select(3) & fs_From(3) & fs_Where(3) & fs_Orderby(3) & ";"

            adoCommand.CommandText = strSQL
            Me.f_daProject.SelectCommand = adoCommand

            'Fill the data adapter
            If Not Me.f_dsCombos.Tables("Project") Is Nothing Then
                ' Existing rows are cleared first so rows from the previous filter do not stay
                ' beside the newly filled ones.
                Me.f_dsCombos.Tables("Project").Clear()
            End If
            Me.f_daProject.Fill(Me.f_dsCombos, "Project")


            ' The live filter fs_Where(2) and the archive filter fs_WhereVoid(2) both follow the
            ' client, and an empty client leaves both unfiltered.
            If cmbClient.Text = "" Then
                fs_Where(2) = ""
                fs_WhereVoid(2) = ""
            Else
                fs_Where(2) = " WHERE Payment.ClientID = '" & cmbClient.Text.Replace("'", "''") & "' "
                fs_WhereVoid(2) = " WHERE PaymentArchive.ClientID = '" & cmbClient.Text.Replace("'", "''") & "' "
            End If


            ' Both branches build the same column list. The Show Void branch leaves out
            ' fs_Orderby(2) because its ORDER BY PayDate is added once after the UNION.
            If Me.chkShowVoid.Checked = True Then


                strSQL = "SELECT '0' AS IsVoid,TransactionTable.TransactionInvNum, Payment.ClientID, Payment.PayDate, "
                strSQL = strSQL & "Payment.PayAmt, Payment.PayMethod, Payment.PayRef, Payment.PayMemo, "
                strSQL = strSQL & "Payment.PayRetainer, TransactionTable.ProjectID, Payment.PayID, TransactionTable.TransactionPayAmtApplied "

                If (gs_DataProvider.ToUpper = "JET") Then
                    ' Jet SQL has no CASE, so SWITCH gives the same result: 1 when any link ID is
                    ' non-null, else 0.
                    strSQL = strSQL & ",SWITCH(Not (Payment.QBLinkID Is Null AND Payment.ptlinkid Is Null AND  Payment.MYOBLinkID Is Null AND Payment.SBAlinkID Is Null),1, (Payment.QBLinkID Is Null AND Payment.ptlinkid Is Null AND  Payment.MYOBLinkID Is Null AND Payment.SBAlinkID Is Null),0) AS Linked "
                Else
                    strSQL = strSQL & ",Linked = CASE WHEN Payment.QBLinkID IS NULL AND Payment.ptlinkid Is Null AND  Payment.MYOBLinkID Is Null AND Payment.SBAlinkID Is Null THEN 0 ELSE 1 END "
                End If

                ' The SELECT is stored in fs_Select(2) so the shared array holds the column list
                ' that matches the archive half of the UNION.
                fs_Select(2) = strSQL
                strSQL = fs_Select(2) & fs_From(2) & fs_Where(2)

            Else

                ' IsVoid added: fs_Select(2) is also the first half of fp_viewByInvoice's UNION with
                ' the voided payments, which has one column more without it.
                strSQL = "SELECT '0' AS IsVoid,TransactionTable.TransactionInvNum, Payment.ClientID, Payment.PayDate, "
                strSQL = strSQL & "Payment.PayAmt, Payment.PayMethod, Payment.PayRef, Payment.PayMemo, "
                strSQL = strSQL & "Payment.PayRetainer, TransactionTable.ProjectID, Payment.PayID, TransactionTable.TransactionPayAmtApplied "


                If (gs_DataProvider.ToUpper = "JET") Then
                    strSQL = strSQL & ",SWITCH(Not (Payment.QBLinkID Is Null AND Payment.ptlinkid Is Null AND  Payment.MYOBLinkID Is Null AND Payment.SBAlinkID Is Null),1, (Payment.QBLinkID Is Null AND Payment.ptlinkid Is Null AND  Payment.MYOBLinkID Is Null AND Payment.SBAlinkID Is Null),0) AS Linked "
                Else
                    strSQL = strSQL & ",Linked = CASE WHEN Payment.QBLinkID IS NULL AND Payment.ptlinkid Is Null AND  Payment.MYOBLinkID Is Null AND Payment.SBAlinkID Is Null THEN 0 ELSE 1 END "
                End If

                fs_Select(2) = strSQL
                strSQL = fs_Select(2) & fs_From(2) & fs_Where(2) & fs_Orderby(2)


            End If

            If Me.chkShowVoid.Checked = True Then

                ' The archive half is joined with UNION, which also drops exact duplicate rows.
                ' The final ORDER BY PayDate sorts live and voided payments together.
                strSQL = strSQL & " UNION "
                strSQL = strSQL & fs_SelectVoid(2) & fs_FromVoid(2) & fs_WhereVoid(2) & " ORDER BY PayDate" & ""

                strSQL = strSQL & ";"

            Else
                strSQL = strSQL & ";"
            End If

            ' The same command object is reused for the payment adapter, with its connection and
            ' timeout already set.
            adoCommand.CommandText = strSQL
            Me.f_daPayment.SelectCommand = adoCommand

            'Fill the data adapter
            If Not Me.f_dsCombos.Tables("Payment") Is Nothing Then
                Me.f_dsCombos.Tables("Payment").Clear()
            End If
            Me.f_daPayment.Fill(Me.f_dsCombos, "Payment")

            ' The combo table is rebuilt from scratch. PaymentID numbers rows from 1 in query
            ' order, e.g. the third row gets 3, and appending "" turns NULL fields into empty
            ' strings.
            Me.f_PayComboTable.Clear()

            Dim f_Table As DataTable = f_dsCombos.Tables("Payment")

            Dim ll_Counter As Int32
            Dim llRow As DataRow

            For ll_Counter = 0 To f_Table.Rows.Count - 1
                llRow = f_PayComboTable.NewRow
                llRow("PaymentID") = ll_Counter + 1
                llRow("ClientID") = f_Table.Rows(ll_Counter)("ClientID") & ""
                llRow("PayID") = f_Table.Rows(ll_Counter)("PayID")
                llRow("PayDate") = f_Table.Rows(ll_Counter)("PayDate") & ""
                llRow("PayAmt") = f_Table.Rows(ll_Counter)("PayAmt") & ""
                llRow("PayRef") = f_Table.Rows(ll_Counter)("PayRef") & ""
                llRow("PayMethod") = f_Table.Rows(ll_Counter)("PayMethod") & ""
                llRow("PayMemo") = f_Table.Rows(ll_Counter)("PayMemo") & ""
                llRow("TransactionInvNum") = f_Table.Rows(ll_Counter)("TransactionInvNum") & ""
                llRow("TransactionPayAmtApplied") = f_Table.Rows(ll_Counter)("TransactionPayAmtApplied") & ""
                llRow("IsVoid") = f_Table.Rows(ll_Counter)("IsVoid") & ""
                llRow("Linked") = f_Table.Rows(ll_Counter)("Linked") & ""
                ' A NULL PayRetainer is not copied, so the new row keeps its column default.
                If Not IsDBNull(f_Table.Rows(ll_Counter)("PayRetainer")) Then
                    llRow("PayRetainer") = f_Table.Rows(ll_Counter)("PayRetainer") & ""
                End If


                f_PayComboTable.Rows.Add(llRow)
            Next ll_Counter
            f_Table = Nothing

            'Unbound block
            If Not Me.cmbClient.ActiveRow Is Nothing Then
                ' The memo is loaded only when a client row is active, and it is converted to RTF
                ' before being assigned.
                Me.txtCliNotes.Rtf = gf_ConvertToRTF(Me.cmbClient.ActiveRow.Cells("ClientMemo").Value.ToString)
            End If

        Catch ex As Exception
            ' Errors are shown with their stack trace. Finally disposes the command and restores
            ' the cursor on every path.
            MessageBox.Show(ex.Message & vbCrLf & "(" & ex.StackTrace & ")" & vbCrLf, My.Resources.ApplicationName)
        Finally
            adoCommand.Dispose()
            Windows.Forms.Cursor.Current = Cursors.Default
        End Try

    End Sub

    'Fill procedure for cmbProject combo
    Private Sub fp_viewByProjects()
        ' Fills the payment list for the project in cmbProj and then refills the project list. The
        ' three combos are unbound first. The payment query for fs_LastProjID, with archived
        ' payments added when Show Void is checked, is filled into "Payment" and copied into
        ' f_PayComboTable. The project filter is then rebuilt and all three combos are rebound to
        ' the data set.
        Dim adoCommand As New OleDbCommand

        Try
            Dim strSQL As String
            Windows.Forms.Cursor.Current = Cursors.WaitCursor
            With adoCommand
                .CommandType = CommandType.Text
                .Connection = cnGlobal
                .CommandTimeout = CInt(GetRegistrySettings.gf_GetRegSetting("BQ2011", "GENERAL", "CommandTimeOut", "90"))
            End With


            ' The project ID is kept in fs_LastProjID and reused for both halves of the query,
            ' with quotes doubled.
            fs_LastProjID = cmbProj.Text.Trim

            ' The combos stay unbound while their tables are cleared and refilled, and they are
            ' rebound at the end.
            Me.cmbClient.DataSource = Nothing
            Me.cmbInv.DataSource = Nothing
            Me.cmbProj.DataSource = Nothing

            strSQL = "SELECT '0' AS IsVoid,TransactionTable.TransactionInvNum, Payment.ClientID, Payment.PayDate, "
            strSQL = strSQL & "Payment.PayAmt, Payment.PayMethod, Payment.PayRef, Payment.PayMemo, "
            strSQL = strSQL & "Payment.PayRetainer, TransactionTable.ProjectID, Payment.PayID, TransactionTable.TransactionPayAmtApplied "

            If (gs_DataProvider.ToUpper = "JET") Then
                strSQL = strSQL & ",SWITCH(Not (Payment.QBLinkID Is Null AND Payment.ptlinkid Is Null AND  Payment.MYOBLinkID Is Null AND Payment.SBAlinkID Is Null),1, (Payment.QBLinkID Is Null AND Payment.ptlinkid Is Null AND  Payment.MYOBLinkID Is Null AND Payment.SBAlinkID Is Null),0) AS Linked "
            Else
                strSQL = strSQL & ",Linked = CASE WHEN Payment.QBLinkID IS NULL AND Payment.ptlinkid Is Null AND  Payment.MYOBLinkID Is Null AND Payment.SBAlinkID Is Null THEN 0 ELSE 1 END "
            End If
            ' The inner join returns one row per transaction row of a payment on this project, so
            ' one payment can appear more than once.
            strSQL = strSQL & " FROM Payment INNER JOIN TransactionTable ON Payment.PayID = TransactionTable.PayID "
            strSQL = strSQL & "WHERE (((TransactionTable.ProjectID)='" & fs_LastProjID.Replace("'", "''") & "'))"


            If Me.chkShowVoid.Checked = True Then
                strSQL = strSQL & " UNION "
                ' Archived rows are tagged IsVoid '1' and given a constant Linked of 0. Unlike the
                ' client view, no ORDER BY is added.
                strSQL = strSQL & "SELECT '1' AS IsVoid,TransactionArchive.TransactionInvNum, PaymentArchive.ClientID, PaymentArchive.PayDate, "
                strSQL = strSQL & "PaymentArchive.PayAmt, PaymentArchive.PayMethod, PaymentArchive.PayRef, PaymentArchive.PayMemo, "
                strSQL = strSQL & "PaymentArchive.PayRetainer, TransactionArchive.ProjectID, PaymentArchive.PayID, TransactionArchive.TransactionPayAmtApplied,0 as Linked "
                strSQL = strSQL & "FROM PaymentArchive INNER JOIN TransactionArchive ON PaymentArchive.PayID = TransactionArchive.PayID "
                strSQL = strSQL & "WHERE (((TransactionArchive.ProjectID)='" & fs_LastProjID.Replace("'", "''") & "'));"
            Else
                strSQL = strSQL & ";"
            End If

            ' This inner Try reports a failed payment fill but lets the method go on, so the
            ' project list is still refilled and the combos rebound.
            Try
                adoCommand.CommandText = strSQL
                Me.f_daPayment.SelectCommand = adoCommand

                'Fill the data adapter
                If Not Me.f_dsCombos.Tables("Payment") Is Nothing Then
                    Me.f_dsCombos.Tables("Payment").Clear()
                End If
                Me.f_daPayment.Fill(Me.f_dsCombos, "Payment")

            Catch ex As Exception
                MessageBox.Show(ex.Message & vbCrLf & "(" & ex.StackTrace & ")" & vbCrLf, My.Resources.ApplicationName)
            End Try

            Me.f_PayComboTable.Clear()

            Dim f_Table As DataTable = f_dsCombos.Tables("Payment")

            Dim ll_Counter As Int32
            Dim llRow As DataRow

            For ll_Counter = 0 To f_Table.Rows.Count - 1
                llRow = f_PayComboTable.NewRow
                llRow("PaymentID") = ll_Counter + 1
                llRow("ClientID") = f_Table.Rows(ll_Counter)("ClientID") & ""
                llRow("PayID") = f_Table.Rows(ll_Counter)("PayID")
                llRow("PayDate") = f_Table.Rows(ll_Counter)("PayDate") & ""
                ' PayAmt takes TransactionPayAmtApplied, the amount applied in that transaction
                ' row, e.g. a 500 payment split 300 and 200 shows 300 on the first row.
                llRow("PayAmt") = f_Table.Rows(ll_Counter)("TransactionPayAmtApplied") & ""
                llRow("PayRef") = f_Table.Rows(ll_Counter)("PayRef") & ""
                llRow("PayMethod") = f_Table.Rows(ll_Counter)("PayMethod") & ""
                llRow("PayMemo") = f_Table.Rows(ll_Counter)("PayMemo") & ""
                llRow("TransactionInvNum") = f_Table.Rows(ll_Counter)("TransactionInvNum") & ""
                llRow("TransactionPayAmtApplied") = f_Table.Rows(ll_Counter)("TransactionPayAmtApplied") & ""
                ' DataRow lookup by column name falls back to a case-insensitive match, so
                ' "isVoid" finds the IsVoid column.
                llRow("IsVoid") = f_Table.Rows(ll_Counter)("isVoid") & ""
                llRow("Linked") = f_Table.Rows(ll_Counter)("Linked") & ""
                If Not IsDBNull(f_Table.Rows(ll_Counter)("PayRetainer")) Then
                    llRow("PayRetainer") = f_Table.Rows(ll_Counter)("PayRetainer") & ""
                End If


                f_PayComboTable.Rows.Add(llRow)
            Next ll_Counter
            f_Table = Nothing

            ' With chkProject unchecked the list shows all projects, or only the user's, narrowed
            ' by client in the client view. With it checked in the project view only projects with
            ' status Active or NULL are listed. With it checked in any other view, the existing
            ' fs_Where(3) is used unchanged.
            If chkProject.Checked = False Then
                If fb_SelfOnly Then
                    fs_Where(3) = " WHERE (Project.EmployeeID = '" + gs_UserID + "') "
                Else
                    fs_Where(3) = ""
                End If
                If cmbViewBy.Text = gs_Client_CusLabels(0) And Not cmbClient.Text.Trim = "" Then
                    If fb_SelfOnly Then
                        fs_Where(3) = " WHERE (ClientID='" & cmbClient.Text.Replace("'", "''") & "') AND (Project.EmployeeID = '" & gs_UserID & "') "
                    Else
                        fs_Where(3) = " WHERE ClientID='" & cmbClient.Text.Replace("'", "''") & "'"
                    End If
                End If


            ElseIf cmbViewBy.Text = gs_Project_CusLabels(0) Then

                If fb_SelfOnly Then
                    fs_Where(3) = " WHERE (ProjectStatus='Active' or ProjectStatus IS NULL) AND (Project.EmployeeID = '" & gs_UserID & "') "
                Else
                    fs_Where(3) = " WHERE ProjectStatus='Active' or ProjectStatus IS NULL "
                End If


            End If


            If Not Me.f_dsCombos.Tables("Project") Is Nothing Then
                Me.f_dsCombos.Tables("Project").Clear()
            End If

            strSQL = fs_Select(3) & fs_From(3) & fs_Where(3) & fs_Orderby(3) & ";"

            adoCommand.CommandText = strSQL
            Me.f_daProject.SelectCommand = adoCommand
            Me.f_daProject.Fill(Me.f_dsCombos, "Project")

            ' The invoice combo is bound to the DefaultView so the RowFilter set in lp_ViewChanged
            ' keeps applying.
            Me.cmbClient.DataSource = Me.f_dsCombos.Tables("Client")
            Me.cmbInv.DataSource = Me.f_dsCombos.Tables("Invoice").DefaultView
            Me.cmbProj.DataSource = Me.f_dsCombos.Tables("Project")


        Catch ex As Exception
            MessageBox.Show(ex.Message & vbCrLf & "(" & ex.StackTrace & ")" & vbCrLf, My.Resources.ApplicationName)
        Finally
            adoCommand.Dispose()
            Windows.Forms.Cursor.Current = Cursors.Default
        End Try

    End Sub

#End Region
    ''' <summary>
    ''' Forces the retainer box off for the methods Use Retainer, Writeoff, Debit and NSF, and for
    ''' Credit whenever the box gets checked. Only Use Retainer gets a message, and the grid is
    ''' re-enabled. Setting CheckState here raises this handler again, but the box is then
    ''' unchecked, so the second pass makes no further change for any of these methods.
    ''' </summary>
    Private Sub chkRetainer_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkRetainer.CheckedChanged
        If cmbMethod.Text = "Use Retainer" Or cmbMethod.Text = "Writeoff" Or cmbMethod.Text = "Debit" Or cmbMethod.Text = "NSF" Or (cmbMethod.Text = "Credit" And chkRetainer.CheckState = System.Windows.Forms.CheckState.Checked) Then
            chkRetainer.CheckState = System.Windows.Forms.CheckState.Unchecked
            If cmbMethod.Text = "Use Retainer" Then
                MessageBox.Show("You cannot use 'Apply as Retainer' if the payment method is 'Use Retainer'", My.Resources.ApplicationName, _
                            MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
            gridP.Enabled = True
            Exit Sub
        End If

        ' When fi_AddNew is anything other than -1, the grid's enabled state is left as it is.
        If fi_AddNew <> -1 Then Exit Sub

        ' A checked retainer box disables the grid and unchecking re-enables it. While it stays
        ' checked, fp_chkOverPayment returns True without asking about the remainder.
        gridP.Enabled = Not Me.chkRetainer.Checked
    End Sub

End Class
