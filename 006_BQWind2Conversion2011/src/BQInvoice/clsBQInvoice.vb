' Copies invoice records from a Wind2 source database into the BillQuick TransactionTable, then
' links existing time and expense entries to the new transactions. GetInvoices reads every source
' invoice row joined to its details and phase, and looks up client, project, bill group and phase
' codes. It settles each invoice number against rows already in the target, so repeated rows are
' merged rather than inserted twice. Manual invoices also get their detail lines copied into
' ManInvDetail, keyed by the generated transaction ID. The closing updates join on MYOBLinkID,
' which holds the source ARTRXM_ID, so they must run after all inserts.
Imports System.Data.OleDb


Namespace BQInvoice
Public Class clsBQInvoice



    ''' <summary>
    ''' BQConn receives every insert and update, and W2Conn supplies the main read and the detail
    ''' read; the client, project and bill group lookups go through cnW2. Each row runs inside its
    ''' own Try, so a bad row is logged and the loop moves on. A confirmed cancel leaves through
    ''' Exit Sub and skips the closing link updates. An error in the outer block is logged, and the
    ''' link updates still run.
    ''' </summary>
    Public Sub GetInvoices(ByRef BQConn As OleDbConnection, ByRef W2Conn As OleDbConnection, ByRef objProg As frmProgess)

        Dim ClientID As String
        Dim ProjectID As String
        Dim InvoiceDate As String
        Dim TransactionDate As String
        Dim TransactionInvBillAmt As String
        Dim TransactionInvNum As String
        Dim TransactionInvDateFrom As String
        Dim TransactionInvDateTo As String
        Dim MYOBLinkID As String
        Dim LastUpdated As String
        Dim LineNum As Integer
        Dim i As Integer
        Dim j As Integer
        Dim objTbl As DataTable
        Dim InvAmt As String
        Dim sql As String
        Dim OldInvoice As String
        Dim strEntity As String
        Dim SqlTmp As String
        Dim strInvNum As String
        Dim strTransID As String
        Dim TransactionInvDiscount As String
        Dim CreditFlag As String
        Dim MainID As String
        Dim strPostType As String
        ' Holds the source ARTRXM_IDs whose discount was already subtracted, so an invoice that
        ' appears on several joined rows is discounted only on its first row.
        Dim DiscountedIDs As New List(Of String)

        Dim objRs1 As OleDbDataReader
        Dim objCmd As OleDbCommand
        Dim lngTmp As Integer
        Dim lngRows As Integer

        Dim objArTrx As DataTable
        Dim colCount As Integer
        Dim strDesc As String
        Dim strAmt As String
        Dim strTaxAmt As String
        Dim strSeq As String


        Try
            objProg.lblProgress.Text = "Processing Invoices"
            System.Windows.Forms.Application.DoEvents()

            Dim StartTime As Date = Now()
            LineNum = 0

            ' The LEFT JOINs give one row per invoice detail line, or one row with null detail
            ' columns for an invoice with no details, so the same invoice can arrive several
            ' times; the number matching below merges these repeats.
            SqlTmp = "SELECT artrxm.*, bmphase.cphaseid, arcttrxd.ninvamt, arcttrxd.ndetailid "
            SqlTmp += "FROM (artrxm LEFT JOIN arcttrxd ON artrxm.artrxm_id = arcttrxd.artrxm_id) "
            SqlTmp += " LEFT JOIN bmphase ON arcttrxd.bmphase_id = bmphase.bmphase_id;"
            objTbl = GlbProc.gf_GetDataTable(W2Conn, SqlTmp, 0, 5000, 800000, True)

            j = objTbl.Rows.Count
            objProg.prgBar.Maximum = j
            For i = 0 To j - 1
                Try
                    ' Check if cancel was pressed
                    If objProg.CancelStatus > 0 Then
                        ' Answering No clears CancelStatus so the form can raise it again; Yes
                        ' sets the shared CancelPressed flag before leaving.
                        If MsgBox("Are you sure you want to cancel?", vbQuestion + vbYesNo, "Confirmation") = vbYes Then
                            CancelPressed = True
                            Exit Sub
                        Else
                            objProg.CancelStatus = 0
                        End If
                    End If

                    MainID = ""
                    ClientID = ""
                    ProjectID = ""
                    InvoiceDate = ""
                    TransactionDate = ""
                    TransactionInvBillAmt = ""
                    TransactionInvNum = ""
                    LastUpdated = ""
                    TransactionInvDateFrom = ""
                    TransactionInvDateTo = ""
                    InvAmt = ""
                    strTransID = ""
                    MYOBLinkID = ""
                    TransactionInvDiscount = ""
                    strPostType = ""
                    CreditFlag = ""


                    objProg.lblProgress.Text = "Processing Invoices " & gf_CalcTimeLeft(StartTime, i, j)
                    objProg.prgBar.Value = i
                    System.Windows.Forms.Application.DoEvents()

                    ' A fresh GUID per row; it becomes the TransactionID on insert and the parent
                    ' key of any ManInvDetail lines, but it is discarded when the row is merged
                    ' into an existing transaction.
                    MainID = Guid.NewGuid.ToString

                    strPostType = objTbl.Rows(i).Item("EISARPOST") & ""

                    ' Rows with post type 4 are skipped before any lookup, so they produce no
                    ' transaction and no log entry.
                    If strPostType = "4" Then ' Freelance Invoice
                        Continue For
                    End If

                    ClientID = objTbl.Rows(i).Item("BMCLT_ID") & ""
                    ClientID = ClientID.Trim
                    ' The source key is concatenated into the query; if the lookup returns no row,
                    ' ClientID keeps the trimmed numeric key, and if it returns several, the last
                    ' one read wins. The project lookup below behaves the same way.
                    Sql = "SELECT CCLIENTID FROM bmclt WHERE BMCLT_ID=" & ClientID

                    objCmd = New OleDbCommand(Sql, cnW2)
                    objRs1 = objCmd.ExecuteReader
                    While objRs1.Read = True
                        ClientID = objRs1.Item("CCLIENTID") & ""
                        ClientID = ClientID.Trim
                    End While
                    ClientID = gf_ReplaceJunkChars(ClientID)
                    objCmd.Dispose()
                    objRs1.Close()

                    ProjectID = objTbl.Rows(i).Item("BMPROJ_ID") & ""
                    ProjectID = ProjectID.Trim

                    Sql = "SELECT CPROJECT,CPROJTITLE FROM bmproj WHERE BMPROJ_ID=" & ProjectID
                    objCmd = New OleDbCommand(Sql, cnW2)
                    objRs1 = objCmd.ExecuteReader
                    While objRs1.Read = True
                        ProjectID = objRs1.Item("CPROJECT") & ""
                        ProjectID = ProjectID.Trim
                    End While
                    objCmd.Dispose()
                    objRs1.Close()
                    Dim BillGroup As String = objTbl.Rows(i).Item("BMBGRP_ID") & ""
                    SqlTmp = "SELECT cbillgrpid FROM bmbgrp WHERE bmbgrp_ID = " & BillGroup & ";"
                    ' The scalar result is trimmed, and only "1" or an empty value leaves the
                    ' project code without a suffix.
                    BillGroup = gf_ExecuteQueryScalar(SqlTmp, cnW2)
                    BillGroup = BillGroup.Trim
                    Dim strTmpPhase As String = objTbl.Rows(i).Item("CPHASEID") & ""
                    strTmpPhase = strTmpPhase.Trim
                    Dim tmpPhase As String = strTmpPhase
                    Dim strFinalProjCode As String
                    ' For example, project P100 with bill group 2 gives P100-2, while bill group 1
                    ' or none gives P100. The phase is then appended after a colon, so P100-2 with
                    ' phase 01 becomes P100-2:01.
                    If BillGroup <> "" Then
                        If BillGroup <> "1" Then
                            strFinalProjCode = ProjectID.Trim & "-" & BillGroup
                        Else
                            strFinalProjCode = ProjectID.Trim
                        End If
                    Else
                        strFinalProjCode = ProjectID.Trim
                    End If
                    ' With no phase on the detail row, the lowest non-null phase already defined
                    ' for that project code in the target Project table is used; if that lookup
                    ' yields an empty string, ProjectID ends in a bare colon.
                    If tmpPhase = "" Then
                        SqlTmp = "SELECT MIN(ProjectPhase) FROM Project "
                        SqlTmp += "WHERE ProjectCode = '" & Replace(strFinalProjCode, "'", "''") & "' "
                        SqlTmp += "AND ProjectPhase IS NOT NULL;"
                        tmpPhase = gf_ExecuteQueryScalar(SqlTmp, BQConn)
                        tmpPhase = tmpPhase.Trim
                    End If

                    'Create TransactionProjectID in WELLEZA
                    ProjectID = strFinalProjCode & ":" & tmpPhase

                    ' Both dates come from DINVDATE, so it does not matter which of the two date
                    ' columns each one is written to in the insert.
                    TransactionDate = objTbl.Rows(i).Item("DINVDATE") & ""
                    InvoiceDate = objTbl.Rows(i).Item("DINVDATE") & ""
                    TransactionInvDateFrom = objTbl.Rows(i).Item("DBGNDATE") & ""
                    TransactionInvDateTo = objTbl.Rows(i).Item("DENDDATE") & ""
                    ' TransactionInvBillAmt may be reduced by the discount below, while InvAmt
                    ' keeps the undiscounted figure and goes to ServiceAmt.
                    TransactionInvBillAmt = objTbl.Rows(i).Item("NINVAMT1") & ""
                    InvAmt = objTbl.Rows(i).Item("NINVAMT1") & ""

                    TransactionInvNum = objTbl.Rows(i).Item("CINVNUM") & ""
                    TransactionInvNum = TransactionInvNum.Trim


                    ' The source master key is written to the target's MYOBLinkID column, and the
                    ' closing TimeEntry and ExpenseLog updates match on it.
                    strTransID = objTbl.Rows(i).Item("ARTRXM_ID") & ""

                    ' Today's date, written to the LastUpdated column.
                    LastUpdated = Now.ToShortDateString


                    MYOBLinkID = objTbl.Rows(i).Item("LSYSTEMINV") & ""
                    ' A true LSYSTEMINV gives 0; anything else, including null, gives -1. This
                    ' variable is inserted into TransactionManInv, not into the MYOBLinkID column.
                    If MYOBLinkID = "True" Then
                        MYOBLinkID = "0"
                    Else
                        MYOBLinkID = "-1" 'Manual Invoice
                    End If

                    TransactionInvDiscount = objTbl.Rows(i).Item("NDISCAMT") & ""
                    ' The discount is taken off the billed amount, e.g. 1000 with a 50 discount
                    ' bills 950. An empty or non-numeric discount throws here, and the row is
                    ' logged and skipped. The discount is taken once per source invoice.
                    If CDbl(TransactionInvDiscount) <> 0 AndAlso Not DiscountedIDs.Contains(strTransID) Then
                        DiscountedIDs.Add(strTransID)
                        TransactionInvBillAmt = Double.Parse(TransactionInvBillAmt) - Double.Parse(TransactionInvDiscount)
                    End If

                    ' Saves the manual flag because the matching branch overwrites MYOBLinkID with
                    ' 0, and a retry with a new number must start from the original value.
                    OldInvoice = MYOBLinkID
                    lngTmp = 0
                    strInvNum = TransactionInvNum
' Each pass ends in one of three ways. An unused number is inserted as a plain invoice. A number
' held by an unpaid transaction with the same client and project gets this row added to it. A
' number held by the same client on the same invoice date is marked joint, and this row is
' inserted as a joint part. Otherwise the number is suffixed and the check repeats.
Repeat:

                    SqlTmp = "SELECT COUNT(TransactionID) FROM TransactionTable "
                    SqlTmp += "WHERE TransactionInvNum = '" & Replace(TransactionInvNum, "'", "''") & "';"
                    strEntity = ""
                    strEntity = gf_ExecuteQueryScalar(SqlTmp, BQConn)
                    ' An empty scalar is treated as zero matches.
                    If strEntity = "" Or strEntity = "0" Then
                        CreditFlag = "0"
                        GoTo NextOne
                    Else
                        'This time credit transactions
                        MYOBLinkID = "0"
                        CreditFlag = "-1"
                        SqlTmp = "SELECT COUNT(TransactionID) FROM TransactionTable "
                        SqlTmp += "WHERE TransactionInvNum = '" & Replace(TransactionInvNum, "'", "''") & "'"
                        SqlTmp = SqlTmp & " AND CLIENTID='" & Replace(ClientID, "'", "''") & "' AND ProjectID='" & Replace(ProjectID, "'", "''") & "' AND PayID is Null;"
                        strEntity = gf_ExecuteQueryScalar(SqlTmp, BQConn)
                        If strEntity = "" Then
                            strEntity = "0"
                        End If
                        ' For example, a second detail row of invoice 1001 for the same client and
                        ' project P100:01 adds its bill amount of 200 and its service amount of
                        ' 200 to the existing unpaid row. NextRow then skips both the insert and
                        ' the detail copy. The amounts are concatenated unquoted, so they must be
                        ' numeric strings.
                        If strEntity <> "0" Then
                            'This time add it
                            SqlTmp = "Update TransactionTable Set TransactionInvBillAmt=TransactionInvBillAmt+" & TransactionInvBillAmt & ","
                            SqlTmp += "ServiceAmt=ServiceAmt+" & InvAmt & " "
                            SqlTmp += " WHERE TransactionInvNum = '" & Replace(TransactionInvNum, "'", "''") & "'"
                            SqlTmp = SqlTmp & " AND CLIENTID='" & Replace(ClientID, "'", "''") & "' AND ProjectID='" & Replace(ProjectID, "'", "''") & "' AND PayID is Null ;"

                            gf_ExecuteQueryScalar(SqlTmp, BQConn)
                            GoTo NextRow
                        End If
                        ' Marks the rows already holding this number, for the same client and
                        ' invoice date, as parts of a joint invoice. The date literal uses #
                        ' delimiters for JET and quotes otherwise.
                        SqlTmp = "UPDATE TransactionTable SET TransactionJointInv = -1,TransactionManInv=0 "
                        SqlTmp += "WHERE TransactionInvNum = '" & Replace(TransactionInvNum, "'", "''") & "'"
                        SqlTmp += " AND CLIENTID='" & Replace(ClientID, "'", "''") & "' AND "
                        If bqDataProvider = "JET" Then
                            SqlTmp += " InvoiceDate=#" & InvoiceDate & "#;"
                        Else
                            SqlTmp += " InvoiceDate='" & InvoiceDate & "';"
                        End If

                        lngRows = gf_ExecuteQuery(SqlTmp, BQConn)
                        ' Any updated row means this invoice belongs to that joint invoice, so it
                        ' is inserted under the same number with the flags set above.
                        If lngRows <> 0 Then
                            GoTo NextOne
                        End If

                    End If
                    ' Nothing matched for this client, so the original manual flag is restored and
                    ' the next suffixed number is tried.
                    MYOBLinkID = OldInvoice
                    ' Suffixes are always built from the original number: 1001 gives 1001-01
                    ' through 1001-09, then 1001-10 and 1001-11. The loop repeats until a free or
                    ' matching number is found.
                    lngTmp += 1
                    If lngTmp < 10 Then
                        TransactionInvNum = strInvNum & "-0" & lngTmp
                    Else
                        TransactionInvNum = strInvNum & "-" & lngTmp
                    End If

                    GoTo Repeat
NextOne:
                    ' Columns and values must stay aligned. The MYOBLinkID variable goes into
                    ' TransactionManInv, CreditFlag into TransactionJointInv, InvAmt into
                    ' ServiceAmt, "B" into TransactionInvSendBillFlag and strTransID into
                    ' MYOBLinkID. Tax and expense amounts start at zero.
                    SqlTmp = "INSERT INTO TransactionTable(TransactionID,ClientID,ProjectID,TransactionDate,InvoiceDate,"
                    SqlTmp += "TransactionInvBillAmt,TransactionInvNum,"
                    SqlTmp += "TransactionInvDateFrom,TransactionInvDateTo,"
                    SqlTmp += "TransactionManInv,TransactionJointInv,ServiceTaxAmt,ExpTaxAmt,"
                    SqlTmp += "ServiceAmt, ExpAmt,MainServiceTaxAmt,MainExpenseTaxAmt, TransactionInvSendBillFlag,"
                    SqlTmp += "TransactionInvDiscount,MYOBLinkID,LastUpdated) "
                    SqlTmp += "VALUES("

                    ' Only the GUID and date values are formatted for the current provider; all
                    ' other values use JET formatting whatever the provider.
                    SqlTmp = SqlTmp & gf_AppendSQLInsertString(MainID, "Guid", bqDataProvider) & ","
                    SqlTmp = SqlTmp & gf_AppendSQLInsertString(ClientID, "String", "JET") & ","
                    SqlTmp = SqlTmp & gf_AppendSQLInsertString(strFinalProjCode & ":" & tmpPhase, "String", "JET") & ","
                    SqlTmp = SqlTmp & gf_AppendSQLInsertString(InvoiceDate, "Date", bqDataProvider) & ","
                    SqlTmp = SqlTmp & gf_AppendSQLInsertString(TransactionDate, "Date", bqDataProvider) & ","
                    SqlTmp = SqlTmp & gf_AppendSQLInsertString(TransactionInvBillAmt, "Currency", "JET") & ","
                    SqlTmp = SqlTmp & gf_AppendSQLInsertString(TransactionInvNum, "String", "JET") & ","
                    SqlTmp = SqlTmp & gf_AppendSQLInsertString(TransactionInvDateFrom, "Date", bqDataProvider) & ","
                    SqlTmp = SqlTmp & gf_AppendSQLInsertString(TransactionInvDateTo, "Date", bqDataProvider) & ","
                    SqlTmp = SqlTmp & gf_AppendSQLInsertString(MYOBLinkID, "Number", "JET") & ","
                    SqlTmp = SqlTmp & gf_AppendSQLInsertString(CreditFlag, "Number", "JET") & ","
                    SqlTmp = SqlTmp & gf_AppendSQLInsertString("0", "Number", "JET") & ","
                    SqlTmp = SqlTmp & gf_AppendSQLInsertString("0", "Number", "JET") & ","
                    SqlTmp = SqlTmp & gf_AppendSQLInsertString(InvAmt, "Number", "JET") & ","
                    SqlTmp = SqlTmp & gf_AppendSQLInsertString("0", "Number", "JET") & ","
                    SqlTmp = SqlTmp & gf_AppendSQLInsertString("0", "Number", "JET") & ","
                    SqlTmp = SqlTmp & gf_AppendSQLInsertString("0", "Number", "JET") & ","


                    SqlTmp = SqlTmp & gf_AppendSQLInsertString("B", "String", "JET") & ","
                    SqlTmp = SqlTmp & gf_AppendSQLInsertString(TransactionInvDiscount, "Number", "JET") & ","
                    SqlTmp = SqlTmp & gf_AppendSQLInsertString(strTransID, "Number", "JET") & ","
                    SqlTmp = SqlTmp & gf_AppendSQLInsertString(LastUpdated, "Date2", bqDataProvider) & ")"

                    gf_ExecuteQuery(SqlTmp, BQConn)
                    ' Only manual invoices inserted as new, unjoined rows reach this point,
                    ' because the joint path sets MYOBLinkID to 0. Each source detail line becomes
                    ' one ManInvDetail row, with amount and total both set to NINVAMT and
                    ' NSEQUENCE as the line number.
                    If MYOBLinkID = "-1" Then

                        sql = "SELECT * FROM ARCTTRXD WHERE ARTRXM_ID = " & strTransID
                        objArTrx = gf_GetDataTable(W2Conn, sql, 0, 5000, 800000, True)

                        For colCount = 0 To objArTrx.Rows.Count - 1
                            strAmt = objArTrx.Rows(colCount).Item("NINVAMT") & ""
                            strSeq = objArTrx.Rows(colCount).Item("NSEQUENCE") & ""


                            strTaxAmt = strAmt
                            strDesc = "From Wind2"

                            sql = "INSERT INTO ManInvDetail(ManInvDetailID,TransactionID,ManInvDetailDesc,ManInvDetailAmt,ManInvDetailTot,ManInvDetailTaxAmt,"
                            sql = sql & "ExpFlag,ManInvLineNum)"
                            sql = sql & "VALUES("
                            ' Each line gets its own GUID and is tied to its parent transaction
                            ' through MainID.
                            sql = sql & gf_AppendSQLInsertString(System.Guid.NewGuid.ToString, "Guid", bqDataProvider) & ","
                            sql = sql & gf_AppendSQLInsertString(MainID, "Guid", bqDataProvider) & ","
                            sql = sql & gf_AppendSQLInsertString(strDesc, "String", "JET") & ","
                            sql = sql & gf_AppendSQLInsertString(strAmt, "Number", "JET") & ","
                            sql = sql & gf_AppendSQLInsertString(strAmt, "Number", "JET") & ","
                            sql = sql & gf_AppendSQLInsertString("0", "Number", "JET") & ","
                            sql = sql & gf_AppendSQLInsertString("0", "Number", "JET") & ","
                            sql = sql & gf_AppendSQLInsertString(strSeq, "Number", "JET") & ")"

                            gf_ExecuteQuery(sql, BQConn)


                        Next

                    End If
NextRow:
                Catch ex As Exception
                    ' SqlTmp holds the last statement built for this row, which may come from an
                    ' earlier step than the one that failed.
                    WriteToLogFile("Error While sending Invoice " & MainID & " for Client " & ClientID & " for Project" & ProjectID & " To BillQuick " & vbNewLine & ex.Message & vbNewLine & "SQL Statement " & SqlTmp)
                End Try
                Sql = ""

            Next i


        Catch ex As Exception
            ' An error at this level, such as a failed main read, ends the row loop, but the link
            ' updates below still run.
            WriteToLogFile("Error While sending Invoices ...." & ex.Message & vbNewLine & ex.Source)
        Finally

        End Try

        ' Links time entries whose old transaction number equals a target row's MYOBLinkID, the
        ' source ARTRXM_ID, setting their TransactionID and status P; null and zero numbers are
        ' excluded. SQL Server needs UPDATE ... FROM, while Access needs UPDATE ... JOIN ... SET.
        If bqDataProvider.ToUpper = "SQL" Then
            SqlTmp = "UPDATE TimeEntry SET TimeEntry.TransactionID=TransactionTable.TransactionID, TimeEntry.TEBillStatus='P' "
            SqlTmp &= " FROM TimeEntry INNER JOIN TransactionTable ON TimeEntry.TransNumOld = TransactionTable.MYOBLinkID "
            SqlTmp &= " AND (TimeEntry.TransNumOld IS NOT NULL AND TimeEntry.TransNumOld <> 0) ; "
        Else
            SqlTmp = "UPDATE TimeEntry INNER JOIN TransactionTable ON TimeEntry.TransNumOld = TransactionTable.MYOBLinkID "
            SqlTmp &= " SET TimeEntry.TransactionID=TransactionTable.TransactionID, TimeEntry.TEBillStatus='P'  "
            SqlTmp &= " WHERE TimeEntry.TransNumOld IS NOT NULL AND TimeEntry.TransNumOld <> 0 ; "
        End If
        gf_ExecuteQuery(SqlTmp, BQConn)


        ' Applies the same linking to expense log rows, matching on ExpenseLog.MYOBLinkID and
        ' marking them billed with P.
        If bqDataProvider.ToUpper = "SQL" Then
            SqlTmp = "UPDATE ExpenseLog SET ExpenseLog.TransactionID=TransactionTable.TransactionID, ExpenseLog.ELBilled='P' "
            SqlTmp &= " FROM ExpenseLog INNER JOIN TransactionTable ON ExpenseLog.MYOBLinkID = TransactionTable.MYOBLinkID "
            SqlTmp &= " AND (ExpenseLog.MYOBLinkID IS NOT NULL AND ExpenseLog.MYOBLinkID <> 0); "
        Else
            SqlTmp = "UPDATE ExpenseLog INNER JOIN TransactionTable ON ExpenseLog.MYOBLinkID = TransactionTable.MYOBLinkID "
            SqlTmp &= " SET ExpenseLog.TransactionID=TransactionTable.TransactionID, ExpenseLog.ELBilled='P' "
            SqlTmp &= " WHERE ExpenseLog.MYOBLinkID IS NOT NULL AND ExpenseLog.MYOBLinkID <> 0; "
        End If
        gf_ExecuteQuery(SqlTmp, BQConn)
    End Sub
End Class
End Namespace
