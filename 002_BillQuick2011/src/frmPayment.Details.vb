' Loads the invoice rows for the payment form's grid, sizes the reference and memo inputs from the
' Payment table schema, and prints payment details through a chosen report.
' fp_RetrievePaymentDetails builds a grouped SQL query from the "view by" choice and the client,
' project or invoice selections. It fills the form-level fs_ arrays, the f_PaymenTable data table
' bound to gridP, and the net balance and retainer labels. The arrays are indexed by fi_TotRows,
' which counts only the rows actually shown. fp_PrintDetails reads the same selection controls to
' build a Crystal Reports selection formula for gp_PrintReport.
Imports System.Text.RegularExpressions
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports BQMessageBox2011.basFunctions

Partial Public Class frmPayment
  Inherits System.Windows.Forms.Form

  ''' <summary>
  ''' Rebuilds the grid from scratch on each call: net balance, row count, arrays and data table are
  ''' all reset before the loop. Each database row is one invoice per project, with amounts summed
  ''' across its transactions.
  ''' </summary>
  Private Sub fp_RetrievePaymentDetails()
    ' Description:  For each transaction from the database that needs to be displayed in the grid,
    '               we fill the arrays as necessary.
    '       Entry:  N/A
    '        Exit:  N/A
    ' ----------------------------------------------------------------------------

    Dim lo_ds As New DataSet
    Dim ls_sql As String
    Dim lo_da As OleDb.OleDbDataAdapter
    Dim loRow As DataRow
    Dim loTableRow As DataRow
    Dim lsWhere As String
    Dim li_Max As Short
    Dim liRow As Integer
    Dim lsTransInvWhere As String, lsTransInvNumFromRef As String
    Dim lsCurFrmt() As Object
    Dim lbGridUpdating As Boolean = False

    Try

      fdbl_NetBal = 0
      li_Max = 0
      lsWhere = ""
      ' Picks the WHERE filter from the view mode. A project selection wins over a client
      ' selection. Any unrecognised mode leaves without touching the grid.
      Select Case cmbViewBy.Text.Trim
        Case gs_Client_CusLabels(0)
          If cmbProj.Text.Trim <> "" Then
            lsWhere = " (Project.ProjectID = '" & cmbProj.Text.Trim.Replace("'", "''") & "')"
          ElseIf cmbClient.Text.Trim <> "" Then
            lsWhere = " (Project.ClientID = '" & cmbClient.Text.Trim.Replace("'", "''") & "')"
          Else
            Me.FillTable()
            Me.gridP.DataSource = f_PaymenTable
            lsWhere = " (Project.ClientID = '" & cmbClient.Text.Trim.Replace("'", "''") & "')"
          End If
        Case gs_Project_CusLabels(0)
          lsWhere = " (Project.ProjectID = '" & cmbProj.Text.Trim.Replace("'", "''") & "')"
        Case "Invoice"
          lsWhere = " (TransactionTable.TransactionInvNum = '" & cmbInv.Text.Trim.Replace("'", "''") & "')"
        Case "Reference No"
          ' A reference number is mapped to an invoice number first, taking the highest invoice
          ' carrying that reference. If none matches, the "& """ below turns the null into an
          ' empty string, so the filter matches invoices with an empty number.
          lsTransInvWhere = "SELECT  MAX(TransactionTable.TransactionInvNum) FROM TransactionTable WHERE (TransactionTable." & Me.lsReferenceField & " = '" & cmbInv.Text.Trim.Replace("'", "''") & "')"
          lsTransInvNumFromRef = gf_ExecuteQueryScalar(lsTransInvWhere, Nothing, False)
          lsWhere = " (TransactionTable.TransactionInvNum = '" & (lsTransInvNumFromRef & "").Replace("'", "''") & "')"
        Case Else
          Exit Sub
      End Select

      'Include only those not in draft status
      If lsWhere <> "" Then
        ' Draft transactions are always excluded, whether or not a view filter was set.
        lsWhere += " And (TransactionTable.isDraft IS NULL Or TransactionTable.isDraft=0)"
      Else
        lsWhere = " (TransactionTable.isDraft IS NULL Or TransactionTable.isDraft=0)"
      End If

      ' Grouping by invoice and project gives one row per invoice per project. Amounts are summed,
      ' while descriptive fields use MAX/MIN just to satisfy GROUP BY. The earliest invoice date
      ' is used as the row date.
      ls_sql = "SELECT MAX(TransactionTable.ProjectID) AS cProjectID, TransactionTable.TransactionInvNum AS "
      ls_sql = ls_sql & "cTransactionInvNum, MAX(TransactionTable.CurrentMultiplier) AS cCurrentMultiplier, MAX(TransactionTable.CurrencyDataFormat) AS cCurrencyDataFormat, MIN(TransactionTable.InvoiceDate) AS cTransactionDate, "
      ls_sql = ls_sql & "SUM(TransactionTable.TransactionInvBillAmt) AS cTransactionInvBillAmt, MAX(Payment.PayMethod) AS "
      ls_sql = ls_sql & "cPayMethod, SUM(TransactionTable.TransactionPayAmtApplied) AS cTransactionPayAmtApplied, "
      ls_sql = ls_sql & "SUM(TransactionTable.TransactionInvDiscount) AS cTransactionInvDiscount, "
      ls_sql = ls_sql & "SUM(TransactionTable.InvRetainerAmtApplied) AS cInvRetainerAmtApplied, "
      ls_sql = ls_sql & "SUM(TransactionTable.LateFeeAmt) AS cTransactionInvLateFeeCalc, "
      ls_sql = ls_sql & "SUM(TransactionTable.RetainageAmount) AS cRetainageAmount, "
      ' On SQL Server, PayID is converted to VARCHAR before MAX, because MAX does not accept a
      ' uniqueidentifier column. Other providers aggregate the raw value.
      If gs_DataProvider.ToUpper = "SQL" Then
        ls_sql = ls_sql & "MAX(Payment.ClientID) AS cClientID, MAX(CONVERT(VARCHAR(40),TransactionTable.PayID)) AS cPayID, MAX(Project.ProjectIRate) as cProjectIRate, "
      Else
        ls_sql = ls_sql & "MAX(Payment.ClientID) AS cClientID, MAX(TransactionTable.PayID) AS cPayID, MAX(Project.ProjectIRate) as cProjectIRate, "
      End If
      ls_sql = ls_sql & "MIN(Payment.PayRetainer) AS cPayRetainer, MAX(Project.ProjectIRateDays) AS cProjectIRateDays, "
      ls_sql = ls_sql & "MIN(TransactionTable.IsLateFeeInvoice) AS IsLateFeeInvoice "
      ls_sql = ls_sql & "FROM (TransactionTable LEFT JOIN Payment ON TransactionTable.PayID = Payment.PayID) "
      ls_sql = ls_sql & "INNER JOIN Project ON TransactionTable.ProjectID = Project.ProjectID "
      ls_sql = ls_sql & "WHERE ((" & lsWhere & ")) "

      ' With security on, users other than SUPERVISOR only see projects listed for them in
      ' EmployeeControl with ControlType 1, unless the form sets fb_SkipEmployeeControl.
      If ((Not fb_SkipEmployeeControl And gb_SecurityOn) And gs_UserID.ToUpper <> "SUPERVISOR") Then
        ls_sql = ls_sql & " AND Project.ProjectID IN (SELECT ControlID FROM EmployeeControl WHERE ControlType = 1 and EmployeeID = '" & gs_UserID.Replace("'", "''") & "') "
      End If

      ls_sql = ls_sql & "GROUP BY TransactionTable.TransactionInvNum,TransactionTable.ProjectID "
      ls_sql = ls_sql & "ORDER BY TransactionTable.TransactionInvNum;"


      lo_da = New OleDb.OleDbDataAdapter(ls_sql, cnGlobal)

      lo_da.Fill(lo_ds, "rs")
      With lo_ds.Tables("rs")
        If .Rows.Count > 0 Then
          li_Max = li_Max + lo_ds.Tables("rs").Rows.Count
        End If
      End With

      ' ReDim with li_Max gives li_Max + 1 slots (indices 0 to li_Max). That is enough for every
      ' fetched row, even though skipped rows never advance fi_TotRows.
      ReDim fs_ProjectID(li_Max), fs_InvNum(li_Max), fs_Date(li_Max), fs_BillAmt(li_Max)
      ReDim fs_Disc(li_Max), fs_RetApplied(li_Max), fs_NetBillAmt(li_Max)
      ReDim fs_Credit(li_Max), fs_Writeoff(li_Max), fs_Paid(li_Max), fs_Bal(li_Max)
      ReDim fs_AmtApplied(li_Max), fs_ApplyTo(li_Max), fs_Foreign(li_Max)
      ReDim fs_CurMult(li_Max), fs_CurFormat(li_Max)
      ReDim fs_Row(li_Max)
      ReDim fs_ProjectIRateDays(li_Max), fs_ProjectIRate(li_Max)
      ReDim fs_RetainageAmount(li_Max)
      ReDim fs_IsLateFeeInvoice(li_Max)

      fi_TotRows = 0
      f_PaymenTable.Clear()
      ' The grid is held in update mode while rows are added. lbGridUpdating lets the Finally
      ' block end that mode if an exception interrupts the loop.
      Me.gridP.BeginUpdate()
      lbGridUpdating = True

      For liRow = 0 To lo_ds.Tables("rs").Rows.Count - 1

        loRow = lo_ds.Tables("rs").Rows(liRow)

        fs_BillAmt(fi_TotRows) = loRow("cTransactionInvBillAmt") & ""
        If fs_BillAmt(fi_TotRows) = "" Then
          fs_BillAmt(fi_TotRows) = "0"
        End If
        fs_RetainageAmount(fi_TotRows) = loRow("cRetainageAmount") & ""
        If fs_RetainageAmount(fi_TotRows) = "" Then
          fs_RetainageAmount(fi_TotRows) = "0"
        End If
        fs_Paid(fi_TotRows) = loRow("cTransactionPayAmtApplied") & ""
        If fs_Paid(fi_TotRows) = "" Then
          fs_Paid(fi_TotRows) = "0"
        End If
        ' The balance is bill minus paid, both already defaulted to "0" when null. Example: bill
        ' 1000 and paid 400 give 600. A multiplier of 1.25 then makes the foreign amount 750.
        fs_Bal(fi_TotRows) = CDbl(fs_BillAmt(fi_TotRows)) - CDbl(fs_Paid(fi_TotRows))
        fs_InvNum(fi_TotRows) = loRow("cTransactionInvNum") & ""
        If IsDBNull(loRow("cCurrentMultiplier")) Then
          fs_CurMult(fi_TotRows) = 1
        Else
          fs_CurMult(fi_TotRows) = loRow("cCurrentMultiplier") & ""
        End If
        If IsDBNull(loRow("IsLateFeeInvoice")) Then
          fs_IsLateFeeInvoice(fi_TotRows) = 0
        Else
          fs_IsLateFeeInvoice(fi_TotRows) = loRow("IsLateFeeInvoice") & ""
        End If
        fs_CurFormat(fi_TotRows) = loRow("cCurrencyDataFormat") & ""
        fs_Foreign(fi_TotRows) = CDbl(fs_Bal(fi_TotRows)) * CDbl(fs_CurMult(fi_TotRows))

        ' Invoice number "0" is skipped before fi_TotRows advances, so the next row overwrites the
        ' same array slot.
        If fs_InvNum(fi_TotRows) = "0" Then
          Continue For
        End If

        If chkHidePaidInv.CheckState = CheckState.Checked Then
          ' With "hide paid" checked, an invoice whose balance is within 0.01 of zero is treated
          ' as settled and not shown.
          If Math.Abs(CDbl(fs_Bal(fi_TotRows))) >= 0 And Math.Abs(CDbl(fs_Bal(fi_TotRows))) <= 0.01 Then
            Continue For
          ElseIf fs_InvNum(fi_TotRows) = "0" Then
            Continue For
          End If
        End If

        fs_ProjectID(fi_TotRows) = loRow("cProjectID") & ""
        fs_Date(fi_TotRows) = loRow("cTransactionDate") & ""
        fs_ProjectIRateDays(fi_TotRows) = loRow("cProjectIRateDays") & ""
        fs_ProjectIRate(fi_TotRows) = loRow("cProjectIRate") & ""
        fs_Disc(fi_TotRows) = loRow("cTransactionInvDiscount") & ""
        If fs_Disc(fi_TotRows) = "" Then
          fs_Disc(fi_TotRows) = "0"
        End If
        fs_RetApplied(fi_TotRows) = loRow("cInvRetainerAmtApplied") & ""
        If fs_RetApplied(fi_TotRows) = "" Then
          fs_RetApplied(fi_TotRows) = "0"
        End If
        fs_NetBillAmt(fi_TotRows) = loRow("cTransactionInvBillAmt") & ""
        If fs_NetBillAmt(fi_TotRows) = "" Then
          fs_NetBillAmt(fi_TotRows) = "0"
        End If
        fs_Credit(fi_TotRows) = "0"
        fs_Writeoff(fi_TotRows) = "0"
        If fs_Paid(fi_TotRows) = "" Then
          fs_Paid(fi_TotRows) = "0"
        End If

        ' Blank out columns here if the Invoice was processed for a retainer
        If (loRow("cPayRetainer") & "") = "-1" Then
          fs_Bal(fi_TotRows) = "0"
        End If
        If (loRow("cPayRetainer") & "") = "-1" Then
          fs_Foreign(fi_TotRows) = "0"
        End If
        fs_AmtApplied(fi_TotRows) = "0"
        fs_ApplyTo(fi_TotRows) = False
        fs_Row(fi_TotRows) = fi_TotRows

        fdbl_NetBal = fdbl_NetBal + CDbl(fs_Bal(fi_TotRows))

        ' Fill up data table with values from database.
        loTableRow = f_PaymenTable.NewRow

        loTableRow.Item("ProjectID") = fs_ProjectID(fi_TotRows)
        loTableRow.Item("Inv #") = fs_InvNum(fi_TotRows)
        loTableRow.Item("CurrentMultiplier") = fs_CurMult(fi_TotRows)
        loTableRow.Item("CurrencyDataFormat") = fs_CurFormat(fi_TotRows)

        If fs_Date(fi_TotRows) <> "" Then
          loTableRow.Item("Date") = fs_Date(fi_TotRows)
        End If
        loTableRow.Item("BillAmt") = FormatCurrency(fs_BillAmt(fi_TotRows), DecimalPlaces)
        loTableRow.Item("Disc") = FormatCurrency(fs_Disc(fi_TotRows), DecimalPlaces)
        loTableRow.Item("RetApplied") = FormatCurrency(fs_RetApplied(fi_TotRows), DecimalPlaces)
        loTableRow.Item("NetBill") = FormatCurrency(fs_NetBillAmt(fi_TotRows), DecimalPlaces)
        loTableRow.Item("Credit") = fs_Credit(fi_TotRows)
        loTableRow.Item("WriteOff") = fs_Writeoff(fi_TotRows)
        loTableRow.Item("Paid") = FormatCurrency(fs_Paid(fi_TotRows), DecimalPlaces)
        loTableRow.Item("Bal") = FormatCurrency(fs_Bal(fi_TotRows), DecimalPlaces)


        ' The stored currency format is pipe-delimited: symbol, group separator, decimal
        ' separator. With no stored format, the current culture's values are used instead.
        If fs_CurFormat(fi_TotRows) <> "" Then
          lsCurFrmt = Split(fs_CurFormat(fi_TotRows), "|")
        Else
          ReDim lsCurFrmt(3)
          lsCurFrmt(0) = Globalization.CultureInfo.CurrentCulture.NumberFormat.CurrencySymbol
          lsCurFrmt(1) = Globalization.CultureInfo.CurrentCulture.NumberFormat.CurrencyGroupSeparator
          lsCurFrmt(2) = Globalization.CultureInfo.CurrentCulture.NumberFormat.CurrencyDecimalSeparator
        End If
        ' The local symbols are captured once, the first time they are needed, and are reused for
        ' every later row and call.
        If fl_CurrencySymbol Is Nothing Then
          fl_CurrencySymbol = Globalization.RegionInfo.CurrentRegion.CurrencySymbol
        End If
        If fl_DecimalSymbol Is Nothing Then
          fl_DecimalSymbol = Globalization.CultureInfo.CurrentCulture.NumberFormat.CurrencyDecimalSeparator
        End If
        If fl_SeperatorSymbol Is Nothing Then
          fl_SeperatorSymbol = Globalization.CultureInfo.CurrentCulture.NumberFormat.CurrencyGroupSeparator
        End If


        ' The amount is formatted locally, then its local symbols are swapped for the invoice
        ' currency's symbols. The group separator is parked as a null character first, so that
        ' swapping the decimal symbol cannot collide with it. Example: "$1,234.50" with format
        ' "€|.|," becomes "€1\0234.50", then "€1\0234,50", then "€1.234,50".
        loTableRow.Item("Foreign") = FormatCurrency(fs_Foreign(fi_TotRows), DecimalPlaces).Replace(fl_CurrencySymbol, CStr(lsCurFrmt(0))).Replace(fl_SeperatorSymbol, vbNullChar).Replace(fl_DecimalSymbol, CStr(lsCurFrmt(2))).Replace(vbNullChar, CStr(lsCurFrmt(1)))
        loTableRow.Item("AmtApplied") = FormatCurrency(fs_AmtApplied(fi_TotRows), DecimalPlaces)
        loTableRow.Item("Row") = fs_Row(fi_TotRows)
        loTableRow.Item("ApplyTo") = fs_ApplyTo(fi_TotRows)

        f_PaymenTable.Rows.Add(loTableRow)

        ' fi_TotRows advances only for rows that were actually added, so it also numbers the Row
        ' column.
        fi_TotRows = fi_TotRows + 1

      Next liRow

      Me.gridP.DataSource = f_PaymenTable
      Me.gridP.EndUpdate()
      lbGridUpdating = False

      'display final bal.
      If Math.Abs(fdbl_NetBal) >= 0 And Math.Abs(fdbl_NetBal) <= 0.01 Then
        fdbl_NetBal = 0
      End If

      Me.lblNetBal.Text = FormatCurrency(fdbl_NetBal, DecimalPlaces)

      Dim lsPayAmtClient As String = ""
      Dim lsPayAmtProject As String = ""
      Me.lblClientRetainer.Text = ""
      Me.lblProjectRetainer.Text = ""

      Try

        ' Retainer labels are filled only for the known view modes. Any other mode jumps to
        ' ExitSub with both amounts empty, so the labels stay blank.
        Select Case cmbViewBy.Text.Trim
          Case gs_Client_CusLabels(0)
          Case gs_Project_CusLabels(0)
          Case "Invoice"
          Case "Reference No"
          Case Else
            GoTo ExitSub
        End Select

        If cmbProj.Text.Trim <> "" Then
          Dim lsClient As String = cmbClient.Text.Trim
          Dim lsProject As String = cmbProj.Text.Trim
          ' Available retainer is paid minus applied, stored as text. The project figure is
          ' computed only when a project is selected. Otherwise it stays empty and its label
          ' remains blank.
          lsPayAmtClient = gf_GetClientRetainerPaid(lsClient) - gf_GetClientRetainerApplied(lsClient)
          lsPayAmtProject = gf_GetProjectRetainerPaid(lsProject) - gf_GetProjectRetainerApplied(lsProject)
        Else
          Dim lsClient As String = cmbClient.Text.Trim
          lsPayAmtClient = gf_GetClientRetainerPaid(lsClient) - gf_GetClientRetainerApplied(lsClient)
          lsPayAmtProject = ""
        End If

ExitSub:
        If lsPayAmtClient <> "" Then
          Me.lblClientRetainer.Text = FormatCurrency(lsPayAmtClient, DecimalPlaces)
        End If
        If lsPayAmtProject <> "" Then
          Me.lblProjectRetainer.Text = FormatCurrency(lsPayAmtProject, DecimalPlaces)
        End If
      Catch ex As Exception

      End Try


    Catch ex As Exception
      gp_ExceptionHandler(ex, False, True)
      Exit Sub
    Finally
      ' Closes the grid update begun before the loop if an exception skipped the normal EndUpdate.
      If lbGridUpdating Then
        Me.gridP.EndUpdate()
      End If
      If Not lo_ds Is Nothing Then
        lo_ds.Dispose()
      End If
      If Not lo_da Is Nothing Then
        lo_da.Dispose()
      End If
      loRow = Nothing
      loTableRow = Nothing

    End Try

  End Sub

  ''' <summary>
  ''' Reads only the Payment table's schema, with no rows, so the reference and memo boxes cannot
  ''' accept text longer than the database columns allow.
  ''' </summary>
  Private Sub fp_SetMaxLength()
    ' Description:  Query the Control table to determine the maximum field lengths for
    '               Various fields to insert into Payment table, such as Reference number,
    '               Memo, etc. Use this information to set MaxLength property of text box
    '               ensuring valid inserts to database are created.
    '       Entry:  N/A
    '        Exit:  N/A
    ' Called By:   Form_Load 
    ' ----------------------------------------------------------------------------
    ' MaxLength property should be changed dynamically according to info stored in db
    Try
      f_daPayment.SelectCommand.Connection = cnGlobal
      f_daPayment.SelectCommand.CommandText = "Select * from Payment"
      ' FillSchema adds the "Pay" table to f_dsCombos with the column lengths from the data
      ' source.
      f_daPayment.FillSchema(f_dsCombos, SchemaType.Source, "Pay")
      ' Setting AddWithKey here affects later Fill calls made through f_daPayment, not the schema
      ' load just done.
      f_daPayment.MissingSchemaAction = MissingSchemaAction.AddWithKey
      With f_dsCombos.Tables("Pay")
        Me.cmbRef.MaxLength = .Columns("PayRef").MaxLength
        Me.cmbMemo.MaxLength = .Columns("PayMemo").MaxLength
      End With
    Catch ex As Exception
      gp_ExceptionHandler(ex, False, False)
      Exit Sub

    End Try

  End Sub

  ''' <summary>
  ''' Lets the user choose a report, then prints it filtered to the current selection.
  ''' </summary>
  Private Sub fp_PrintDetails()
    ' Description:  Print payments made on a single invoice or invoices  
    '       Entry:  N/A
    '        Exit:  N/A
    ' Called By:   cmdPrint 
    ' ----------------------------------------------------------------------------
    Dim lsTmpRptPath As String
    Dim lsFilter As String
    Dim lbVoidPayment As Boolean
    Dim lsParameterFields() As String
    Dim lsParameterValues() As String

    Try
      Cursor.Current = Cursors.WaitCursor

      If Not cmbPay.SelectedRow Is Nothing Then
        ' A voided payment changes both the report choices offered and the table the filter
        ' targets.
        If cmbPay.SelectedRow.Cells("IsVoid").Text = "1" Then
          lbVoidPayment = True
        End If
      End If

      ' When no report selector is open, one is shown modally and released afterwards. Otherwise
      ' the existing one is restored and brought to the front. The chosen path is read from
      ' gs_SelectedRptPath in both cases.
      If f Is Nothing Then
        f = New frmSelectReport
        f.MaximizeBox = False
        f.fs_CallingForm = "FRMPAYMENT"
        f.fb_VoidPayment = lbVoidPayment
        f.ShowDialog()
        f = Nothing
      Else
        If f.WindowState = FormWindowState.Minimized Then
          f.WindowState = FormWindowState.Normal
        End If
        f.fb_VoidPayment = lbVoidPayment
        If Not f.TopMost Then
          f.TopMost = True
        End If
      End If

      ' An empty report path means nothing was chosen, so printing stops.
      If gs_SelectedRptPath <> "" Then
        lsTmpRptPath = gs_SelectedRptPath
      Else
        Exit Sub
      End If

      If lbVoidPayment Then
        ' Voided payments are looked up in TransactionArchive by PayID, wrapped in braces to match
        ' the stored identifier text.
        lsFilter = " {TransactionArchive.PayID} = '{" & cmbPay.SelectedRow.Cells("PayID").Text & "}' "
      Else
        If cmbViewBy.Text = "Invoice" Then
          ' The filter is a Crystal selection formula following the current view mode. Quotes in
          ' user text are doubled.
          lsFilter = "{TransactionTable.TransactionInvNum} = '" & Trim(cmbInv.Text).Replace("'", "''") & "'"
        ElseIf cmbViewBy.Text = "Reference No" Then
          lsFilter = "{TransactionTable." & Me.lsReferenceField & "} = '" & Trim(cmbInv.Text).Replace("'", "''") & "'"
        Else
          ' Change the print routine here (by Project/Client) instead of relying on the event handlers
          lsFilter = "{TransactionTable.ClientID} = '" & Trim(cmbClient.Text).Replace("'", "''") & "'"
          ' In client and project modes, the project condition is added only when a project is
          ' selected.
          If Trim(cmbProj.Text) <> "" Then lsFilter = lsFilter & " and {TransactionTable.ProjectID} = '" & Trim(cmbProj.Text).Replace("'", "''") & "'"
        End If
      End If

      ' gp_PrintReport receives one-slot parameter arrays, so no report parameters carry values.
      ReDim lsParameterFields(0)
      ReDim lsParameterValues(0)
      ' Print the Detail portion of the Payment Voucher
      Cursor.Current = Cursors.WaitCursor
      gp_PrintReport("PV", lsTmpRptPath, lsFilter, 0, lsParameterFields, lsParameterValues, "", False, "", False, Nothing, False, False, "")
      Cursor.Current = Cursors.Default

      Cursor.Current = Cursors.Default

    Catch ex As Exception
      ' Errors are reported without ending the form, and the wait cursor is reset.
      gp_ExceptionHandler(ex, False, False)
      Cursor.Current = Cursors.Default

      Exit Sub
    End Try

  End Sub

End Class
