' Fills the reminder screen's detail and summary tables with billing, approval and submission
' reminders, querying the database over the shared cnGlobal connection. fp_GetDueBilling gathers
' due bill-schedule lines and projects whose billing interval has passed since their last invoice.
' It then calls fp_getRecurringProjects to add recurring-contract projects to the same detail
' table and running total. fp_GetNonAppTimeEntries and fp_GetUnSubmittedTimeEntries group time
' entries by project or employee, following the toolbar's view caption. Each detail row carries
' its section key in column 4, and a summary row with that key in column 0 is added only when the
' section counted at least one row.
#Region "Option Statements"

Option Strict Off
Option Explicit On


#End Region


Partial Public Class frmReminder
    Inherits System.Windows.Forms.Form

#Region "Variable Decleration"

#End Region

#Region "Private Methods"

    '******************************************************************
    'Name: fp_GetDueBilling
    'Description: This Function is used to Fill Bill Due Summary Screen
    'Parameters:f_dtReminderSummary,f_dtReminderDetails
    '******************************************************************
    Private Sub fp_GetDueBilling()
        ' Builds the Billing Reminders section in three passes: bill-schedule lines up to the
        ' look-ahead date, non-recurring projects with a billing frequency whose next invoice date
        ' has passed, and recurring-contract projects from fp_getRecurringProjects. lcnt tracks
        ' the rows actually added and lds_TotAmount sums their amounts for the summary caption.
        Dim lrs As OleDb.OleDbDataReader
        Dim lrow As DataRow
        Dim lcom As OleDb.OleDbCommand
        Dim lcnt As Integer
        Dim li_TotCount As Integer
        Dim ls_amt As String
        ' Starts at the Decimal default of zero and is passed ByRef to fp_getRecurringProjects, so
        ' all three passes add into one total.
        Dim lds_TotAmount As Decimal
        Dim lvr As String
        Dim lvs As String
        Dim ls_EntryType As String
        Dim lg_BSDColumn As Guid
        Dim ls_ProjID As String


        lcom = New OleDb.OleDbCommand
        lcnt = 0

        ' Called before cnGlobal is given to the command below.
        gp_cnGlobal(True)
        Try
            Dim ls_RegSection As String = "FRMREMINDER"
            Dim ls_RegitryKey As String = "DAYS_AHEAD"
            Dim lvt_DaysAhead As Object
            Dim li_DaysAhead As Integer
            ' Concatenating an empty string turns a Nothing result into an empty string, so an
            ' unset DAYS_AHEAD falls through to the default of seven days.
            lvt_DaysAhead = gf_GetRegistryPrefs(ls_RegSection, ls_RegitryKey) & ""

            If lvt_DaysAhead = "" Then
                li_DaysAhead = 7
            Else
                ' A non-numeric registry value makes this conversion throw, which sends control to
                ' the Catch block before any billing rows or summary row are added.
                li_DaysAhead = CType(lvt_DaysAhead, Integer)
            End If

            ' Cutoff for schedule lines: with the default of 7, lines dated up to seven days after
            ' today are included.
            lvr = Format(Now.AddDays(li_DaysAhead), "Short Date")

            ' The SQL provider takes a plain SELECT; the other branch uses DISTINCTROW, which only
            ' the Access Jet dialect accepts.
            If UCase(gs_DataProvider) = "SQL" Then
                lvs = "SELECT BSDCounter, ProjectID, BSDBillNum, "
            Else
                lvs = "SELECT DISTINCTROW BSDCounter, ProjectID, BSDBillNum, "
            End If
            lvs = lvs & " BSDAmount, BSDNotes, "
            lvs = lvs & " BSDDate, TransactionID, "
            lvs = lvs & " BSDStatus, calc_BSDNetBill"
            lvs = lvs & " FROM BillingScheduleDetail"


            If UCase(gs_DataProvider) = "SQL" Then
                ' SQL Server receives a quoted ISO date string, while Jet needs a #-delimited
                ' literal in US month/day order, built by MakeUSDATE.
                lvs = lvs & " WHERE (((BillingScheduleDetail.BSDDate)<= '" & gf_ConvertDateToISOFormat(lvr) & "') AND"
            Else
                lvs = lvs & " WHERE (((BillingScheduleDetail.BSDDate)<= #" & MakeUSDATE(lvr, False) & "#) AND"
            End If

            lvs = lvs & " ((BillingScheduleDetail.BSDStatus) Is Null)) OR "
            lvs = lvs & " (((BillingScheduleDetail.BSDStatus)<>'P'));"


            With lcom
                .Connection = cnGlobal
                .CommandText = lvs
                ' Timeout comes from the CommandTimeOut registry setting, defaulting to "90"
                ' seconds; Option Strict Off lets the returned string convert to the Integer
                ' property.
                .CommandTimeout = gf_GetRegSetting("BQ2011", "GENERAL", "CommandTimeOut", "90")
                lrs = .ExecuteReader

            End With

            While lrs.Read
                lcnt = lcnt + 1
                lrow = f_dtReminderDetails.NewRow

                ls_ProjID = lrs("ProjectID") & ""

                lg_BSDColumn = CType(lrs("BSDCounter"), Guid)

                ls_amt = lrs("BSDAmount") & ""
                ' The amount becomes currency text for display and is converted back with CDec for
                ' the total, so the sum is built from the same text shown in the grid.
                ls_amt = Format(ls_amt, "Currency")
                ls_EntryType = " Process Invoice for " & ls_ProjID
                ' Detail row layout used by every section: 0 caption, 1 amount or count, 2
                ' category tag, 3 group ID, 4 the section key matching column 0 of its summary
                ' row.
                lrow(0) = ls_EntryType
                lrow(1) = ls_amt
                lds_TotAmount = lds_TotAmount + CDec(ls_amt)
                lrow(2) = "Billing"
                lrow(3) = ls_ProjID
                lrow(4) = "Billing Reminders"

                'Dont display the Billing Entries with amount ZERO.
                If CDbl(ls_amt) = 0 Then
                    ' The row was already counted at the top of the loop, so a zero amount takes
                    ' the count back and the row is never added.
                    lcnt = lcnt - 1
                Else
                    f_dtReminderDetails.Rows.Add(lrow)
                End If


            End While
            '****************************************
            'Appending the additiona Billings Due (Recurring Bill)
            lvs = "SELECT ProjectID, ProjectBillSchedFreq, ProjectBillSchedRecurrAmt FROM Project WHERE " &
                  "ProjectBillSchedFreq IS NOT NULL AND NOT(ProjectConType = 'Recurring' OR ProjectConType =" &
                  " 'Recurring With Cap' OR ProjectConType = 'Recurring + Expense' );"
            ' Second pass: non-recurring projects with a billing frequency, since the recurring
            ' contract types are handled by fp_getRecurringProjects and would otherwise appear in
            ' both passes.
            lcom.CommandText = lvs

            ' OleDb allows one open data reader per connection, so the first reader must close
            ' before the command runs again on cnGlobal.
            If lrs.IsClosed = False Then
                lrs.Close()
            End If

            lrs = lcom.ExecuteReader()

            While lrs.Read
                ls_ProjID = lrs("ProjectID") & ""
                Dim lvs_ProjectBillSchedFrequency As String
                Dim ldt_LastInvoiceDate As Date
                Dim lvs_LastInvoiceDate As String

                lvs_ProjectBillSchedFrequency = lrs("ProjectBillSchedFreq") & ""


                'Get the last invoice date or nothing will be the result for this project
                If gi_BillReviewSec(12) = 0 And gvi_NumOfPaidUsers >= 5 And gb_SecurityOn And gs_UserID.ToUpper() <> "SUPERVISOR" Then
                    'ie, SECURE IS ON
                    lvs = "SELECT Max(InvoiceDate) as IDate FROM "
                    ' In the restricted branch the join to EmployeeControl rows of ControlType 1
                    ' for the current user limits the lookup to that user's projects, so a project
                    ' not assigned to them returns no date and gets no reminder; doubling single
                    ' quotes keeps the IDs valid inside the SQL literals.
                    lvs = lvs & "TransactionTable "
                    lvs = lvs & "INNER JOIN (SELECT ControlID FROM EmployeeControl WHERE ControlType = 1 AND EmployeeID = '" & Replace(gs_UserID, "'", "''") & "') EC "
                    lvs = lvs & "ON TransactionTable.ProjectID = EC.ControlID "
                    lvs = lvs & "WHERE (ProjectID = '" & Replace(ls_ProjID, "'", "''") & "') "
                    lvs = lvs & "AND (PayID IS NULL) AND (TransactionInvNum <> '0');"
                Else
                    lvs = "SELECT Max(InvoiceDate) as IDate FROM TransactionTable WHERE (ProjectID = '" & Replace(ls_ProjID, "'", "''") & "') "
                    lvs = lvs & "AND (PayID IS NULL) AND (TransactionInvNum <> '0');"
                End If


                ' Latest invoice date among transactions with no PayID and an invoice number other
                ' than '0'; an empty result means the project has no such invoice and is skipped
                ' in this pass.
                lvs_LastInvoiceDate = gf_ExecuteQueryScalar(lvs, cnGlobal, False)

                If lvs_LastInvoiceDate <> "" Then
                    ldt_LastInvoiceDate = CDate(lvs_LastInvoiceDate)
                    'Check if the current date is more than next bill sched frequency
                    Select Case lvs_ProjectBillSchedFrequency.ToUpper()
                        ' Next invoice date is the last invoice plus the frequency interval: a
                        ' last invoice on day 5 with MONTHLY gives day 5 of the following month,
                        ' and the project is due once today reaches it. Frequency text must match
                        ' these spellings after upper-casing, including SEMI-ANNUALY and ANNUALY.
                        Case "WEEKLY"
                            ldt_LastInvoiceDate = ldt_LastInvoiceDate.AddDays(7)
                        Case "BIWEEKLY"
                            ldt_LastInvoiceDate = ldt_LastInvoiceDate.AddDays(14)
                        Case "SEMIMONTHLY"
                            ldt_LastInvoiceDate = ldt_LastInvoiceDate.AddDays(15)
                        Case "MONTHLY"
                            ldt_LastInvoiceDate = ldt_LastInvoiceDate.AddMonths(1)
                        Case "BIMONTHLY"
                            ldt_LastInvoiceDate = ldt_LastInvoiceDate.AddMonths(2)
                        Case "QUARTERLY"
                            ldt_LastInvoiceDate = ldt_LastInvoiceDate.AddMonths(3)
                        Case "SEMI-ANNUALY"
                            ldt_LastInvoiceDate = ldt_LastInvoiceDate.AddMonths(6)
                        Case "ANNUALY"
                            ldt_LastInvoiceDate = ldt_LastInvoiceDate.AddMonths(12)
                        ' UPON LIMIT and any unmatched frequency set the date a year past now, so
                        ' the test below is false and those projects never produce a reminder
                        ' here.
                        Case "UPON LIMIT"
                            ldt_LastInvoiceDate = Now().AddMonths(12)
                        Case Else
                            ldt_LastInvoiceDate = Now().AddMonths(12)
                    End Select

                    If ldt_LastInvoiceDate <= Date.Today Then

                        lcnt = lcnt + 1
                        lrow = f_dtReminderDetails.NewRow


                        ' A non-null, non-zero scheduled recurring amount is used as is; otherwise
                        ' the amount is built from unbilled time and expense records.
                        If Not IsDBNull(lrs("ProjectBillSchedRecurrAmt")) AndAlso lrs("ProjectBillSchedRecurrAmt") <> 0 Then
                            ls_amt = lrs("ProjectBillSchedRecurrAmt")

                        Else
                            'added logic to determine if recurring amt is zero, if so, add the time/expense total amount to the invoice.
                            Dim lsTERecurringAmount As String

                            ' Per-row amount is hours × rate × WUD × (1 + total tax percent / 100)
                            ' × (1 + ELMarkUP), with TEBill as a factor so rows where it is zero
                            ' add nothing. Example: 2 hours at 100, WUD 1, taxes totalling 10 and
                            ' no markup give 2 × 100 × 1 × 1.1 × 1 = 220.
                            lvs = "SELECT SUM(TEHours*TEBillRate*WUD*(1 + (TETax1+TETax2+TETax3)/100)*(1+ELMarkUP)*(-1*TEBill)) AS Amount "
                            lvs = lvs & "FROM TimeExpense WHERE (ProjectID = '" & Replace(ls_ProjID, "'", "''") & "') AND  ((TEBillStatus IS NULL) OR (TEBillStatus <> 'P'));"
                            lsTERecurringAmount = gf_ExecuteQueryScalar(lvs, cnGlobal, False)

                            ' An empty result, which is what a SUM over no matching rows returns,
                            ' is treated the same as zero.
                            If lsTERecurringAmount = "" Or lsTERecurringAmount = "0" Or lsTERecurringAmount = "0.00" Then
                                ls_amt = "0"
                            Else
                                ls_amt = lsTERecurringAmount
                            End If

                            ' Billable expense-log charges not marked 'P' are summed the same way,
                            ' using ELBillable as the factor.
                            lvs = "SELECT SUM(ELChgAmt * (-1*ELBillable)) as Amount "
                            lvs = lvs & "FROM ExpenseLog WHERE (ProjectID = '" & Replace(ls_ProjID, "'", "''") & "') AND  ((ELBilled IS NULL) OR (ELBilled <> 'P'));"
                            lsTERecurringAmount = gf_ExecuteQueryScalar(lvs, cnGlobal, False)

                            If lsTERecurringAmount <> "" And lsTERecurringAmount <> "0" And lsTERecurringAmount <> "0.00" Then
                                ' Added onto the time amount: 220 from time entries plus 30 from
                                ' expenses gives 250.
                                ls_amt = CDec(lsTERecurringAmount) + CDec(ls_amt)
                            End If


                        End If

                        ' The total is updated before the zero check, which is harmless because a
                        ' zero or empty amount adds nothing.
                        ls_amt = Format(ls_amt, "Currency")
                        lds_TotAmount = lds_TotAmount + CDec(ls_amt)
                        ls_EntryType = " Process Invoice for " & ls_ProjID

                        'Dont display the Billing Entries with amount ZERO.
                        If CDec(ls_amt) > 0 Then
                            lrow(0) = ls_EntryType
                            lrow(1) = ls_amt
                            lrow(2) = "Billing"
                            lrow(3) = ls_ProjID

                            lrow(4) = "Billing Reminders"
                            If CDbl(ls_amt) = 0 Then
                                lcnt = lcnt - 1

                            Else
                                f_dtReminderDetails.Rows.Add(lrow)
                            End If
                        Else
                            'This is added when ProjectBillSchedRecurrAmt is zero, and there are no unprocessed time/expense
                            lcnt = lcnt - 1
                        End If
                    End If
                End If
            End While

            ' Appends recurring-contract rows to the same detail table, adds their amounts into
            ' lds_TotAmount through ByRef, and returns how many rows it added.
            lcnt = lcnt + fp_getRecurringProjects(f_dtReminderDetails, lds_TotAmount)


            '**************************************************************************
            'if more than one TimeEntry row then put parent row in reminder summary
            If lcnt > 0 Then
                ' Example caption: three rows totalling 1,250 give "Billing Reminders (3 invoices
                ' worth 1,250.00)" in the current culture's currency format.
                lrow = f_dtReminderSummary.NewRow
                lrow(0) = "Billing Reminders"
                lrow(1) = "Billing Reminders (" & lcnt & " invoices worth " & FormatCurrency(lds_TotAmount, 2) & ")"
                f_dtReminderSummary.Rows.Add(lrow)
            End If


        Catch ex As Exception
            ' Detail rows added before an exception stay in the table, but the summary row is only
            ' written at the end, so that section then has no parent row.
            gp_ExceptionHandler(ex, False, False)
        Finally
            ' The Nothing check covers failures before ExecuteReader; closing the reader frees
            ' cnGlobal for the other reminder queries.
            If Not lrs Is Nothing Then lrs.Close()

            If Not lcom Is Nothing Then lcom.Dispose()

            lrow = Nothing

        End Try
    End Sub

    ''' <summary>
    ''' Adds a row for each active recurring-contract project whose billing interval has passed
    ''' since its last invoice (or start date), using the scheduled recurring amount. The caller's
    ''' total grows through ByRef ld_GrandTotal, and the return value is the number of rows added,
    ''' kept in the form field li_Counter.
    ''' </summary>
    Private Function fp_getRecurringProjects(ByRef f_dtReminderDetails As DataTable, ByRef ld_GrandTotal As Decimal) As Integer

        Dim lrs As OleDb.OleDbDataReader
        Dim lrow As DataRow
        Dim lcom As OleDb.OleDbCommand
        Dim lvs As String
        ' Holds a Decimal amount despite its prefix; Option Strict Off lets string and Decimal
        ' values pass through it.
        Dim ls_amt As Decimal
        Dim ls_ProjID As String

        Dim ldt As Date

        Dim ls_EntryType As String
        Dim ls_Frequency As String

        ' Employee control is always skipped with fewer than five paid users; otherwise it is
        ' skipped unless gi_BillReviewSec(12) is zero.
        If gvi_NumOfPaidUsers < 5 Then
            fb_SkipEmployeeControl = True
        Else
            If gi_BillReviewSec(12) = 0 Then
                fb_SkipEmployeeControl = False
            Else
                fb_SkipEmployeeControl = True
            End If
        End If

        lvs = "SELECT ProjectID, ProjectConType, ProjectConAmt,ProjectBillSchedFreq, ProjectBillSchedRecurrAmt, ProjectStartDate "
        lvs = lvs & "FROM Project "

        ' The same three-way test as the invoice-date lookup below: not skipped, security on, and
        ' a user other than SUPERVISOR; the join then keeps only projects assigned to this user.
        If fb_SkipEmployeeControl = False And gb_SecurityOn And gs_UserID.ToUpper() <> "SUPERVISOR" Then
            lvs = lvs & "INNER JOIN (SELECT ControlID FROM EmployeeControl WHERE  ControlType = 1 AND EmployeeControl.EmployeeID = '" & Replace(gs_UserID, "'", "''") & "') EC "
            lvs = lvs & "ON Project.ProjectID = EC.ControlID "
        End If

        ' Only active projects of the three recurring contract types, the same types the second
        ' pass of fp_GetDueBilling leaves out.
        lvs = lvs & "WHERE  (ProjectConType = 'Recurring' OR ProjectConType = 'Recurring With Cap' OR ProjectConType = 'Recurring + Expense' ) AND (ProjectStatus = 'Active') "
        lcom = New OleDb.OleDbCommand


        With lcom
            .Connection = cnGlobal
            .CommandText = lvs
            .CommandTimeout = gf_GetRegSetting("BQ2011", "GENERAL", "CommandTimeOut", "90")
            lrs = .ExecuteReader
        End With

        'User now uses bill schedule to enter recurring amounts (Recurring projects)

        Dim ld_LastInvoiceDate As Date
        Dim ls_LastInvoiceDate As String    'this field comes in a string, so need to convert it to string, then convert it to a date so date will be null and we can work with the date.

        ' Form-level counter reset on each call, so the return value counts only this call's rows.
        li_Counter = 0

        While lrs.Read

            ' This function has no Try block, so any failure here, such as a null ProjectID,
            ' propagates to the Catch in fp_GetDueBilling.
            ls_ProjID = lrs("ProjectID")

            ' ToString on a null frequency yields an empty string, which falls to Case Else and
            ' never becomes due.
            ls_Frequency = lrs("ProjectBillSchedFreq").ToString

            'Get the last invoice date or nothing will be the result for this project
            If gi_BillReviewSec(12) = 0 And gvi_NumOfPaidUsers >= 5 And gb_SecurityOn And gs_UserID.ToUpper() <> "SUPERVISOR" Then
                'ie, SECURE IS ON
                lvs = "SELECT Max(InvoiceDate) as IDate FROM "
                lvs = lvs & "TransactionTable "
                lvs = lvs & "INNER JOIN (SELECT ControlID FROM EmployeeControl WHERE ControlType = 1 AND EmployeeID = '" & Replace(gs_UserID, "'", "''") & "') EC "
                lvs = lvs & "ON TransactionTable.ProjectID = EC.ControlID "
                lvs = lvs & "WHERE (ProjectID = '" & Replace(ls_ProjID, "'", "''") & "') "
                lvs = lvs & "AND (PayID IS NULL) AND (TransactionInvNum <> '0');"
            Else
                lvs = "SELECT Max(InvoiceDate) as IDate FROM TransactionTable WHERE (ProjectID = '" & Replace(ls_ProjID, "'", "''") & "') "
                lvs = lvs & "AND (PayID IS NULL) AND (TransactionInvNum <> '0');"
            End If

            ls_LastInvoiceDate = gf_ExecuteQueryScalar(lvs, cnGlobal, False)

            ' With no qualifying invoice the project start date is used instead, so a WEEKLY
            ' project is first due seven days after it starts.
            If ls_LastInvoiceDate = "" Then ls_LastInvoiceDate = lrs("ProjectStartDate")

            ld_LastInvoiceDate = CDate(ls_LastInvoiceDate)

            'Check if the current date is more than next bill sched frequency
            Select Case ls_Frequency.ToUpper()
                Case "WEEKLY"
                    ld_LastInvoiceDate = ld_LastInvoiceDate.AddDays(7)
                Case "BIWEEKLY"
                    ld_LastInvoiceDate = ld_LastInvoiceDate.AddDays(14)
                Case "SEMIMONTHLY"
                    ld_LastInvoiceDate = ld_LastInvoiceDate.AddDays(15)
                Case "MONTHLY"
                    ld_LastInvoiceDate = ld_LastInvoiceDate.AddMonths(1)
                Case "BIMONTHLY"
                    ld_LastInvoiceDate = ld_LastInvoiceDate.AddMonths(2)
                Case "QUARTERLY"
                    ld_LastInvoiceDate = ld_LastInvoiceDate.AddMonths(3)
                Case "SEMI-ANNUALY"
                    ld_LastInvoiceDate = ld_LastInvoiceDate.AddMonths(6)
                Case "ANNUALY"
                    ld_LastInvoiceDate = ld_LastInvoiceDate.AddMonths(12)
                Case "UPON LIMIT"
                    ' As in fp_GetDueBilling, UPON LIMIT and unknown frequencies land a year ahead
                    ' and are never due.
                    ld_LastInvoiceDate = Now.AddMonths(12)
                Case Else
                    ld_LastInvoiceDate = Now.AddMonths(12)
            End Select

            If ld_LastInvoiceDate <= Date.Today Then


                li_Counter = li_Counter + 1
                lrow = f_dtReminderDetails.NewRow
                ' Reset per project so a null or zero scheduled amount stays 0 and the row is
                ' dropped below.
                ls_amt = 0


                If Not IsDBNull(lrs("ProjectBillSchedRecurrAmt")) AndAlso lrs("ProjectBillSchedRecurrAmt") <> 0 Then
                    ls_amt = lrs("ProjectBillSchedRecurrAmt")

                End If

                ls_amt = Format(ls_amt, "Currency")
                ld_GrandTotal = ld_GrandTotal + ls_amt
                ls_EntryType = " Process Invoice for " & ls_ProjID


                lrow(0) = ls_EntryType
                lrow(1) = Format(ls_amt, "Currency")
                lrow(2) = "Billing"
                lrow(3) = ls_ProjID

                lrow(4) = "Billing Reminders"
                ' Zero-amount projects were counted above, so the counter is reduced and no row is
                ' added.
                If ls_amt = 0 Then
                    li_Counter = li_Counter - 1

                Else
                    f_dtReminderDetails.Rows.Add(lrow)
                End If
            End If

        End While

        Return li_Counter

    End Function


    '******************************************************************
    'Name: fp_GetNonAppTimeEntries
    'Description: This Function is used to Fill Rejected and Return Time Entries
    '             in Reminder Summary Screen
    'Parameters:dtReminderSummary,f_dtReminderDetails
    'Return Values: none
    '******************************************************************
    Private Sub fp_GetNonAppTimeEntries()

        ' Lists time entries whose latest workflow step is an entry-type 8 item with action 1 or
        ' 3, one detail row per group and workflow type. Each row holds a count of entries, and
        ' the Time Entry Reminders summary row is added when any group was read.
        Dim lrs As OleDb.OleDbDataReader
        Dim lrow As DataRow
        Dim lcom As OleDb.OleDbCommand
        Dim lcmd As OleDb.OleDbCommand
        Dim lint_TEISReject As Integer
        Dim lstr_TEISReject As String
        Dim lvs As String
        Dim lvt As String
        Dim lvUser As String
        Dim li_CountTE As Integer
        Dim ls_EntryType As String
        Dim ls_ProjID As String
        Dim ls_GroupID As String
        Dim ls_ViewBy As String

        lcmd = New OleDb.OleDbCommand

        gp_cnGlobal(True)

        Try

            'Determine view mode (group by Project or group by Employee) 
            If TB.Tools("kViewByPrjEmp").SharedProps.Caption = "View By " & gs_Employee_CusLabels(0) Then
                ' When the toolbar caption offers the employee label, rows are grouped by
                ' ProjectID; otherwise by EmployeeID.
                ls_ViewBy = "ProjectID"
            Else
                ls_ViewBy = "EmployeeID"
            End If

            'This is for TimeEntry to Select for Normal and Return Cases.

            lvs = "SELECT Count(TimeEntry.Ahours) AS CountTE, " & _
                    "TimeEntry." & ls_ViewBy & ", " & _
                    "Workflow.WorkFlowType"
            ' The innermost query finds the newest LastUpdated per linked record and workflow
            ' type; joining back on all three columns keeps only that newest workflow row, so
            ' earlier steps on the same entry are ignored.
            lvs = lvs & " FROM TimeEntry INNER JOIN "
            lvs = lvs & " (SELECT WorkFlow.LinkedRecordID, Workflow.WorkFlowType FROM WorkFlow INNER JOIN"
            lvs = lvs & " (SELECT WorkFlow.LinkedRecordID, WorkFlow.WorkFlowType, Max(WorkFlow.LastUpdated) AS MaxOfLastUpdated"
            lvs = lvs & " FROM WorkFlow GROUP BY WorkFlow.LinkedRecordID, WorkFlow.WorkFlowType) LastWFItems"
            lvs = lvs & " ON (WorkFlow.LinkedRecordID = LastWFItems.LinkedRecordID AND WorkFlow.WorkFlowType = LastWFItems.WorkFlowType AND WorkFlow.LastUpdated ="
            lvs = lvs & " LastWFItems.MaxofLastUpdated)"
            'only show route back/rejected timesheets in the reminder summary
            lvs = lvs & " WHERE (WorkFlow.EntryType = 8) AND (WorkFlow.WorkFlowAction=1 OR WorkFlow.WorkFlowAction=3) "
            ' SUPERVISOR sees every matching item; any other user sees only items sent to them.
            If gs_UserID.ToUpper() <> "SUPERVISOR" Then
                lvs = lvs & " AND (WorkFlow.SentTo='" & Replace(gs_UserID, "'", "''") & "')"
            End If
            lvs = lvs & " ) WorkFlow "

            If gs_DataProvider.ToUpper() = "SQL" Then
                lvs = lvs & " ON TimeEntry.TEID=WorkFlow.LinkedRecordID "
            Else
                ' On the non-SQL provider TEID is compared with the linked record ID wrapped in
                ' braces.
                lvs = lvs & " ON TimeEntry.TEID=('{' + WorkFlow.LinkedRecordID + '}') "
            End If

            ' Groups by both the view column and workflow type, so one project or employee can
            ' yield a row per workflow type.
            lvs = lvs & "  GROUP BY TimeEntry." & ls_ViewBy & ", WorkFlow.WorkFlowType;"

            ' The [@] placeholder is filled with each row's WorkFlowType, and the caption uses the
            ' employee or project label matching the grouping.
            ls_EntryType = "Time Entries waiting for your [@] approval for " & IIf(ls_ViewBy = "EmployeeID", gs_Employee_CusLabels(0), gs_Project_CusLabels(0))

            lcom = New OleDb.OleDbCommand(lvs, cnGlobal)
            lrs = lcom.ExecuteReader
            While lrs.Read

                li_CountTE = li_CountTE + 1
                lrow = f_dtReminderDetails.NewRow
                lint_TEISReject = CInt(lrs("CountTE") & "")

                ' A zero count stops reading, so no later groups are added.
                If lint_TEISReject = 0 Then
                    Exit While
                End If

                'assign project id to the group id
                ls_ProjID = lrs(ls_ViewBy) & ""
                lvt = ls_EntryType.Replace("@", lrs("WorkFlowType")) & " " & ls_ProjID
                ls_GroupID = ls_ProjID

                lrow(0) = lvt
                ' Column 1 holds the number of entries rather than an amount, and column 2 tags
                ' the row as TimeEntry.
                lrow(1) = lint_TEISReject
                lrow(2) = "TimeEntry"
                lrow(3) = ls_GroupID
                lrow(4) = "Time Entry Reminders"
                f_dtReminderDetails.Rows.Add(lrow)
                'assign string empty
                lvt = ""

            End While

            'if more than one TimeEntry row then put parent row in reminder summary
            If li_CountTE > 0 Then
                ' Caption shows how many groups were read, for example "Time Entry Reminders (4)".
                lrow = f_dtReminderSummary.NewRow
                lrow(0) = "Time Entry Reminders"
                lrow(1) = "Time Entry Reminders (" & li_CountTE & ")"
                f_dtReminderSummary.Rows.Add(lrow)
            End If

        Catch ex As Exception
            gp_ExceptionHandler(ex, False, False)
        Finally
            If Not lrs Is Nothing Then lrs.Close()

            If Not lcom Is Nothing Then lcom.Dispose()

            lrow = Nothing

        End Try
    End Sub

    '******************************************************************
    'Name: fp_GetUnSubmittedTimeEntries
    'Description: This Function is used to Fill Submission Overdue and UnSubmitted
    '             Time Entries in Reminder Summary Screen
    'Parameters:dtReminderSummary,f_dtReminderDetails
    'Return Values: none
    '******************************************************************
    Private Sub fp_GetUnSubmittedTimeEntries()

        ' Lists time entries with ApprovalStatus 0, summing their hours per project or employee,
        ' and adds the Time Entry Un-Submitted Reminders summary row when any group was read.
        Dim lrs As OleDb.OleDbDataReader
        Dim lrow As DataRow
        Dim lcom As OleDb.OleDbCommand
        Dim lcmd As OleDb.OleDbCommand
        Dim lint_SumTE As String
        Dim lint_Count As Integer
        Dim lvs As String
        Dim lvt As String
        Dim lvUser As String
        Dim ls_EntryType As String
        Dim ls_ProjID As String
        Dim ls_GroupID As String
        Dim ls_ViewBy As String

        lcmd = New OleDb.OleDbCommand

        gp_cnGlobal(True)

        Try

            'Determine view mode (group by Project or group by Employee) 
            If TB.Tools("kViewByPrjEmp").SharedProps.Caption = "View By " & gs_Employee_CusLabels(0) Then
                ls_ViewBy = "ProjectID"
            Else
                ls_ViewBy = "EmployeeID"
            End If

            ' SUPERVISOR sees every employee's entries not linked to a vendor bill; any other user
            ' sees only their own entries, without the vendor bill filter.
            If gs_UserID = "SUPERVISOR" Then


                'This is for TimeEntry to Select for Normal Case.
                lvs = "SELECT SUM(Ahours) as SumTE, Timeentry." & ls_ViewBy & " "
                lvs = lvs & " FROM TimeEntry WHERE "
                lvs = lvs & " TimeEntry.ApprovalStatus = 0 "
                lvs = lvs & " AND (VendorBillID IS NULL) GROUP BY " & ls_ViewBy & " ;"

                ls_EntryType = "Time Entries waiting for submission for " & IIf(ls_ViewBy = "EmployeeID", gs_Employee_CusLabels(0), gs_Project_CusLabels(0))
            Else
                lvs = "SELECT SUM(Ahours) as SumTE ,Timeentry." & ls_ViewBy & " "
                lvs = lvs & " FROM TimeEntry WHERE "
                lvs = lvs & " TimeEntry.ApprovalStatus = 0 AND TimeEntry.EmployeeID = '" & Replace(gs_UserID, "'", "''") & "' GROUP BY " & ls_ViewBy & " ;"
                ls_EntryType = "Time Entries waiting for submission for " & IIf(ls_ViewBy = "EmployeeID", gs_Employee_CusLabels(0), gs_Project_CusLabels(0))
            End If

            lcom = New OleDb.OleDbCommand(lvs, cnGlobal)
            lrs = lcom.ExecuteReader
            While lrs.Read

                lint_Count = lint_Count + 1

                lrow = f_dtReminderDetails.NewRow
                ' Column 1 holds the summed hours as text; a null sum becomes an empty string.
                lint_SumTE = lrs("SumTE") & ""
                'assign project id to the group id
                ls_ProjID = lrs(ls_ViewBy) & ""
                lvt = ls_EntryType & " " & ls_ProjID
                ls_GroupID = ls_ProjID

                lrow(0) = lvt
                lrow(1) = lint_SumTE

                lrow(2) = "UnSubmittedTimeEntry"
                lrow(3) = ls_GroupID
                lrow(4) = "Time Entry Un-Submitted Reminders"
                f_dtReminderDetails.Rows.Add(lrow)
                'assign string empty
                lvt = ""

            End While

            'if more than one TimeEntry row then put parent row in reminder summary
            If lint_Count > 0 Then
                ' Caption counts groups, not hours, for example "Time Entry Un-Submitted Reminders
                ' (2)".
                lrow = f_dtReminderSummary.NewRow
                lrow(0) = "Time Entry Un-Submitted Reminders"
                lrow(1) = "Time Entry Un-Submitted Reminders (" & lint_Count & ")"
                f_dtReminderSummary.Rows.Add(lrow)
            End If

        Catch ex As Exception
            gp_ExceptionHandler(ex, False, False)
        Finally
            ' Closing the reader frees cnGlobal for the other reminder queries, even after an
            ' exception.
            If Not lrs Is Nothing Then lrs.Close()

            If Not lcom Is Nothing Then lcom.Dispose()

            lrow = Nothing

        End Try
    End Sub


#End Region

End Class
