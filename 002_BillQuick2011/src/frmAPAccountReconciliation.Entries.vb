' Records the ledger side of an accounts-payable account reconciliation and manages the clear
' state of the debit and credit rows being reconciled. fp_SetReconTransientState works on the dsAP
' "Credits" and "Debits" tables, while fp_UpdateMissingReconID works on the two grids and then
' commits their edits. fp_MakeAPTablesEntry writes one APTransactionTable header and two balancing
' APTransactionDetails rows. It then calls fp_InsertCheckEntry or fp_InsertDepositEntry according
' to the transaction type, and takes its entry number from fp_GetSaveEntryNumber on the adjustment
' path. Every statement is built as SQL text whose GUID and date literals switch on
' gs_DataProvider, and the form fields fReconID, fsCurrentReconAccountID and fbIsDebitAccount are
' shared state read by several methods.
Imports System.Math
Imports VB = Microsoft.VisualBasic
Imports DAO
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinDock
Imports Infragistics.Win.UltraWinEditors
Imports Infragistics.Win.UltraWinMaskedEdit

Partial Public Class frmAPAccountReconciliation
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Moves every non-zero Clear row in both dsAP tables into one of two states. By default a row
    ''' gets Clear = 2 and loses its ReconID; with pIsReverse it gets Clear = 1 and keeps its
    ''' ReconID. Any exception is swallowed, so a failure partway leaves the rows processed so far
    ''' changed and the rest untouched.
    ''' </summary>
    Private Sub fp_SetReconTransientState(Optional ByRef pIsReverse As Boolean = False)
        Try

            Dim lRowC As DataRow
            Dim lRowD As DataRow

            For Each lRowC In dsAP.Tables("Credits").Rows
                ' Appending an empty string makes the cell compare as text, so only rows whose
                ' Clear reads exactly "0" are skipped; values such as -1, 1 or 2 all pass.
                If (lRowC("Clear") & "") <> "0" Then

                    ' Only the forward direction clears ReconID, so calling with pIsReverse
                    ' afterwards restores Clear = 1 but not the ReconID.
                    If Not pIsReverse Then
                        lRowC("Clear") = 2
                        lRowC("ReconID") = System.DBNull.Value
                    Else
                        lRowC("Clear") = 1
                    End If
                End If

            Next

            ' Same rule as the credits loop above, applied to the debits table.
            For Each lRowD In dsAP.Tables("Debits").Rows
                If (lRowD("Clear") & "") <> "0" Then
                    If Not pIsReverse Then
                        lRowD("Clear") = 2
                        lRowD("ReconID") = System.DBNull.Value
                    Else
                        lRowD("Clear") = 1
                    End If
                End If
            Next

        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Works on the grid rows rather than the dsAP tables. Each row with Clear = -1 gets the
    ''' current fReconID if it has none. Rows marked indeterminate are then dropped to Clear = 1,
    ''' and the edits are pushed to the bound data with UpdateData.
    ''' </summary>
    Private Sub fp_UpdateMissingReconID()
        Try
            Dim lRowd As UltraGridRow
            Dim lRowc As UltraGridRow

            For Each lRowd In gridDebits.Rows
                ' Only rows already marked -1 are stamped, and a row that already has a ReconID
                ' keeps it, so rows tied to an earlier reconciliation are not reassigned.
                If lRowd.Cells("Clear").Value = -1 Then
                    If lRowd.Cells("ReconID").Value Is System.DBNull.Value Then
                        lRowd.Cells("ReconID").Value = fReconID.ToString
                        lRowd.Cells("Clear").Value = -1
                    End If
                End If

                ' Runs after the stamping above, so an indeterminate row still receives fReconID
                ' before its Clear is lowered to 1. The Exists check keeps bands without an
                ' IsIndeterminate column from throwing.
                If lRowd.Cells("Clear").Value = -1 AndAlso lRowd.Band.Columns.Exists("IsIndeterminate") Then
                    If (lRowd.Cells("IsIndeterminate").Value & "") = "-1" Then
                        lRowd.Cells("Clear").Value = 1
                    End If
                End If
            Next

            ' Same two steps as the debits loop, applied to the credits grid.
            For Each lRowc In gridCredits.Rows
                If lRowc.Cells("Clear").Value = -1 Then
                    If lRowc.Cells("ReconID").Value Is System.DBNull.Value Then
                        lRowc.Cells("ReconID").Value = fReconID.ToString
                        lRowc.Cells("Clear").Value = -1
                    End If
                End If

                If lRowc.Cells("Clear").Value = -1 AndAlso lRowc.Band.Columns.Exists("IsIndeterminate") Then
                    If (lRowc.Cells("IsIndeterminate").Value & "") = "-1" Then
                        lRowc.Cells("Clear").Value = 1
                    End If
                End If
            Next
            ' Commits pending cell edits to the data source; without this the values set above
            ' could stay only in the grid.
            gridDebits.UpdateData()
            gridCredits.UpdateData()

        Catch ex As Exception
            ' Unlike fp_SetReconTransientState, failures here are reported to the user instead of
            ' being ignored.
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        End Try
    End Sub

    ''' <summary>
    ''' Builds a two-sided journal entry for amount Abs(pAmount): one detail row on
    ''' fsCurrentReconAccountID and one on pComboAccount, always on opposite sides so debit and
    ''' credit totals match. pIsAutoAdjust selects the adjustment path, which uses fReconID as the
    ''' transaction ID and a ReconcileAdjustment type; otherwise a new GUID and a type from
    ''' gf_GetTransactionType are used.
    ''' </summary>
    Private Sub fp_MakeAPTablesEntry(ByRef pIsAutoAdjust As Boolean,
                                    ByRef pMemo As String,
                                    ByRef pAmount As Double,
                                    ByVal pComboAccount As String,
                                    ByVal pChargeAmt As Double,
                                    ByVal pEarnedAmt As Double)

        Dim lsEntry As String
        Dim lsIDAPDetail As String
        Dim lsSQLQuery As String
        Dim lRowsAffected As Integer
        Dim lsIDDetailNegative As String
        Dim lTransactionType As Integer
        Dim lsEntryNo As String
        Dim lbDebitIsPositive As Boolean

        ' Any exception ends the method and is passed to the caller, and the remaining inserts are skipped.
        Try
            Dim lLookForReconAcct As String = ""
            Dim lReconAcctCount As String = ""

            ' On the adjustment path, the "Reconciliation Discrepancies" account of type 6 is
            ' created with AccountID '66900' when the count query returns "0".
            If pIsAutoAdjust Then
                lLookForReconAcct = "SELECT COUNT(*) FROM AccountList " & _
                  " WHERE ((AccountList.AccountName ='Reconciliation Discrepancies') AND (AccountList.AccountTypeID =6));"

                lReconAcctCount = gf_ExecuteQueryScalar(lLookForReconAcct, Nothing, False)

                ' Only an exact "0" result triggers the insert, so an existing account is never
                ' added a second time.
                If lReconAcctCount.Trim = "0" Then
                    If Integer.Parse(lReconAcctCount.Trim) <= 0 Then
                        'insert the necessary account
                        Dim lsDBDate As String
                        ' SQL Server takes a quoted date literal; other providers take the #...#
                        ' date delimiter.
                        If gs_DataProvider = "SQL" Then
                            lsDBDate = "'" & MakeUSDATE(Now, False).ToString & "'"
                        Else
                            lsDBDate = "#" & MakeUSDATE(Now, False).ToString & "#"
                        End If

                        lLookForReconAcct = "INSERT INTO AccountList" & _
                        "(AccountID,AccountTypeID,AccountName,OpenBalance,IsInActive, OpenBalanceDate, LastUpdated )" & _
                        " VALUES ('66900',6,'Reconciliation Discrepancies',0,0," & lsDBDate & ", " & lsDBDate & ");"

                        gf_ExecuteQueryScalar(lLookForReconAcct, Nothing, False)
                    End If

                End If
            End If

            If pIsAutoAdjust Then
                lsEntry = fReconID.ToString
                lTransactionType = TransactionType.ReconcileAdjustment
                ' Fetches the next entry number without saving it (lb_Save = False), so the stored
                ' counter is unchanged by this call.
                Call fp_GetSaveEntryNumber(lsEntryNo, True, False)
            Else

                ' On this path lsEntryNo is never assigned, and concatenating Nothing yields an
                ' empty string, so the Ref column is written as ''.
                lsEntry = System.Guid.NewGuid.ToString

                lTransactionType = gf_GetTransactionType(fsCurrentReconAccountID, pComboAccount, _
                                                         "", pChargeAmt, pEarnedAmt, _
                                                         False, False, False, False, "")


            End If


            lsSQLQuery = "INSERT INTO APTransactionTable (" & _
                                                    "APTransactionID," & _
                                                    "TransactionType," & _
                                                    "Ref," & _
                                                    "PayeeID," & _
                                                    "PayeeType," & _
                                                    "CheckID," & _
                                                    "TransactionDate," & _
                                                    "CreatedOn," & _
                                                    "LastUpdated," & _
                                                    "TransactionMemo," & _
                                                    "LastUpdatedBy," & _
                                                    "TransactionAmount," & _
                                                    "ParentAccountID" & _
                                                    ") "
            lsSQLQuery = lsSQLQuery & "VALUES ("
            ' Jet takes a {guid {...}} literal while other providers take the GUID as a quoted
            ' braced string; the same switch recurs for every GUID column below.
            If UCase(gs_DataProvider) = "JET" Then
                lsSQLQuery = lsSQLQuery & " {guid {" & lsEntry & "}},"
            Else
                lsSQLQuery = lsSQLQuery & " '{" & lsEntry & "}',"
            End If

            lsSQLQuery = lsSQLQuery & lTransactionType & ","

            lsSQLQuery = lsSQLQuery & "'" & lsEntryNo & "'" & ","
            ' These three NULLs fill PayeeID, PayeeType and CheckID, so the header carries no
            ' payee or check link.
            lsSQLQuery = lsSQLQuery & "NULL" & ","
            lsSQLQuery = lsSQLQuery & "NULL" & ","
            lsSQLQuery = lsSQLQuery & " NULL " & ","
            ' TransactionDate, CreatedOn and LastUpdated all use local Now here, unlike the detail
            ' rows, where LastUpdated and CreatedOn are converted to UTC.
            If Not UCase(gs_DataProvider) = "SQL" Then
                lsSQLQuery = lsSQLQuery & gf_GetDecimalDate(Now) & ","
                lsSQLQuery = lsSQLQuery & gf_GetDecimalDate(Now) & ","
                lsSQLQuery = lsSQLQuery & gf_GetDecimalDate(Now) & ","
            Else
                lsSQLQuery = lsSQLQuery & "'" & gf_ConvertDateToISOFormat(Now) & "',"
                lsSQLQuery = lsSQLQuery & "'" & gf_ConvertDateToISOFormat(Now) & "',"
                lsSQLQuery = lsSQLQuery & "'" & gf_ConvertDateToISOFormat(Now) & "',"
            End If

            ' Single quotes in the memo are doubled so the memo stays inside its SQL string
            ' literal.
            lsSQLQuery = lsSQLQuery & "'" & Replace(pMemo, "'", "''") & "'" & ","
            lsSQLQuery = lsSQLQuery & "'" & gs_UserID & "'" & ","
            ' Amounts are always stored unsigned; the direction is carried only by which detail
            ' column gets the value.
            lsSQLQuery = lsSQLQuery & gf_CleanNumber(Abs(pAmount)) & ","
            lsSQLQuery = lsSQLQuery & "'" & fsCurrentReconAccountID & "'"
            lsSQLQuery = lsSQLQuery & ");"

            gf_ExecuteQueryScalar(lsSQLQuery, Nothing, False)

            '===============DETAILS ENTRY========================
            lsSQLQuery = ""
            lsIDDetailNegative = ""
            ' Pass 1 writes the reconciled account's row and pass 2 writes the offset row for
            ' pComboAccount; pass 2 relies on lbDebitIsPositive set during pass 1, so the order
            ' matters.
            For lRowsAffected = 1 To 2
                lsSQLQuery = "INSERT INTO APTransactionDetails (" & _
                                                        "APTransDetailID," & _
                                                        "APTransactionID," & _
                                                        "TransactionDate," & _
                                                        "TransactionType," & _
                                                        "Ref," & _
                                                        "PayeeType," & _
                                                        "PayeeID," & _
                                                        "isCleared," & _
                                                        "DebitAccountID," & _
                                                        "CreditAccountID," & _
                                                        "DebitAmount," & _
                                                        "CreditAmount," & _
                                                        "TransactionMemo," & _
                                                        "LastUpdated," & _
                                                        "LastUpdatedBy," & _
                                                        "CreatedOn," & _
                                                        "ThisAccountID," & _
                                                        "ReconID" & _
                                                        ") " & _
                            "VALUES ("

                lsIDAPDetail = System.Guid.NewGuid.ToString

                If UCase(gs_DataProvider) = "JET" Then
                    lsSQLQuery = lsSQLQuery & " {guid {" & lsIDAPDetail & "}},"
                Else
                    lsSQLQuery = lsSQLQuery & " '{" & lsIDAPDetail & "}',"
                End If

                ' Only the offset row's detail ID is kept, because fp_InsertDepositEntry links its
                ' DepositDetails row to that row.
                If lRowsAffected <> 1 Then
                    lsIDDetailNegative = lsIDAPDetail
                End If

                If UCase(gs_DataProvider) = "JET" Then
                    lsSQLQuery = lsSQLQuery & " {guid {" & lsEntry & "}},"
                Else
                    lsSQLQuery = lsSQLQuery & " '{" & lsEntry & "}',"
                End If
                If Not UCase(gs_DataProvider) = "SQL" Then
                    lsSQLQuery = lsSQLQuery & gf_GetDecimalDate(Now) & ","
                Else
                    lsSQLQuery = lsSQLQuery & "'" & gf_ConvertDateToISOFormat(Now) & "',"
                End If
                ' Pass 1 always records transaction type 20, while pass 2 records the type chosen
                ' earlier.
                If lRowsAffected = 1 Then
                    lsSQLQuery = lsSQLQuery & 20 & ","
                Else
                    lsSQLQuery = lsSQLQuery & lTransactionType & ","
                End If
                lsSQLQuery = lsSQLQuery & "'" & lsEntryNo & "'" & ","
                lsSQLQuery = lsSQLQuery & " NULL " & ","
                lsSQLQuery = lsSQLQuery & " NULL " & ","
                ' Both detail rows are written with isCleared = -1.
                lsSQLQuery = lsSQLQuery & -1 & ","


                If lRowsAffected = 1 Then

                    ' The reconciled account's side is chosen here, filling DebitAccountID,
                    ' CreditAccountID, DebitAmount and CreditAmount in that order.
                    If Not pIsAutoAdjust Then
                        ' With no earned amount the reconciled account is always credited,
                        ' whatever fbIsDebitAccount says.
                        If pEarnedAmt = 0 Then
                            lsSQLQuery = lsSQLQuery & "NULL" & ","
                            lsSQLQuery = lsSQLQuery & "'" & fsCurrentReconAccountID & "'" & ","
                            lsSQLQuery = lsSQLQuery & "NULL" & ","
                            lsSQLQuery = lsSQLQuery & gf_CleanNumber(Abs(pAmount)) & ","

                        Else
                            ' With an earned amount, a debit-type account is debited and
                            ' lbDebitIsPositive is set so pass 2 credits the offset account.
                            If fbIsDebitAccount Then
                                lsSQLQuery = lsSQLQuery & "'" & fsCurrentReconAccountID & "'" & ","
                                lsSQLQuery = lsSQLQuery & "NULL" & ","
                                lsSQLQuery = lsSQLQuery & gf_CleanNumber(Abs(pAmount)) & ","
                                lsSQLQuery = lsSQLQuery & "NULL" & ","
                                lbDebitIsPositive = True
                            Else
                                lsSQLQuery = lsSQLQuery & "NULL" & ","
                                lsSQLQuery = lsSQLQuery & "'" & fsCurrentReconAccountID & "'" & ","
                                lsSQLQuery = lsSQLQuery & "NULL" & ","
                                lsSQLQuery = lsSQLQuery & gf_CleanNumber(Abs(pAmount)) & ","
                            End If
                        End If
                    Else
                        ' If Is auto adjust
                        If (fbIsDebitAccount And pAmount >= 0) OrElse (Not fbIsDebitAccount And pAmount < 0) Then
                            ' The reconciled account is debited when a debit-type account has a
                            ' non-negative amount or a credit-type account has a negative one. For
                            ' example, a debit-type account with pAmount = -25 fails both tests,
                            ' so it is credited 25 and pass 2 debits pComboAccount 25.
                            lsSQLQuery = lsSQLQuery & "'" & fsCurrentReconAccountID & "'" & ","
                            lsSQLQuery = lsSQLQuery & "NULL" & ","
                            lsSQLQuery = lsSQLQuery & gf_CleanNumber(Abs(pAmount)) & ","
                            lsSQLQuery = lsSQLQuery & "NULL" & ","
                            lbDebitIsPositive = True
                        Else
                            'credit the current account
                            lsSQLQuery = lsSQLQuery & "NULL" & ","
                            lsSQLQuery = lsSQLQuery & "'" & fsCurrentReconAccountID & "'" & ","
                            lsSQLQuery = lsSQLQuery & "NULL" & ","
                            lsSQLQuery = lsSQLQuery & gf_CleanNumber(Abs(pAmount)) & ","
                        End If
                    End If
                Else
                    ' lbDebitIsPositive starts False on each call, so the offset account is
                    ' debited unless pass 1 debited the reconciled account.
                    If lbDebitIsPositive Then

                        lsSQLQuery = lsSQLQuery & "NULL" & ","
                        lsSQLQuery = lsSQLQuery & "'" & pComboAccount & "'" & ","
                        lsSQLQuery = lsSQLQuery & "NULL" & ","
                        lsSQLQuery = lsSQLQuery & gf_CleanNumber(Abs(pAmount)) & ","

                    Else
                        lsSQLQuery = lsSQLQuery & "'" & pComboAccount & "'" & ","
                        lsSQLQuery = lsSQLQuery & "NULL" & ","
                        lsSQLQuery = lsSQLQuery & gf_CleanNumber(Abs(pAmount)) & ","
                        lsSQLQuery = lsSQLQuery & "NULL" & ","

                    End If
                End If

                lsSQLQuery = lsSQLQuery & "'" & Replace(pMemo, "'", "''") & "'" & ","
                If Not UCase(gs_DataProvider) = "SQL" Then
                    ' LastUpdated and CreatedOn on detail rows are the current time converted to
                    ' UTC, while TransactionDate above uses local time.
                    lsSQLQuery = lsSQLQuery & gf_GetDecimalDate(TimeZone.CurrentTimeZone.ToUniversalTime(Now())) & ","
                Else
                    lsSQLQuery = lsSQLQuery & "'" & gf_ConvertDateToISOFormat(TimeZone.CurrentTimeZone.ToUniversalTime(Now())) & "',"
                End If

                lsSQLQuery = lsSQLQuery & "'" & gs_UserID & "'"
                lsSQLQuery = lsSQLQuery & ","
                If Not UCase(gs_DataProvider) = "SQL" Then
                    lsSQLQuery = lsSQLQuery & gf_GetDecimalDate(TimeZone.CurrentTimeZone.ToUniversalTime(Now()))
                Else
                    lsSQLQuery = lsSQLQuery & "'" & gf_ConvertDateToISOFormat(TimeZone.CurrentTimeZone.ToUniversalTime(Now())) & "'"
                End If

                lsSQLQuery = lsSQLQuery & ","
                ' ThisAccountID names the account each detail row belongs to, matching the account
                ' set in that pass's debit or credit column.
                If lRowsAffected = 1 Then
                    lsSQLQuery = lsSQLQuery & "'" & fsCurrentReconAccountID & "'"
                Else
                    lsSQLQuery = lsSQLQuery & "'" & pComboAccount & "'"
                End If

                lsSQLQuery = lsSQLQuery & ","

                ' Only the reconciled account's row carries fReconID; the offset row's ReconID
                ' stays NULL.
                If lRowsAffected = 1 Then
                    If UCase(gs_DataProvider) = "JET" Then
                        lsSQLQuery = lsSQLQuery & " {guid {" & fReconID.ToString() & "}}"
                    Else
                        lsSQLQuery = lsSQLQuery & " '{" & fReconID.ToString & "}'"
                    End If
                Else
                    lsSQLQuery = lsSQLQuery & "NULL"
                End If


                lsSQLQuery = lsSQLQuery & ")"
                lsSQLQuery = lsSQLQuery & ";"


                gf_ExecuteQueryScalar(lsSQLQuery, Nothing, False)

            Next

            ' The follow-up table depends on the transaction type: checks get a CheckDetails row
            ' and deposits get Deposit and DepositDetails rows; any other type stops here.
            If lTransactionType = TransactionType.Check Then
                Call fp_InsertCheckEntry(lsEntry, gf_CleanNumber(Abs(pAmount)))
            ElseIf lTransactionType = TransactionType.Deposit Then
                Call fp_InsertDepositEntry(lsEntry, pComboAccount, _
                                           gf_CleanNumber(Abs(pAmount)), lsIDDetailNegative)


            End If


        Catch ex As Exception
            Throw
        End Try


    End Sub

    ''' <summary>
    ''' With lb_Get, reads the ENTRY_NUMBER setting and returns "1" when it is blank, or otherwise
    ''' the value produced by gf_GetNewRefNum from it. With lb_Save, writes ls_EntryNo back.
    ''' Exceptions are swallowed, so on failure ls_EntryNo keeps whatever value the caller passed
    ''' in.
    ''' </summary>
    Private Sub fp_GetSaveEntryNumber(ByRef ls_EntryNo As String,
                                      Optional ByVal lb_Get As Boolean = True,
                                      Optional ByVal lb_Save As Boolean = False)
        Dim ls_SavedEntry As String
        Dim lb_EntryNum As Boolean
        Dim li_N As Integer

        Try
            '====== Saved Entry num will be None initially, then 1,2,.. subsequently
            If lb_Get Then
                ls_SavedEntry = GetRegistrySettings.gf_GetSettings("", "ENTRY_NUMBER", "String", "")


                If ls_SavedEntry.Trim = "" Then
                    ls_EntryNo = "1"
                Else
                    ls_EntryNo = gf_GetNewRefNum(ls_SavedEntry)
                End If

            End If

            If lb_Save Then
                lb_EntryNum = True
                ' Scans character by character and stops at the first digit: "A12" stops at '1',
                ' while "ABC" and "" find none.
                For li_N = 0 To ls_EntryNo.Length - 1
                    If IsNumeric(ls_EntryNo(li_N)) Then
                        lb_EntryNum = False
                        Exit For
                    End If
                Next
                ' The setting is written only when the entry number contains at least one digit,
                ' so "ABC" or an empty string never replaces the stored value.
                If Not lb_EntryNum Then
                    ff_WriteSettings("", "ENTRY_NUMBER", ls_EntryNo)
                End If
            End If


        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Adds one CheckDetails row with a new CheckID linked to pAPTranID. All three dates are the
    ''' current UTC time, and PrintStatus is -1. Errors are swallowed here, unlike
    ''' fp_InsertDepositEntry, which rethrows them.
    ''' </summary>
    Private Sub fp_InsertCheckEntry(ByRef pAPTranID As String, ByRef pAmount As Double)

        Dim lSQLQuery As String

        Try
            lSQLQuery = "INSERT INTO CheckDetails (CheckID,APTransactionID,CheckDate,TransactionDate,LastUpdated,Amount,PrintStatus,LastUpdatedBy) "
            lSQLQuery = lSQLQuery & "VALUES ( "
            If UCase(gs_DataProvider) = "JET" Then
                lSQLQuery = lSQLQuery & " {guid {" & System.Guid.NewGuid.ToString & "}},"
            Else
                lSQLQuery = lSQLQuery & " '{" & System.Guid.NewGuid.ToString & "}',"
            End If
            If UCase(gs_DataProvider) = "JET" Then
                lSQLQuery = lSQLQuery & " {guid {" & pAPTranID & "}},"
            Else
                lSQLQuery = lSQLQuery & " '{" & pAPTranID & "}',"
            End If
            If Not UCase(gs_DataProvider) = "SQL" Then
                lSQLQuery = lSQLQuery & gf_GetDecimalDate(TimeZone.CurrentTimeZone.ToUniversalTime(Now())) & ","
                lSQLQuery = lSQLQuery & gf_GetDecimalDate(TimeZone.CurrentTimeZone.ToUniversalTime(Now())) & ","
                lSQLQuery = lSQLQuery & gf_GetDecimalDate(TimeZone.CurrentTimeZone.ToUniversalTime(Now())) & ","
            Else
                lSQLQuery = lSQLQuery & "'" & gf_ConvertDateToISOFormat(TimeZone.CurrentTimeZone.ToUniversalTime(Now())) & "',"
                lSQLQuery = lSQLQuery & "'" & gf_ConvertDateToISOFormat(TimeZone.CurrentTimeZone.ToUniversalTime(Now())) & "',"
                lSQLQuery = lSQLQuery & "'" & gf_ConvertDateToISOFormat(TimeZone.CurrentTimeZone.ToUniversalTime(Now())) & "',"
            End If
            ' Formatting with the invariant culture keeps a '.' decimal separator, so locales that
            ' use ',' cannot break the SQL number.
            lSQLQuery = lSQLQuery & pAmount.ToString(System.Globalization.CultureInfo.InvariantCulture) & ","
            lSQLQuery = lSQLQuery & -1 & ","
            lSQLQuery = lSQLQuery & "'" & gs_UserID & "'"
            lSQLQuery = lSQLQuery & ")" & ";"

            gf_ExecuteQuery(lSQLQuery, Nothing)

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Writes a Deposit header into fsCurrentReconAccountID and one DepositDetails row drawn from
    ''' pcmbAccountID. The two rows share lsDepositID, and the detail row points at pAPDetailID, the
    ''' offset detail row written by fp_MakeAPTablesEntry.
    ''' </summary>
    Private Sub fp_InsertDepositEntry(ByRef pAPTranID As String,
                                      ByRef pcmbAccountID As String,
                                      ByRef pAmount As Double,
                                      ByVal pAPDetailID As String)

        Dim lsDepositID As String
        Dim lsSQLQuery As String

        Try
            ' The same generated ID is the Deposit key and the DepositDetails foreign key, so both
            ' inserts must use this one value.
            lsDepositID = System.Guid.NewGuid.ToString
            '=============INSERT INTO DEPOSIT=================
            lsSQLQuery = lsSQLQuery & "INSERT INTO Deposit (" & _
                          "DepositTransactionID," & _
                          "ApTransactionID," & _
                          "DepositToAccountID," & _
                          "DepositTotal," & _
                          "TransactionDate," & _
                          "CreatedOn," & _
                          "Lastupdated," & _
                          "LastUpdatedBy" & _
                          ") " & _
              "VALUES ("
            If UCase(gs_DataProvider) = "JET" Then
                lsSQLQuery = lsSQLQuery & " {guid {" & lsDepositID & "}},"
            Else
                lsSQLQuery = lsSQLQuery & " '{" & lsDepositID & "}',"
            End If


            If UCase(gs_DataProvider) = "JET" Then
                lsSQLQuery = lsSQLQuery & " {guid {" & pAPTranID & "}},"
            Else
                lsSQLQuery = lsSQLQuery & " '{" & pAPTranID & "}',"
            End If

            ' The reconciled account is the deposit target, the same account the header row lists
            ' as ParentAccountID.
            lsSQLQuery = lsSQLQuery & "'" & fsCurrentReconAccountID & "',"
            lsSQLQuery = lsSQLQuery & pAmount.ToString(System.Globalization.CultureInfo.InvariantCulture) & ","

            If Not UCase(gs_DataProvider) = "SQL" Then
                lsSQLQuery = lsSQLQuery & gf_GetDecimalDate(TimeZone.CurrentTimeZone.ToUniversalTime(Now())) & ","
                lsSQLQuery = lsSQLQuery & gf_GetDecimalDate(TimeZone.CurrentTimeZone.ToUniversalTime(Now())) & ","
                lsSQLQuery = lsSQLQuery & gf_GetDecimalDate(TimeZone.CurrentTimeZone.ToUniversalTime(Now())) & ","
            Else
                lsSQLQuery = lsSQLQuery & "'" & gf_ConvertDateToISOFormat(TimeZone.CurrentTimeZone.ToUniversalTime(Now())) & "',"
                lsSQLQuery = lsSQLQuery & "'" & gf_ConvertDateToISOFormat(TimeZone.CurrentTimeZone.ToUniversalTime(Now())) & "',"
                lsSQLQuery = lsSQLQuery & "'" & gf_ConvertDateToISOFormat(TimeZone.CurrentTimeZone.ToUniversalTime(Now())) & "',"
            End If

            lsSQLQuery = lsSQLQuery & "'" & gs_UserID & "'"
            lsSQLQuery = lsSQLQuery & ")" & ";"

            gf_ExecuteQuery(lsSQLQuery, Nothing)
            '============================================
            '=============INSERT INTO DEPOSITDETAILS=================
            lsSQLQuery = "INSERT INTO DepositDetails (" & _
                            "DepositDetailTransactionID," & _
                            "DepositTransactionID," & _
                            "APTransDetailID," & _
                            "DepositFromAccountID," & _
                            "Amount," & _
                            "TransactionDate," & _
                            "CreatedOn," & _
                            "Lastupdated," & _
                            "LastUpdatedBy" & _
                            ") "
            ' The detail row needs its own new key as well as the parent deposit's ID, hence two
            ' separate GUIDs below.
            lsSQLQuery = lsSQLQuery & "VALUES ("
            If UCase(gs_DataProvider) = "JET" Then
                lsSQLQuery = lsSQLQuery & " {guid {" & System.Guid.NewGuid.ToString & "}},"
            Else
                lsSQLQuery = lsSQLQuery & " '{" & System.Guid.NewGuid.ToString & "}',"
            End If

            If UCase(gs_DataProvider) = "JET" Then
                lsSQLQuery = lsSQLQuery & " {guid {" & lsDepositID & "}},"
            Else
                lsSQLQuery = lsSQLQuery & " '{" & lsDepositID & "}',"
            End If
            If UCase(gs_DataProvider) = "JET" Then
                lsSQLQuery = lsSQLQuery & " {guid {" & pAPDetailID & "}},"
            Else
                lsSQLQuery = lsSQLQuery & " '{" & pAPDetailID & "}',"
            End If

            ' The offset account is recorded as the source of the deposited funds.
            lsSQLQuery = lsSQLQuery & "'" & pcmbAccountID & "',"
            lsSQLQuery = lsSQLQuery & pAmount.ToString(System.Globalization.CultureInfo.InvariantCulture) & ","
            If Not UCase(gs_DataProvider) = "SQL" Then
                lsSQLQuery = lsSQLQuery & gf_GetDecimalDate(TimeZone.CurrentTimeZone.ToUniversalTime(Now())) & ","
                lsSQLQuery = lsSQLQuery & gf_GetDecimalDate(TimeZone.CurrentTimeZone.ToUniversalTime(Now())) & ","
                lsSQLQuery = lsSQLQuery & gf_GetDecimalDate(TimeZone.CurrentTimeZone.ToUniversalTime(Now())) & ","
            Else
                lsSQLQuery = lsSQLQuery & "'" & gf_ConvertDateToISOFormat(TimeZone.CurrentTimeZone.ToUniversalTime(Now())) & "',"
                lsSQLQuery = lsSQLQuery & "'" & gf_ConvertDateToISOFormat(TimeZone.CurrentTimeZone.ToUniversalTime(Now())) & "',"
                lsSQLQuery = lsSQLQuery & "'" & gf_ConvertDateToISOFormat(TimeZone.CurrentTimeZone.ToUniversalTime(Now())) & "',"
            End If

            lsSQLQuery = lsSQLQuery & "'" & gs_UserID & "'"
            lsSQLQuery = lsSQLQuery & ")" & ";"

            gf_ExecuteQuery(lsSQLQuery, Nothing)

        Catch ex As Exception
            Throw
        End Try

    End Sub
End Class
