' Builds the reminder lists on the reminder form by filling two shared DataTables:
' f_dtReminderDetails gets one row per pending item group, and f_dtReminderSummary gets one
' heading row per reminder kind. Each method follows the same path: it calls gp_cnGlobal(True),
' builds an OleDb query over the WorkFlow table or ExpenseLog, binds gs_UserID to the single ?
' placeholder unless the user is SUPERVISOR, and reads the results into detail rows. It adds a
' summary row only when it added at least one detail. Detail column 4 and summary column 0 hold
' the same group text, which links a summary to its details. Option Strict Off lets the code
' compare reader fields, which are Objects, directly to strings.
Option Strict Off
Option Explicit On

Imports Infragistics.Win.UltraWinToolbars
Imports System.Data.OleDb

Partial Public Class frmReminder
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Lists expense entries (WorkFlow EntryType 7) whose latest workflow step has WorkFlowAction 1
    ''' or 3. It writes one detail row per project or employee and workflow type, with the entry
    ''' count for that group.
    ''' </summary>
    Private Sub fp_GetNonAppExpenseEntries()

        Dim cmExecute As New OleDbCommand
        Dim cmReminder As New OleDbCommand
        Dim orReader As OleDbDataReader
        Dim ssCountDescription As String
        Dim ssMainDesc As String
        Dim ssLinkedRecordId As String
        Dim ssLinkedRecordIdForDB As String
        Dim inNumOfEntry As Integer
        Dim dtrow As DataRow
        Dim inTotal As Integer = 0

        ' Each method here calls this before building a command on cnGlobal, so the shared
        ' connection is prepared before ExecuteReader runs.
        mdlGDatabase.gp_cnGlobal(True)

        Try
            Dim ssSQL As String
            Dim ssFieldName As String

            ' The toolbar caption decides the grouping column. If the employee label is "Employee"
            ' and the caption reads "View By Employee", rows are grouped by ProjectID; any other
            ' caption groups them by EmployeeID.
            If TB.Tools("kViewByPrjEmp").SharedProps.Caption = "View By " & gs_Employee_CusLabels(0) Then
                ssFieldName = "ProjectID"
            Else
                ssFieldName = "EmployeeID"
            End If

            ssSQL = "SELECT Count(*) as CountEL, Expenselog." & ssFieldName & ",  Workflow.WorkFlowType"
            ssSQL = ssSQL & " FROM Expenselog INNER JOIN "
            ' The innermost query takes, for each LinkedRecordID and WorkFlowType pair, the newest
            ' LastUpdated. Joining WorkFlow back on all three columns keeps only that newest row,
            ' so a record counts only when its latest step passes the EntryType and WorkFlowAction
            ' filter below.
            ssSQL = ssSQL & " (SELECT WorkFlow.LinkedRecordID, Workflow.WorkFlowType FROM WorkFlow INNER JOIN"
            ssSQL = ssSQL & " (SELECT WorkFlow.LinkedRecordID, WorkFlow.WorkFlowType, Max(WorkFlow.LastUpdated) AS MaxOfLastUpdated"
            ssSQL = ssSQL & " FROM WorkFlow GROUP BY WorkFlow.LinkedRecordID, WorkFlow.WorkFlowType) LastWFItems"
            ssSQL = ssSQL & " ON (WorkFlow.LinkedRecordID = LastWFItems.LinkedRecordID AND WorkFlow.WorkFlowType = LastWFItems.WorkFlowType AND WorkFlow.LastUpdated ="
            ssSQL = ssSQL & " LastWFItems.MaxofLastUpdated)"
            ssSQL = ssSQL & " WHERE (WorkFlow.EntryType = 7) AND (WorkFlow.WorkFlowAction=1 OR WorkFlow.WorkFlowAction=3) "
            ' The SentTo placeholder is added only for non-supervisor users, so a supervisor sees
            ' every pending item. The matching parameter is added under the same ToUpper test
            ' further down; the two tests must stay identical or the placeholder and parameter
            ' count will not match.
            If gs_UserID.ToUpper <> "SUPERVISOR" Then
                ssSQL = ssSQL & " AND (WorkFlow.SentTo=?)"
            End If
            ssSQL = ssSQL & " ) WorkFlow "
            ' On the "SQL" provider, ELID is compared with LinkedRecordID directly. On every other
            ' provider, LinkedRecordID is wrapped in braces first, so abc is compared as {abc}.
            If gs_DataProvider.ToUpper = "SQL" Then
                ssSQL = ssSQL & " ON Expenselog.ELID=WorkFlow.LinkedRecordID "
            Else
                ssSQL = ssSQL & " ON Expenselog.ELID=('{' + WorkFlow.LinkedRecordID + '}') "
            End If

            ' Grouping by the chosen ID and the workflow type gives one result row per pair, and
            ' CountEL holds the number of expense entries in that pair.
            ssSQL = ssSQL & " GROUP BY Expenselog." + ssFieldName + ", Workflow.WorkFlowType;"

            ' The [@] marker is filled per row with the workflow type. The text ends with the
            ' custom label of the grouping that the caption test chose.
            ssCountDescription = "Expense Entries waiting for your [@] approval for " & IIf(ssFieldName = "EmployeeID", gs_Employee_CusLabels(0), gs_Project_CusLabels(0))
            cmReminder = New OleDbCommand(ssSQL, cnGlobal)
            If gs_UserID.ToUpper <> "SUPERVISOR" Then
                cmReminder.Parameters.AddWithValue("?", gs_UserID)
            End If

            orReader = cmReminder.ExecuteReader()
            While orReader.Read() = True

                inTotal = inTotal + 1
                dtrow = f_dtReminderDetails.NewRow()
                ' Appending "" turns a DBNull into text before the conversion.
                inNumOfEntry = CInt(CStr(orReader("CountEL") & ""))
                If inNumOfEntry = 0 Then
                    Exit While
                End If
                ssLinkedRecordId = CStr(orReader(ssFieldName) & "")
                ' Only the @ is replaced, so the brackets stay. With type "Billing", project label
                ' "Project" and ID P1, the text becomes "Expense Entries waiting for your
                ' [Billing] approval for Project P1".
                ssMainDesc = ssCountDescription.Replace("@", CStr(orReader("WorkFlowType"))) & " " & ssLinkedRecordId
                ssLinkedRecordIdForDB = ssLinkedRecordId

                ' Detail columns hold the description, the count (or an amount in the unsubmitted
                ' list), a type tag, the linked ID text and the group name. The group name must
                ' match column 0 of the summary row added below.
                dtrow(0) = ssMainDesc
                dtrow(1) = inNumOfEntry
                dtrow(2) = "Expenselog"
                dtrow(3) = ssLinkedRecordIdForDB
                dtrow(4) = "Expense Entry Reminder"
                f_dtReminderDetails.Rows.Add(dtrow)
                ssMainDesc = ""
            End While
            ' The summary shows how many detail rows were read, not how many entries they contain.
            ' Three groups holding 2, 5 and 1 entries give "Expense Entry Reminders (3)".
            If inTotal > 0 Then
                dtrow = f_dtReminderSummary.NewRow()
                dtrow(0) = "Expense Entry Reminder"
                dtrow(1) = "Expense Entry Reminders (" & inTotal & ")"
                f_dtReminderSummary.Rows.Add(dtrow)
            End If
        Catch ex As Exception
            ' Rows added before an exception stay in both tables; the error is only passed to the
            ' shared handler.
            gp_ExceptionHandler(ex, False, False)
        Finally
            ' The reader must be closed, and the command disposed, whether the query succeeded or
            ' failed.
            If Not orReader Is Nothing Then
                orReader.Close()
            End If
            If Not cmReminder Is Nothing Then
                cmReminder.Dispose()
            End If
            dtrow = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Lists expense entries with ApprovalStatus 0, summing ELChgAmt per project or employee. The
    ''' detail column 1 holds a formatted currency amount instead of a count.
    ''' </summary>
    Private Sub fp_GetUnSubmittedExpenseEntries()

        Dim cmExecute As New OleDbCommand
        Dim cmReminder As OleDbCommand
        Dim orReader As OleDbDataReader
        Dim ssCountDescription As String
        Dim ssMainDesc As String
        Dim ssLinkedRecordId As String
        Dim ssLinkedRecordIdForDB As String
        Dim ssSumOfEL As String
        Dim dtrow As DataRow
        Dim inTotal As Integer

        mdlGDatabase.gp_cnGlobal(True)

        Try
            Dim ssSQL As String
            Dim ssFieldName As String

            If TB.Tools("kViewByPrjEmp").SharedProps.Caption = "View By " & gs_Employee_CusLabels(0) Then
                ssFieldName = "ProjectID"
            Else
                ssFieldName = "EmployeeID"
            End If

            ' Here the supervisor test compares gs_UserID as it is, without ToUpper. The parameter
            ' test below uses the same exact form, so the placeholder and the parameter stay in
            ' step.
            If gs_UserID = "SUPERVISOR" Then

                ssSQL = "SELECT SUM(ELChgAmt) as SumEL, ExpenseLog." & ssFieldName & " "
                ssSQL = ssSQL & " FROM ExpenseLog WHERE "
                ' The supervisor query also requires VendorBillID to be null and covers every
                ' employee.
                ssSQL = ssSQL & " ExpenseLog.ApprovalStatus = 0 "
                ssSQL = ssSQL & " AND (VendorBillID IS NULL) GROUP BY " & ssFieldName & " ;"

                ssCountDescription = "Expense Entries waiting for submission for " & IIf(ssFieldName = "EmployeeID", gs_Employee_CusLabels(0), gs_Project_CusLabels(0))

            Else
                ssSQL = "SELECT SUM(ELChgAmt) as SumEL ,ExpenseLog." & ssFieldName & " "
                ssSQL = ssSQL & " FROM ExpenseLog WHERE "
                ' The per-user query limits rows to the signed-in user's own EmployeeID, whichever
                ' column the rows are grouped by.
                ssSQL = ssSQL & " ExpenseLog.ApprovalStatus = 0 AND ExpenseLog.EmployeeID = ?" & " GROUP BY " & ssFieldName & " ;"
                ssCountDescription = "Expense Entries waiting for submission for " & IIf(ssFieldName = "EmployeeID", gs_Employee_CusLabels(0), gs_Project_CusLabels(0))

            End If

            cmReminder = New OleDbCommand(ssSQL, cnGlobal)
            If gs_UserID <> "SUPERVISOR" Then
                cmReminder.Parameters.AddWithValue("?", gs_UserID)
            End If

            orReader = cmReminder.ExecuteReader()
            While orReader.Read() = True

                inTotal = inTotal + 1
                dtrow = f_dtReminderDetails.NewRow()
                ' A null sum becomes an empty string before formatting.
                ssSumOfEL = CStr(orReader("SumEL") & "")
                ssLinkedRecordId = CStr(orReader(ssFieldName) & "")
                ssMainDesc = ssCountDescription & " " & ssLinkedRecordId
                ssLinkedRecordIdForDB = ssLinkedRecordId

                dtrow(0) = ssMainDesc
                ' FormatCurrency applies the system currency format with two decimals; for
                ' example, 1234.5 is shown as $1,234.50 under a US locale.
                dtrow(1) = FormatCurrency(ssSumOfEL, 2)
                dtrow(2) = "UnSubmittedExpenseLog"
                dtrow(3) = ssLinkedRecordIdForDB
                dtrow(4) = "Expense Entry Un-Submitted Reminder"
                f_dtReminderDetails.Rows.Add(dtrow)
                ssMainDesc = ""
            End While
            If inTotal > 0 Then
                dtrow = f_dtReminderSummary.NewRow()
                dtrow(0) = "Expense Entry Un-Submitted Reminder"
                dtrow(1) = "Expense Entry Un-Submitted Reminders (" & inTotal & ")"
                f_dtReminderSummary.Rows.Add(dtrow)
            End If
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, False)
        Finally
            If Not orReader Is Nothing Then
                orReader.Close()
            End If
            If Not cmReminder Is Nothing Then
                cmReminder.Dispose()
            End If
            dtrow = Nothing
        End Try
    End Sub


    ''' <summary>
    ''' Lists vendor bills (WorkFlow EntryType 11) whose latest workflow step has action 1 or 3. It
    ''' groups them by bill number and workflow type, using the same newest-step subquery as the
    ''' expense query.
    ''' </summary>
    Private Sub fp_GetNonAppVBEntries()

        Dim cmExecute As New OleDbCommand
        Dim cmReminder As New OleDbCommand
        Dim orReader As OleDbDataReader
        Dim ssCountDescription As String
        Dim ssMainDesc As String
        Dim ssLinkedRecordId As String
        Dim ssLinkedRecordIdForDB As String
        Dim inNumOfEntry As Integer
        Dim dtrow As DataRow
        Dim inTotal As Integer

        mdlGDatabase.gp_cnGlobal(True)

        Try

            Dim ssSQL As String
            ssSQL = "SELECT  Count(*) as CountVB, BillNumber , Workflow.WorkFlowType "
            ssSQL = ssSQL & " FROM VendorBill INNER JOIN "
            ssSQL = ssSQL & " (SELECT WorkFlow.LinkedRecordID, Workflow.WorkFlowType FROM WorkFlow INNER JOIN"
            ssSQL = ssSQL & " (SELECT WorkFlow.LinkedRecordID, WorkFlow.WorkFlowType, Max(WorkFlow.LastUpdated) AS MaxOfLastUpdated"
            ssSQL = ssSQL & " FROM WorkFlow GROUP BY WorkFlow.LinkedRecordID, WorkFlow.WorkFlowType) LastWFItems"
            ssSQL = ssSQL & " ON (WorkFlow.LinkedRecordID = LastWFItems.LinkedRecordID AND WorkFlow.WorkFlowType = LastWFItems.WorkFlowType AND WorkFlow.LastUpdated ="
            ssSQL = ssSQL & " LastWFItems.MaxofLastUpdated)"
            ssSQL = ssSQL & " WHERE (WorkFlow.EntryType = 11) AND (WorkFlow.WorkFlowAction=1 OR WorkFlow.WorkFlowAction=3) "
            If gs_UserID.ToUpper <> "SUPERVISOR" Then
                ssSQL = ssSQL & " AND (WorkFlow.SentTo=?)"
            End If
            ssSQL = ssSQL & " ) WorkFlow "
            ' LinkedRecordID is matched to VendorBillID, but rows are grouped and labelled by
            ' BillNumber. Bills that share a number are therefore counted together.
            ssSQL = ssSQL & " ON VendorBill.VendorBillID=WorkFlow.LinkedRecordID "
            ssSQL = ssSQL & "  GROUP BY VendorBill.BillNumber, Workflow.WorkFlowType;"

            ' With vendor label "Vendor", type "Billing" and bill 1001, a row reads "Vendor Bill
            ' Entries waiting for your [Billing] approval for Vendor Bill no  1001". The double
            ' space comes from the trailing space here plus the separator that is added.
            ssCountDescription = gs_Vendor_CusLabels(0) & " Bill Entries waiting for your [@] approval for " & gs_Vendor_CusLabels(0) & " Bill no "
            cmReminder = New OleDbCommand(ssSQL, cnGlobal)
            If gs_UserID.ToUpper <> "SUPERVISOR" Then
                cmReminder.Parameters.AddWithValue("?", gs_UserID)
            End If

            orReader = cmReminder.ExecuteReader()
            While orReader.Read() = True

                inTotal = inTotal + 1
                dtrow = f_dtReminderDetails.NewRow()
                inNumOfEntry = CInt(CStr(orReader("CountVB") & ""))
                If inNumOfEntry = 0 Then
                    Exit While
                End If
                ssLinkedRecordId = CStr(orReader("BillNumber") & "")
                ssMainDesc = ssCountDescription.Replace("@", CStr(orReader("WorkFlowType"))) & " " & ssLinkedRecordId
                ssLinkedRecordIdForDB = ssLinkedRecordId

                dtrow(0) = ssMainDesc
                dtrow(1) = inNumOfEntry
                ' The "VB" tag and the bill number in column 3 let the detail row be told apart
                ' from the other reminder kinds.
                dtrow(2) = "VB"
                dtrow(3) = ssLinkedRecordIdForDB
                dtrow(4) = gs_Vendor_CusLabels(0) & " Bill Entry Reminder"
                f_dtReminderDetails.Rows.Add(dtrow)
                ssMainDesc = ""
            End While
            If inTotal > 0 Then
                dtrow = f_dtReminderSummary.NewRow()
                dtrow(0) = gs_Vendor_CusLabels(0) & " Bill Entry Reminder"
                dtrow(1) = gs_Vendor_CusLabels(0) & " Bill Entry Reminders (" & inTotal & ")"
                f_dtReminderSummary.Rows.Add(dtrow)
            End If
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, False)
        Finally
            If Not orReader Is Nothing Then
                orReader.Close()
            End If
            If Not cmReminder Is Nothing Then
                cmReminder.Dispose()
            End If
            dtrow = Nothing
        End Try
    End Sub


    ''' <summary>
    ''' Gathers invoices awaiting approval in two passes. The first pass finds invoices whose latest
    ''' workflow step (EntryType 9) has action 1 or 3. The second finds draft invoices that have no
    ''' action 2 step. Each pass puts its rows into three buckets by workflow type and adds at most
    ''' one detail row per bucket.
    ''' </summary>
    Private Sub fp_GetNonAppInvoices()

        Dim cmExecute As New OleDbCommand
        Dim cmReminder As New OleDbCommand
        Dim orReader As OleDbDataReader
        Dim ssCountDescription As String
        Dim ssMainDesc As String
        Dim ssLinkedRecordId As String
        Dim ssLinkedRecordIdForDB As String
        Dim inNumOfEntry As Integer
        Dim dtrow As DataRow
        Dim inTotal As Integer = 0

        ' Each bucket keeps a count and a quoted, comma-separated list of invoice numbers. These
        ' are reset between the two passes.
        Dim ssLinkedRecBill As String = ""


        Dim inBillTotal As Integer = 0


        Dim ssLinkedRecBillPay As String = ""
        Dim inBillPayTotal As Integer = 0

        Dim ssLinkedRecPay As String = ""
        Dim inPayTotal As Integer = 0

        mdlGDatabase.gp_cnGlobal(True)

        Try
            Dim ssSQL As String

            ssSQL = "SELECT  Count(*) as CountIR, TransactionTable.TransactionInvNum, Workflow.WorkFlowType "
            ssSQL = ssSQL & " FROM TransactionTable INNER JOIN "
            ssSQL = ssSQL & " (SELECT WorkFlow.LinkedRecordID, Workflow.WorkFlowType FROM WorkFlow INNER JOIN"
            ssSQL = ssSQL & " (SELECT WorkFlow.LinkedRecordID, WorkFlow.WorkFlowType, Max(WorkFlow.LastUpdated) AS MaxOfLastUpdated"
            ssSQL = ssSQL & " FROM WorkFlow GROUP BY WorkFlow.LinkedRecordID, WorkFlow.WorkFlowType) LastWFItems"
            ssSQL = ssSQL & " ON (WorkFlow.LinkedRecordID = LastWFItems.LinkedRecordID AND WorkFlow.WorkFlowType = LastWFItems.WorkFlowType AND WorkFlow.LastUpdated ="
            ssSQL = ssSQL & " LastWFItems.MaxofLastUpdated)"
            ssSQL = ssSQL & " WHERE (WorkFlow.EntryType = 9) AND (WorkFlow.WorkFlowAction=1 OR WorkFlow.WorkFlowAction=3) "
            If gs_UserID.ToUpper <> "SUPERVISOR" Then

                ssSQL = ssSQL & " AND (WorkFlow.SentTo=?)"
            End If
            ssSQL = ssSQL & " ) WorkFlow "
            ' Invoices are joined on TransactionInvNum. Because of the grouping, each reader row
            ' is one invoice and workflow type pair; CountIR is not read.
            ssSQL = ssSQL & " ON TransactionTable.TransactionInvNum = WorkFlow.LinkedRecordID "
            ssSQL = ssSQL & "  GROUP BY TransactionTable.TransactionInvNum, Workflow.WorkFlowType;"

            ssCountDescription = "Invoices waiting for your [@] approval "
            inNumOfEntry = 0
            cmReminder = New OleDbCommand(ssSQL, cnGlobal)
            If gs_UserID.ToUpper <> "SUPERVISOR" Then
                cmReminder.Parameters.AddWithValue("?", gs_UserID)
            End If
            orReader = cmReminder.ExecuteReader()
            ' Only the exact type strings "Billing and Payroll", "Billing" and "Payroll" are
            ' collected; any other WorkFlowType is skipped.
            While orReader.Read() = True
                If orReader("WorkFlowType") = "Billing and Payroll" Then
                    inBillPayTotal = inBillPayTotal + 1

                    ' Each invoice number is quoted and followed by a comma, so INV1 then INV2
                    ' builds 'INV1','INV2',.
                    ssLinkedRecBillPay += "'" & orReader("TransactionInvNum") & "',"

                ElseIf orReader("WorkFlowType") = "Billing" Then
                    inBillTotal = inBillTotal + 1
                    ssLinkedRecBill += "'" & orReader("TransactionInvNum") & "',"
                ElseIf orReader("WorkFlowType") = "Payroll" Then
                    inPayTotal = inPayTotal + 1
                    ssLinkedRecPay += "'" & orReader("TransactionInvNum") & "',"
                End If

            End While


            ' The bucket is non-empty here, so cutting the last character is within range:
            ' 'INV1','INV2', becomes 'INV1','INV2'.
            If inBillPayTotal <> 0 Then
                inTotal = inTotal + inBillPayTotal

                'remove the extra comma at the end
                ssLinkedRecBillPay = ssLinkedRecBillPay.Substring(0, Len(ssLinkedRecBillPay) - 1)

                dtrow = f_dtReminderDetails.NewRow()
                ' Unlike the other reminders, one detail row covers the whole bucket. Column 1
                ' holds the number of invoices, and column 3 holds the quoted list instead of a
                ' single ID.
                dtrow(0) = ssCountDescription.Replace("@", "Billing and Payroll")
                dtrow(1) = inBillPayTotal
                dtrow(2) = "IR"
                dtrow(3) = ssLinkedRecBillPay
                dtrow(4) = "Invoice Entry Reminder"
                f_dtReminderDetails.Rows.Add(dtrow)
            End If

            If inBillTotal <> 0 Then
                inTotal = inTotal + inBillTotal

                'remove the extra comma at the end
                ssLinkedRecBill = ssLinkedRecBill.Substring(0, Len(ssLinkedRecBill) - 1)

                dtrow = f_dtReminderDetails.NewRow()
                dtrow(0) = ssCountDescription.Replace("@", "Billing")
                dtrow(1) = inBillTotal
                dtrow(2) = "IR"
                dtrow(3) = ssLinkedRecBill
                dtrow(4) = "Invoice Entry Reminder"
                f_dtReminderDetails.Rows.Add(dtrow)
            End If

            If inPayTotal <> 0 Then
                inTotal = inTotal + inPayTotal

                'remove the extra comma at the end
                ssLinkedRecPay = ssLinkedRecPay.Substring(0, Len(ssLinkedRecPay) - 1)

                dtrow = f_dtReminderDetails.NewRow()
                dtrow(0) = ssCountDescription.Replace("@", "Payroll")
                dtrow(1) = inPayTotal
                dtrow(2) = "IR"
                dtrow(3) = ssLinkedRecPay
                dtrow(4) = "Invoice Entry Reminder"
                f_dtReminderDetails.Rows.Add(dtrow)
            End If

            ' The second pass uses the exact, case-sensitive supervisor test for both the
            ' placeholder and the parameter below.
            If gs_UserID = "SUPERVISOR" Then

                ssSQL = "SELECT Count(*) as CountIR, TransactionTable.TransactionInvNum, Workflow.WorkFlowType"
                ssSQL = ssSQL & " FROM (Workflow INNER JOIN TransactionTable ON "
                ssSQL = ssSQL & " Workflow.LinkedRecordID = TransactionTable.TransactionInvNum )"
                ' The left join looks for an action 2 row with the same LinkedRecordID and
                ' WorkFlowType. Filtering on LRID IS NULL keeps only the pairs that have no such
                ' row.
                ssSQL = ssSQL & " LEFT JOIN (SELECT LinkedRecordID AS LRID, WorkFlowType AS WFT FROM WorkFlow WF WHERE WF.WorkFlowAction = 2 AND WF.EntryType = 9) AS Approved "
                ssSQL = ssSQL & " ON Workflow.LinkedRecordID = Approved.LRID AND Workflow.WorkFlowType = Approved.WFT"

                ' Unlike the first pass, this does not limit rows to the newest step. Every
                ' WorkFlow row with action 1 or 3 on an IsDraft = -1 invoice qualifies, and the
                ' grouping merges them per invoice and type.
                ssSQL = ssSQL & " WHERE ((((Workflow.WorkFlowAction)=1 Or (Workflow.WorkFlowAction)=3) AND IsDraft = -1 )"
                ssSQL = ssSQL & " AND LRID IS NULL)"
                ssSQL = ssSQL & " GROUP BY TransactionInvNum, Workflow.WorkFlowType;"

                ssCountDescription = "Draft Invoices waiting for your [@] approval "
            Else

                ssSQL = "SELECT Count(*) as CountIR, TransactionTable.TransactionInvNum, Workflow.WorkFlowType"
                ssSQL = ssSQL & " FROM (Workflow INNER JOIN TransactionTable ON "
                ssSQL = ssSQL & " Workflow.LinkedRecordID = TransactionTable.TransactionInvNum )"
                ssSQL = ssSQL & " LEFT JOIN (SELECT LinkedRecordID AS LRID, WorkFlowType AS WFT FROM WorkFlow WF WHERE WF.WorkFlowAction = 2 AND WF.EntryType = 9) AS Approved "
                ssSQL = ssSQL & " ON Workflow.LinkedRecordID = Approved.LRID AND Workflow.WorkFlowType = Approved.WFT"
                ' For non-supervisors, this pass filters on ApprovedBy rather than
                ' WorkFlow.SentTo.
                ssSQL = ssSQL & " WHERE ( ((ApprovedBy = ?) AND ((Workflow.WorkFlowAction)=1 Or (Workflow.WorkFlowAction)=3)  AND IsDraft = -1 )"

                ssSQL = ssSQL & " AND LRID IS NULL)"
                ssSQL = ssSQL & " GROUP BY TransactionInvNum, Workflow.WorkFlowType;"

                ssCountDescription = "Draft Invoices waiting for your [@] approval "

            End If

            inNumOfEntry = 0
            ssMainDesc = ""
            cmReminder = New OleDbCommand(ssSQL, cnGlobal)
            If gs_UserID <> "SUPERVISOR" Then
                cmReminder.Parameters.AddWithValue("?", gs_UserID)
            End If

            orReader = cmReminder.ExecuteReader()
            ' The buckets are cleared so that first-pass invoices do not repeat in the draft rows.
            ' inTotal is not cleared, so it carries both passes.
            ssLinkedRecBillPay = ""
            ssLinkedRecBill = ""
            ssLinkedRecPay = ""

            inBillPayTotal = 0
            inBillTotal = 0
            inPayTotal = 0

            While orReader.Read() = True
                If orReader("WorkFlowType") = "Billing and Payroll" Then
                    inBillPayTotal = inBillPayTotal + 1

                    ssLinkedRecBillPay += "'" & orReader("TransactionInvNum") & "',"

                ElseIf orReader("WorkFlowType") = "Billing" Then
                    inBillTotal = inBillTotal + 1
                    ssLinkedRecBill += "'" & orReader("TransactionInvNum") & "',"
                ElseIf orReader("WorkFlowType") = "Payroll" Then
                    inPayTotal = inPayTotal + 1
                    ssLinkedRecPay += "'" & orReader("TransactionInvNum") & "',"
                End If
            End While

            If inBillPayTotal <> 0 Then
                inTotal = inTotal + inBillPayTotal

                'remove the extra comma at the end
                ssLinkedRecBillPay = ssLinkedRecBillPay.Substring(0, Len(ssLinkedRecBillPay) - 1)

                dtrow = f_dtReminderDetails.NewRow()
                ' Draft rows carry "Draft Invoices" text but use the same "IR" tag and group name
                ' as the first pass, so both appear under one summary row.
                dtrow(0) = ssCountDescription.Replace("@", "Billing and Payroll")
                dtrow(1) = inBillPayTotal
                dtrow(2) = "IR"
                dtrow(3) = ssLinkedRecBillPay
                dtrow(4) = "Invoice Entry Reminder"
                f_dtReminderDetails.Rows.Add(dtrow)
            End If

            If inBillTotal <> 0 Then
                inTotal = inTotal + inBillTotal

                'remove the extra comma at the end
                ssLinkedRecBill = ssLinkedRecBill.Substring(0, Len(ssLinkedRecBill) - 1)

                dtrow = f_dtReminderDetails.NewRow()
                dtrow(0) = ssCountDescription.Replace("@", "Billing")
                dtrow(1) = inBillTotal
                dtrow(2) = "IR"
                dtrow(3) = ssLinkedRecBill
                dtrow(4) = "Invoice Entry Reminder"
                f_dtReminderDetails.Rows.Add(dtrow)
            End If

            If inPayTotal <> 0 Then
                inTotal = inTotal + inPayTotal

                'remove the extra comma at the end
                ssLinkedRecPay = ssLinkedRecPay.Substring(0, Len(ssLinkedRecPay) - 1)

                dtrow = f_dtReminderDetails.NewRow()
                dtrow(0) = ssCountDescription.Replace("@", "Payroll")
                dtrow(1) = inPayTotal
                dtrow(2) = "IR"
                dtrow(3) = ssLinkedRecPay
                dtrow(4) = "Invoice Entry Reminder"
                f_dtReminderDetails.Rows.Add(dtrow)
            End If
            ' The total covers both passes. Two Billing invoices in the first pass and one Payroll
            ' draft give "Invoice Entry Reminders (3)".
            If inTotal > 0 Then
                dtrow = f_dtReminderSummary.NewRow()
                dtrow(0) = "Invoice Entry Reminder"
                dtrow(1) = "Invoice Entry Reminders (" & inTotal & ")"
                f_dtReminderSummary.Rows.Add(dtrow)
            End If
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, False)
        Finally
            If Not orReader Is Nothing Then
                orReader.Close()
            End If
            If Not cmReminder Is Nothing Then
                cmReminder.Dispose()
            End If
            dtrow = Nothing
        End Try
    End Sub


    ''' <summary>
    ''' Lists purchase orders (WorkFlow EntryType 15) whose latest workflow step has action 1 or 3.
    ''' It writes one detail row per PO number and workflow type, with its count.
    ''' </summary>
    Private Sub fp_GetNonAppPOEntries()

        Dim cmExecute As New OleDbCommand
        Dim cmReminder As New OleDbCommand
        Dim orReader As OleDbDataReader
        Dim ssCountDescription As String
        Dim ssMainDesc As String
        Dim ssLinkedRecordId As String
        Dim ssLinkedRecordIdForDB As String
        Dim inNumOfEntry As Integer
        Dim dtrow As DataRow
        Dim inTotal As Integer

        mdlGDatabase.gp_cnGlobal(True)

        Try
            Dim ssSQL As String

            ssSQL = "SELECT  Count(*) as CountPO, PONumber , Workflow.WorkFlowType "
            ssSQL = ssSQL & " FROM PurchaseOrder INNER JOIN "
            ssSQL = ssSQL & " (SELECT WorkFlow.LinkedRecordID, Workflow.WorkFlowType FROM WorkFlow INNER JOIN"
            ssSQL = ssSQL & " (SELECT WorkFlow.LinkedRecordID, WorkFlow.WorkFlowType, Max(WorkFlow.LastUpdated) AS MaxOfLastUpdated"
            ssSQL = ssSQL & " FROM WorkFlow GROUP BY WorkFlow.LinkedRecordID, WorkFlow.WorkFlowType) LastWFItems"
            ssSQL = ssSQL & " ON (WorkFlow.LinkedRecordID = LastWFItems.LinkedRecordID AND WorkFlow.WorkFlowType = LastWFItems.WorkFlowType AND WorkFlow.LastUpdated ="
            ssSQL = ssSQL & " LastWFItems.MaxofLastUpdated)"
            ssSQL = ssSQL & " WHERE (WorkFlow.EntryType = 15) AND (WorkFlow.WorkFlowAction=1 OR WorkFlow.WorkFlowAction=3) "
            If gs_UserID.ToUpper <> "SUPERVISOR" Then

                ssSQL = ssSQL & " AND (WorkFlow.SentTo=?)"
            End If
            ssSQL = ssSQL & " ) WorkFlow "
            ' LinkedRecordID is matched to POID, while rows are grouped and shown by PONumber.
            ssSQL = ssSQL & " ON PurchaseOrder.POID=WorkFlow.LinkedRecordID "
            ssSQL = ssSQL & "  GROUP BY PurchaseOrder.PONumber, Workflow.WorkFlowType;"

            ' With PO label "PO", type "Billing" and number 77, a row reads "PO Entries waiting
            ' for your [Billing] approval for PO no  77".
            ssCountDescription = gs_PO_Cuslabels(0) & " Entries waiting for your [@] approval for " & gs_PO_Cuslabels(0) & " no "
            cmReminder = New OleDbCommand(ssSQL, cnGlobal)
            If gs_UserID.ToUpper <> "SUPERVISOR" Then
                cmReminder.Parameters.AddWithValue("?", gs_UserID)
            End If

            orReader = cmReminder.ExecuteReader()
            While orReader.Read() = True

                inTotal = inTotal + 1
                dtrow = f_dtReminderDetails.NewRow()
                inNumOfEntry = CInt(CStr(orReader("CountPO") & ""))
                If inNumOfEntry = 0 Then
                    Exit While
                End If
                ssLinkedRecordId = CStr(orReader("PONumber") & "")
                ssMainDesc = ssCountDescription.Replace("@", CStr(orReader("WorkFlowType"))) & " " & ssLinkedRecordId
                ssLinkedRecordIdForDB = ssLinkedRecordId

                dtrow(0) = ssMainDesc
                dtrow(1) = inNumOfEntry
                dtrow(2) = "PO"
                dtrow(3) = ssLinkedRecordIdForDB
                ' The group name is built from the custom PO label. It must match the summary
                ' row's column 0 built the same way below.
                dtrow(4) = gs_PO_Cuslabels(0) & " Entry Reminder"
                f_dtReminderDetails.Rows.Add(dtrow)
                ssMainDesc = ""
            End While
            If inTotal > 0 Then
                dtrow = f_dtReminderSummary.NewRow()
                dtrow(0) = gs_PO_Cuslabels(0) & " Entry Reminder"
                dtrow(1) = gs_PO_Cuslabels(0) & " Entry Reminders (" & inTotal & ")"
                f_dtReminderSummary.Rows.Add(dtrow)
            End If
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, False)
        Finally
            If Not orReader Is Nothing Then
                orReader.Close()
            End If
            If Not cmReminder Is Nothing Then
                cmReminder.Dispose()
            End If
            dtrow = Nothing
        End Try
    End Sub


End Class
