' Loads one payment record into the payment form's controls. fp_GetPayInfo takes the payment Guid
' from cmbPay's text or its selected row. It then builds a provider-specific SELECT against
' Payment, or against PaymentArchive for a voided payment, and fills the shared f_dsCombos table
' "rsPay" through cnGlobal after calling gp_cnGlobal(True). The first returned row fills the date,
' amount, method, reference, retainer, memo and client fields, and the client notes come from the
' already loaded "Client" table. For a payment that is not voided it calls fp_GetSelectedPayment
' and sets the QuickBooks and MYOB toolbar tools from the row's link IDs.
Imports System.Data.OleDb
Imports Infragistics.Win

Partial Public Class frmPayment
   Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region

   Private Sub fp_GetPayInfo(Optional ByVal lb_IsVoid As Boolean = False)
      Dim cnSetup As New OleDbCommand
      Dim adSetup As New OleDbDataAdapter
      Dim ls_SQL As String
      Dim lg_PayID As New Guid
      Dim ls_PayMethod As String
      Dim ldr_Sel() As DataRow

      Dim ls_ClientID As String

      Dim ldr_PayRow As DataRow
      Dim ls_FmtPayDate As String
      Dim le_Err As Exception

      Try
         Dim tmpVal As Object
         ' When cmbPay is empty, lg_PayID keeps its default empty Guid and the query still runs
         ' with that value.
         If cmbPay.Text <> "" Then
            ' Text longer than five characters is parsed as a typed Guid, and shorter text falls
            ' back to the combo's selected row. Either failure shows a message and leaves before
            ' the wait cursor is set.
            If Len(cmbPay.Text) > 5 Then
               Try
                  lg_PayID = New Guid(cmbPay.Text.Trim)
               Catch e As Exception
                  MessageBox.Show("Invalid Pay ID", My.Resources.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                  cnSetup.Dispose()
                  adSetup.Dispose()
                  Cursor.Current = Cursors.Default
                  Exit Sub
               End Try

            Else
               If Not IsNothing(cmbPay.SelectedRow) Then
                  tmpVal = cmbPay.SelectedRow.Cells("PayID").Value
                  If tmpVal Is Nothing Then
                     ' Assigning Nothing to a Guid structure gives Guid.Empty, so the query then
                     ' searches for the empty Guid.
                     lg_PayID = Nothing
                  Else
                     lg_PayID = CType(tmpVal, Guid)
                  End If
               Else
                  MessageBox.Show("Invalid Pay ID", My.Resources.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                  cnSetup.Dispose()
                  adSetup.Dispose()
                  Cursor.Current = Cursors.Default
                  Exit Sub
               End If
            End If
         End If

         Cursor.Current = Cursors.WaitCursor

         gp_cnGlobal(True)
         'If the payment has been voided then we need to read
         'from the archive table.
         If gs_DataProvider.ToUpper = "SQL" Then
            If lb_IsVoid Then
               ls_SQL = "SELECT PaymentArchive.* FROM PaymentArchive WHERE PayID = '{" & lg_PayID.ToString & "}';"
            Else
               ls_SQL = "SELECT Payment.* FROM Payment WHERE PayID = '{" & lg_PayID.ToString & "}';"
            End If
         Else
            If lb_IsVoid Then
               ls_SQL = "SELECT PaymentArchive.* FROM PaymentArchive WHERE PayID = {guid {" & lg_PayID.ToString & "}};"
            Else
               ls_SQL = "SELECT Payment.* FROM Payment WHERE PayID = {guid {" & lg_PayID.ToString & "}};"
            End If
         End If

         With cnSetup
            .Connection = cnGlobal
            .CommandText = ls_SQL
            ' The timeout comes from the registry with "90" as the default. A non-numeric setting
            ' makes CInt throw, which the outer Catch handles.
            .CommandTimeout = CInt(gf_GetRegSetting("BQ2011", "GENERAL", "CommandTimeOut", "90"))
         End With

         adSetup.SelectCommand = cnSetup

         ' Fill appends to an existing table, so clearing it first keeps rows from an earlier
         ' lookup from building up ahead of row 0.
         If Not (f_dsCombos.Tables("rsPay") Is Nothing) Then f_dsCombos.Tables("rsPay").Clear()

         adSetup.Fill(f_dsCombos, "rsPay")
         If f_dsCombos.Tables("rsPay").Rows.Count > 0 Then
            ldr_PayRow = f_dsCombos.Tables("rsPay").Rows(0)

            ' Formatting to a short date and parsing it back drops the time of day before the
            ' value reaches datePay.
            ls_FmtPayDate = Format(CDate(ldr_PayRow.Item("PayDate")), "short date")
            datePay.Value = CDate(ls_FmtPayDate)

            mskPayAmt.Text = ldr_PayRow.Item("PayAmt") & ""

            If IsDBNull(ldr_PayRow.Item("PayMethod")) Then
               ls_PayMethod = "CHECK"
            Else
               ' Stored codes map to method names, so "7" becomes "CREDIT CARD". A null or unknown
               ' code falls back to "CHECK", and only "CREDIT" shows the credit report label.
               Select Case ldr_PayRow.Item("PayMethod")
                  Case "2"
                     ls_PayMethod = "CASH"
                  Case "1"
                     ls_PayMethod = "CHECK"
                  Case "3"
                     ls_PayMethod = "CREDIT"
                  Case "7"
                     ls_PayMethod = "CREDIT CARD"
                  Case "6"
                     ls_PayMethod = "Debit"
                  Case "8"
                     ls_PayMethod = "EFT"
                  Case "9"
                     ls_PayMethod = "MONEY ORDER"
                  Case "4"
                     ls_PayMethod = "WRITEOFF"
                  Case "5"
                     ls_PayMethod = "OTHER"
                  Case "A"
                     ls_PayMethod = "USE RETAINER"
                  Case "11"
                     ls_PayMethod = "NSF"
                  Case Else
                     ls_PayMethod = "CHECK"
               End Select
            End If

            If ls_PayMethod = "CREDIT" Then
               lblCreditReport.Visible = True
            Else
               lblCreditReport.Visible = False
            End If
            Application.DoEvents()

            cmbMethod.Enabled = True
            ' cmbMethod is enabled just long enough to set its text and then locked again.
            cmbMethod.Text = ls_PayMethod
            cmbMethod.Enabled = False

            cmbRef.Text = ldr_PayRow.Item("PayRef") & ""

            If Not IsDBNull(ldr_PayRow.Item("PayRetainer")) Then
               ' A stored true of -1 times -1 gives 1 (Checked), and 0 gives Unchecked.
               chkRetainer.CheckState = CShort(ldr_PayRow.Item("PayRetainer")) * -1
            Else
               chkRetainer.CheckState = CheckState.Unchecked
            End If
            cmbMemo.Text = ldr_PayRow.Item("PayMemo") & ""

            ls_ClientID = ldr_PayRow.Item("ClientID") & ""
            If ls_ClientID <> "" Then
               cmbClient.Text = UCase(ls_ClientID)

               ' Single quotes are doubled so that an apostrophe in a client ID cannot break the
               ' filter expression.
               ldr_Sel = f_dsCombos.Tables("Client").Select("ClientID = '" & Trim(cmbClient.Text).Replace("'", "''") & "'")

               If ldr_Sel.Length > 0 Then
                  Try
                     ' The memo is tried as RTF first. Text that is not valid RTF throws, and the
                     ' memo is then assigned as plain text.
                     txtCliNotes.Rtf = ldr_Sel(0).Item("ClientMemo") & ""
                  Catch le_Err
                     txtCliNotes.Text = ldr_Sel(0).Item("ClientMemo") & ""
                  End Try

                  fs_GotFocus = cmbClient.Text
               End If
            End If

            ' Line details are loaded only for a payment that is not voided.
            If Not lb_IsVoid Then fp_GetSelectedPayment(lg_PayID, lb_IsVoid)
            Try
               ' A voided payment, or one with a non-empty link ID, has the matching export tool
               ' disabled. If a tool lookup throws, the Catch re-enables only the QuickBooks tool.
               If lb_IsVoid Then
                  TB.Tools("kQuickBooks").SharedProps.Enabled = False
               Else
                  'Set it to disabled if it has a QBLinkID
                  If Not IsDBNull(ldr_PayRow("QBLinkID")) Then
                     If ldr_PayRow("QBLinkID") & "" <> "" Then
                        TB.Tools("kQuickBooks").SharedProps.Enabled = False
                     Else
                        TB.Tools("kQuickBooks").SharedProps.Enabled = True
                     End If
                  Else
                     TB.Tools("kQuickBooks").SharedProps.Enabled = True
                  End If
               End If

               If lb_IsVoid Then
                  TB.Tools("kMYOB").SharedProps.Enabled = False
               Else
                  If Not IsDBNull(ldr_PayRow("MYOBLinkID")) Then
                     If ldr_PayRow("MYOBLinkID") & "" <> "" Then
                        TB.Tools("kMYOB").SharedProps.Enabled = False
                     Else
                        TB.Tools("kMYOB").SharedProps.Enabled = True
                     End If
                  Else
                     TB.Tools("kMYOB").SharedProps.Enabled = True
                  End If
               End If
            Catch
               TB.Tools("kQuickBooks").SharedProps.Enabled = True
            End Try

         Else
            ' When no row matches, the entry fields are blanked, but datePay and the client fields
            ' keep their previous values.
            cmbPay.Text = ""
            mskPayAmt.Text = ""
            cmbMethod.Text = ""
            cmbRef.Text = ""
            chkRetainer.CheckState = CheckState.Unchecked
            lblCreditReport.Visible = False
            cmbMemo.Text = ""

         End If

         ' This check runs whether or not a row was found, and it disables Send To when the first
         ' QuickBooks security entry is zero.
         If gi_QuickBooksSec(1) = 0 Then TB.Tools("kSendTo").SharedProps.Enabled = False

      Catch le_Err
         gp_ExceptionHandler(le_Err, False, False)
      Finally
         ' The Finally block also runs after the early Exit Sub paths, because they sit inside the
         ' outer Try, so the cursor is always restored.
         cnSetup.Dispose()
         Cursor.Current = Cursors.Default
         Application.DoEvents()
         adSetup.Dispose()
      End Try

   End Sub

End Class
