' Fills the payment form's lookup lists and switches its payment-entry panel between editable and
' read-only. fp_FillPaymentCombo builds a payment-to-invoice query for the client in cmbClient,
' keeps its FROM, WHERE and ORDER BY pieces in slot 2 of the form's arrays, fills the "Payment"
' table of f_dsCombos through f_daPayment, and copies each row into f_PayComboTable.
' fp_FillUnboundCombos binds fixed view-by and method lists and reads distinct references and
' memos over cnGlobal. fp_EDPymtPanel takes "E" or "D" and sets the controls and toolbar tools,
' gating pay, save and print on fbPay, fbNew and fbPrint.
Imports System.Data.OleDb
Partial Public Class frmPayment
    Inherits System.Windows.Forms.Form

    '-------------------------------------
    ' Variables for module
    '-------------------------------------

    Private Sub fp_FillPaymentCombo()

        ' This proc fills the Payment combo box.
        Dim objRow As DataRow
        Dim ai_Index As Integer
        Dim ls_SQLString As String
        Dim ls_SortField As String

        ' Set up variables for the FROM/WHERE/ORDER BY clauses.
        ls_SQLString = "SELECT TransactionTable.TransactionInvNum, Payment.ClientID, Payment.PayDate, "
        ls_SQLString = ls_SQLString & "Payment.PayAmt, Payment.PayMethod, Payment.PayRef, Payment.PayMemo, "
        ls_SQLString = ls_SQLString & "Payment.PayRetainer, TransactionTable.ProjectID, Payment.PayID, TransactionTable.TransactionPayAmtApplied "
        ' Kept to itself: fs_Select(2) is the first half of fp_viewByInvoice's UNION with the
        ' voided payments, which has two columns (IsVoid, Linked) more than this select.
        Dim ls_Select As String = ls_SQLString

        ls_SQLString = "FROM Payment INNER JOIN TransactionTable ON Payment.PayID = TransactionTable.PayID "
        ' The FROM, WHERE and ORDER BY pieces go into form-level arrays at index 2, so they remain
        ' available after this call returns.
        fs_From(2) = ls_SQLString

        If Me.cmbClient.Text.Trim() <> "" Then
            ' Text is trimmed, uppercased and has each single quote doubled, so a client typed as
            ' o'neil becomes the literal 'O''NEIL'.
            fs_Where(2) = "WHERE Payment.ClientID = '" & Me.cmbClient.Text.Trim().ToUpper().Replace("'", "''") & "' "
        Else
            ' With no client entered, only payments whose ClientID is null are listed.
            fs_Where(2) = "WHERE Payment.ClientID IS NULL "
        End If

        ' The sort choice is read from the registry under this form's name, defaulting to "0" when
        ' nothing is stored.
        ls_SortField = GetRegistrySettings.gf_GetRegSetting("BQ2011", Me.Name, "rsPaySort", "0")

        ' Whatever the stored setting, every branch orders the rows newest payment date first.
        Select Case ls_SortField
            Case "1" 'by paydate desc
                fs_Orderby(2) = "ORDER BY PayDate DESC"
            Case "2"
                fs_Orderby(2) = "ORDER BY PayDate DESC"
            Case Else
                fs_Orderby(2) = "ORDER BY PayDate DESC"
        End Select

        ' Drop the dataset's Schema and table before it's filled again.
        ls_SQLString = ls_Select & fs_From(2) & fs_Where(2) & fs_Orderby(2) & ";"
        f_ObjCmd.CommandText = ls_SQLString
        f_daPayment.SelectCommand = f_ObjCmd

        ' Clearing first keeps the refill from adding to rows left by an earlier query.
        If Not f_dsCombos.Tables("Payment") Is Nothing Then
            f_dsCombos.Tables("Payment").Clear()
        End If
        f_daPayment.Fill(f_dsCombos, "Payment")

        ' refill our reference combo
        ' Clear out the combo.
        f_PayComboTable.Clear()

        With f_dsCombos.Tables("Payment")
            For ai_Index = 0 To (.Rows.Count - 1)
                objRow = f_PayComboTable.NewRow
                ' PaymentID is a 1-based position in the fill order: source row 0 becomes 1, row 1
                ' becomes 2.
                objRow("PaymentID") = ai_Index + 1
                ' Appending "" turns a DBNull field into an empty string, so each text column
                ' receives a string value even when the database field is null.
                objRow("ClientID") = .Rows(ai_Index).Item("ClientID") & ""
                ' PayID is copied unconverted, so it keeps its original type.
                objRow("PayID") = .Rows(ai_Index).Item("PayID")
                objRow("PayDate") = .Rows(ai_Index).Item("PayDate") & ""
                objRow("PayAmt") = .Rows(ai_Index).Item("PayAmt") & ""
                objRow("PayRef") = .Rows(ai_Index).Item("PayRef") & ""
                objRow("PayMethod") = .Rows(ai_Index).Item("PayMethod") & ""
                objRow("PayMemo") = .Rows(ai_Index).Item("PayMemo") & ""
                objRow("TransactionInvNum") = .Rows(ai_Index).Item("TransactionInvNum") & ""
                objRow("TransactionPayAmtApplied") = .Rows(ai_Index).Item("TransactionPayAmtApplied") & ""
                ' A null PayRetainer is not copied, leaving that column at the new row's default.
                If Not IsDBNull(.Rows(ai_Index).Item("PayRetainer")) Then objRow("PayRetainer") = .Rows(ai_Index).Item("PayRetainer") & ""
                f_PayComboTable.Rows.Add(objRow)
            Next ai_Index
        End With

    End Sub

    '----------------------------------
    ' this loads up unbound combos
    '----------------------------------
    Private Sub fp_FillUnboundCombos()

        ' This proc fills the text combo boxes on the form.
        Dim ls_ViewBy(3) As String
        Dim ls_WrkArray(10) As String
        Dim ls_OleDbSQLString As String
        Dim lo_OleDbCmd As OleDbCommand = Nothing
        Dim lo_OleDbDataReader As OleDbDataReader = Nothing


        ' View By Section.
        ls_ViewBy(0) = gs_Client_CusLabels(0)
        ls_ViewBy(1) = gs_Project_CusLabels(0)
        ls_ViewBy(2) = "Invoice"
        ls_ViewBy(3) = "Reference No"

        ' Method Section.
        ls_WrkArray(0) = "Cash"
        ls_WrkArray(1) = "Check"
        ls_WrkArray(2) = "Credit"
        ls_WrkArray(3) = "Credit Card"
        ls_WrkArray(4) = "Debit"
        ls_WrkArray(5) = "NSF"
        ls_WrkArray(6) = "EFT"
        ls_WrkArray(7) = "Money Order"
        ls_WrkArray(8) = "Writeoff"
        ls_WrkArray(9) = "Other"
        ls_WrkArray(10) = "Use Retainer"

        ' View-by is bound only while it is empty, so later refills keep the user's current
        ' choice.
        If Me.cmbViewBy.Items.Count = 0 Then
            Me.cmbViewBy.DataSource = Nothing
            Me.cmbViewBy.DataSource = ls_ViewBy
        End If

        ' Kill the Datasource first
        Me.cmbMethod.DataSource = Nothing
        Me.cmbMethod.DataSource = ls_WrkArray

        Try
            ' Runs before any command below uses cnGlobal.
            gp_cnGlobal(True)

            ' References are gathered from all payments, not just the selected client's, with
            ' nulls and empty strings excluded.
            ls_OleDbSQLString = "SELECT distinct PayRef FROM Payment Where (PayRef Is Not Null And  PayRef <> '');"

            lo_OleDbCmd = New OleDbCommand(ls_OleDbSQLString, cnGlobal)
            lo_OleDbDataReader = lo_OleDbCmd.ExecuteReader

            ' Populate the combo box with the contents of the Reference field.
            cmbRef.Items.Clear()

            Do While lo_OleDbDataReader.Read()
                cmbRef.Items.Add(lo_OleDbDataReader.Item(0))
            Loop
            lo_OleDbDataReader.Close()

            ls_OleDbSQLString = "SELECT distinct PayMemo FROM Payment Where (PayMemo Is Not Null And  PayMemo <> '');"
            ' The same command object is reused; the first reader is closed beforehand because the
            ' connection is then used for a second reader.
            lo_OleDbCmd.CommandText = ls_OleDbSQLString
            lo_OleDbDataReader = lo_OleDbCmd.ExecuteReader

            cmbMemo.Items.Clear()

            Do While lo_OleDbDataReader.Read()
                cmbMemo.Items.Add(lo_OleDbDataReader.Item(0))
            Loop
            lo_OleDbDataReader.Close()
        Catch ex As Exception

        Finally
            ' If a query throws partway, the reader may still be open here, so it is closed before
            ' the command is disposed.
            If lo_OleDbDataReader IsNot Nothing AndAlso Not lo_OleDbDataReader.IsClosed Then
                lo_OleDbDataReader.Close()
            End If
            If lo_OleDbCmd IsNot Nothing Then lo_OleDbCmd.Dispose()
        End Try

    End Sub
    '------------------------------------------
    ' toggles panel state and permitted edits
    '------------------------------------------
    Private Sub fp_EDPymtPanel(ByRef EorD As String)

        ' The argument is trimmed and uppercased, so " e" acts like "E"; any value other than E or
        ' D leaves every control as it was.
        Select Case UCase(Trim(EorD))
            Case "E"
                Me.datePay.Enabled = True
                Me.mskPayAmt.Enabled = True
                Me.cmbMethod.Enabled = True
                Me.cmbRef.Enabled = True
                Me.chkRetainer.Enabled = True
                Me.cmbMemo.Enabled = True
                Me.txtCliNotes.Enabled = True
                ' In both modes the pay combo follows fbPay, independent of the rest of the panel.
                Me.cmbPay.Enabled = fbPay
                Me.TB.Tools("kSave").SharedProps.Enabled = fbNew
                Me.TB.Tools("kPrint").SharedProps.Enabled = fbPrint
                Me.TB.Tools("kRefresh").SharedProps.Enabled = True
                Me.TB.Tools("kQuickBooks").SharedProps.Enabled = False
                Me.TB.Tools("kMYOB").SharedProps.Enabled = False
                Me.chkAutoApply.Enabled = True
            Case "D"
                Me.datePay.Enabled = False
                Me.mskPayAmt.Enabled = False
                Me.cmbMethod.Enabled = False
                Me.cmbRef.Enabled = False
                Me.chkRetainer.Enabled = False
                Me.cmbMemo.Enabled = False
                Me.txtCliNotes.Enabled = False
                Me.cmbPay.Enabled = fbPay
                Me.TB.Tools("kSave").SharedProps.Enabled = False
                Me.TB.Tools("kPrint").SharedProps.Enabled = False
                Me.TB.Tools("kRefresh").SharedProps.Enabled = False
                ' QuickBooks and MYOB export tools are enabled only in the read-only state, when
                ' the entry fields are locked.
                Me.TB.Tools("kQuickBooks").SharedProps.Enabled = True
                Me.TB.Tools("kMYOB").SharedProps.Enabled = True
                Me.chkAutoApply.Enabled = False
        End Select
        ' Runs after either branch: when this security entry is zero, Send To is disabled in both
        ' modes, and this line never re-enables it.
        If gi_QuickBooksSec(1) = 0 Then Me.TB.Tools("kSendTo").SharedProps.Enabled = False

    End Sub
End Class
