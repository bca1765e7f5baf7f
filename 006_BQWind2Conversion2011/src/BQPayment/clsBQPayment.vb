' Copies each ARRECM receipt with LNSF=0, read over W2Conn, into Payment and TransactionTable rows
' over BQConn. Client, project, billing group and phase codes are resolved through further lookups
' on GlbProc.cnW2 and BQConn. A normal receipt becomes one Payment whose amount is the sum of its
' ARPMTD detail lines, and each line is written as a TransactionTable row sharing the Payment's
' PayID. A type 2 receipt first writes a retainer deposit Payment with one {CLIENT RETAINER}
' transaction, then jumps back to the shared insert code to write a second Payment applying the
' amount across its detail lines. Progress and cancellation go through the frmProgess form, errors
' go to the log, and after all receipts optional passes mark parent and child projects Inactive.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic

Namespace BQPayment
''' <summary>
''' Holds only the payment conversion step and keeps no fields, so all state lives in locals of
''' GetPayments and in GlbProc.
''' </summary>
Public Class clsBQPayment
    ''' <summary>
    ''' Runs on the UI thread and calls Application.DoEvents between receipts so the form repaints
    ''' and its cancel flag can change. Inserts go through BQConn, while lookups use W2Conn,
    ''' GlbProc.cnW2 and BQConn, so all of them must be usable.
    ''' </summary>
    Public Sub GetPayments(ByRef BQConn As System.Data.OleDb.OleDbConnection, ByRef W2Conn As System.Data.OleDb.OleDbConnection, ByRef objProg As frmProgess)
        Dim ClientID As String
        Dim strSQL As String
        Dim PayID As String
        Dim Arrecm As DataTable
        Dim ArRecmCount As Integer
        Dim i As Integer
        Dim PayDate, PayMethod, PayRef, PayNotes As String
        Dim PayRetainer, ProjectID As String
        Dim LastUpdated As String
        Dim TransactionID As String
        Dim TranDate As String
        Dim TransactionInvNum As String
        Dim TransactionPayAmtApplied As String
        Dim TransactionCRA, TransactionInvRetainerApplied As String
        Dim W2CmmID As String
        Dim PayAmt As String
        Dim DetailID As String
        Dim TempCmd As System.Data.OleDb.OleDbCommand
        Dim PayDetI As DataTable
        Dim TotAmt As Decimal
        Dim TempStr As String
        Dim TempArI As Integer
        Dim TempTrxI As DataTable
        Dim ProjRevStr As String
        Dim PhaseId As String
        Dim ProjId As String
        Dim PayType As String
        Try
            objProg.lblProgress.Text = "Processing Payments"
            Application.DoEvents()
            Dim strStartTime As Date
            strStartTime = Now()
            i = 0

            ' Only receipts with LNSF=0 are converted, and this one filtered table sets both the
            ' progress bar maximum and the loop bounds.
            strSQL = "SELECT * FROM ARRECM WHERE LNSF=0"
            Arrecm = GlbProc.gf_GetDataTable(W2Conn, strSQL, 0, 5000, 800000, True)
            ArRecmCount = Arrecm.Rows.Count
            objProg.prgBar.Maximum = ArRecmCount
            ' Each receipt has its own Try, so a failure is logged and the loop moves on. An empty
            ' table skips straight to the status passes.
            For i = 0 To ArRecmCount - 1
                Try
                    ' Answering Yes sets GlbProc.CancelPressed and leaves the method at once,
                    ' skipping the remaining receipts and the project status passes. Answering No
                    ' clears the flag and processing continues.
                    If objProg.CancelStatus > 0 Then
                        If (MsgBox("Are you sure you want to cancel?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Confirmation") = MsgBoxResult.Yes) Then
                            GlbProc.CancelPressed = True
                            Exit Sub
                        Else
                            objProg.CancelStatus = 0
                        End If
                    End If
                    ' The progress text adds a remaining-time estimate from
                    ' GlbProc.gf_CalcTimeLeft, based on the start time and the rows done so far.
                    objProg.lblProgress.Text = "Processing Payments " & GlbProc.gf_CalcTimeLeft(strStartTime, i, ArRecmCount)
                    objProg.prgBar.Value = i
                    Application.DoEvents()
                    ' Every per-receipt value is reset because the variables live outside the loop
                    ' and the branch at the ExecuteInsertStatement label tests ProjectID. If
                    ' ProjectID kept {CLIENT RETAINER} from the previous receipt, a normal receipt
                    ' would be sent down the retainer path.
                    PayID = ""
                    PayDate = ""
                    PayMethod = ""
                    PayRef = ""
                    PayNotes = ""
                    PayRetainer = ""
                    ClientID = ""
                    LastUpdated = ""
                    W2CmmID = ""
                    PayAmt = ""
                    PayType = ""
                    ProjectID = ""
                    TranDate = ""
                    TransactionID = ""
                    TransactionInvNum = ""
                    TransactionPayAmtApplied = ""
                    TransactionCRA = ""
                    TransactionInvRetainerApplied = ""

                    ' ARRECM_ID links the receipt to its ARPMTD detail lines, which are read
                    ' further down.
                    W2CmmID = Arrecm.Rows(i)("ARRECM_ID") & ""
                    W2CmmID = W2CmmID.Trim

                    PayDate = Arrecm.Rows(i)("DARPMTDATE") & ""
                    PayDate = PayDate.Trim

                    PayMethod = Arrecm.Rows(i)("EARRECTYPE") & ""
                    PayMethod = PayMethod.Trim
                    ' Code 2 becomes the marker "A", which selects the retainer path. Codes 1, 3
                    ' and 4 pass through unchanged, and any other value, blank included, falls
                    ' back to 1.
                    If PayMethod = "1" Then
                        PayMethod = "1"
                    ElseIf PayMethod = "2" Then
                        PayMethod = "A"
                    ElseIf PayMethod = "3" Then
                        PayMethod = "3"
                    ElseIf PayMethod = "4" Then
                        PayMethod = "4"
                    Else
                        PayMethod = "1"
                    End If

                    ClientID = Arrecm.Rows(i)("BMCLT_ID") & ""
                    ClientID = ClientID.Trim
                    ' BMCLT_ID is concatenated unquoted, so it must be numeric. The lookup swaps
                    ' the internal key for the client's code before junk characters are stripped.
                    TempStr = "SELECT CCLIENTID FROM bmclt WHERE BMCLT_ID=" & ClientID
                    ClientID = gf_ExecuteQueryScalar(TempStr, GlbProc.cnW2)
                    ClientID = ClientID.Trim
                    ClientID = GlbProc.gf_ReplaceJunkChars(ClientID)
                    ' When the client code comes back empty, nothing is written for the receipt;
                    ' the jump skips the strSQL reset and lands on Next.
                    If ClientID = "" Then
                        GoTo ExitForLoop
                    End If

                    PayNotes = Arrecm.Rows(i)("MNOTES") & ""
                    PayNotes = PayNotes.Trim

                    PayRef = Arrecm.Rows(i)("CPAYREF") & ""
                    PayRef = PayRef.Trim
                    PayAmt = Arrecm.Rows(i)("NARPMTAMT") & ""
                    PayAmt = PayAmt.Trim
                    ' Retainer receipts get PayRetainer -1 and the pseudo project {CLIENT
                    ' RETAINER}, which routes them to the Else branch below. PayMethod becomes 5,
                    ' held as the string "5" under Option Strict Off, for the deposit Payment.
                    If PayMethod = "A" Then
                        PayRetainer = "-1"
                        ProjectID = "{CLIENT RETAINER}"
                        TransactionInvNum = "0"
                        TransactionInvRetainerApplied = ""
                        TransactionCRA = ""
                        PayMethod = 5
                        '---------- Find Transaction Part of Payment 
                    Else
                        PayRetainer = "0"
                    End If
' This is the jump target for a retainer receipt's second pass. By then ProjectID is empty and
' PayMethod is "A", so the detail-line branch runs.
ExecuteInsertStatement:
                    ' LastUpdated stamps each row for this receipt with today's date and is
                    ' recomputed on the retainer's second pass.
                    LastUpdated = Now().ToShortDateString()
                    TranDate = PayDate

                    If ProjectID <> "{CLIENT RETAINER}" Then
                        ' Each detail line of this receipt carries the source transaction
                        ' ARTRXM_ID, a detail id and the amount applied.
                        TempStr = "SELECT ARTRXM_ID, NARDTLID, NARINVPMAM AS PayAmt FROM ARPMTD WHERE ARRECM_ID=" & W2CmmID & ";"
                        PayDetI = GlbProc.gf_GetDataTable(W2Conn, TempStr, 0, 5000, 800000, True)

                        TotAmt = 0
                        ' One PayID is shared by the Payment and all its transaction rows. It is
                        ' created before the loop because the Payment itself is inserted only
                        ' after every line.
                        PayID = System.Guid.NewGuid.ToString
                        ' With no detail lines the loop body never runs, and the Payment below is
                        ' still written with PayAmt 0.
                        For TempArI = 0 To PayDetI.Rows.Count - 1
                            ' If the source transaction has no row, Rows(0) throws and the receipt
                            ' goes to the catch. Any transaction rows already inserted for earlier
                            ' lines then remain, with no Payment.
                            TempStr = "SELECT BMPROJ_ID, BMBGRP_ID FROM ARTRXM WHERE ARTRXM_ID=" & PayDetI.Rows(TempArI)("ARTRXM_ID") & ""
                            TempTrxI = GlbProc.gf_GetDataTable(W2Conn, TempStr, 0, 5000, 800000, True)
                            ProjectID = TempTrxI.Rows(0)("BMPROJ_ID") & ""
                            TempTrxI.Dispose()
                            TempStr = "SELECT CPROJECT FROM bmproj WHERE BMPROJ_ID=" & ProjectID
                            TempCmd = New System.Data.OleDb.OleDbCommand(TempStr, GlbProc.cnW2)
                            ' ExecuteScalar returns Nothing when bmproj has no matching row, and
                            ' the ToString call then throws into the per-receipt catch.
                            ProjectID = TempCmd.ExecuteScalar().ToString
                            ProjectID = ProjectID.Trim

                            ProjRevStr = TempTrxI.Rows(0)("BMBGRP_ID") & ""
                            strSQL = "SELECT cbillgrpid FROM bmbgrp WHERE bmbgrp_ID = " & ProjRevStr & ";"
                            ProjRevStr = gf_ExecuteQueryScalar(strSQL, GlbProc.cnW2)
                            ProjRevStr = ProjRevStr.Trim
                            DetailID = ""
                            PhaseId = ""
                            DetailID = PayDetI.Rows(TempArI)("NARDTLID") & ""
                            DetailID = DetailID.Trim
                            ' The phase code comes from the contract detail row whose ndetailid
                            ' equals NARDTLID. An empty result falls back to the target Project
                            ' table below.
                            TempStr = "SELECT bmphase.cphaseid "
                            TempStr = TempStr & "FROM (artrxm LEFT JOIN arcttrxd ON artrxm.artrxm_id = arcttrxd.artrxm_id) LEFT JOIN bmphase ON arcttrxd.bmphase_id = bmphase.bmphase_id "
                            TempStr = TempStr & "WHERE (arcttrxd.ndetailid = " & DetailID & ");"
                            PhaseId = gf_ExecuteQueryScalar(TempStr, GlbProc.cnW2)
                            PhaseId = PhaseId.Trim
                            ' Billing group 1, or no group, keeps the bare project code; any other
                            ' group is appended, e.g. project P100 with group 2 gives P100-2.
                            If ProjRevStr = "" Then
                                ProjId = ProjectID.Trim
                            ElseIf ProjRevStr = "1" Then
                                ProjId = ProjectID.Trim
                            Else
                                ProjId = ProjectID.Trim & "-" & ProjRevStr
                            End If
                            ' When the source gives no phase, the smallest non-null ProjectPhase
                            ' stored for that project code in the target database is used.
                            If PhaseId = "" Then
                                strSQL = "SELECT MIN(ProjectPhase) FROM Project "
                                strSQL = strSQL & "WHERE ProjectCode = '" & Replace(ProjId, "'", "''") & "' "
                                strSQL = strSQL & "AND ProjectPhase IS NOT NULL;"
                                PhaseId = gf_ExecuteQueryScalar(strSQL, BQConn)
                                PhaseId = PhaseId.Trim
                            End If
                            ' Target project keys have the form code:phase, e.g. P100-2 with phase
                            ' 01 gives P100-2:01. This is also the key used to find the invoice
                            ' number next.
                            ProjectID = ProjId & ":" & PhaseId
                            ' The invoice number is taken from an existing TransactionTable row
                            ' with the same source transaction id in MYOBLinkID and the same
                            ' project key. It is found only if such a row already exists in the
                            ' target.
                            TempStr = "SELECT TOP 1 TransactionInvnum AS CINVNUM from TransactionTable WHERE MYOBLinkID=" & PayDetI.Rows(TempArI)("ARTRXM_ID") & " AND ProjectID='" & Replace(ProjectID, "'", "''") & "';"
                            TransactionInvNum = GlbProc.gf_ExecuteQueryScalar(TempStr, BQConn)
                            TransactionInvNum = TransactionInvNum.Trim
                            TransactionPayAmtApplied = PayDetI.Rows(TempArI)("PayAmt") & ""
                            TransactionID = System.Guid.NewGuid.ToString
                            ' On the retainer's second pass PayMethod is "A", so the whole applied
                            ' amount is recorded as both CRA and retainer applied; normal payments
                            ' record 0 for both.
                            If PayMethod = "A" Then
                                TransactionInvRetainerApplied = TransactionPayAmtApplied
                                TransactionCRA = TransactionPayAmtApplied
                            Else
                                TransactionInvRetainerApplied = 0
                                TransactionCRA = 0
                            End If
                            ' *****Mod 1/31/08 Change tran date sql field from TransactionDate to TransactionID
                            strSQL = "INSERT INTO TransactionTable(PayID,ClientID,ProjectID,"
                            strSQL = strSQL & "TransactionDate,TransactionInvNum,TransactionPayAmtApplied,CRA,InvRetainerAmtApplied,"
                            strSQL = strSQL & "TransactionID, LastUpdated) "
                            strSQL = strSQL & "VALUES("
                            strSQL = strSQL & GlbProc.gf_AppendSQLInsertString(PayID, "Guid", GlbProc.bqDataProvider) & ","
                            strSQL = strSQL & GlbProc.gf_AppendSQLInsertString(ClientID, "String", "JET") & ","
                            strSQL = strSQL & GlbProc.gf_AppendSQLInsertString(ProjectID, "String", "JET") & ","
                            strSQL = strSQL & GlbProc.gf_AppendSQLInsertString(PayDate, "Date", GlbProc.bqDataProvider) & ","
                            strSQL = strSQL & GlbProc.gf_AppendSQLInsertString(TransactionInvNum, "String", "JET") & ","
                            strSQL = strSQL & GlbProc.gf_AppendSQLInsertString(TransactionPayAmtApplied, "currency", "JET") & ","
                            strSQL = strSQL & GlbProc.gf_AppendSQLInsertString(TransactionCRA, "currency", "JET") & ","
                            strSQL = strSQL & GlbProc.gf_AppendSQLInsertString(TransactionInvRetainerApplied, "currency", "JET") & ","
                            strSQL = strSQL & GlbProc.gf_AppendSQLInsertString(TransactionID, "Guid", GlbProc.bqDataProvider) & ","
                            strSQL = strSQL & GlbProc.gf_AppendSQLInsertString(LastUpdated, "Date2", GlbProc.bqDataProvider) & ");"
                            GlbProc.gf_ExecuteQuery(strSQL, BQConn)
                            ' The Payment total is summed from the detail amounts rather than
                            ' taken from NARPMTAMT. E.g. lines of 100.00 and 50.25 give PayAmt
                            ' 150.25, whatever the receipt header says.
                            TotAmt = TotAmt + CDbl(TransactionPayAmtApplied)
                        Next
                        ' The Payment is written after all detail rows so that PayAmt can use the
                        ' finished TotAmt.
                        strSQL = "INSERT INTO Payment(PayID,PayDate,PayMethod,PayRef,"
                        strSQL = strSQL & "PayNotes,PayRetainer,ClientID,"
                        strSQL = strSQL & "PayAmt,LastUpdated) "
                        strSQL = strSQL & "VALUES("
                        strSQL = strSQL & GlbProc.gf_AppendSQLInsertString(PayID, "Guid", GlbProc.bqDataProvider) & ","
                        strSQL = strSQL & GlbProc.gf_AppendSQLInsertString(PayDate, "Date", GlbProc.bqDataProvider) & ","
                        strSQL = strSQL & GlbProc.gf_AppendSQLInsertString(PayMethod, "String", "JET") & ","
                        strSQL = strSQL & GlbProc.gf_AppendSQLInsertString(PayRef, "String", "JET") & ","
                        strSQL = strSQL & GlbProc.gf_AppendSQLInsertString(PayNotes, "String", "JET") & ","
                        strSQL = strSQL & GlbProc.gf_AppendSQLInsertString(PayRetainer, "Number", "JET") & ","
                        strSQL = strSQL & GlbProc.gf_AppendSQLInsertString(ClientID, "String", "JET") & ","
                        strSQL = strSQL & GlbProc.gf_AppendSQLInsertString(CStr(TotAmt), "Number", "JET") & ","
                        strSQL = strSQL & GlbProc.gf_AppendSQLInsertString(LastUpdated, "Date2", GlbProc.bqDataProvider) & ");"
                        GlbProc.gf_ExecuteQuery(strSQL, BQConn)
                    Else
                        ' Deposit path: this Payment keeps the header amount NARPMTAMT, method 5
                        ' and PayRetainer -1.
                        PayID = System.Guid.NewGuid.ToString
                        strSQL = "INSERT INTO Payment(PayID,PayDate,PayMethod,PayRef,"
                        strSQL = strSQL & "PayNotes,PayRetainer,ClientID,"
                        strSQL = strSQL & "PayAmt,LastUpdated) "
                        strSQL = strSQL & "VALUES("
                        strSQL = strSQL & GlbProc.gf_AppendSQLInsertString(PayID, "Guid", GlbProc.bqDataProvider) & ","
                        strSQL = strSQL & GlbProc.gf_AppendSQLInsertString(PayDate, "Date", GlbProc.bqDataProvider) & ","
                        strSQL = strSQL & GlbProc.gf_AppendSQLInsertString(PayMethod, "String", "JET") & ","
                        strSQL = strSQL & GlbProc.gf_AppendSQLInsertString(PayRef, "String", "JET") & ","
                        strSQL = strSQL & GlbProc.gf_AppendSQLInsertString(PayNotes, "String", "JET") & ","
                        strSQL = strSQL & GlbProc.gf_AppendSQLInsertString(PayRetainer, "Number", "JET") & ","
                        strSQL = strSQL & GlbProc.gf_AppendSQLInsertString(ClientID, "String", "JET") & ","
                        strSQL = strSQL & GlbProc.gf_AppendSQLInsertString(PayAmt, "Number", "JET") & ","
                        strSQL = strSQL & GlbProc.gf_AppendSQLInsertString(LastUpdated, "Date2", GlbProc.bqDataProvider) & ");"
                        GlbProc.gf_ExecuteQuery(strSQL, BQConn)
                        ' The deposit gets a single transaction row against {CLIENT RETAINER},
                        ' with invoice number 0 and empty CRA and retainer-applied values.
                        TransactionPayAmtApplied = PayAmt
                        TransactionID = System.Guid.NewGuid.ToString
                        'PayID Values acording to WELLEZA Rules ProjectID:clientID:PayDetiD:ClientRetainerNum:Yes/No
                        '&W2ProjID= "{CLIENT RETAINER}" &blank:income:no= blank:Retainer Pool:yes
                        'b key="" and proj="{CLIENT RETAINER}" and ClientID = {namecust}
                        ' insert transaction for retainer payment ****Mod 1/31/08 Changed tran date sql field from transactiondate to transactionid
                        strSQL = "INSERT INTO TransactionTable(PayID,ClientID,ProjectID,"
                        strSQL = strSQL & "TransactionDate,TransactionInvNum,TransactionPayAmtApplied,CRA,InvRetainerAmtApplied,"
                        strSQL = strSQL & "TransactionID, LastUpdated) "
                        strSQL = strSQL & "VALUES("
                        strSQL = strSQL & GlbProc.gf_AppendSQLInsertString(PayID, "Guid", GlbProc.bqDataProvider) & ","
                        strSQL = strSQL & GlbProc.gf_AppendSQLInsertString(ClientID, "String", "JET") & ","
                        strSQL = strSQL & GlbProc.gf_AppendSQLInsertString(ProjectID, "String", "JET") & ","
                        strSQL = strSQL & GlbProc.gf_AppendSQLInsertString(PayDate, "Date", GlbProc.bqDataProvider) & ","
                        strSQL = strSQL & GlbProc.gf_AppendSQLInsertString(TransactionInvNum, "String", "JET") & ","
                        strSQL = strSQL & GlbProc.gf_AppendSQLInsertString(TransactionPayAmtApplied, "currency", "JET") & ","
                        strSQL = strSQL & GlbProc.gf_AppendSQLInsertString(TransactionCRA, "currency", "JET") & ","
                        strSQL = strSQL & GlbProc.gf_AppendSQLInsertString(TransactionInvRetainerApplied, "currency", "JET") & ","
                        strSQL = strSQL & GlbProc.gf_AppendSQLInsertString(TransactionID, "Guid", GlbProc.bqDataProvider) & ","
                        strSQL = strSQL & GlbProc.gf_AppendSQLInsertString(LastUpdated, "Date2", GlbProc.bqDataProvider) & ");"
                        GlbProc.gf_ExecuteQuery(strSQL, BQConn)

                        'insert transaction for retainer application
                        ' *****Mod 1/31/08 Changed tran date sql field from transactiondate to transactionid
                        PayRetainer = "0"
                        ProjectID = ""

                        TransactionInvNum = ""
                        TransactionInvRetainerApplied = ""
                        TransactionCRA = ""
                        PayMethod = "A"
                        GoTo ExecuteInsertStatement
                    End If
                Catch ex As Exception
                    ' Logs the PayID, client, project and last SQL text, then continues with the
                    ' next receipt. Rows already inserted for this receipt are not undone.
                    WriteToLogFile("Error While sending Payments " & PayID & " for Client " & ClientID & " for Project" & ProjectID & " To BillQuick " & VB.Chr(13) & VB.Chr(10) & ex.Message & VB.Chr(13) & VB.Chr(10) & "SQL Statement " & strSQL)
                End Try
                ' Cleared so that a later log entry cannot report this receipt's statement.
                strSQL = ""
ExitForLoop:
            Next i
            ' The status passes run once after all receipts, using UPDATE-FROM syntax when the
            ' provider is SQL and updatable-subquery syntax otherwise. The main pass runs first so
            ' the phase pass sees the parents it has just made Inactive.
            If GlbProc.bqDataProvider.ToUpper() = "SQL" Then
                ' Marks a top-level project (null ParentProjectID) Inactive when its child count
                ' equals its count of non-Active children. E.g. a parent with 3 children, none
                ' Active, becomes Inactive, while a single Active child leaves it unchanged.
                If MainStatus = True Then
                    '**NEW CODE TO SET PARENT STATUS**
                    strSQL = "UPDATE Q3 SET Q3.ProjectStatus='Inactive' From "
                    strSQL = strSQL & "(SELECT ProjectStatus FROM PROJECT P1  INNER JOIN "
                    strSQL = strSQL & "(SELECT DISTINCT (Q1.ParentProjectID) AS ProjectID FROM (Select Count(*)  AS C1 ,ParentProjectID From Project "
                    strSQL = strSQL & "WHERE ParentProjectID is not null Group BY  ParentProjectID)  AS Q1 INNER JOIN "
                    strSQL = strSQL & "(Select Count(*)  AS C2 ,ParentProjectID From Project WHERE ParentProjectID is not null and "
                    strSQL = strSQL & "ProjectStatus<>'Active' Group BY  ParentProjectID)  AS Q2 ON (Q1.C1=Q2.C2) AND "
                    strSQL = strSQL & "(Q1.ParentProjectID=Q2.ParentProjectID)) P2  ON P1.ProjectID=P2.ProjectID  WHERE ParentProjectID IS NULL) Q3"
                    GlbProc.gf_ExecuteQuery(strSQL, BQConn)
                End If
                ' Sets each project whose direct parent is Inactive to Inactive as well; it
                ' reaches one level below each Inactive parent.
                If PhaseStatus = True Then
                    strSQL = "UPDATE Q1 SET Q1.ProjectStatus='Inactive' FROM "
                    strSQL = strSQL & "(SELECT P1.ProjectID,P1.ProjectStatus FROM Project P1 INNER JOIN Project P2 ON P1.ParentProjectID=P2.ProjectID "
                    strSQL = strSQL & "WHERE P2.ProjectStatus='Inactive') Q1"
                    GlbProc.gf_ExecuteQuery(strSQL, BQConn)
                End If
            Else
                ' Applies the same parent rule as the SQL branch, written as an UPDATE over the
                ' joined subquery.
                If MainStatus = True Then
                    Dim MasterTable As String
                    MasterTable = "(SELECT ProjectStatus FROM PROJECT P1  INNER JOIN "
                    MasterTable = MasterTable & "(SELECT DISTINCT (Q1.ParentProjectID) AS ProjectID FROM (Select Count(*)  AS C1 ,ParentProjectID From Project "
                    MasterTable = MasterTable & "WHERE ParentProjectID is not null Group BY  ParentProjectID)  AS Q1 INNER JOIN "
                    MasterTable = MasterTable & "(Select Count(*)  AS C2 ,ParentProjectID From Project WHERE ParentProjectID is not null and "
                    MasterTable = MasterTable & "ProjectStatus<>'Active' Group BY  ParentProjectID)  AS Q2 ON (Q1.C1=Q2.C2) AND "
                    MasterTable = MasterTable & "(Q1.ParentProjectID=Q2.ParentProjectID)) P2  ON P1.ProjectID=P2.ProjectID  WHERE ParentProjectID IS NULL) "
                    strSQL = "UPDATE " & MasterTable & " SET ProjectStatus='Inactive'"
                    GlbProc.gf_ExecuteQuery(strSQL, BQConn)
                End If
                ' Applies the same one-level child rule as the SQL branch, using the
                ' updatable-subquery form.
                If PhaseStatus = True Then
                    strSQL = "UPDATE (SELECT P1.ProjectID,P1.ProjectStatus FROM Project P1 INNER JOIN Project P2 ON P1.ParentProjectID=P2.ProjectID "
                    strSQL = strSQL & "WHERE P2.ProjectStatus='Inactive') SET ProjectStatus='Inactive'"
                    GlbProc.gf_ExecuteQuery(strSQL, BQConn)
                End If
            End If
        Catch ex As Exception
            ' Catches failures outside the per-receipt handler, such as loading ARRECM or running
            ' a status pass, and logs only the message and source.
            GlbProc.WriteToLogFile("Error While sending Payments ...." & ex.Message & VB.Chr(13) & VB.Chr(10) & ex.Source)
        End Try
    End Sub
End Class
End Namespace
