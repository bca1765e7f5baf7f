' Rebuilds the reminder grid as a two-level master/detail view. fp_Refresh empties the shared
' summary and detail tables, then calls each reminder fetcher the current user's rights allow. The
' fetchers shown here append one detail row per item and, only when they found at least one, a
' single summary row holding the group name and a count. After every fetcher has run, both tables
' go back into the dataset, are linked on their ReminderGroup columns and are bound to the grid.
' fp_checkFormSecurity separately decides whether the form may open at all and whether deleting is
' offered.
Option Strict Off
Option Explicit On

Imports System.Data.OleDb
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.UltraWinGrid
Imports Microsoft.Win32


Partial Public Class frmReminder
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Collects every reminder group into the form's shared tables and rebinds the grid. The
    ''' fetchers only append rows, so the tables must be emptied first; otherwise each refresh would
    ''' repeat the previous results.
    ''' </summary>
    Private Function fp_Refresh() As Object

        ' Detaching the grid first lets the tables be cleared and restructured without the bound
        ' grid reacting to each change.
        If Not gridReminder.DataSource Is Nothing Then
            gridReminder.DataSource = Nothing
        End If

        f_dtReminderDetails.Rows.Clear()
        ' Clearing the constraints drops the unique and foreign-key constraints left by the
        ' previous relation. Together with Relations.Clear below, this lets the tables be removed
        ' from the dataset and re-linked later without an exception.
        f_dtReminderDetails.Constraints.Clear()
        f_dtReminderSummary.Clear()
        f_dtReminderSummary.Constraints.Clear()

        With f_dsReminder
            .Relations.Clear()
        End With

        ' Every group below follows the same gate: it runs when security is off, or when both the
        ' module's own flag (index 0) and its main-menu flag are 1.
        If gb_SecurityOn = False OrElse (gi_EmployeeSec(0) = 1 And gi_MainSec(9) = 1) Then
            ''Employees
            fp_getEmpReminder()
        End If
        If gb_SecurityOn = False OrElse (gi_VendorSec(0) = 1 And gi_MainSec(29) = 1) Then
            ''Vendors
            fp_getVendReminder()
        End If
        If gb_SecurityOn = False OrElse (gi_ProjectSec(0) = 1 And gi_MainSec(16) = 1) Then
            ''Projects
            fp_getProjectReminder()
        End If
        ' The employee-import check reuses the employee rights rather than having a flag of its
        ' own.
        If gb_SecurityOn = False OrElse (gi_EmployeeSec(0) = 1 And gi_MainSec(9) = 1) Then
            ''Import Employees
            fp_getNextImpDate()
        End If
        If gb_SecurityOn = False OrElse (gi_UtilitiesSec(0) = 1 And gi_MainSec(22) = 1) Then
            ''Check Backup info
            fp_getBackupinfo()
        End If
        If gb_SecurityOn = False OrElse (gi_InvRevSec(0) = 1 And gi_MainSec(13) = 1) Then
            ''Unprinted Invoices
            fp_getUnprintedInv()
        End If
        If gb_SecurityOn = False OrElse (gi_BillReviewSec(0) = 1 And gi_MainSec(4) = 1) Then
            ''Due Billings
            fp_GetDueBilling()
        End If
        If gb_SecurityOn = False OrElse (gi_TimeEntrySec(0) = 1 And gi_MainSec(8) = 1) Then
            ''Time Entries not-approved
            fp_GetNonAppTimeEntries()
            ' Unsubmitted time entries are listed only when this timecard setting reads "-1"; any
            ' other value, including the "False" default, skips them.
            If GetRegistrySettings.gf_GetSettings("FRMTIMECARD", "PROMPT_SUBMIT_TE_ENTRIES", "False", "") = "-1" Then
                ''Time Entries not-submitted
                fp_GetUnSubmittedTimeEntries()
            End If
        End If
        If gb_SecurityOn = False OrElse (gi_ExpLogSec(0) = 1 And gi_MainSec(10) = 1) Then
            ''Expense-Entries not-approved
            fp_GetNonAppExpenseEntries()
            ' Expense entries are gated by the same timecard setting key used for time entries.
            If GetRegistrySettings.gf_GetSettings("FRMTIMECARD", "PROMPT_SUBMIT_TE_ENTRIES", "False", "") = "-1" Then
                ''Expense Entries not-submitted
                fp_GetUnSubmittedExpenseEntries()
            End If
        End If
        If gb_SecurityOn = False OrElse (gi_InvRevSec(0) = 1 And gi_MainSec(13) = 1) Then
            ''Invoices not-approved
            fp_GetNonAppInvoices()
        End If
        'Purchase Orders not-approved
        If gb_SecurityOn = False OrElse (gi_PurchaseOrder(0) = 1 And gi_MainSec(44) = 1) Then
            fp_GetNonAppPOEntries()
        End If
        'Vendor Bills not-approved
        If gb_SecurityOn = False OrElse (gi_VendorBillSec(0) = 1 And gi_MainSec(46) = 1) Then
            fp_GetNonAppVBEntries()
        End If

        'Time-off reminders not-approved
        If gb_SecurityOn = False OrElse (gi_PTOSec(0) = 1 And gi_MainSec(49) = 1) Then
            fp_GetNonAppPTOEntries()
        End If
        'Unsaved Timer entries
        If gb_SecurityOn = False OrElse (gi_TimerSec(0) = 1 And gi_MainSec(23) = 1) Then
            fp_GetUnsavedTimers()
        End If
        'To Do Tasks
        If gb_SecurityOn = False OrElse (gi_ToDoTasks(0) = 1 And gi_MainSec(55) = 1) Then
            ' The two calls produce separate groups, "(My tasks)" and "(Assigned to me)". Their
            ' captions differ, so the group keys stay unique for the relation.
            fp_getToDoTasksReminders(False)
            fp_getToDoTasksReminders(True)
        End If
        'Vendor Bills past due date
        If gb_InEvalMode = True Or TimeLockRegLic.gb_HasAPLicense = True Then
            If gb_SecurityOn = False OrElse (gi_VendorBillSec(0) = 1 And gi_MainSec(46) = 1) Then
                fp_getPastDueVendorBills()
            End If
        End If
        'Delete Tables
        If f_dsReminder.Tables.Count > 0 Then
            f_dsReminder.Tables.Remove("ReminderSummary")
            f_dsReminder.Tables.Remove("ReminderDetails")
        End If
        'Add Table to DataSet
        f_dsReminder.Tables.Add(f_dtReminderSummary)
        f_dsReminder.Tables.Add(f_dtReminderDetails)
        With f_dsReminder
            ' The relation puts a unique constraint on ReminderSummary.ReminderGroup, so two
            ' summary rows with the same group text would make this call fail. Detail rows whose
            ' group has no summary row would also break it.
            .Relations.Add("ReminderDetails", .Tables("ReminderSummary").Columns("ReminderGroup"), .Tables("ReminderDetails").Columns("ReminderGroup"))
        End With

        ' Resetting to Nothing before assigning the dataset forces the grid to rebind and rebuild
        ' its bands.
        gridReminder.DataSource = Nothing
        gridReminder.DataSource = f_dsReminder

    End Function

    ''' <summary>
    ''' Lists vendor bills due on or before the look-ahead cutoff whose remaining balance is still
    ''' positive, under one summary group named with the vendor custom label.
    ''' </summary>
    Private Sub fp_getPastDueVendorBills()
        Dim ldrReminder As DataRow
        Dim ldtBills As DataTable
        Dim li_RemindersCnt As Integer

        Dim ls_DaysAhead As String
        Dim ls_SQL As String
        Dim li_cnt As Integer
        Dim ls_CreditUsed As String
        Dim lo_DaysAhead As Object
        Dim ls_Paid As String

        Try
            Call gp_cnGlobal(True)
            ' The look-ahead comes from DAYS_AHEAD, defaulting to 7 when empty. A non-numeric
            ' value makes CInt throw, which lands in the Catch, and no rows are added.
            lo_DaysAhead = GetRegistrySettings.gf_GetRegistryPrefs("FRMREMINDER", "DAYS_AHEAD") & ""
            If lo_DaysAhead = "" Then
                ls_DaysAhead = CStr(7)
                lo_DaysAhead = 7
            Else
                ls_DaysAhead = CStr(CInt(lo_DaysAhead))
            End If
            ' The cutoff is today plus the look-ahead, e.g. a value of 3 gives the date three days
            ' from now. It is formatted as a short date and later parsed back with CDate.
            ls_DaysAhead = Format(Now.AddDays(CDbl(ls_DaysAhead)), "Short Date")

            ' Bills are grouped per bill, and the starting Amount Due is the sum of cost rate
            ' times hours over the bill's TimeExpense lines. The inner join leaves out bills that
            ' have no such lines.
            ls_SQL = "SELECT MAX(BillNumber) AS [Bill Number],MAX(BillDueDate) AS [Due Date],MAX(VendorID) AS [Vendor ID],MAX(BillRef) AS [Ref],SUM(TECostRate*TEHours) AS [Amount Due],"
            ls_SQL &= "VendorBill.VendorBillID AS VendorBillID FROM VendorBill INNER JOIN TimeExpense ON VendorBill.VendorBillID=TimeExpense.VendorBillID "
            ls_SQL &= " WHERE 1=1 "
            If gs_DataProvider = "SQL" Then
                ' SQL providers take a quoted date literal, while others take a #-delimited one;
                ' both use the US-formatted cutoff.
                ls_SQL = ls_SQL & " AND VendorBill.BillDueDate <= '" & MakeUSDATE(CDate(ls_DaysAhead), False) & "' "
            Else
                ls_SQL = ls_SQL & " AND VendorBill.BillDueDate <= #" & MakeUSDATE(CDate(ls_DaysAhead), False) & "# "
            End If
            ls_SQL &= "GROUP BY VendorBill.BillNumber,VendorBill.VendorBillID"
            ldtBills = gf_GetDataTable(ls_SQL, cnGlobal)

            For li_cnt = 0 To ldtBills.Rows.Count - 1
                'Payments made against the bill
                ls_SQL = "SELECT SUM(DebitAmount) FROM APTransactionDetails WHERE VendorBillID="
                ' Jet needs a {guid {...}} literal to compare the GUID key, while the other
                ' providers compare against a quoted, braced string.
                If UCase(gs_DataProvider) = "JET" Then
                    ls_SQL = ls_SQL & "{guid {" & ldtBills.Rows(li_cnt)("VendorBillID").ToString & "}}"
                Else
                    ls_SQL = ls_SQL & "'{" & ldtBills.Rows(li_cnt)("VendorBillID").ToString & "}'"
                End If
                ' Only AP transaction rows of type 4 or 11 are counted as payments against the
                ' bill.
                ls_SQL &= " AND (TransactionType =4 OR TransactionType=11); "
                ls_Paid = gf_ExecuteQueryScalar(ls_SQL, Nothing, False)

                'Credits used against the bill
                ls_SQL = "SELECT SUM(Amount) FROM APCreditUsed WHERE VendorBillID="
                If UCase(gs_DataProvider) = "JET" Then
                    ls_SQL = ls_SQL & "{guid {" & ldtBills.Rows(li_cnt)("VendorBillID").ToString & "}}"
                Else
                    ls_SQL = ls_SQL & "'{" & ldtBills.Rows(li_cnt)("VendorBillID").ToString & "}'"
                End If
                ' Appending "" turns a Null sum, when no credits exist, into an empty string,
                ' which is then treated as 0 below.
                ls_CreditUsed = gf_ExecuteQueryScalar(ls_SQL, cnGlobal, False) & ""
                If ls_Paid = "" Then
                    ls_Paid = "0"
                End If
                If ls_CreditUsed = "" Then
                    ls_CreditUsed = "0"
                End If
                ' Amount due = billed cost minus payments minus credits used, e.g. 500 - 300 - 200
                ' = 0. An empty payment or credit sum counts as 0.
                ldtBills.Rows(li_cnt)("Amount Due") = CDbl(ldtBills.Rows(li_cnt)("Amount Due")) - CDbl(ls_Paid) - CDbl(ls_CreditUsed)
            Next

            For li_cnt = 0 To ldtBills.Rows.Count - 1
                ' Bills that are fully paid or overpaid are skipped, so only a positive balance
                ' produces a reminder.
                If ldtBills.Rows(li_cnt)("Amount Due") <= 0 Then
                    Continue For
                End If
                li_RemindersCnt = li_RemindersCnt + 1
                ldrReminder = f_dtReminderDetails.NewRow
                ' Detail row layout shared by the fetchers here: 0 is the display text, 1 the
                ' date, 2 a type tag, 3 the record key and 4 the group name matching the summary
                ' row.
                ldrReminder(0) = ldtBills.Rows(li_cnt)("Bill Number").ToString & ""
                ldrReminder(1) = FormatDateTime(CDate(ldtBills.Rows(li_cnt)("Due Date").ToString & ""), DateFormat.ShortDate)
                ldrReminder(2) = "PastDueVendorBills"
                ldrReminder(3) = ldtBills.Rows(li_cnt)("VendorBillID").ToString & ""
                ldrReminder(4) = "Past Due " & gs_Vendor_CusLabels(0) & " Bills"
                f_dtReminderDetails.Rows.Add(ldrReminder)
            Next

            If li_RemindersCnt > 0 Then
                ldrReminder = f_dtReminderSummary.NewRow
                ldrReminder(0) = "Past Due " & gs_Vendor_CusLabels(0) & " Bills"
                ' The summary key is the bare group name, and column 1 is the caption with the
                ' count, e.g. three bills show "(3)" after the label.
                ldrReminder(1) = "Past Due " & gs_Vendor_CusLabels(0) & " Bills(" & li_RemindersCnt & ")"
                f_dtReminderSummary.Rows.Add(ldrReminder)
            End If

        Catch ex As Exception
            gp_ExceptionHandler(ex, False, False)
        Finally
            ldtBills = Nothing
        End Try

    End Sub

    ''' <summary>
    ''' Adds active to-do tasks whose RemindOn falls on or before the look-ahead cutoff. It lists
    ''' either the user's own tasks or tasks other users assigned to them, depending on the flag.
    ''' </summary>
    Private Sub fp_getToDoTasksReminders(Optional ByVal lbOthersTasksAssignedToMe As Boolean = False)
        Dim ldrReminder As DataRow
        Dim loDr As OleDbDataReader = Nothing
        Dim li_RemindersCnt As Integer

        Dim ls_EndDate As String
        Dim ls_ReminderText As String
        Dim ls_EntryType As String
        Dim ls_Type As String
        Dim ls_ToDoID As String
        Dim ls_DaysAhead As String
        Dim ls_Subject As String
        Dim loCmd As New OleDbCommand

        Dim ls_SQL As String
        Dim ls_Where As String
        Dim ls_Caption As String
        Dim lo_DaysAhead As Object

        Try
            Call gp_cnGlobal(True)
            lo_DaysAhead = GetRegistrySettings.gf_GetRegistryPrefs("FRMREMINDER", "DAYS_AHEAD") & ""
            If lo_DaysAhead = "" Then
                ls_DaysAhead = CStr(7)
                lo_DaysAhead = 7
            Else
                ls_DaysAhead = CStr(CInt(lo_DaysAhead))
            End If
            ls_DaysAhead = Format(Now.AddDays(CDbl(ls_DaysAhead)), "Short Date")

            If Not lbOthersTasksAssignedToMe Then
                ls_Where = " ( OwnerID = ? )  "
                ' OleDb binds "?" placeholders by position, so the parameters must be added in the
                ' same order the placeholders appear in ls_Where.
                loCmd.Parameters.AddWithValue("@OwnerID", gs_UserID & "")
                ls_Caption = " (My tasks) "
            Else
                ' Tasks the user both owns and is assigned to appear only under "My tasks",
                ' because this branch excludes the user's own tasks.
                ls_Where = " ( OwnerID <> ? AND AssignedTo = ? )  "
                loCmd.Parameters.AddWithValue("@OwnerID", gs_UserID & "")
                loCmd.Parameters.AddWithValue("@AssignedTo", gs_UserID & "")
                ls_Caption = " (Assigned to me) "
            End If

            ls_SQL = "SELECT ToDoID, EntryType, Subject, StartDate, EndDate, Priority, RemindOn, OwnerID "
            ls_SQL = ls_SQL & " FROM ToDoTable WHERE ( " & ls_Where & " AND ( RemindOn "
            If UCase(gs_DataProvider) = "SQL" Then
                ' SQL providers get an ISO-format date string, while others get a US-format
                ' #-delimited date.
                ls_SQL = ls_SQL & "<= '" & gf_ConvertDateToISOFormat(CDate(ls_DaysAhead)) & "') "
            Else
                ls_SQL = ls_SQL & "<= #" & MakeUSDATE(CDate(ls_DaysAhead), False) & "#) "
            End If
            ls_SQL &= "AND (Status='Active')"
            ls_SQL &= ");"

            With loCmd
                .Connection = cnGlobal
                .CommandText = ls_SQL
                ' The command timeout comes from the general CommandTimeOut setting, defaulting to
                ' 90 seconds.
                .CommandTimeout = CInt(GetRegistrySettings.gf_GetRegSetting("BQ2011", "GENERAL", "CommandTimeOut", "90"))
                loDr = .ExecuteReader
            End With

            While loDr.Read
                li_RemindersCnt = li_RemindersCnt + 1
                ldrReminder = f_dtReminderDetails.NewRow
                ls_Subject = loDr("Subject") & ""
                ls_EntryType = loDr("EntryType") & ""
                ' EntryType codes 0–3 map to custom labels, with 1 and 2 both showing the client
                ' label. Any other code uses its enTables name.
                Select Case ls_EntryType
                    Case "0"
                        ls_EntryType = gs_Employee_CusLabels(0)
                    Case "1"
                        ls_EntryType = gs_Client_CusLabels(0)
                    Case "2"
                        ls_EntryType = gs_Client_CusLabels(0)
                    Case "3"
                        ls_EntryType = gs_Project_CusLabels(0)
                    Case Else
                        ls_EntryType = System.Enum.GetName(GetType(enTables), CInt(ls_EntryType))
                End Select
                ls_ReminderText = ls_EntryType & " Task : " & ls_Subject
                ls_EndDate = loDr("EndDate") & ""
                ls_Type = "ToDoTasks"
                ls_ToDoID = loDr("ToDoID").ToString & ""

                ldrReminder(0) = ls_ReminderText
                ' An empty EndDate is kept as an empty string instead of being parsed.
                ldrReminder(1) = If(ls_EndDate <> "", FormatDateTime(CDate(ls_EndDate), DateFormat.ShortDate), ls_EndDate)
                ldrReminder(2) = ls_Type
                ldrReminder(3) = ls_ToDoID
                ldrReminder(4) = "To Do Tasks" & ls_Caption
                f_dtReminderDetails.Rows.Add(ldrReminder)
            End While

            If li_RemindersCnt > 0 Then
                ldrReminder = f_dtReminderSummary.NewRow
                ldrReminder(0) = "To Do Tasks" & ls_Caption
                ldrReminder(1) = "To Do Tasks" & ls_Caption & "(" & li_RemindersCnt & ")"
                f_dtReminderSummary.Rows.Add(ldrReminder)
            End If

        Catch ex As Exception
            gp_ExceptionHandler(ex, False, False)
        Finally
            If loDr IsNot Nothing Then loDr.Close()
            If loCmd IsNot Nothing Then loCmd.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' When security is on and the user is not the supervisor (checked case-insensitively), missing
    ''' view rights show a message, set _NoAccess and throw CustomException so the caller can stop
    ''' opening the form. Missing delete rights disable the remove tool and grid deletion. Toolbar
    ''' hiding runs for every user.
    ''' </summary>
    Private Sub fp_checkFormSecurity()
        If gb_SecurityOn = True AndAlso gs_UserID.ToUpper <> "SUPERVISOR" Then
            If gi_ReminderSec(0) = 0 Then
                MessageBox.Show(My.Resources.MsgPermissions, My.Resources.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                _NoAccess = True
                Throw New CustomException
            End If
            _NoAccess = False
            ' Check remove permissions in TB toolbar
            If gi_ReminderSec(1) = 0 Then
                TB.Tools("kRemove").SharedProps.Enabled = False
                gridReminder.DisplayLayout.Override.AllowDelete = DefaultableBoolean.False
            End If
        End If
        ' Hide tools (Delete, New, Zoom, Search)
        ' according to AllowNew, AllowDelete, Locked properties
        ' or Security Settings (Passport mode)
        gp_HideToolBarTools(TB)
    End Sub

    ''' <summary>
    ''' Reports timers saved in the current user's registry under a per-user key that belong to
    ''' earlier sessions and still show elapsed time.
    ''' </summary>
    Private Sub fp_GetUnsavedTimers()
        Dim lo_SubKey As Microsoft.Win32.RegistryKey
        Dim li_SubKeyCount As Short
        Dim li_cnt As Short
        Dim ls_KeyPath As String
        Dim ls_ReminderText As String
        Dim ls_TimerDate As String
        Dim ls_Subject As String

        Dim ls_SubKeys() As String
        Dim loCmd As New OleDbCommand
        Dim loDr As OleDbDataReader = Nothing

        Dim ldrReminder As DataRow

        Dim ls_Project As String
        Dim ls_Employee As String
        Dim ls_Activity As String
        Dim ls_TimerCountVal As String

        Dim li_RemindersCnt As Integer

        Try
            Call gp_cnGlobal(True)
            ls_KeyPath = "SOFTWARE\BRINOMEX\BQ2011\frmTimer\" & gs_UserID
            ' CreateSubKey opens the key, or creates it when absent, so a user with no saved
            ' timers simply gets a count of zero.
            lo_SubKey = Registry.CurrentUser.CreateSubKey(ls_KeyPath)
            li_SubKeyCount = CShort(lo_SubKey.SubKeyCount)
            If li_SubKeyCount > 0 Then
                ls_SubKeys = lo_SubKey.GetSubKeyNames
                For li_cnt = 0 To CShort(li_SubKeyCount - 1)
                    ''Skipping all the Sub-keys created from the current session.
                    If ls_SubKeys(li_cnt).ToUpper.StartsWith(frmTimer.fg_SessionID.ToString.ToUpper) Then
                        Continue For
                    End If

                    ' A timer whose stored time is still "00:00:00" (the default when missing) has
                    ' nothing to save and is ignored.
                    If GetRegistrySettings.gf_GetRegSetting("BQ2011\frmTimer\" & gs_UserID, ls_SubKeys(li_cnt), "pnlTime", "00:00:00") <> "00:00:00" Then
                        li_RemindersCnt = li_RemindersCnt + 1
                        ldrReminder = f_dtReminderDetails.NewRow
                        ls_Employee = GetRegistrySettings.gf_GetRegSetting("BQ2011\frmTimer\" & gs_UserID, ls_SubKeys(li_cnt), "cmbEmp", "")
                        ls_Project = GetRegistrySettings.gf_GetRegSetting("BQ2011\frmTimer\" & gs_UserID, ls_SubKeys(li_cnt), "cmbProj", "")
                        ls_Activity = GetRegistrySettings.gf_GetRegSetting("BQ2011\frmTimer\" & gs_UserID, ls_SubKeys(li_cnt), "cmbAC", "")
                        ls_TimerCountVal = GetRegistrySettings.gf_GetRegSetting("BQ2011\frmTimer\" & gs_UserID, ls_SubKeys(li_cnt), "pnlTime", "00:00:00")

                        ls_ReminderText = " Unsaved Timer [ " + ls_Project + "  -  " + ls_Employee + "  -  " + ls_Activity + "  -  " + ls_TimerCountVal + " ] "
                        ls_TimerDate = GetRegistrySettings.gf_GetRegSetting("BQ2011\frmTimer\" & gs_UserID, ls_SubKeys(li_cnt), "dateTimer", "")
                        ls_Subject = "Timer"

                        ldrReminder(0) = ls_ReminderText
                        ldrReminder(1) = ls_TimerDate
                        ldrReminder(2) = ls_Subject
                        ' The subkey name is stored as the record key so the saved timer can be
                        ' located again.
                        ldrReminder(3) = ls_SubKeys(li_cnt)
                        ldrReminder(4) = "Timer Reminders"
                        f_dtReminderDetails.Rows.Add(ldrReminder)

                    End If
                Next
            End If
            lo_SubKey.Close()


            If li_RemindersCnt > 0 Then
                ldrReminder = f_dtReminderSummary.NewRow
                ldrReminder(0) = "Timer Reminders"
                ldrReminder(1) = "Timer Reminders (" & li_RemindersCnt & ")"
                f_dtReminderSummary.Rows.Add(ldrReminder)
            End If

        Catch ex As Exception
            gp_ExceptionHandler(ex, False, False)
        Finally
            If loDr IsNot Nothing Then loDr.Close()
            If loCmd IsNot Nothing Then loCmd.Dispose()
        End Try

    End Sub


End Class
