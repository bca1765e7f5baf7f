' Loads one payment's invoices into the form's payment grid, and deletes a payment together with
' its transaction rows. Both methods take lb_IsVoid, which switches every query between the live
' Payment/TransactionTable pair and the PaymentArchive/TransactionArchive pair. The loader fills
' the form-level fs_ arrays, fi_TotRows, fdbl_NetBal and f_PaymenTable, then binds f_PaymenTable
' to gridP. The delete routine removes the header first, then the transaction rows, and then calls
' fp_FillInvoices to refresh. Values read as strings are later subtracted and multiplied, which
' relies on the late-bound conversion that Option Strict Off allows.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Data.OleDb
Imports System.Windows.Forms

Partial Public Class frmPayment
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds one grouped row per invoice number touched by payment ls_PayID and shows the rows in
    ''' gridP. Two queries run on one command. The first finds the invoice numbers on this payment's
    ''' transaction rows. The second sums every transaction row on those invoices, from any payment,
    ''' so Paid and Bal reflect each invoice's whole history. A PayID missing from the chosen table
    ''' pair gives an empty grid.
    ''' </summary>
    Private Sub fp_GetSelectedPayment(ByRef ls_PayID As System.Guid, Optional ByVal lb_IsVoid As Boolean = False)
        Dim ls_WhereClause As String
        Dim l_RecCount As Short
        Dim i As Integer
        Dim ls_SQL As String
        Dim l_SelectCmd As OleDbDataAdapter
        Dim l_DataSet As DataSet
        Dim l_DataTable As DataTable
        Dim l_DataRow As DataRow
        Dim l_Row As DataRow
        Dim ls_InvNumArr As String
        Dim ls_InvNumStr As String
        Dim l_Command As OleDbCommand

        ' Totals and the table are reset first so that a reload never adds to the previous
        ' payment's rows.
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        ''initialize the net balance
        fdbl_NetBal = 0
        ''clear previously populated table
        f_PaymenTable.Clear()

        ''' Initialize variables and arrays.
        l_RecCount = 0

        ''''Initialization of the WHERE clause
        ls_WhereClause = ""
        ''Initialization of the first where condition
        If lb_IsVoid Then
            ' This is the base filter. It may gain an OR on the first invoice number before it is
            ' placed inside the grouped query's WHERE.
            ls_WhereClause = " (TransactionArchive.PayID = '" _
                            & ls_PayID.ToString & "')"
        Else
            ls_WhereClause = " (TransactionTable.PayID = '" _
                           & ls_PayID.ToString & "')"

        End If

        ls_InvNumStr = ""

        ' The first query returns the invoice numbers of the payment's transaction rows. The
        ' subquery limits them to PayIDs that also exist in the payment header table, so
        ' transaction rows without a header yield nothing.
        If Not lb_IsVoid Then

            ls_SQL = "SELECT TransactionTable.TransactionInvNum FROM "
            ls_SQL = ls_SQL & "TransactionTable WHERE TransactionTable.PayID IN"
        Else
            ls_SQL = "SELECT TransactionArchive.TransactionInvNum FROM "
            ls_SQL = ls_SQL & "TransactionArchive WHERE TransactionArchive.PayID IN"
        End If

        ' The GUID literal differs by provider: for "SQL" it is a quoted '{guid}' string, and
        ' otherwise the {guid {...}} escape form is used.
        If gs_DataProvider.ToUpper = "SQL" Then
            If lb_IsVoid Then
                ls_SQL = ls_SQL & "(SELECT  PaymentArchive.PayID FROM PaymentArchive WHERE PaymentArchive.PayID = '{" & ls_PayID.ToString & "}');"
            Else
                ls_SQL = ls_SQL & "(SELECT  Payment.PayID FROM Payment WHERE Payment.PayID = '{" & ls_PayID.ToString & "}');"
            End If
        Else
            If lb_IsVoid Then
                ls_SQL = ls_SQL & "(SELECT  PaymentArchive.PayID FROM PaymentArchive WHERE (((PaymentArchive.PayID) = {guid {" _
                                & ls_PayID.ToString & "}})));"
            Else
                ls_SQL = ls_SQL & "(SELECT  Payment.PayID FROM Payment WHERE (((Payment.PayID) = {guid {" _
                                & ls_PayID.ToString & "}})));"
            End If
        End If

        ' The same command and adapter are reused for the grouped query, so the "Trans" and "Temp"
        ' tables land in one DataSet.
        l_DataSet = New DataSet
        l_Command = New OleDbCommand
        l_SelectCmd = New OleDbDataAdapter
        gp_cnGlobal(True)
        With l_Command
            .CommandType = CommandType.Text
            .Connection = cnGlobal
            .CommandText = ls_SQL
            ' The timeout is read from the registry as a string, with "90" as the default, and is
            ' converted to the integer property by late binding.
            .CommandTimeout = GetRegistrySettings.gf_GetRegSetting("BQ2011", "GENERAL", "CommandTimeOut", "90")
        End With
        l_SelectCmd.SelectCommand = l_Command
        l_SelectCmd.Fill(l_DataSet, "Trans")

        l_DataTable = l_DataSet.Tables("Trans")

        ''Get the first invoice with the voided PayID
        If l_DataTable.Rows.Count > 0 Then

            ' Appending "" turns a DBNull invoice number into an empty string. When the first
            ' query returns no rows, ls_InvNumArr stays Nothing, which VB compares equal to "".
            ' The later test against "0" then takes the first branch, with only the PayID filter.
            ls_InvNumArr = l_DataTable.Rows.Item(0).Item("TransactionInvNum") & ""

            ' An invoice number of "0" is not added to the filter, and the same value later
            ' selects the PayID-only query.
            If ls_InvNumArr <> "0" Then


                If lb_IsVoid Then
                    ' Embedded single quotes are doubled so that the invoice number stays one SQL
                    ' string literal.
                    ls_WhereClause = ls_WhereClause & " OR (TransactionArchive.TransactionInvNum = '" _
                                    & Replace(ls_InvNumArr, "'", "''") & "') "
                Else

                    ls_WhereClause = ls_WhereClause & " OR (TransactionTable.TransactionInvNum = '" _
                                   & Replace(ls_InvNumArr, "'", "''") & "') "
                End If

            End If

        End If

        ''Get other invoices with negatie payment
        ''copy all the items in the table into a string array
        For i = 0 To l_DataTable.Rows.Count - 1

            ''Get the first column value in each row
            ls_InvNumStr = ls_InvNumStr & "'" & Replace(l_DataTable.Rows(i).Item(0) & "", "'", "''") & "',"
        Next
        ''release all the objects held by datatable
        l_DataTable = Nothing

        ' For example, invoices A1 and B2 give "'A1','B2',". Trimming the last comma and adding
        ' "))" yields "'A1','B2')) ", which closes both the IN( and the opening parenthesis of the
        ' OR clause appended later.
        If Len(ls_InvNumStr) > 0 Then
            ls_InvNumStr = ls_InvNumStr.Substring(0, ls_InvNumStr.Length - 1) & ")) "
        End If

        ' The grouped query returns one row per invoice number, with summed amounts and MAX or MIN
        ' for the per-invoice attributes. The INNER JOIN on Project drops transaction rows whose
        ' project is absent. The LEFT JOIN keeps rows that have no matching payment header,
        ' leaving their payment columns NULL.
        If ls_InvNumArr <> "0" Then
            If lb_IsVoid Then
                ls_SQL = "SELECT Max(TransactionArchive.ProjectID) AS cProjectID, TransactionArchive.TransactionInvNum AS "
                ls_SQL = ls_SQL & "cTransactionInvNum, Max(TransactionArchive.CurrentMultiplier) AS cCurrentMultiplier,Max(TransactionArchive.CurrencyDataFormat) AS cCurrencyDataFormat, MIN(TransactionArchive.InvoiceDate) AS cTransactionDate, "
                ls_SQL = ls_SQL & "Sum(TransactionArchive.TransactionInvBillAmt) AS cTransactionInvBillAmt, Max(PaymentArchive.PayMethod) AS "
                ls_SQL = ls_SQL & "cPayMethod, Sum(TransactionArchive.TransactionPayAmtApplied) AS cTransactionPayAmtApplied, "
                ls_SQL = ls_SQL & "Sum(TransactionArchive.TransactionInvDiscount) AS cTransactionInvDiscount, "
                ls_SQL = ls_SQL & "Sum(TransactionArchive.InvRetainerAmtApplied) AS cInvRetainerAmtApplied, "
                ls_SQL = ls_SQL & "SUM(TransactionArchive.RetainageAmount) AS cRetainageAmount, "

                If gs_DataProvider = "SQL" Then
                    ' On the SQL provider, PayID is converted to VARCHAR(40) before MAX, so cPayID
                    ' comes back as text; the other provider applies MAX to the column as stored.
                    ls_SQL = ls_SQL & "MAX(PaymentArchive.ClientID) AS cClientID, MAX(CONVERT(VARCHAR(40),TransactionArchive.PayID)) AS cPayID, "
                Else
                    ls_SQL = ls_SQL & "MAX(PaymentArchive.ClientID) AS cClientID, MAX(TransactionArchive.PayID) AS cPayID, "
                End If
                ls_SQL = ls_SQL & "Min(PaymentArchive.PayRetainer) AS cPayRetainer, "
                ls_SQL = ls_SQL & "Min(TransactionArchive.IsLateFeeInvoice) AS IsLateFeeInvoice "
                ls_SQL = ls_SQL & "FROM (TransactionArchive LEFT JOIN PaymentArchive ON TransactionArchive.PayID = PaymentArchive.PayID) "
                ls_SQL = ls_SQL & "INNER JOIN Project ON TransactionArchive.ProjectID = Project.ProjectID "
                ' Example with PayID G and invoices A1 and B2: WHERE (( (TransactionArchive.PayID
                ' = 'G') OR (TransactionArchive.TransactionInvNum = 'A1') )) OR
                ' (TransactionArchive.TransactionInvNum IN('A1','B2')). Every archived row on
                ' those invoices is summed, whatever payment it belongs to.
                ls_SQL = ls_SQL & "WHERE ((" & ls_WhereClause & ")) "



                If Len(ls_InvNumStr) > 0 Then
                    ls_SQL = ls_SQL & " OR (TransactionArchive.TransactionInvNum IN(" & ls_InvNumStr
                End If

                ls_SQL = ls_SQL & "GROUP BY TransactionArchive.TransactionInvNum "
                ls_SQL = ls_SQL & "ORDER BY TransactionArchive.TransactionInvNum;"

            Else

                ls_SQL = "SELECT Max(TransactionTable.ProjectID) AS cProjectID, TransactionTable.TransactionInvNum AS "
                ls_SQL = ls_SQL & "cTransactionInvNum, Max(TransactionTable.CurrentMultiplier) AS cCurrentMultiplier,Max(TransactionTable.CurrencyDataFormat) AS cCurrencyDataFormat, MIN(TransactionTable.InvoiceDate) AS cTransactionDate, "
                ls_SQL = ls_SQL & "Sum(TransactionTable.TransactionInvBillAmt) AS cTransactionInvBillAmt, Max(Payment.PayMethod) AS "
                ls_SQL = ls_SQL & "cPayMethod, Sum(TransactionTable.TransactionPayAmtApplied) AS cTransactionPayAmtApplied, "
                ls_SQL = ls_SQL & "Sum(TransactionTable.TransactionInvDiscount) AS cTransactionInvDiscount, "
                ls_SQL = ls_SQL & "Sum(TransactionTable.InvRetainerAmtApplied) AS cInvRetainerAmtApplied, "
                ls_SQL = ls_SQL & "SUM(TransactionTable.RetainageAmount) AS cRetainageAmount, "
                If gs_DataProvider = "SQL" Then
                    ls_SQL = ls_SQL & "MAX(Payment.ClientID) AS cClientID, MAX(CONVERT(VARCHAR(40),TransactionTable.PayID)) AS cPayID, "
                Else
                    ls_SQL = ls_SQL & "MAX(Payment.ClientID) AS cClientID, MAX(TransactionTable.PayID) AS cPayID, "
                End If
                ls_SQL = ls_SQL & "Min(Payment.PayRetainer) AS cPayRetainer, "
                ls_SQL = ls_SQL & "Min(TransactionTable.IsLateFeeInvoice) AS IsLateFeeInvoice "
                ls_SQL = ls_SQL & "FROM (TransactionTable LEFT JOIN Payment ON TransactionTable.PayID = Payment.PayID) "
                ls_SQL = ls_SQL & "INNER JOIN Project ON TransactionTable.ProjectID = Project.ProjectID "
                ls_SQL = ls_SQL & "WHERE ((" & ls_WhereClause & ")) "

                ' This has the same shape as the archive branch: the IN list widens the sum to
                ' every live transaction on the payment's invoices.
                If Len(ls_InvNumStr) > 0 Then

                    ls_SQL = ls_SQL & " OR (TransactionTable.TransactionInvNum IN(" & ls_InvNumStr
                End If

                ls_SQL = ls_SQL & "GROUP BY TransactionTable.TransactionInvNum "
                ls_SQL = ls_SQL & "ORDER BY TransactionTable.TransactionInvNum;"
            End If

        Else
            ' When the invoice number is "0", only the PayID filter applies, so just this
            ' payment's own rows are grouped.
            If lb_IsVoid Then
                ls_SQL = "SELECT Max(TransactionArchive.ProjectID) AS cProjectID, TransactionArchive.TransactionInvNum AS "
                ls_SQL = ls_SQL & "cTransactionInvNum, Max(TransactionArchive.CurrentMultiplier) AS cCurrentMultiplier,Max(TransactionArchive.CurrencyDataFormat) AS cCurrencyDataFormat, MIN(TransactionArchive.InvoiceDate) AS cTransactionDate, "
                ls_SQL = ls_SQL & "Sum(TransactionArchive.TransactionInvBillAmt) AS cTransactionInvBillAmt, Max(PaymentArchive.PayMethod) AS "
                ls_SQL = ls_SQL & "cPayMethod, Sum(TransactionArchive.TransactionPayAmtApplied) AS cTransactionPayAmtApplied, "
                ls_SQL = ls_SQL & "Sum(TransactionArchive.TransactionInvDiscount) AS cTransactionInvDiscount, "
                ls_SQL = ls_SQL & "Sum(TransactionArchive.InvRetainerAmtApplied) AS cInvRetainerAmtApplied, "
                ls_SQL = ls_SQL & "SUM(TransactionArchive.RetainageAmount) AS cRetainageAmount, "

                If gs_DataProvider = "SQL" Then
                    ls_SQL = ls_SQL & "MAX(PaymentArchive.ClientID) AS cClientID, MAX(CONVERT(VARCHAR(40),TransactionArchive.PayID)) AS cPayID, "
                Else
                    ls_SQL = ls_SQL & "MAX(PaymentArchive.ClientID) AS cClientID, MAX(TransactionArchive.PayID) AS cPayID, "
                End If
                ls_SQL = ls_SQL & "Min(PaymentArchive.PayRetainer) AS cPayRetainer, "
                ls_SQL = ls_SQL & "Min(TransactionArchive.IsLateFeeInvoice) AS IsLateFeeInvoice "
                ls_SQL = ls_SQL & "FROM (TransactionArchive LEFT JOIN PaymentArchive ON TransactionArchive.PayID = PaymentArchive.PayID) "
                ls_SQL = ls_SQL & "INNER JOIN Project ON TransactionArchive.ProjectID = Project.ProjectID "
                ls_SQL = ls_SQL & "WHERE ((" & ls_WhereClause & ")) "

                ls_SQL = ls_SQL & "GROUP BY TransactionArchive.TransactionInvNum "
                ls_SQL = ls_SQL & "ORDER BY TransactionArchive.TransactionInvNum;"

            Else

                ls_SQL = "SELECT Max(TransactionTable.ProjectID) AS cProjectID, TransactionTable.TransactionInvNum AS "
                ls_SQL = ls_SQL & "cTransactionInvNum, Max(TransactionTable.CurrentMultiplier) AS cCurrentMultiplier,Max(TransactionTable.CurrencyDataFormat) AS cCurrencyDataFormat, MIN(TransactionTable.InvoiceDate) AS cTransactionDate, "
                ls_SQL = ls_SQL & "Sum(TransactionTable.TransactionInvBillAmt) AS cTransactionInvBillAmt, Max(Payment.PayMethod) AS "
                ls_SQL = ls_SQL & "cPayMethod, Sum(TransactionTable.TransactionPayAmtApplied) AS cTransactionPayAmtApplied, "
                ls_SQL = ls_SQL & "Sum(TransactionTable.TransactionInvDiscount) AS cTransactionInvDiscount, "
                ls_SQL = ls_SQL & "Sum(TransactionTable.InvRetainerAmtApplied) AS cInvRetainerAmtApplied, "
                ls_SQL = ls_SQL & "SUM(TransactionTable.RetainageAmount) AS cRetainageAmount, "

                If gs_DataProvider = "SQL" Then
                    ls_SQL = ls_SQL & "MAX(Payment.ClientID) AS cClientID, MAX(CONVERT(VARCHAR(40),TransactionTable.PayID)) AS cPayID, "
                Else
                    ls_SQL = ls_SQL & "MAX(Payment.ClientID) AS cClientID, MAX(TransactionTable.PayID) AS cPayID, "
                End If
                ls_SQL = ls_SQL & "Min(Payment.PayRetainer) AS cPayRetainer, "
                ls_SQL = ls_SQL & "Min(TransactionTable.IsLateFeeInvoice) AS IsLateFeeInvoice "
                ls_SQL = ls_SQL & "FROM (TransactionTable LEFT JOIN Payment ON TransactionTable.PayID = Payment.PayID) "
                ls_SQL = ls_SQL & "INNER JOIN Project ON TransactionTable.ProjectID = Project.ProjectID "
                ls_SQL = ls_SQL & "WHERE ((" & ls_WhereClause & ")) "

                ls_SQL = ls_SQL & "GROUP BY TransactionTable.TransactionInvNum "
                ls_SQL = ls_SQL & "ORDER BY TransactionTable.TransactionInvNum;"

            End If

        End If

        l_Command.CommandText = ls_SQL
        l_SelectCmd.SelectCommand = l_Command
        l_SelectCmd.Fill(l_DataSet, "Temp")

        l_DataTable = l_DataSet.Tables("Temp")

        ' l_RecCount becomes the number of grouped rows; CShort raises an OverflowException above
        ' 32767.
        If l_DataTable.Rows.Count > 0 Then
            l_RecCount = l_RecCount + CShort(l_DataTable.Rows.Count)
        End If

        l_DataTable = Nothing

        ' ReDim n gives indexes 0 through n, one slot more than there are rows. The loop fills 0
        ' to n-1, and fi_TotRows ends equal to n. With no rows, every array has a single empty
        ' slot.
        ReDim fs_ProjectID(l_RecCount)
        ReDim fs_InvNum(l_RecCount)
        ReDim fs_Date(l_RecCount)
        ReDim fs_BillAmt(l_RecCount)
        ReDim fs_Disc(l_RecCount)
        ReDim fs_RetApplied(l_RecCount)
        ReDim fs_NetBillAmt(l_RecCount)
        ReDim fs_Credit(l_RecCount)
        ReDim fs_Writeoff(l_RecCount)
        ReDim fs_Paid(l_RecCount)
        ReDim fs_Bal(l_RecCount)
        ReDim fs_AmtApplied(l_RecCount)
        ReDim fs_Row(l_RecCount)
        ReDim fs_ApplyTo(l_RecCount)
        ReDim fs_Foreign(l_RecCount)
        ReDim fs_CurMult(l_RecCount)
        ReDim fs_CurFormat(l_RecCount)
        ReDim fs_RetainageAmount(l_RecCount)
        ReDim fs_IsLateFeeInvoice(l_RecCount)


        ' fi_TotRows serves as the write index into the fs_ arrays and ends as the row count.
        fi_TotRows = 0

        For i = 0 To l_DataSet.Tables("Temp").Rows.Count - 1


            ''Add a new row to the DataTable object
            l_DataRow = f_PaymenTable.NewRow()
            ' "temp" resolves to the "Temp" table because DataSet table lookup ignores case when
            ' only one table matches.
            l_Row = l_DataSet.Tables("temp").Rows(i)
            ' Appending "" maps a DBNull sum to "", which is replaced by "0" so later arithmetic
            ' and formatting get a number.
            fs_BillAmt(fi_TotRows) = l_Row.Item("cTransactionInvBillAmt") & ""

            If fs_BillAmt(fi_TotRows) = "" Then
                fs_BillAmt(fi_TotRows) = "0"
            End If
            fs_RetainageAmount(fi_TotRows) = l_Row.Item("cRetainageAmount") & ""

            If fs_RetainageAmount(fi_TotRows) = "" Then
                fs_RetainageAmount(fi_TotRows) = "0"
            End If

            ' A NULL late-fee flag becomes 0, so the array always holds a value.
            If IsDBNull(l_Row.Item("IsLateFeeInvoice")) Then
                fs_IsLateFeeInvoice(fi_TotRows) = 0
            Else
                fs_IsLateFeeInvoice(fi_TotRows) = l_Row.Item("IsLateFeeInvoice") & ""
            End If

            fs_Paid(fi_TotRows) = l_Row.Item("cTransactionPayAmtApplied") & ""

            If fs_Paid(fi_TotRows) = "" Then
                fs_Paid(fi_TotRows) = "0"
            End If

            ' The balance is bill minus paid, converted from strings at run time; for example,
            ' "500" and "200" give 300.
            fs_Bal(fi_TotRows) = fs_BillAmt(fi_TotRows) - fs_Paid(fi_TotRows)
            fs_ProjectID(fi_TotRows) = l_Row.Item("cProjectID") & ""
            fs_InvNum(fi_TotRows) = l_Row.Item("cTransactionInvNum") & ""
            fs_CurMult(fi_TotRows) = l_Row.Item("cCurrentMultiplier") & ""
            fs_CurFormat(fi_TotRows) = l_Row.Item("cCurrencyDataFormat") & ""
            ' The foreign amount is the balance times the row's multiplier; a balance of 300 with
            ' multiplier "1.25" gives 375.
            fs_Foreign(fi_TotRows) = fs_Bal(fi_TotRows) * fs_CurMult(fi_TotRows)
            fs_Date(fi_TotRows) = l_Row.Item("cTransactionDate") & ""
            ' Writing 0 back into the row makes the text "0" instead of "", so FormatCurrency
            ' receives a number.
            If (IsDBNull(l_Row.Item("cTransactionInvDiscount"))) Then
                l_Row.Item("cTransactionInvDiscount") = 0
            End If
            If (IsDBNull(l_Row.Item("cInvRetainerAmtApplied"))) Then
                l_Row.Item("cInvRetainerAmtApplied") = 0
            End If
            fs_Disc(fi_TotRows) = l_Row.Item("cTransactionInvDiscount") & ""
            fs_RetApplied(fi_TotRows) = l_Row.Item("cInvRetainerAmtApplied") & ""
            ' Net bill starts as the gross bill amount. Discount and retainer are shown in their
            ' own columns and are not subtracted here.
            fs_NetBillAmt(fi_TotRows) = l_Row.Item("cTransactionInvBillAmt") & ""

            If fs_NetBillAmt(fi_TotRows) = "" Then
                fs_NetBillAmt(fi_TotRows) = "0"
            End If

            ' Credit and write-off start at "0" and go into the grid unformatted, unlike the other
            ' money columns.
            fs_Credit(fi_TotRows) = "0"
            fs_Writeoff(fi_TotRows) = "0"

            If fs_Paid(fi_TotRows) = "" Then
                fs_Paid(fi_TotRows) = "0"
            End If

            ' When the grouped PayRetainer is True, the invoice's balance and foreign amount are
            ' zeroed, so that invoice adds nothing to fdbl_NetBal.
            If Not IsDBNull(l_Row.Item("cPayRetainer")) Then

                If l_Row.Item("cPayRetainer") = True Then
                    fs_Bal(fi_TotRows) = "0"
                End If

                If l_Row.Item("cPayRetainer") = True Then
                    fs_Foreign(fi_TotRows) = "0"
                End If
            End If

            ' Each row starts with nothing applied and marked for application. Its Row value is
            ' its array index, and the same value is stored in the grid's Row column.
            fs_AmtApplied(fi_TotRows) = "0"
            fs_ApplyTo(fi_TotRows) = True
            fs_Row(fi_TotRows) = fi_TotRows
            ''increment the count for net balance
            fdbl_NetBal = fdbl_NetBal + CDbl(fs_Bal(fi_TotRows))
            l_DataRow("ProjectID") = fs_ProjectID(fi_TotRows)
            l_DataRow("Inv #") = fs_InvNum(fi_TotRows)
            l_DataRow("CurrentMultiplier") = fs_CurMult(fi_TotRows)
            l_DataRow("CurrencyDataFormat") = fs_CurFormat(fi_TotRows)

            ' The date is set only when present; otherwise the column keeps its default value.
            If fs_Date(fi_TotRows) <> "" Then
                l_DataRow("Date") = fs_Date(fi_TotRows)
            End If

            ' FormatCurrency uses the local currency settings with BQGlobal.DecimalPlaces digits.
            l_DataRow("BillAmt") = FormatCurrency(fs_BillAmt(fi_TotRows), BQGlobal.DecimalPlaces)
            l_DataRow("Disc") = FormatCurrency(fs_Disc(fi_TotRows), BQGlobal.DecimalPlaces)
            l_DataRow("RetApplied") = FormatCurrency(fs_RetApplied(fi_TotRows), BQGlobal.DecimalPlaces)
            l_DataRow("NetBill") = FormatCurrency(fs_NetBillAmt(fi_TotRows), BQGlobal.DecimalPlaces)
            l_DataRow("Credit") = fs_Credit(fi_TotRows)
            l_DataRow("WriteOff") = fs_Writeoff(fi_TotRows)
            l_DataRow("Paid") = FormatCurrency(fs_Paid(fi_TotRows), BQGlobal.DecimalPlaces)
            l_DataRow("Bal") = FormatCurrency(fs_Bal(fi_TotRows), BQGlobal.DecimalPlaces)
            ''Set the seperator and decimal symbol in foreign as internationalized
            Dim fs_FormatArr() As String
            ' The stored format reads as symbol|separator|decimal. It must split into at least
            ' three parts, since elements 0 to 2 are read.
            If fs_CurFormat(fi_TotRows) <> "" Then

                fs_FormatArr = Split(fs_CurFormat(fi_TotRows), "|")
            Else
                ' Without one the local symbols stay, as the fill of a new payment shows them.
                fs_FormatArr = New String() {fl_CurrencySymbol, fl_SeperatorSymbol, fl_DecimalSymbol}
            End If

            ' The local symbols are swapped for the invoice's own. The separator is parked as
            ' vbNullChar so that a target decimal equal to the local separator is not swapped
            ' twice. For example, with local "$", ",", "." and format "€|.|,", "$1,234.50" becomes
            ' "€1.234,50".
            l_DataRow("Foreign") = FormatCurrency(fs_Foreign(fi_TotRows), BQGlobal.DecimalPlaces).Replace(fl_CurrencySymbol, fs_FormatArr(0)).Replace(fl_SeperatorSymbol, vbNullChar).Replace(fl_DecimalSymbol, fs_FormatArr(2)).Replace(vbNullChar, fs_FormatArr(1))


            l_DataRow("AmtApplied") = FormatCurrency(fs_AmtApplied(fi_TotRows), BQGlobal.DecimalPlaces)
            l_DataRow("Row") = fs_Row(fi_TotRows)
            l_DataRow("ApplyTo") = fs_ApplyTo(fi_TotRows)
            f_PaymenTable.Rows.Add(l_DataRow)
            fi_TotRows = fi_TotRows + 1
        Next

        ' Binding happens after all rows are added, so the grid receives the complete set.
        gridP.DataSource = f_PaymenTable

        ' The net balance label is cleared, while fdbl_NetBal still holds the summed balances.
        lblNetBal.Text = ""

        System.Windows.Forms.Cursor.Current = Cursors.Default
        ' DoEvents lets the cursor change and the grid binding repaint before the method returns.
        Application.DoEvents()

        ' These calls run only on the normal path; an exception from either Fill skips them and
        ' also skips the cursor reset.
        l_SelectCmd.Dispose()
        l_DataSet.Dispose()
        l_Command.Dispose()

    End Sub

    ''' <summary>
    ''' Removes the payment selected in cmbPay and its transaction rows from the live or archive
    ''' tables, then reloads the invoice list. For live payments, when real-time QuickBooks sync is
    ''' on, it also deletes the linked QuickBooks line items after the local rows are gone.
    ''' </summary>
    Private Sub fp_DeletePayment(Optional ByVal lb_IsVoid As Boolean = False)
        Dim i As Short
        Dim ls_SQL As String
        Dim QBLineItemID() As String
        Dim index As Short
        Dim lo_Command As OleDbCommand
        Dim l_PayId As System.Guid
        Dim lo_Datareader As OleDbDataReader

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        lo_Command = New OleDbCommand

        gp_cnGlobal(True)

        ' The PayID comes from the active row of cmbPay, so a row must be selected before the
        ' call.
        l_PayId = cmbPay.ActiveRow.Cells("PayId").Value

        ' QBLineItemID starts with 101 slots. index stays -1 when no transaction rows are read,
        ' and that skips the QuickBooks step.
        ReDim QBLineItemID(100)
        index = -1


        If Not lb_IsVoid Then

            ' The QuickBooks step is chosen by an exact match on the menu caption text, including
            ' the & access-key marker.
            If frmMain.DefInstance.MainMenu.Tools("mnuSubscribe").SharedProps.Caption = "Real-Tim&e Synchronization with QuickBooks" Then

                ' Link IDs are read before the DELETE statements, since those statements remove
                ' the rows holding them.
                ls_SQL = "SELECT QBLinkID FROM TransactionTable WHERE PayID = '" & l_PayId.ToString & "';"

                With lo_Command

                    .Connection = cnGlobal
                    .CommandType = CommandType.Text
                    .CommandText = ls_SQL
                    .CommandTimeout = GetRegistrySettings.gf_GetRegSetting("BQ2011", "GENERAL", "CommandTimeOut", "90")
                    lo_Datareader = .ExecuteReader

                End With

                Do While lo_Datareader.Read()
                    If index = -1 Then
                        index = 0
                    End If

                    If Not IsDBNull(lo_Datareader("QBLInkID")) Then
                        ' The array grows by 100 slots whenever index reaches the upper bound, so
                        ' the write at index always stays within bounds.
                        If index >= UBound(QBLineItemID) Then
                            ReDim Preserve QBLineItemID(index + 100)
                        End If
                        QBLineItemID(index) = Convert.ToString(lo_Datareader("QBLInkID"))
                        ' index counts only non-null link IDs, and after the loop it points at the
                        ' first unused slot.
                        index = index + 1
                    End If
                Loop

                lo_Datareader.Close()

            End If

        End If

        If Not lb_IsVoid Then
            ' The header row is deleted first, then the transaction rows, through the same
            ' command.
            ls_SQL = "DELETE FROM Payment "
            ls_SQL = ls_SQL & "WHERE Payment.PayID ='" & l_PayId.ToString & "';"
        Else
            ls_SQL = "DELETE FROM PaymentArchive "
            ls_SQL = ls_SQL & "WHERE PaymentArchive.PayID ='" & l_PayId.ToString & "';"

        End If

        With lo_Command
            .Connection = cnGlobal
            .CommandType = CommandType.Text
            .CommandText = ls_SQL
            .CommandTimeout = GetRegistrySettings.gf_GetRegSetting("BQ2011", "GENERAL", "CommandTimeOut", "90")
            .ExecuteNonQuery()
        End With

        ''Delete the transaction details
        If Not lb_IsVoid Then
            ls_SQL = "DELETE FROM TransactionTable "
            ls_SQL = ls_SQL & "WHERE TransactionTable.PayID ='" & l_PayId.ToString & "';"

            ' A history record is written under the table name Payment or PaymentArchive, with the
            ' PayID passed in both ID positions.
            gp_ChangeIDHistoryAddRecord(eChangeIDHistory.Payment, "Payment", l_PayId.ToString, l_PayId.ToString, gs_UserID)

        Else
            ls_SQL = "DELETE FROM TransactionArchive "
            ls_SQL = ls_SQL & "WHERE TransactionArchive.PayID ='" & l_PayId.ToString & "';"

            gp_ChangeIDHistoryAddRecord(eChangeIDHistory.Payment, "PaymentArchive", l_PayId.ToString, l_PayId.ToString, gs_UserID)

        End If
        ' The command keeps the connection, type and timeout set above; only its text changes.
        lo_Command.CommandText = ls_SQL
        lo_Command.ExecuteNonQuery()

        ' QuickBooks deletions follow the local deletes and run only for live payments; archive
        ' deletes never reach QuickBooks.
        If Not lb_IsVoid Then
            If index >= 0 Then
                ' The loop runs to index inclusive. That last slot is unfilled, and Nothing
                ' compares equal to "", so only real link IDs reach gf_DeleteRecordInQB.
                For i = 0 To index
                    If QBLineItemID(i) <> "" Then
                        gf_DeleteRecordInQB(10, QBLineItemID(i), False)
                    End If
                Next
            End If
        End If


        ''REFRESHTHE MIDAS
        fp_FillInvoices()

        lo_Command.Dispose()
        ' From here on, errors are ignored, so the final cursor reset cannot raise.
        On Error Resume Next
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub
End Class
