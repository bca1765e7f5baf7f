' Records a payment entered on the payment form and refreshes the form's lists afterwards.
' fp_AddNew turns the chosen method into a code and can run a card charge before anything is
' saved. It then inserts one Payment row and branches on the retainer check box. When the box is
' checked, it posts a retainer transaction and spreads the project's retainer total over the
' project and its phase rows. When it is not, it posts one transaction for each invoice row in the
' form-level fs_ arrays whose applied amount is not zero. All database work goes through the
' shared cnGlobal connection, and any error is passed to gp_ExceptionHandler.
Partial Public Class frmPayment
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' When pUseCreditCard is True, the card is charged before any row is written, and a failed
    ''' charge leaves the method with nothing saved.
    ''' </summary>
    Private Sub fp_AddNew(ByVal bVisitedOverPmt As Boolean, Optional ByVal pUseCreditCard As Boolean = False)
        Try
            Dim ds As DataSet
            Dim ds1 As DataSet
            Dim ds2 As DataSet
            Dim ds3 As DataSet
            Dim l_daPayment As OleDb.OleDbDataAdapter
            Dim l_cmdPayment As OleDb.OleDbCommandBuilder
            Dim drPayment As DataRow
            Dim l_CRAcom As Decimal
            Dim li_Error, lkndx, li_Retainer As Short
            Dim lg_NewPayID, lg_NewTransactionID As Guid
            Dim ls_SQL, ls_ManuallyMatchedInvoices As String
            Dim ls_Method As String
            Dim l_daTransaction As OleDb.OleDbDataAdapter
            Dim l_cmdTransaction As OleDb.OleDbCommandBuilder
            Dim l_daProject As OleDb.OleDbDataAdapter
            Dim l_cmdProject As OleDb.OleDbCommandBuilder
            Dim ls_RetainerAction, ls_phases, ls_ProjectStatus As String
            Dim l_rsTransaction As DataTable
            Dim cmd As OleDb.OleDbCommand

            Dim ll_PayAmt As String
            Dim i As Integer

            Dim ls_ApprovalNum As String

            Dim lObjTmpValue As Object
            Dim uniqueID As Guid

            Dim ldrCurrencyID As OleDb.OleDbCommand

            Dim currentID As Guid
            Dim currentMultiplier As Single
            Dim currentDataFormat As String

            Dim llngAnswer As Integer

            Dim drTransaction As DataRow

            Dim llngTranRowsCount As Integer

            ' The text is compared numerically, so "0" or "0.00" skips all saving but still
            ' reaches the combo refresh below.
            If mskPayAmt.Text = 0 Then
            Else
                ll_PayAmt = mskPayAmt.Text
                ' Both ids are created up front. The transaction id is used only by the retainer
                ' branch, and the payment id links every transaction row posted below.
                lg_NewTransactionID = System.Guid.NewGuid         'Generates a unique ID
                lg_NewPayID = System.Guid.NewGuid         'Generates a unique ID

                ds = New DataSet
                ds1 = New DataSet
                ds2 = New DataSet
                ds3 = New DataSet

                ' Checked is 1, so a checked box gives -1 and an unchecked box gives 0. An
                ' indeterminate state would give -2, which neither Select Case branch handles, so
                ' only the Payment row would be saved.
                li_Retainer = CShort(chkRetainer.CheckState) * -1

                'Cash = 2, Check = 1, Credit = 3, Credit Card = 7, Debit = 6, EFT = 8, Money Order = 9
                'Writeoff = 4, Other = 5, Use Retainer = A, NSF = 11
                ls_Method = UCase(Trim(cmbMethod.Text))
                ' The text is trimmed and uppercased first, so " cash" matches here. The codes are
                ' strings, which is why "A" and "11" fit alongside the single digits.
                If ls_Method = "CASH" Then
                    ls_RetainerAction = "2"
                ElseIf ls_Method = "CHECK" Then
                    ls_RetainerAction = "1"
                ElseIf ls_Method = "CREDIT" Then
                    ls_RetainerAction = "3"
                ElseIf ls_Method = "CREDIT CARD" Then
                    ls_RetainerAction = "7"
                ElseIf ls_Method = "DEBIT" Then
                    ls_RetainerAction = "6"
                ElseIf ls_Method = "EFT" Then
                    ls_RetainerAction = "8"
                ElseIf ls_Method = "MONEY ORDER" Then
                    ls_RetainerAction = "9"
                ElseIf ls_Method = "WRITEOFF" Then
                    ls_RetainerAction = "4"
                ElseIf ls_Method = "OTHER" Then
                    ls_RetainerAction = "5"
                ElseIf ls_Method = "USE RETAINER" Then
                    ls_RetainerAction = "A"
                ElseIf ls_Method = "NSF" Then
                    '==== NSF Check Process
                    ls_RetainerAction = "11"
                Else
                    ' Any method text not listed above is saved as the check code "1".
                    ls_RetainerAction = "1"
                End If

                Try
                    ' Holds the client's first and last names for the card processor. If no client
                    ' row is selected, the exception is swallowed and the value stays Nothing.
                    ls_ManuallyMatchedInvoices = cmbClient.SelectedRow.Cells("ClientFName").Value & " " & cmbClient.SelectedRow.Cells("ClientLName").Value & ""
                Catch exp As Exception
                End Try

                ' Converting through Double normalizes the text, for example "1,250.50" becomes
                ' "1250.5" under a US culture.
                Dim sAmount As String = CStr(CDbl(mskPayAmt.Text))

                If pUseCreditCard = True Then
                    '======== Process Credit card
                    Dim frmCCProcess As New BQCCProcess2011.BQCCProcess2011
                    frmCCProcess.FormBackColor = gc_FormColor
                    frmCCProcess.ConnectionString = gs_ConnectString
                    frmCCProcess.DataProvider = gs_DataProvider
                    frmCCProcess.MerchantAccountNo = gs_CCAccountID
                    frmCCProcess.MerchantAccountPwd = gs_CCAccountPWD
                    frmCCProcess.MerchantAccountEmail = gs_CCAccountEmail
                    frmCCProcess.HelpFilePath = gsHelpFilePath
                    frmCCProcess.UserID = gs_UserID
                    ' The normalized amount string and the client name are passed in, and the
                    ' outcome is read back from m_IsSuccess.
                    frmCCProcess.ProcessCreditCard("BQ2011", "SOFTWARE\BQE\BQ2011\", gsHelpFilePath, ls_ManuallyMatchedInvoices, "", "", sAmount, "")
                    If frmCCProcess.m_IsSuccess = True Then
                        '==== Credit card processing success. Get the approval code.
                        ls_ApprovalNum = frmCCProcess.m_ApprovalNum
                        ' Copying the approval code into the reference box means it is saved as
                        ' PayRef on the new payment.
                        cmbRef.Text = ls_ApprovalNum
                    Else
                        ' Leaves before any database write, and also skips the combo refresh at
                        ' the end.
                        Exit Sub
                    End If
                    frmCCProcess = Nothing
                    '======== CC process end
                End If

                ' The condition 1 = 2 returns no rows but still loads the column schema. That
                ' gives an empty table with the right columns, from which the command builder can
                ' generate the INSERT.
                ls_SQL = "SELECT Payment.* FROM Payment Where 1 = 2;"

                l_daPayment = New OleDb.OleDbDataAdapter(ls_SQL, cnGlobal)
                l_cmdPayment = New OleDb.OleDbCommandBuilder(l_daPayment)
                l_daPayment.Fill(ds, "rsPayment")

                'add new row
                drPayment = ds.Tables("rsPayment").NewRow()
                drPayment("PayID") = lg_NewPayID
                ' Going through DateValue drops the time part of the picker value.
                drPayment("PayDate") = DateValue(CStr(datePay.Value))
                ' Debit and NSF payments are stored as negative amounts, so 100 entered becomes
                ' -100.
                If ls_RetainerAction <> "6" And ls_RetainerAction <> "11" Then
                    'Normal case
                    drPayment("PayAmt") = CDbl(mskPayAmt.Text)
                Else
                    'Debit or NSF case: the amount is stored as negative
                    drPayment("PayAmt") = mskPayAmt.Text * -1
                End If
                drPayment("PayMethod") = ls_RetainerAction
                ' A value of -1 triggers the credit memo prompt at the end. The retainer branch
                ' resets it to 0, so the prompt appears only for non-retainer credits.
                If ls_RetainerAction = "3" Then
                    li_Error = -1
                Else
                    li_Error = 0
                End If
                If cmbRef.Text <> "" Then
                    drPayment("PayRef") = cmbRef.Text & ""
                End If
                If cmbMemo.Text <> "" Then
                    drPayment("PayMemo") = cmbMemo.Text & ""
                End If
                ' Stored as -1 or 0, the same value the Select Case below branches on.
                drPayment("PayRetainer") = li_Retainer
                drPayment("ClientID") = cmbClient.Text & ""
                ' The modified-on field gets a short date string, while LastUpdated gets the
                ' current time converted to UTC.
                drPayment("PayLastModifiedOn") = FormatDateTime(Now, DateFormat.ShortDate)
                drPayment("LastUpdated") = TimeZone.CurrentTimeZone.ToUniversalTime(Now)
                ds.Tables("rsPayment").Rows.Add(drPayment)

                ' The payment row is inserted here, before any transaction row that refers to its
                ' PayID.
                l_daPayment.Update(ds, "rsPayment")

                Dim ls_Source As String = cmbClient.Text & ":" & cmbProj.Text
                ' The log entry separates user, entity, action and "client:project" source with
                ' "~" and Chr(246) delimiters.
                WriteToEventLogFile(gs_UserID & "~" & Chr(246) & "~Payment~" & Chr(246) & "~New~" & Chr(246) & "~" & ls_Source.Trim())
                ' The confirmation appears as soon as the payment row is saved, before any
                ' transaction rows are posted.
                gp_ShowConfirmMessage("Payment recorded successful!", True, True)

                ' Reads the id back from the saved row. Every transaction created below stores
                ' this value in PayID.
                lg_NewPayID = CType(drPayment("PayID"), Guid)

                'Just Collect The Select Query 
                ls_SQL = "SELECT * FROM TransactionTable "
                ' Rows with TransactionInvNum '0' are the project's non-invoice rows. They feed
                ' the retainer total summed later in the retainer branch.
                ls_SQL = ls_SQL & "WHERE ProjectID = ? AND TransactionInvNum = '0';"

                l_daTransaction = New OleDb.OleDbDataAdapter(ls_SQL, cnGlobal)
                l_daTransaction.SelectCommand.Parameters.AddWithValue("ProjectID", Trim(cmbProj.Text))
                l_cmdTransaction = New OleDb.OleDbCommandBuilder(l_daTransaction)
                ' This single table is reused for inserts by both branches. Update generates its
                ' INSERT statements through l_cmdTransaction.
                l_daTransaction.Fill(ds1, "Transaction")

                'Updating The Project Record If The Client Has A Retainer
                l_cmdProject = New OleDb.OleDbCommandBuilder(l_daProject)

                ' One command object is shared. The retainer branch uses it as the phase query,
                ' and the invoice branch uses it for direct UPDATE statements.
                cmd = New OleDb.OleDbCommand

                Select Case li_Retainer
                    ' Retainer branch: the checked box posts one transaction with invoice number
                    ' "0" for the full amount.
                    Case -1

                        '============== START Retainer processing

                        'Post A Transaction For This Particular Record 
                        li_Error = 0
                        ' The new row gets invoice number "0", so it joins the rows already loaded
                        ' for this project.
                        drTransaction = ds1.Tables("Transaction").NewRow()
                        drTransaction("TransactionID") = lg_NewTransactionID
                        uniqueID = CType(drTransaction("TransactionID"), System.Guid)
                        drTransaction("TransactionDate") = Now

                        Dim ls_GetCurrencyID As String
                        Dim ls_CurrencyKey As String
                        ' Without a project, the retainer is posted under the "{CLIENT RETAINER}"
                        ' project id, and the currency is looked up from the Client row instead of
                        ' the Project row.
                        If cmbProj.Text = "" Then
                            drTransaction("ProjectID") = "{CLIENT RETAINER}"
                            ls_GetCurrencyID = "SELECT CurrencyID FROM Client WHERE ClientID=?;"
                            ls_CurrencyKey = cmbClient.Text.Trim
                        Else
                            drTransaction("ProjectID") = cmbProj.Text.Trim
                            ls_GetCurrencyID = "SELECT CurrencyID FROM Project WHERE ProjectID=?;"
                            ls_CurrencyKey = cmbProj.Text.Trim
                        End If
                        ldrCurrencyID = New OleDb.OleDbCommand

                        With ldrCurrencyID
                            .Connection = cnGlobal
                            .CommandType = CommandType.Text
                            ' The timeout comes from the registry and defaults to "90" when the
                            ' setting is absent.
                            .CommandTimeout = GetRegistrySettings.gf_GetRegSetting("BQ2011", "GENERAL", _
                                                "CommandTimeOut", "90")
                            .CommandText = ls_GetCurrencyID
                        End With
                        ldrCurrencyID.Parameters.AddWithValue("KeyID", ls_CurrencyKey)

                        lObjTmpValue = ldrCurrencyID.ExecuteScalar()

                        ' A null CurrencyID is passed on as Guid.Empty. The multiplier and data
                        ' format used on the row come from gp_subGetCurMF.
                        If Not IsDBNull(lObjTmpValue) Then
                            currentID = CType(lObjTmpValue, Guid)
                        Else
                            currentID = Guid.Empty
                        End If
                        gp_subGetCurMF(currentID.ToString, currentMultiplier, currentDataFormat)

                        drTransaction("TransactionInvSendBillFlag") = "B"
                        drTransaction("TransactionInvNum") = "0"
                        drTransaction("PayID") = lg_NewPayID
                        ' The retainer row records the full typed amount as applied, regardless of
                        ' the method code.
                        drTransaction("TransactionPayAmtApplied") = CDbl(mskPayAmt.Text)
                        drTransaction("ClientID") = Trim(cmbClient.Text)
                        drTransaction("TransactionJointInv") = 0
                        drTransaction("TransactionManInv") = 0
                        drTransaction("LastUpdated") = TimeZone.CurrentTimeZone.ToUniversalTime(Now)
                        drTransaction("EmployeeID") = gs_UserID
                        drTransaction("CurrentMultiplier") = currentMultiplier
                        drTransaction("CurrencyDataFormat") = currentDataFormat
                        drTransaction("IsDraft") = 0

                        ds1.Tables("Transaction").Rows.Add(drTransaction)
                        ' The row must be inserted before the loop below so that it is counted in
                        ' the total.
                        l_daTransaction.Update(ds1, "Transaction")

                        l_CRAcom = 0

                        With ds1.Tables("Transaction")
                            ' Sums every loaded row plus the new one. For example, existing 500
                            ' and 200 plus a new 300 give a retainer total of 1000.
                            For i = 0 To .Rows.Count - 1
                                l_CRAcom += .Rows(i)("TransactionPayAmtApplied")
                            Next i
                        End With

                        'Assign Retainer To Project
                        ls_SQL = "SELECT * FROM Project WHERE ProjectID = ?;"
                        l_daProject = New OleDb.OleDbDataAdapter(ls_SQL, cnGlobal)
                        l_daProject.SelectCommand.Parameters.AddWithValue("ProjectID", Trim(cmbProj.Text))
                        l_cmdProject = New OleDb.OleDbCommandBuilder(l_daProject)
                        l_daProject.Fill(ds2, "rsProject")
                        ls_ProjectStatus = "Active"

                        With ds2.Tables("rsProject")
                            If .Rows.Count > 0 Then
                                ' ProjectConRetainer is overwritten with the running total, not
                                ' increased by this payment alone.
                                .Rows(0)("ProjectConRetainer") = l_CRAcom
                                ls_ProjectStatus = .Rows(0)("ProjectStatus")
                                ls_SQL = "UPDATE Project SET ProjectConRetainer=" & l_CRAcom & " WHERE ProjectID = '" & .Rows(0)("ProjectID") & "';"
                                cmd.CommandText = ls_SQL
                                f_daPayment.UpdateCommand = cmd
                                ' The builder generates the UPDATE for the changed project row.
                                ' The project's status is read from the same row.
                                l_daProject.Update(ds2, "rsProject")
                            End If
                        End With

                        'Assign Retainer To Phases
                        ls_SQL = "SELECT * FROM Project WHERE ProjectIsPhase = -1 AND  ParentProjectID = ?;"

                        ' The shared command becomes the phase query. Its ? placeholder is filled
                        ' positionally from the ParentProjectID parameter.
                        cmd.CommandText = ls_SQL
                        cmd.Parameters.AddWithValue("ParentProjectID", cmbProj.Text.Trim)
                        cmd.CommandTimeout = GetRegistrySettings.gf_GetRegSetting("BQ2011", "GENERAL", _
                                            "CommandTimeOut", "90")
                        cmd.Connection = cnGlobal
                        l_daProject.SelectCommand = cmd
                        ' Phase rows load into a separate table in the same DataSet, so the
                        ' project table is left untouched.
                        l_daProject.Fill(ds2, "PhaseProjectTable")

                        With ds2.Tables("PhaseProjectTable")
                            'Check is any phase added against this project
                            If .Rows.Count > 0 Then
                                For i = 0 To .Rows.Count - 1
                                    ' A phase with no percentage gets a retainer of 0.
                                    If IsDBNull(.Rows(i)("PhasePercent")) Then
                                        ls_phases = 0
                                    Else
                                        ls_phases = .Rows(i)("PhasePercent")
                                    End If

                                    'Update retainer amount for phase
                                    .Rows(i)("ProjectConRetainer") = CDbl(l_CRAcom) * (CDbl(ls_phases) / 100)
                                Next
                                ' One Update call writes every phase row changed in the loop.
                                l_daProject.Update(ds2, "PhaseProjectTable")
                            End If
                        End With
                    ' Non-retainer branch: the invoice grid rows held in the fs_ arrays are posted
                    ' one by one.
                    Case 0
                        gp_cnGlobal(True)

                        With cmd
                            .CommandType = CommandType.Text
                            .Connection = cnGlobal
                            .CommandTimeout = GetRegistrySettings.gf_GetRegSetting("BQ2011", "GENERAL", _
                                                "CommandTimeOut", "90")
                        End With

                        ' The vendor bill id list is rebuilt from empty for this payment.
                        fs_VendorBillIDList = ""

                        ' fi_TotRows gives the number of entries in the parallel fs_ arrays, all
                        ' indexed by lkndx.
                        For lkndx = 0 To CType(fi_TotRows - 1, Short)

                            ' Only rows with a nonzero applied amount are posted, and negative
                            ' amounts count as nonzero.
                            If CDbl(fs_AmtApplied(lkndx)) <> 0 Then

                                '=========== Start Invoice Processing

                                drTransaction = ds1.Tables("Transaction").NewRow()
                                'Generate GUID
                                drTransaction("TransactionID") = System.Guid.NewGuid
                                uniqueID = CType(drTransaction("TransactionID"), System.Guid)
                                drTransaction("TransactionDate") = Now
                                drTransaction("ProjectID") = fs_ProjectID(lkndx)
                                drTransaction("TransactionInvSendBillFlag") = "B"
                                drTransaction("TransactionInvNum") = fs_InvNum(lkndx)
                                drTransaction("CurrentMultiplier") = fs_CurMult(lkndx)
                                drTransaction("CurrencyDataFormat") = fs_CurFormat(lkndx)
                                drTransaction("PayID") = lg_NewPayID
                                drTransaction("TransactionPayAmtApplied") = CDbl(fs_AmtApplied(lkndx))
                                ' With "Use Retainer", the applied amount is also recorded as
                                ' retainer used. The current CRA and PRA values go onto this row
                                ' and are then zeroed, so only the first posted invoice carries
                                ' them.
                                If ls_RetainerAction = "A" Then
                                    drTransaction("InvRetainerAmtApplied") = CDbl(fs_AmtApplied(lkndx))
                                    drTransaction("CRA") = fi_CurrentCRA
                                    drTransaction("PRA") = fi_CurrentPRA
                                    fi_CurrentCRA = 0
                                    fi_CurrentPRA = 0
                                End If

                                drTransaction("TransactionJointInv") = 0
                                drTransaction("TransactionManInv") = 0
                                drTransaction("ClientID") = Trim(cmbClient.Text)
                                drTransaction("InvoiceDate") = fs_Date(lkndx)
                                drTransaction("IsLateFeeInvoice") = CBool(fs_IsLateFeeInvoice(lkndx))
                                drTransaction("EmployeeID") = gs_UserID
                                drTransaction("LastUpdated") = TimeZone.CurrentTimeZone.ToUniversalTime(Now)

                                'Retainage payment amount
                                If (CDbl(fs_Paid(lkndx)) + CDbl(fs_AmtApplied(lkndx))) > (CDbl(fs_BillAmt(lkndx)) - CDbl(fs_RetainageAmount(lkndx))) Then
                                    If (CDbl(fs_Paid(lkndx)) - (CDbl(fs_BillAmt(lkndx)) - CDbl(fs_RetainageAmount(lkndx)))) < 0 Then
                                        drTransaction("RetainagePayAmt") = (CDbl(fs_Paid(lkndx)) + CDbl(fs_AmtApplied(lkndx))) - (CDbl(fs_BillAmt(lkndx)) - CDbl(fs_RetainageAmount(lkndx)))
                                    Else
                                        drTransaction("RetainagePayAmt") = CDbl(fs_AmtApplied(lkndx))
                                    End If
                                Else
                                    drTransaction("RetainagePayAmt") = "0"
                                End If

                                ' Copies the largest existing ReferenceNum and RFNumber for the
                                ' same invoice. A lookup failure is swallowed, and the fields keep
                                ' their defaults.
                                Try
                                    'Maximum Reference Number
                                    drTransaction("ReferenceNum") = gf_ExecuteQueryScalar("SELECT MAX(ReferenceNum) FROM TransactionTable WHERE TransactionInvNum = '" & gf_CleanString(fs_InvNum(lkndx)) & "';", cnGlobal, False)
                                    drTransaction("RFNumber") = gf_ExecuteQueryScalar("SELECT MAX(RFNumber) FROM TransactionTable WHERE TransactionInvNum = '" & gf_CleanString(fs_InvNum(lkndx)) & "';", cnGlobal, False)
                                Catch exp As Exception
                                End Try

                                ds1.Tables("Transaction").Rows.Add(drTransaction)
                                ' Each row is inserted as soon as it is built. Rows already saved
                                ' are not sent again on later calls to Update.
                                l_daTransaction.Update(ds1, "Transaction")

                                ' Every row of this invoice that still has no PayID is flagged
                                ' 'B'.
                                ls_SQL = "UPDATE TransactionTable SET TransactionInvSendBillFlag = 'B' WHERE "
                                ls_SQL = ls_SQL & "(TransactionInvNum = '" & gf_CleanString(fs_InvNum(lkndx)) & "' AND "
                                ls_SQL += "PayID IS Null);"

                                cmd.CommandText = ls_SQL
                                cmd.ExecuteNonQuery()

                                ' Finds the vendor bill ids of time and expense entries linked to
                                ' the invoice's rows that have no PayID, one per distinct bill.
                                ls_SQL = "SELECT TimeExpense.VendorBillID "
                                ls_SQL += "FROM TransactionTable INNER JOIN TimeExpense ON TransactionTable.TransactionID = TimeExpense.TransactionID "
                                ls_SQL = ls_SQL & "WHERE (((TransactionTable.ProjectID)='" & gf_CleanString(fs_ProjectID(lkndx)) & "') AND "
                                ls_SQL = ls_SQL & "((TransactionTable.TransactionInvNum)='" & gf_CleanString(fs_InvNum(lkndx)) & "') "
                                ls_SQL += "AND ((TransactionTable.PayID) Is Null)) "
                                ls_SQL += "GROUP BY TimeExpense.VendorBillID "
                                ls_SQL += "HAVING (((TimeExpense.VendorBillID) Is Not Null));"

                                l_rsTransaction = gf_GetDataTable(ls_SQL, cnGlobal)

                                If Not l_rsTransaction Is Nothing Then
                                    If l_rsTransaction.Rows.Count > 0 Then

                                        For llngTranRowsCount = 0 To l_rsTransaction.Rows.Count - 1
                                            ' Each id is appended in braces with a trailing space,
                                            ' for example "{id1} {id2} ".
                                            fs_VendorBillIDList = fs_VendorBillIDList & "{" & l_rsTransaction.Rows(llngTranRowsCount)("VendorBillID").ToString() & "} "
                                        Next llngTranRowsCount

                                    End If
                                End If
                                l_rsTransaction = Nothing

                                '=========== End Invoice Processing

                            End If

                        Next lkndx

                End Select

                ' Reaches this point only for the Credit method when the retainer box was
                ' unchecked.
                If li_Error = -1 Then
                    'Credit memo was recorded
                    llngAnswer = MsgBox("Would you like to print a credit memo?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo, "Print Credit Memo?")
                    If llngAnswer = MsgBoxResult.Yes Then
                        'Print the credit memo now
                        Dim CMTransactionID As String
                        ' The new payment's id, as text, selects the memo to print.
                        CMTransactionID = lg_NewPayID.ToString
                        fp_PrintCreditMemo(CMTransactionID)
                    End If
                End If
            End If

            'reset combo bound datasource
            cmbClient.DataSource = Nothing
            ' All three combos are detached here, refilled through the calls below, and then bound
            ' again to the rebuilt f_dsCombos tables.
            cmbInv.DataSource = Nothing
            cmbProj.DataSource = Nothing

            ' Refills drop-downs, invoices, unbound combos and payment details in that order.
            fp_FillDropDowns()
            fp_FillInvoices()
            fp_FillUnboundCombos()
            fp_RetrievePaymentDetails()

            cmbClient.DataSource = f_dsCombos.Tables("Client")
            ' The invoice combo binds to the DefaultView rather than the table, unlike the other
            ' two.
            cmbInv.DataSource = f_dsCombos.Tables("Invoice").DefaultView
            cmbProj.DataSource = f_dsCombos.Tables("Project")

            ' These objects are created only when the amount is not zero, so cleanup uses the same
            ' test.
            If mskPayAmt.Text <> 0 Then
                'Cleanup section
                l_cmdProject.Dispose()
                cmd.Dispose()
                l_cmdTransaction.Dispose()
                drTransaction = Nothing
                ds1.Dispose()
                l_daTransaction.Dispose()
                l_daPayment.Dispose()
                ds.Dispose()
            End If
        Catch ex As Exception
            ' After the shared handler runs, the stack trace is also shown to the user.
            gp_ExceptionHandler(ex, False, False)
            MessageBox.Show(ex.StackTrace)
        End Try
    End Sub

End Class
