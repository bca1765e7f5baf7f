' Keeps this main form up to date on background and recurring work. On a background worker, it
' reads a set of per-area timestamps from the GENERAL settings section into shared global date
' fields. Any timestamp not stored yet is seeded with the current UTC time. A timer tick counts
' the current user's due recurring schedules on active projects and opens the recurring schedule
' window when at least one is due. The two handlers share no state with each other; each works
' only with globals and settings.
Imports System.Threading
Imports BQCustomMenuItems
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports Microsoft
Imports Microsoft.Office.Interop
Imports Microsoft.Win32
Imports Outlook = Microsoft.Office.Interop.Outlook
Imports System.ComponentModel
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.UltraWinTabbedMdi
Imports Infragistics.Win.Misc
Imports System.Security.Permissions
Imports System.Security.Principal
Imports System.Data.SqlClient
Imports BQActivityWiz2011
Imports BQClientWiz2011
Imports BQCompanyWiz2011
Imports BQEmployeeWiz2011
Imports BQExpenseWiz2011
Imports BQEFSWiz2011
Imports BQSFSWiz2011
Imports BQProjectWiz2011
Imports BQCCProcess2011
Imports Infragistics.Win.UltraWinToolTip
Imports ZenbeVo
Imports CrystalDecisions.Windows.Forms
Imports Infragistics.Win.UltraWinTabControl
Imports BQQBWizard2011
Imports BQQBClient2011Net
Imports BillQuick2011.frmMain
Imports System.Data.OleDb
Imports CrystalDecisions.ReportSource
Imports BQMYOBIntegration2011
Imports BQPTSmartMatch2011
Imports BQPTIntegration2011
Imports BQMYOBSmartMatch2011
Imports BQInitialSetupWizard2011
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs on the worker's thread when the worker is started. For each key it turns the stored
    ''' string into a date and copies it, in local time, into the matching global g_dt field. A
    ''' stored value later than the current UTC time is ignored, so the global keeps its old value.
    ''' Any exception ends the whole pass silently, so keys after the failing one are neither read
    ''' nor seeded.
    ''' </summary>
    Private Sub BGWorkerMain_DoWork(ByVal sender As Object, ByVal e As DoWorkEventArgs) Handles BGWorkerMain.DoWork

        ' Skips the refresh while the form is minimized, unless the application runs outside MDI
        ' mode.
        If WindowState = FormWindowState.Minimized And gb_NonMdi = False Then Exit Sub

        Dim sVal As Object

        Try
            ' Every block below follows this same pattern. An empty string means the key has never
            ' been written. In that case the current UTC time is stored and the global is left
            ' unchanged for this pass.
            sVal = GetRegistrySettings.gf_GetSettings("GENERAL", "G_DTEMPLOYEE", "String", "")
            If sVal <> "" Then
                ' Values are stored in UTC and compared against UTC. As an example, a stored value
                ' one hour ahead of the current UTC time fails the test and is skipped until that
                ' hour has passed.
                If CDate(sVal) <= Now.ToUniversalTime() Then g_dtEmployee = CDate(sVal).ToLocalTime()
            Else
                ' Seeding the key makes it non-empty, so the next pass takes the first branch and
                ' loads this moment as the timestamp.
                ff_WriteSettings("GENERAL", "G_DTEMPLOYEE", Now.ToUniversalTime())
            End If

            sVal = GetRegistrySettings.gf_GetSettings("GENERAL", "G_DTCLIENT", "String", "")
            If sVal <> "" Then
                If CDate(sVal) <= Now.ToUniversalTime() Then g_dtClient = CDate(sVal).ToLocalTime()
            Else
                ff_WriteSettings("GENERAL", "G_DTCLIENT", Now.ToUniversalTime())
            End If

            sVal = GetRegistrySettings.gf_GetSettings("GENERAL", "G_DTPROJECT", "String", "")
            If sVal <> "" Then
                If CDate(sVal) <= Now.ToUniversalTime() Then g_dtProject = CDate(sVal).ToLocalTime()
            Else
                ff_WriteSettings("GENERAL", "G_DTPROJECT", Now.ToUniversalTime())
            End If

            sVal = GetRegistrySettings.gf_GetSettings("GENERAL", "G_DTEG", "String", "")
            If sVal <> "" Then
                If CDate(sVal) <= Now.ToUniversalTime() Then g_dtEG = CDate(sVal).ToLocalTime()
            Else
                ff_WriteSettings("GENERAL", "G_DTEG", Now.ToUniversalTime())
            End If

            sVal = GetRegistrySettings.gf_GetSettings("GENERAL", "G_DTCG", "String", "")
            If sVal <> "" Then
                If CDate(sVal) <= Now.ToUniversalTime() Then g_dtCG = CDate(sVal).ToLocalTime()
            Else
                ff_WriteSettings("GENERAL", "G_DTCG", Now.ToUniversalTime())
            End If

            sVal = GetRegistrySettings.gf_GetSettings("GENERAL", "G_DTPG", "String", "")
            If sVal <> "" Then
                If CDate(sVal) <= Now.ToUniversalTime() Then g_dtPG = CDate(sVal).ToLocalTime()
            Else
                ff_WriteSettings("GENERAL", "G_DTPG", Now.ToUniversalTime())
            End If

            sVal = GetRegistrySettings.gf_GetSettings("GENERAL", "G_DTAG", "String", "")
            If sVal <> "" Then
                If CDate(sVal) <= Now.ToUniversalTime() Then g_dtAG = CDate(sVal).ToLocalTime()
            Else
                ff_WriteSettings("GENERAL", "G_DTAG", Now.ToUniversalTime())
            End If

            sVal = GetRegistrySettings.gf_GetSettings("GENERAL", "G_DTEXG", "String", "")
            If sVal <> "" Then
                If CDate(sVal) <= Now.ToUniversalTime() Then g_dtEXG = CDate(sVal).ToLocalTime()
            Else
                ff_WriteSettings("GENERAL", "G_DTEXG", Now.ToUniversalTime())
            End If

            sVal = GetRegistrySettings.gf_GetSettings("GENERAL", "G_DTFEESCHEDULE", "String", "")
            If sVal <> "" Then
                If CDate(sVal) <= Now.ToUniversalTime() Then g_dtFeeSchedule = CDate(sVal).ToLocalTime()
            Else
                ff_WriteSettings("GENERAL", "G_DTFEESCHEDULE", Now.ToUniversalTime())
            End If

            sVal = GetRegistrySettings.gf_GetSettings("GENERAL", "G_DTFEESCHEDULEEXP", "String", "")
            If sVal <> "" Then
                If CDate(sVal) <= Now.ToUniversalTime() Then g_dtFeeScheduleExp = CDate(sVal).ToLocalTime()
            Else
                ff_WriteSettings("GENERAL", "G_DTFEESCHEDULEEXP", Now.ToUniversalTime())
            End If

            sVal = GetRegistrySettings.gf_GetSettings("GENERAL", "G_DTBUDGET", "String", "")
            If sVal <> "" Then
                If CDate(sVal) <= Now.ToUniversalTime() Then g_dtBudget = CDate(sVal).ToLocalTime()
            Else
                ff_WriteSettings("GENERAL", "G_DTBUDGET", Now.ToUniversalTime())
            End If

            sVal = GetRegistrySettings.gf_GetSettings("GENERAL", "G_DTCLICONTACT", "String", "")
            If sVal <> "" Then
                If CDate(sVal) <= Now.ToUniversalTime() Then g_dtCliContact = CDate(sVal).ToLocalTime()
            Else
                ff_WriteSettings("GENERAL", "G_DTCLICONTACT", Now.ToUniversalTime())
            End If

            sVal = GetRegistrySettings.gf_GetSettings("GENERAL", "G_DTSETTING", "String", "")
            If sVal <> "" Then
                If CDate(sVal) <= Now.ToUniversalTime() Then g_dtSetting = CDate(sVal).ToLocalTime()
            Else
                ff_WriteSettings("GENERAL", "G_DTSETTING", Now.ToUniversalTime())
            End If

            sVal = GetRegistrySettings.gf_GetSettings("GENERAL", "G_DTCURRENCY", "String", "")
            If sVal <> "" Then
                If CDate(sVal) <= Now.ToUniversalTime() Then g_dtCurrency = CDate(sVal).ToLocalTime()
            Else
                ff_WriteSettings("GENERAL", "G_DTCURRENCY", Now.ToUniversalTime())
            End If

            sVal = GetRegistrySettings.gf_GetSettings("GENERAL", "G_DTACTIVITY", "String", "")
            If sVal <> "" Then
                If CDate(sVal) <= Now.ToUniversalTime() Then g_dtActivity = CDate(sVal).ToLocalTime()
            Else
                ff_WriteSettings("GENERAL", "G_DTACTIVITY", Now.ToUniversalTime())
            End If

            sVal = GetRegistrySettings.gf_GetSettings("GENERAL", "G_DTEXPENSE", "String", "")
            If sVal <> "" Then
                If CDate(sVal) <= Now.ToUniversalTime() Then g_dtExpense = CDate(sVal).ToLocalTime()
            Else
                ff_WriteSettings("GENERAL", "G_DTEXPENSE", Now.ToUniversalTime())
            End If

            sVal = GetRegistrySettings.gf_GetSettings("GENERAL", "G_DTTERMS", "String", "")
            If sVal <> "" Then
                If CDate(sVal) <= Now.ToUniversalTime() Then g_dtTerms = CDate(sVal).ToLocalTime()
            Else
                ff_WriteSettings("GENERAL", "G_DTTERMS", Now.ToUniversalTime())
            End If

            sVal = GetRegistrySettings.gf_GetSettings("GENERAL", "G_DTBILLREV", "String", "")
            If sVal <> "" Then
                If CDate(sVal) <= Now.ToUniversalTime() Then g_dtBillRev = CDate(sVal).ToLocalTime()
            Else
                ff_WriteSettings("GENERAL", "G_DTBILLREV", Now.ToUniversalTime())
            End If
            sVal = GetRegistrySettings.gf_GetSettings("GENERAL", "G_DTESTIMATE", "String", "")
            If sVal <> "" Then
                If CDate(sVal) <= Now.ToUniversalTime() Then g_dtEstimate = CDate(sVal).ToLocalTime()
            Else
                ff_WriteSettings("GENERAL", "G_DTESTIMATE", Now.ToUniversalTime())
            End If
            sVal = GetRegistrySettings.gf_GetSettings("GENERAL", "G_DTPROJECTJOURNALTYPE", "String", "")
            If sVal <> "" Then
                If CDate(sVal) <= Now.ToUniversalTime() Then g_dtProjectJournalType = CDate(sVal).ToLocalTime()
            Else
                ff_WriteSettings("GENERAL", "G_DTPROJECTJOURNALTYPE", Now.ToUniversalTime())
            End If
            ' This is the last key in the sequence. To track a new area, add another block with
            ' its own key and global in the same shape.
            sVal = GetRegistrySettings.gf_GetSettings("GENERAL", "G_DTVENDORBILLS", "String", "")
            If sVal <> "" Then
                If CDate(sVal) <= Now.ToUniversalTime() Then g_dtVendorBills = CDate(sVal).ToLocalTime()
            Else
                ff_WriteSettings("GENERAL", "G_DTVENDORBILLS", Now.ToUniversalTime())
            End If
        Catch ex As Exception
        End Try

    End Sub


    ''' <summary>
    ''' Checks once, per enabling of the timer, whether the signed-in user has recurring schedules
    ''' due. If so, it shows the recurring schedule form. Errors are swallowed, and the cursor is
    ''' always restored in the Finally block.
    ''' </summary>
    Private Sub tmrRecurring_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrRecurring.Tick
        Try
            Cursor.Current = Cursors.WaitCursor

            ' This date-change check sets the same values as the unconditional lines right after
            ' it, so it has no separate effect.
            If DateAndTime.DateDiff(DateInterval.Day, gd_RecurringDate, Now.Date) > 0 Then
                gd_RecurringDate = Now.Date
                tmrRecurring.Enabled = False
            End If

            ' Whatever the day check found, the date is recorded and the timer is switched off.
            ' Each tick therefore runs the query once, and the timer stays off until something
            ' enables it again.
            gd_RecurringDate = Now.Date
            tmrRecurring.Enabled = False

            ' The inner query gathers schedules from three routes, each limited to projects whose
            ' status is Active: through their transaction, through retainer history, and through
            ' the schedule's own project. UNION drops identical rows, so a schedule reached by
            ' more than one route is counted once.
            Dim sSQL As String = "SELECT Count(*) AS CountOfTransactionID FROM ("
            sSQL = sSQL & "SELECT RecurringSchedules.TransactionID,RecurringSchedules.[ProcessCounter],RecurringSchedules.[isInActive],RecurringSchedules.[EmployeeID], "
            sSQL = sSQL & "RecurringSchedules.[StartDate],RecurringSchedules.[RecurOption],RecurringSchedules.[RecurValue] FROM (RecurringSchedules INNER JOIN TransactionTable ON RecurringSchedules.TransactionID = TransactionTable.TransactionID) "
            sSQL = sSQL & "INNER JOIN Project ON TransactionTable.ProjectID = Project.ProjectID WHERE Project.ProjectStatus='Active' "
            sSQL = sSQL & "UNION "
            sSQL = sSQL & "SELECT RecurringSchedules.TransactionID,RecurringSchedules.[ProcessCounter],RecurringSchedules.[isInActive],RecurringSchedules.[EmployeeID], "
            sSQL = sSQL & "RecurringSchedules.[StartDate],RecurringSchedules.[RecurOption],RecurringSchedules.[RecurValue] FROM (RecurringSchedules INNER JOIN RetainerHistory ON RecurringSchedules.TransactionID = RetainerHistory.TransactionID) "
            sSQL = sSQL & "INNER JOIN Project ON RetainerHistory.ProjectID = Project.ProjectID WHERE Project.ProjectStatus='Active' "
            sSQL = sSQL & " UNION "
            sSQL = sSQL & " SELECT RecurringSchedules.TransactionID,RecurringSchedules.[ProcessCounter],RecurringSchedules.[isInActive],RecurringSchedules.[EmployeeID], "
            sSQL = sSQL & " RecurringSchedules.[StartDate],RecurringSchedules.[RecurOption],RecurringSchedules.[RecurValue] FROM (RecurringSchedules "
            sSQL = sSQL & " INNER JOIN Project ON RecurringSchedules.ProjectID = Project.ProjectID) WHERE Project.ProjectStatus='Active' "
            sSQL = sSQL & " ) AS PARTIALTABLE "
            ' The outer filters keep only rows with a non-negative counter that are not marked
            ' inactive and belong to the current user. The user ID has its single quotes doubled
            ' so it stays inside the SQL string literal.
            sSQL = sSQL & "WHERE ProcessCounter >= 0 AND isInActive=0 AND PARTIALTABLE.EmployeeID='" & Replace(gs_UserID, "'", "''") & "' AND "
            ' Adding ProcessCounter to StartDate gives the next run date as a number of days past
            ' the start. For example, a start date plus counter 3 must be no later than today. On
            ' SQL Server, today is the yyyy-MM-dd text of GETDATE(), meaning midnight. The other
            ' provider uses Now(), which includes the time of day.
            sSQL = sSQL & "(Startdate + ProcessCounter) <= " & If(gs_DataProvider = "SQL",
                                                                   "CONVERT(VARCHAR(10),GETDATE(),126)", "Now()") & " AND "
            ' The provider comparison here uppercases its value, but the comparison just above
            ' does not, so mixed-case values pick different branches in the two places.
            If gs_DataProvider.ToUpper = "SQL" Then
                ' SQL Server form of the recurrence rules. Option 1 is always due. Option 2 is due
                ' while the next run date is no later than RecurValue minus 2 days. Option 3 is
                ' due while the counter is below RecurValue; for example, with RecurValue 5,
                ' counters 0 to 4 qualify and counter 5 stops it.
                sSQL = sSQL & "(1=CASE WHEN(RecurOption = 1) THEN 1 ELSE CASE WHEN(RecurOption = 2 AND (StartDate+ProcessCounter)<= RecurValue-2) THEN 1 ELSE CASE WHEN(RecurOption = 3 AND ProcessCounter < RecurValue) THEN 1 ELSE 0 END END END);"
            Else
                ' This form uses nested IIF for the same three options. Here option 2 compares the
                ' next run date with RecurValue directly, without the 2-day offset used in the SQL
                ' Server branch.
                sSQL = sSQL & "(1=IIF(RecurOption=1, 1,IIF(RecurOption=2 AND (StartDate+ProcessCounter)<= RecurValue, 1, IIF(RecurOption=3 AND ProcessCounter < RecurValue, 1,0))));"
            End If

            ' The scalar result comes back as text. A blank result is treated as zero before it is
            ' converted to a number.
            Dim sID As String = gf_ExecuteQueryScalar(sSQL, Nothing, False)
            If sID.Trim = "" Then sID = "0"
            If CDbl(sID) > 0 Then
                ' The form is opened with fixed arguments and shown in the taskbar. It is shown
                ' only if it has not already disposed itself during construction.
                Dim FormActive As New frmRecurringSchedule(True, -1, Guid.Empty, "", 0D, "") With {.ShowInTaskbar = True}
                If FormActive.IsDisposed = False Then FormActive.Show()
            End If
        Catch ex As Exception
        Finally
            Cursor.Current = Cursors.Default
        End Try

    End Sub

End Class
