' Runs after the main window has closed. It saves window geometry, docking layout and the last
' printer to the registry, and adds one to a run counter. It then checks the user's reminder
' schedules for a database backup and for QuickBooks, Peachtree and MYOB data, and asks whether to
' run each one that is due. Each reminder block reads the same flag keys (EXIT, DAILY, WEEKLY,
' MONTHLY, NEVER, WEEKLYON, DAYON) from its own registry section and reduces them to one frequency
' code in s_Freq. It then turns that code into a -1/0 display flag by comparing it with today's
' weekday or day of month. It relies on shared globals such as gs_DataProvider, gi_ReminderSec,
' gb_InEvalMode, gs_UserID, gs_CoName, gs_DBDir, cnGlobal and DefInstance, and the connection and
' form instance are released only at the very end.
Imports System.Security.Principal
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win
Imports CrystalDecisions.ReportSource
Imports Infragistics.Win.UltraWinTabControl
Imports BQMessageBox2011.MsgBox
Imports BQInitialSetupWizard2011

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Order matters here: layout settings and the run count are written first, then the reminder
    ''' prompts, then SaveRegistry and the logout entry. Any exception jumps to the Catch, which
    ''' shows the error and still saves the registry and writes the logout entry, and the Finally
    ''' block still closes the connection and disposes the form on every path.
    ''' </summary>
    Private Sub frmMain_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' The lb_ flags use -1 (the integer value of True in VB) to mean "prompt" and 0 to mean
        ' "don't prompt". Both start at the Integer default of 0, so a frequency that matches no
        ' Select case leaves the prompt off.
        Dim lb_DisplayBackupReminder As Integer, i_Return As Integer, lb_DisplayQBReminder As Integer
        Dim db_Today As Integer, subRet As Integer
        Dim s_TotalRuns As String, s_Freq As String, s_RunsCount As String, s_BackupDay As String
        ' These three are declared without a type, so they are Object. Each reminder block assigns
        ' the two x_ values whenever its frequency needs them, because both WEEKLYON branches set
        ' the day and both DAYON branches set the date.
        Dim s_RFv, x_WeeklyBackupDay, x_MonthlyBackupDate
        Dim s_Msg As String
        Dim i_QBReminder As Integer, i_PeachtreeReminder As Integer, i_MYOBReminder As Integer

        Try
            ' Top, Left, Height and Width are saved only in the Normal state, because a maximized
            ' or minimized form's bounds do not describe its restored window. State "0" marks a
            ' normal close.
            If Me.WindowState = FormWindowState.Normal Then
                Call GetRegistrySettings.gf_SaveRegSetting("BQ2011", Me.Name, "Top", Me.Top)
                Call GetRegistrySettings.gf_SaveRegSetting("BQ2011", Me.Name, "Height", Me.Height)
                Call GetRegistrySettings.gf_SaveRegSetting("BQ2011", Me.Name, "Width", Me.Width)
                Call GetRegistrySettings.gf_SaveRegSetting("BQ2011", Me.Name, "Left", Me.Left)

                Call GetRegistrySettings.gf_SaveRegSetting("BQ2011", Me.Name, "State", "0")
            End If
            ' A maximized close writes only State "2", so the normal-state bounds stored on an
            ' earlier run are kept. A minimized close writes no State at all, so whatever State
            ' was stored before stays in place.
            If Me.WindowState = FormWindowState.Maximized Then
                Call GetRegistrySettings.gf_SaveRegSetting("BQ2011", Me.Name, "State", "2")
            End If
            ' The GENERAL values (docking area width, last printer name, explorer bar width) are
            ' written whatever the window state is.
            Call GetRegistrySettings.gf_SaveRegSetting("BQ2011", "GENERAL", "DockfrmMainWidth", Me.WindowDockingArea1.Width)
            Call GetRegistrySettings.gf_SaveRegSetting("BQ2011", "GENERAL", "LastPrinter", Me.BillQuickPrinter.PrinterSettings.PrinterName)
            Call GetRegistrySettings.gf_SaveRegSetting("BQ2011", "GENERAL", "ExplorerBarWidth", Me.MainExpBar.Width)

            ' ExplorerBarPinned records whether the docking pane is visible. It goes under the
            ' form's own section rather than GENERAL.
            Call GetRegistrySettings.gf_SaveRegSetting("BQ2011", Me.Name, "ExplorerBarPinned", Me.WindowDockingArea1.Pane.IsVisible)

            ' The run counter is read as a string. Appending "" turns a missing (Nothing) value
            ' into an empty string, and Val("") is 0, so the first run stores 1. Example: a stored
            ' "41" gives Val 41, plus 1 is 42, which is assigned back as the string "42".
            s_RFv = GetRegistrySettings.gf_GetSettings("MISC", "TOTAL_RUNS", "String", "")
            s_RunsCount = s_RFv & ""
            s_TotalRuns = 1 + Val(s_RunsCount)
            subRet = ff_WriteSettings("MISC", "TOTAL_RUNS", s_TotalRuns)

            '///////////////////////////////////////////////////////////////
            ' Reminder to backup the database.
            '///////////////////////////////////////////////////////////////
            s_RFv = GetRegistrySettings.gf_GetSettings("REMINDER", "EXIT", "String", "") & ""
            ' The five flags are tested in the order EXIT, DAILY, WEEKLY, MONTHLY, NEVER, and each
            ' one equal to "TRUE" overwrites s_Freq, so the last true flag wins. For example,
            ' DAILY and NEVER both true ends as NEVER. UCase makes the test case-insensitive, so
            ' "True" also counts. If no flag is true, s_Freq is never assigned here and no case of
            ' the Select below matches.
            If UCase(s_RFv) = "TRUE" Then
                s_Freq = "EXIT"
            End If
            s_RFv = GetRegistrySettings.gf_GetSettings("REMINDER", "DAILY", "String", "") & ""
            If UCase(s_RFv) = "TRUE" Then
                s_Freq = "DAILY"
            End If
            s_RFv = GetRegistrySettings.gf_GetSettings("REMINDER", "WEEKLY", "String", "") & ""
            If UCase(s_RFv) = "TRUE" Then
                s_Freq = "WEEKLY"
            End If
            s_RFv = GetRegistrySettings.gf_GetSettings("REMINDER", "MONTHLY", "String", "") & ""
            If UCase(s_RFv) = "TRUE" Then
                s_Freq = "MONTHLY"
            End If
            s_RFv = GetRegistrySettings.gf_GetSettings("REMINDER", "NEVER", "String", "") & ""
            If UCase(s_RFv) = "TRUE" Then
                s_Freq = "NEVER"
            End If
            s_RFv = GetRegistrySettings.gf_GetSettings("REMINDER", "WEEKLYON", "String", "") & ""
            ' WEEKLY is always refined to WEEKLYON. The stored WEEKLYON day name is used when it
            ' is non-empty, otherwise MONDAY is the default. The two Ifs test opposite conditions
            ' on the same value, so only one can fire.
            If UCase(s_RFv) <> "" And s_Freq = "WEEKLY" Then
                s_Freq = "WEEKLYON"
                x_WeeklyBackupDay = s_RFv
            End If
            If UCase(s_RFv) = "" And s_Freq = "WEEKLY" Then
                s_Freq = "WEEKLYON"
                x_WeeklyBackupDay = "MONDAY"
            End If
            s_RFv = GetRegistrySettings.gf_GetSettings("REMINDER", "DAYON", "String", "") & ""
            ' MONTHLY is refined to DAYON in the same way. The stored day of the month is used if
            ' present, otherwise day "1". Because of these two refinements, plain WEEKLY or
            ' MONTHLY never reaches the Select.
            If UCase(s_RFv) <> "" And s_Freq = "MONTHLY" Then
                s_Freq = "DAYON"
                x_MonthlyBackupDate = s_RFv
            End If
            If UCase(s_RFv) = "" And s_Freq = "MONTHLY" Then
                s_Freq = "DAYON"
                x_MonthlyBackupDate = "1"
            End If
            ' EXIT and DAILY are treated the same: the prompt appears on every close. NEVER sets
            ' the flag to 0 explicitly. WEEKLYON and DAYON set -1 only on a matching day and
            ' otherwise leave the flag at 0.
            Select Case s_Freq
                Case "EXIT", "DAILY"
                    lb_DisplayBackupReminder = -1
                Case "NEVER"
                    lb_DisplayBackupReminder = 0
                Case "WEEKLYON"
                    ' Weekday(Now) with the default first day returns 1 for Sunday through 7 for
                    ' Saturday, which is mapped to an upper-case English day name. Example: a
                    ' stored "Friday" on a Friday gives Weekday 6, then "FRIDAY", which equals
                    ' UCase("Friday"), so the prompt shows. An abbreviated name such as "Fri"
                    ' never matches.
                    Select Case Weekday(Now)
                        Case 1 : s_BackupDay = "SUNDAY"
                        Case 2 : s_BackupDay = "MONDAY"
                        Case 3 : s_BackupDay = "TUESDAY"
                        Case 4 : s_BackupDay = "WEDNESDAY"
                        Case 5 : s_BackupDay = "THURSDAY"
                        Case 6 : s_BackupDay = "FRIDAY"
                        Case 7 : s_BackupDay = "SATURDAY"
                    End Select
                    If UCase(x_WeeklyBackupDay) = s_BackupDay Then
                        lb_DisplayBackupReminder = -1
                    End If
                Case "DAYON"
                    ' The stored date is compared numerically through Val, so "15" or "15th" both
                    ' match on the 15th. A stored value of 31 never fires in a shorter month, and
                    ' a non-numeric value gives 0, which no day equals.
                    db_Today = Now.Day
                    If db_Today = Val(x_MonthlyBackupDate) Then
                        lb_DisplayBackupReminder = -1
                    End If
            End Select
            '///////////////////////////////////////////////////////////////
            '   this section disables reminders after completed backup
            '/////////////////////////////////////////////////////////////
            Try
                ' If the last recorded backup date is today, the backup prompt is suppressed
                ' whatever the schedule says. DateValue drops the time part, so any backup earlier
                ' today counts. An unparseable value throws, and the empty Catch leaves the flag
                ' as the schedule set it.
                s_RFv = GetRegistrySettings.gf_GetSettings("REMINDER", "LASTBACKUPON", "String", "") & ""
                If UCase(s_RFv) <> "" Then
                    If DateValue(s_RFv) = DateValue(Now) Then
                        lb_DisplayBackupReminder = 0
                    End If
                End If
            Catch ex As Exception
            End Try
            '//////////////////////////////////////////////////////////////////////
            '   this section displays reminders to backup the database (AUTOMATIC)
            '//////////////////////////////////////////////////////////////////////
            If gs_DataProvider = "JET" Then
                ' The backup prompt appears only for the JET data provider, only when
                ' gi_ReminderSec(0) is 1, and only when the schedule flag is -1. All three
                ' conditions must hold.
                If lb_DisplayBackupReminder = -1 And gi_ReminderSec(0) = 1 Then
                    s_Msg = " Reminder to backup your database. Would " & vbLf
                    s_Msg = s_Msg & " you like to backup now? "
                    i_Return = MsgBox(s_Msg, vbQuestion + vbYesNo, "Backup Reminder")
                    If i_Return = vbYes Then
                        Call gp_filebackup()
                    End If
                End If
            End If

            '///////////////////////////////////////////////////////////////
            ' Reminder to update QuickBooks data.
            '///////////////////////////////////////////////////////////////
            s_Freq = ""

            ' s_Freq was cleared just above so the backup block's result cannot carry into this
            ' block. The same last-true-wins resolution then reads the REMINDERQB section.
            ' lb_DisplayQBReminder still holds its initial 0 here.
            s_RFv = GetRegistrySettings.gf_GetSettings("REMINDERQB", "EXIT", "String", "") & ""
            If UCase(s_RFv) = "TRUE" Then
                s_Freq = "EXIT"
            End If
            s_RFv = GetRegistrySettings.gf_GetSettings("REMINDERQB", "DAILY", "String", "") & ""
            If UCase(s_RFv) = "TRUE" Then
                s_Freq = "DAILY"
            End If
            s_RFv = GetRegistrySettings.gf_GetSettings("REMINDERQB", "WEEKLY", "String", "") & ""
            If UCase(s_RFv) = "TRUE" Then
                s_Freq = "WEEKLY"
            End If
            s_RFv = GetRegistrySettings.gf_GetSettings("REMINDERQB", "MONTHLY", "String", "") & ""
            If UCase(s_RFv) = "TRUE" Then
                s_Freq = "MONTHLY"
            End If
            s_RFv = GetRegistrySettings.gf_GetSettings("REMINDERQB", "NEVER", "String", "") & ""
            If UCase(s_RFv) = "TRUE" Then
                s_Freq = "NEVER"
            End If
            s_RFv = GetRegistrySettings.gf_GetSettings("REMINDERQB", "WEEKLYON", "String", "") & ""
            If UCase(s_RFv) <> "" And s_Freq = "WEEKLY" Then
                s_Freq = "WEEKLYON"
                x_WeeklyBackupDay = s_RFv
            End If
            If UCase(s_RFv) = "" And s_Freq = "WEEKLY" Then
                s_Freq = "WEEKLYON"
                x_WeeklyBackupDay = "MONDAY"
            End If
            s_RFv = GetRegistrySettings.gf_GetSettings("REMINDERQB", "DAYON", "String", "") & ""
            If UCase(s_RFv) <> "" And s_Freq = "MONTHLY" Then
                s_Freq = "DAYON"
                x_MonthlyBackupDate = s_RFv
            End If
            If UCase(s_RFv) = "" And s_Freq = "MONTHLY" Then
                s_Freq = "DAYON"
                x_MonthlyBackupDate = "1"
            End If
            Select Case s_Freq
                Case "EXIT", "DAILY"
                    lb_DisplayQBReminder = -1
                Case "NEVER"
                    lb_DisplayQBReminder = 0
                Case "WEEKLYON"
                    Select Case Weekday(Now)
                        Case 1 : s_BackupDay = "SUNDAY"
                        Case 2 : s_BackupDay = "MONDAY"
                        Case 3 : s_BackupDay = "TUESDAY"
                        Case 4 : s_BackupDay = "WEDNESDAY"
                        Case 5 : s_BackupDay = "THURSDAY"
                        Case 6 : s_BackupDay = "FRIDAY"
                        Case 7 : s_BackupDay = "SATURDAY"
                    End Select
                    If UCase(x_WeeklyBackupDay) = s_BackupDay Then
                        lb_DisplayQBReminder = -1
                    End If
                Case "DAYON"
                    db_Today = Now.Day
                    If db_Today = Val(x_MonthlyBackupDate) Then
                        lb_DisplayQBReminder = -1
                    End If
            End Select
            ' A yes answer calls the QuickBooks menu handler directly with a synthetic tool-click
            ' event for the mnuQBSendAll tool. This takes the same path as picking that menu item.
            If lb_DisplayQBReminder = -1 Then
                i_QBReminder = MsgBox("Would you like to update QuickBooks data?", vbQuestion + vbYesNo, "Question?")
                If i_QBReminder = vbYes Then
                    Call Me.mnuQB(Me.MainMenu, New Infragistics.Win.UltraWinToolbars.ToolClickEventArgs(MainMenu.Tools("mnuQBSendAll"), Nothing))
                End If
            End If

            '///////////////////////////////////////////////////////////////
            ' REMINDER_SBA
            '///////////////////////////////////////////////////////////////
            s_Freq = ""
            ' lb_DisplayQBReminder is reused as the flag for each later block, so it is reset to 0
            ' before each one. Otherwise a -1 from an earlier block would trigger a prompt with no
            ' schedule match.
            lb_DisplayQBReminder = 0

            ' The same flag resolution is repeated for the REMINDER_SBA section.
            s_RFv = GetRegistrySettings.gf_GetSettings("REMINDER_SBA", "EXIT", "String", "") & ""
            If UCase(s_RFv) = "TRUE" Then
                s_Freq = "EXIT"
            End If
            s_RFv = GetRegistrySettings.gf_GetSettings("REMINDER_SBA", "DAILY", "String", "") & ""
            If UCase(s_RFv) = "TRUE" Then
                s_Freq = "DAILY"
            End If
            s_RFv = GetRegistrySettings.gf_GetSettings("REMINDER_SBA", "WEEKLY", "String", "") & ""
            If UCase(s_RFv) = "TRUE" Then
                s_Freq = "WEEKLY"
            End If
            s_RFv = GetRegistrySettings.gf_GetSettings("REMINDER_SBA", "MONTHLY", "String", "") & ""
            If UCase(s_RFv) = "TRUE" Then
                s_Freq = "MONTHLY"
            End If
            s_RFv = GetRegistrySettings.gf_GetSettings("REMINDER_SBA", "NEVER", "String", "") & ""
            If UCase(s_RFv) = "TRUE" Then
                s_Freq = "NEVER"
            End If
            s_RFv = GetRegistrySettings.gf_GetSettings("REMINDER_SBA", "WEEKLYON", "String", "") & ""
            If UCase(s_RFv) <> "" And s_Freq = "WEEKLY" Then
                s_Freq = "WEEKLYON"
                x_WeeklyBackupDay = s_RFv
            End If
            If UCase(s_RFv) = "" And s_Freq = "WEEKLY" Then
                s_Freq = "WEEKLYON"
                x_WeeklyBackupDay = "MONDAY"
            End If
            s_RFv = GetRegistrySettings.gf_GetSettings("REMINDER_SBA", "DAYON", "String", "") & ""
            If UCase(s_RFv) <> "" And s_Freq = "MONTHLY" Then
                s_Freq = "DAYON"
                x_MonthlyBackupDate = s_RFv
            End If
            If UCase(s_RFv) = "" And s_Freq = "MONTHLY" Then
                s_Freq = "DAYON"
                x_MonthlyBackupDate = "1"
            End If
            Select Case s_Freq
                Case "EXIT", "DAILY"
                    lb_DisplayQBReminder = -1
                Case "NEVER"
                    lb_DisplayQBReminder = 0
                Case "WEEKLYON"
                    Select Case Weekday(Now)
                        Case 1 : s_BackupDay = "SUNDAY"
                        Case 2 : s_BackupDay = "MONDAY"
                        Case 3 : s_BackupDay = "TUESDAY"
                        Case 4 : s_BackupDay = "WEDNESDAY"
                        Case 5 : s_BackupDay = "THURSDAY"
                        Case 6 : s_BackupDay = "FRIDAY"
                        Case 7 : s_BackupDay = "SATURDAY"
                    End Select
                    If UCase(x_WeeklyBackupDay) = s_BackupDay Then
                        lb_DisplayQBReminder = -1
                    End If
                Case "DAYON"
                    db_Today = Now.Day
                    If db_Today = Val(x_MonthlyBackupDate) Then
                        lb_DisplayQBReminder = -1
                    End If
            End Select

            '///////////////////////////////////////////////////////////////
            ' Reminder to update Peachtree data.
            '///////////////////////////////////////////////////////////////
            s_Freq = ""
            ' The shared flag and s_Freq are reset again before the Peachtree schedule is
            ' evaluated from REMINDER_PT.
            lb_DisplayQBReminder = 0

            s_RFv = GetRegistrySettings.gf_GetSettings("REMINDER_PT", "EXIT", "String", "") & ""
            If UCase(s_RFv) = "TRUE" Then
                s_Freq = "EXIT"
            End If
            s_RFv = GetRegistrySettings.gf_GetSettings("REMINDER_PT", "DAILY", "String", "") & ""
            If UCase(s_RFv) = "TRUE" Then
                s_Freq = "DAILY"
            End If
            s_RFv = GetRegistrySettings.gf_GetSettings("REMINDER_PT", "WEEKLY", "String", "") & ""
            If UCase(s_RFv) = "TRUE" Then
                s_Freq = "WEEKLY"
            End If
            s_RFv = GetRegistrySettings.gf_GetSettings("REMINDER_PT", "MONTHLY", "String", "") & ""
            If UCase(s_RFv) = "TRUE" Then
                s_Freq = "MONTHLY"
            End If
            s_RFv = GetRegistrySettings.gf_GetSettings("REMINDER_PT", "NEVER", "String", "") & ""
            If UCase(s_RFv) = "TRUE" Then
                s_Freq = "NEVER"
            End If
            s_RFv = GetRegistrySettings.gf_GetSettings("REMINDER_PT", "WEEKLYON", "String", "") & ""
            If UCase(s_RFv) <> "" And s_Freq = "WEEKLY" Then
                s_Freq = "WEEKLYON"
                x_WeeklyBackupDay = s_RFv
            End If
            If UCase(s_RFv) = "" And s_Freq = "WEEKLY" Then
                s_Freq = "WEEKLYON"
                x_WeeklyBackupDay = "MONDAY"
            End If
            s_RFv = GetRegistrySettings.gf_GetSettings("REMINDER_PT", "DAYON", "String", "") & ""
            If UCase(s_RFv) <> "" And s_Freq = "MONTHLY" Then
                s_Freq = "DAYON"
                x_MonthlyBackupDate = s_RFv
            End If
            If UCase(s_RFv) = "" And s_Freq = "MONTHLY" Then
                s_Freq = "DAYON"
                x_MonthlyBackupDate = "1"
            End If
            Select Case s_Freq
                Case "EXIT", "DAILY"
                    lb_DisplayQBReminder = -1
                Case "NEVER"
                    lb_DisplayQBReminder = 0
                Case "WEEKLYON"
                    Select Case Weekday(Now)
                        Case 1 : s_BackupDay = "SUNDAY"
                        Case 2 : s_BackupDay = "MONDAY"
                        Case 3 : s_BackupDay = "TUESDAY"
                        Case 4 : s_BackupDay = "WEDNESDAY"
                        Case 5 : s_BackupDay = "THURSDAY"
                        Case 6 : s_BackupDay = "FRIDAY"
                        Case 7 : s_BackupDay = "SATURDAY"
                    End Select
                    If UCase(x_WeeklyBackupDay) = s_BackupDay Then
                        lb_DisplayQBReminder = -1
                    End If
                Case "DAYON"
                    db_Today = Now.Day
                    If db_Today = Val(x_MonthlyBackupDate) Then
                        lb_DisplayQBReminder = -1
                    End If
            End Select
            ' A yes answer invokes the Peachtree menu handler with a synthetic click on the
            ' mnuSendToPTAll tool.
            If lb_DisplayQBReminder = -1 Then
                i_PeachtreeReminder = MsgBox("Would you like to update Peachtree data?", vbQuestion + vbYesNo, "Question?")
                If i_PeachtreeReminder = vbYes Then
                    Call Me.mnuPT(Me.MainMenu, New Infragistics.Win.UltraWinToolbars.ToolClickEventArgs(MainMenu.Tools("mnuSendToPTAll"), Nothing))
                End If
            End If

            '///////////////////////////////////////////////////////////////
            ' display a MYOB reminder when exiting.
            '///////////////////////////////////////////////////////////////
            s_Freq = ""
            ' The shared flag and s_Freq are reset before the MYOB schedule is read from
            ' REMINDER_MYOB.
            lb_DisplayQBReminder = 0

            s_RFv = GetRegistrySettings.gf_GetSettings("REMINDER_MYOB", "EXIT", "String", "") & ""
            If UCase(s_RFv) = "TRUE" Then
                s_Freq = "EXIT"
            End If
            s_RFv = GetRegistrySettings.gf_GetSettings("REMINDER_MYOB", "DAILY", "String", "") & ""
            If UCase(s_RFv) = "TRUE" Then
                s_Freq = "DAILY"
            End If
            s_RFv = GetRegistrySettings.gf_GetSettings("REMINDER_MYOB", "WEEKLY", "String", "") & ""
            If UCase(s_RFv) = "TRUE" Then
                s_Freq = "WEEKLY"
            End If
            s_RFv = GetRegistrySettings.gf_GetSettings("REMINDER_MYOB", "MONTHLY", "String", "") & ""
            If UCase(s_RFv) = "TRUE" Then
                s_Freq = "MONTHLY"
            End If
            s_RFv = GetRegistrySettings.gf_GetSettings("REMINDER_MYOB", "NEVER", "String", "") & ""
            If UCase(s_RFv) = "TRUE" Then
                s_Freq = "NEVER"
            End If
            s_RFv = GetRegistrySettings.gf_GetSettings("REMINDER_MYOB", "WEEKLYON", "String", "") & ""
            If UCase(s_RFv) <> "" And s_Freq = "WEEKLY" Then
                s_Freq = "WEEKLYON"
                x_WeeklyBackupDay = s_RFv
            End If
            If UCase(s_RFv) = "" And s_Freq = "WEEKLY" Then
                s_Freq = "WEEKLYON"
                x_WeeklyBackupDay = "MONDAY"
            End If
            s_RFv = GetRegistrySettings.gf_GetSettings("REMINDER_MYOB", "DAYON", "String", "") & ""
            If UCase(s_RFv) <> "" And s_Freq = "MONTHLY" Then
                s_Freq = "DAYON"
                x_MonthlyBackupDate = s_RFv
            End If
            If UCase(s_RFv) = "" And s_Freq = "MONTHLY" Then
                s_Freq = "DAYON"
                x_MonthlyBackupDate = "1"
            End If
            Select Case s_Freq
                Case "EXIT", "DAILY"
                    lb_DisplayQBReminder = -1
                Case "NEVER"
                    lb_DisplayQBReminder = 0
                Case "WEEKLYON"
                    Select Case Weekday(Now)
                        Case 1 : s_BackupDay = "SUNDAY"
                        Case 2 : s_BackupDay = "MONDAY"
                        Case 3 : s_BackupDay = "TUESDAY"
                        Case 4 : s_BackupDay = "WEDNESDAY"
                        Case 5 : s_BackupDay = "THURSDAY"
                        Case 6 : s_BackupDay = "FRIDAY"
                        Case 7 : s_BackupDay = "SATURDAY"
                    End Select
                    If UCase(x_WeeklyBackupDay) = s_BackupDay Then
                        lb_DisplayQBReminder = -1
                    End If
                Case "DAYON"
                    db_Today = Now.Day
                    If db_Today = Val(x_MonthlyBackupDate) Then
                        lb_DisplayQBReminder = -1
                    End If
            End Select

            If lb_DisplayQBReminder = -1 Then
                ' The question names the application using the ApplicationName resource. A yes
                ' answer routes through the MYOB menu handler with a synthetic click on the
                ' mnuMYOBSyncSettings tool.
                i_MYOBReminder = MsgBox("Would you like to Sync " & My.Resources.ApplicationName & " Data with MYOB?", vbQuestion + vbYesNo, "Question?")
                If i_MYOBReminder = vbYes Then
                    Call Me.mnuMYOB(Me.MainMenu, New Infragistics.Win.UltraWinToolbars.ToolClickEventArgs(MainMenu.Tools("mnuMYOBSyncSettings"), Nothing))
                End If
            End If

            ' In evaluation mode this purchase notice is shown on every close. It is informational
            ' only and does not change the rest of the shutdown.
            If gb_InEvalMode = True Then
                s_Msg = "Reminder:" & vbNewLine
                s_Msg = s_Msg & "You are using an evaluation copy of " & My.Resources.ApplicationName & ". Please" & vbNewLine
                s_Msg = s_Msg & "remember to purchase a valid license key prior" & vbNewLine
                s_Msg = s_Msg & "to the expiration of your evaluation period. To do so:" & vbNewLine & vbNewLine
                s_Msg = s_Msg & "1. Call " & My.Resources.PhoneTollFree & " (or " & My.Resources.PhoneSales & ")" & vbNewLine
                s_Msg = s_Msg & "                             OR" & vbNewLine
                s_Msg = s_Msg & "2. Order via web: " & My.Resources.WebSite & vbNewLine & vbNewLine
                s_Msg = s_Msg & "Thank you for choosing " & My.Resources.ApplicationName & "!" & vbNewLine
                MsgBox(s_Msg, vbInformation, My.Resources.ApplicationName)
            End If

            '///////////////////////////////////////////////////////////////
            'Save all registry settings here before exiting.
            '///////////////////////////////////////////////////////////////
            Call GetRegistrySettings.SaveRegistry()
            ' The logout event record joins its fields with a tilde, Chr(246), tilde separator:
            ' user ID, "Login", "Logged Out", then company name, database directory and user ID in
            ' parentheses.
            WriteToEventLogFile(gs_UserID & "~" & Chr(246) & "~Login~" & Chr(246) & "~Logged Out~" & Chr(246) & "~" & Trim(gs_CoName) & " -- " & gs_DBDir.Trim & " (" & gs_UserID & ")")
            ' Exit Sub still runs the Finally block, so the connection close and disposal happen
            ' on the normal path too.
            Exit Sub

        Catch ex As Exception
            ' After the error is shown, the registry save and the logout entry are retried inside
            ' their own Try. A second failure then only shows another message instead of escaping
            ' the handler.
            MsgBox(ex.Message, vbCritical, My.Resources.ApplicationName)
            Try
                Call GetRegistrySettings.SaveRegistry()
                WriteToEventLogFile(gs_UserID & "~" & Chr(246) & "~Login~" & Chr(246) & "~Logged Out~" & Chr(246) & "~" & Trim(gs_CoName) & " -- " & gs_DBDir.Trim & " (" & gs_UserID & ")")
            Catch ex2 As Exception
                MsgBox(ex2.Message, vbCritical, My.Resources.ApplicationName)
            End Try
            ' As on the normal path, leaving here still runs the Finally block.
            Exit Sub
        Finally
            ' Closing cnGlobal and disposing DefInstance happen last, after every prompt and menu
            ' handler above has run. Setting DefInstance to Nothing clears the reference to the
            ' disposed form.
            cnGlobal.Close()
            DefInstance.Dispose()
            DefInstance = Nothing
        End Try

    End Sub

End Class
