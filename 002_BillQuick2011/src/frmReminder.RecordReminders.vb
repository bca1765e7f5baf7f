' Fills two form-level tables that the reminder form displays. f_dtReminderDetails gets one row
' per reminder, and f_dtReminderSummary gets one row per non-empty group, which carries a count.
' Each database routine opens the global connection and reads the DAYS_AHEAD preference, which
' defaults to 7. It turns that preference into a cutoff date counted from today and builds SQL
' whose date literal depends on the provider. It then streams the reader into both tables. Column
' 4 of every detail row equals column 0 of its group's summary row, and that shared label ties
' details to their group.
Imports System.Windows.Forms
Imports Microsoft.Win32
Imports System.Data.OleDb

Partial Public Class frmReminder
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Adds employee rows (isSub = 0) whose EmpReminderDate falls on or before the cutoff and whose
    ''' reminder switch is on. For any user other than SUPERVISOR, it keeps only rows whose
    ''' ReminderFor holds the user ID or one of the user's group IDs.
    ''' </summary>
    Private Sub fp_getEmpReminder()


        Dim l_cmdTemp As OleDbCommand = New OleDbCommand
        Dim l_rst As OleDbDataReader = Nothing
        Dim l_rowCount As Integer
        Dim l_reminderDate As String
        Dim l_reminder As String
        Dim l_message As String
        Dim l_employeeID As String
        Dim l_type As String
        Dim l_dest As String
        Dim l_daysAhead As String
        Dim l_SearchCriteria As String
        Dim l_reminderFor As Object
        Dim resultDataTable As DataTable
        Dim resultDataRow As DataRow
        Dim l_sqlstring As String

        Dim sText As String
        Dim sCaption As String

        Dim l_dr As DataRow
        Try

            ' Opens cnGlobal before the group lookup and the reader use it.
            Call mdlGDatabase.gp_cnGlobal(True)

            'update days ahead each time the user accesses this form
            sText = "FRMREMINDER"
            sCaption = "DAYS_AHEAD"
            ' Appending "" turns a missing registry value into an empty string, so the empty check
            ' below catches it.
            l_reminderFor = GetRegistrySettings.gf_GetRegistryPrefs(sText, sCaption) & ""

            ' A missing preference means a 7-day look-ahead. A non-numeric value makes CInt throw,
            ' and the Catch then ends the routine with no rows added.
            If l_reminderFor = "" Then
                l_daysAhead = 7
            Else
                l_daysAhead = CInt(l_reminderFor)
            End If

            ' l_daysAhead is reused, so the day count becomes the short-date text of today plus
            ' that many days. For example, DAYS_AHEAD 3 on the 10th gives the 13th. Only an upper
            ' bound is applied, so past-due reminders are included too.
            l_daysAhead = Format(Now.AddDays(CDbl(l_daysAhead)), "Short Date")

            l_SearchCriteria = ""

            ' The SUPERVISOR account sees every employee reminder, and everyone else gets an
            ' ownership filter placed in front of the date test.
            If gs_UserID.ToUpper <> "SUPERVISOR" Then
                l_SearchCriteria &= "( "
                ' Chr(254) on both sides of the ID keeps a user "AB" from matching an entry for
                ' "ABC". Single quotes are doubled so the ID stays inside the SQL literal.
                l_SearchCriteria &= " (ReminderFor LIKE '%" & Chr(254) & Replace(gs_UserID, "'", "''") & Chr(254) & "%') "

                l_sqlstring = "SELECT DISTINCT EGID FROM EmployeeGroupDetail WHERE EmployeeID = '" & Replace(gs_UserID, "'", "''") & "';"

                resultDataTable = mdlGProc.gf_GetDataTable(l_sqlstring, cnGlobal)

                If resultDataTable.Rows.Count > 0 Then
                    For Each resultDataRow In resultDataTable.Rows
                        ' Group entries carry Chr(251) right after the opening delimiter, so a
                        ' group ID cannot match a user ID with the same text.
                        l_SearchCriteria &= " OR (ReminderFor LIKE '%" & Chr(254) & Chr(251) & Replace(resultDataRow.Item("EGID") & "", "'", "''") & Chr(254) & "%') "
                    Next
                End If

                ' The trailing AND joins the ownership filter to the date test that follows. The
                ' result is e.g. "( (ReminderFor LIKE ...) OR (...) ) AND EmpReminderDate <= ...".
                l_SearchCriteria &= " ) AND "
            End If

            ' The WHERE parenthesis opened here is closed by the date clause appended next.
            l_SearchCriteria = "SELECT EmployeeId, EmpReminderDate, EmpReminderOnOff, isSub, EmpReminderMessage FROM Employee WHERE (" & l_SearchCriteria & "EmpReminderDate "
            ' The SQL provider gets a quoted date from gf_ConvertDateToISOFormat. Any other
            ' provider gets a #...# literal built by MakeUSDATE.
            Select Case gs_DataProvider.ToUpper
                Case "SQL"
                    l_SearchCriteria &= "<= '" & mdlGProc.gf_ConvertDateToISOFormat(l_daysAhead) & "')"
                Case Else
                    l_SearchCriteria &= "<= #" & MakeUSDATE(l_daysAhead, False) & "#)"
            End Select

            ' Both branches append the same text, and isSub=0 limits the result to employees.
            Select Case gs_DataProvider.ToUpper
                Case "SQL"
                    l_SearchCriteria &= " AND (EmpReminderOnOff <> 0) AND isSub=0;"
                Case Else
                    l_SearchCriteria &= " AND (EmpReminderOnOff <> 0) AND isSub=0;"
            End Select
            With l_cmdTemp
                .Connection = cnGlobal
                .CommandText = l_SearchCriteria
                ' The command timeout comes from the registry, with "90" as the fallback.
                .CommandTimeout = GetRegistrySettings.gf_GetRegSetting("BQ2011", "GENERAL", "CommandTimeOut", "90")
                l_rst = .ExecuteReader
            End With


            Do While l_rst.Read
                l_rowCount += 1
                l_dr = f_dtReminderDetails.NewRow
                ' Concatenating with "" turns a DBNull field into an empty string instead of
                ' raising an error.
                l_employeeID = l_rst("EmployeeID") & ""
                l_message = " Reminder message for " & l_employeeID
                l_reminderDate = CStr(l_rst("EmpReminderDate")) & ""
                l_reminder = l_rst("EmpReminderMessage") & ""

                ' The query returns only isSub = 0 rows, so this routine always yields "Employee".
                If l_rst("isSub") = 0 Then
                    l_type = "Employee"
                Else
                    l_type = "Vendor"
                End If

                l_dest = l_rst("EmployeeID") & ""

                sText = l_message & vbTab & l_reminderDate & vbTab & l_type & vbTab & l_dest

                ' The detail columns are: 0 the heading plus the reminder body, 1 the date text, 2
                ' the type, 3 the employee ID as the destination key, and 4 the group label.
                l_dr.Item(0) = l_message & " : [Message] " & l_reminder
                l_dr.Item(1) = l_reminderDate
                l_dr.Item(2) = l_type
                l_dr.Item(3) = l_dest
                ' This label must equal summary column 0 for the group to line up with its
                ' details.
                l_dr.Item(4) = gs_Employee_CusLabels(0) & " Reminders"
                f_dtReminderDetails.Rows.Add(l_dr)
            Loop

            ' A summary row is added only when at least one detail was added. Three rows with
            ' label "Employee" give "Employee Reminders (3)".
            If l_rowCount > 0 Then
                l_dr = f_dtReminderSummary.NewRow

                l_dr.Item(0) = gs_Employee_CusLabels(0) & " Reminders"
                l_dr.Item(1) = gs_Employee_CusLabels(0) & " Reminders" & " (" & l_rowCount & ")"

                f_dtReminderSummary.Rows.Add(l_dr)
            End If

        Catch ex As Exception
            Call gp_ExceptionHandler(ex, False, False)
        Finally
            If Not l_rst Is Nothing Then l_rst.Close()
            If Not l_cmdTemp Is Nothing Then l_cmdTemp.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Has the same flow as the employee routine but selects vendors (isSub &lt;&gt; 0). There is
    ''' no ReminderFor filter, so every user sees all vendor reminders, grouped under the vendor
    ''' label.
    ''' </summary>
    Private Sub fp_getVendReminder()

        Dim l_cmdTemp As OleDbCommand = New OleDbCommand
        Dim l_rst As OleDbDataReader = Nothing
        Dim l_rowCount As Integer
        Dim l_reminderDate As String
        Dim l_reminder As String
        Dim l_message As String
        Dim l_employeeID As String
        Dim l_type As String
        Dim l_dest As String
        Dim l_daysAhead As String
        Dim l_SearchCriteria As String
        Dim l_reminderFor As Object
        Dim sText As String
        Dim sCaption As String

        Dim l_dr As DataRow
        Try

            Call mdlGDatabase.gp_cnGlobal(True)

            'update days ahead each time the user accesses this form
            sText = "FRMREMINDER"
            sCaption = "DAYS_AHEAD"
            l_reminderFor = GetRegistrySettings.gf_GetRegistryPrefs(sText, sCaption) & ""

            If l_reminderFor = "" Then
                l_daysAhead = 7
            Else
                l_daysAhead = CInt(l_reminderFor)
            End If

            ' Converts the day count into the cutoff date text, the same way as the employee
            ' routine.
            l_daysAhead = Format(Now.AddDays(CDbl(l_daysAhead)), "Short Date")

            l_SearchCriteria = "SELECT EmployeeId, EmpReminderDate, EmpReminderOnOff, isSub, EmpReminderMessage FROM Employee WHERE (EmpReminderDate "
            Select Case gs_DataProvider.ToUpper
                Case "SQL"
                    l_SearchCriteria &= "<= '" & mdlGProc.gf_ConvertDateToISOFormat(l_daysAhead) & "')"
                Case Else
                    l_SearchCriteria &= "<= #" & MakeUSDATE(l_daysAhead, False) & "#)"
            End Select
            Select Case gs_DataProvider.ToUpper
                Case "SQL"
                    ' The two branches differ only by a missing space before AND, and both select
                    ' isSub<>0.
                    l_SearchCriteria &= " AND (EmpReminderOnOff <> 0)AND isSub<>0;"
                Case Else
                    l_SearchCriteria &= " AND (EmpReminderOnOff <> 0) AND isSub<>0;"
            End Select

            With l_cmdTemp
                .Connection = cnGlobal
                .CommandText = l_SearchCriteria
                .CommandTimeout = GetRegistrySettings.gf_GetRegSetting("BQ2011", "GENERAL", "CommandTimeOut", "90")
                l_rst = .ExecuteReader
            End With


            Do While l_rst.Read
                l_rowCount += 1
                l_dr = f_dtReminderDetails.NewRow
                l_employeeID = l_rst("EmployeeID") & ""
                l_message = " Reminder message for " & l_employeeID
                l_reminderDate = CStr(l_rst("EmpReminderDate")) & ""
                l_reminder = l_rst("EmpReminderMessage") & ""

                ' Only nonzero isSub rows reach this point, so the type is "Vendor" here.
                If l_rst("isSub") = 0 Then
                    l_type = "Employee"
                Else
                    l_type = "Vendor"
                End If
                l_dest = l_rst("EmployeeID") & ""

                sText = l_message & vbTab & l_reminderDate & vbTab & l_type & vbTab & l_dest

                l_dr.Item(0) = l_message & " : [Message] " & l_reminder
                l_dr.Item(1) = l_reminderDate
                l_dr.Item(2) = l_type
                l_dr.Item(3) = l_dest
                ' The vendor custom label forms the group name, matching summary column 0 below.
                l_dr.Item(4) = gs_Vendor_CusLabels(0) & " Reminders"
                f_dtReminderDetails.Rows.Add(l_dr)
            Loop

            ' Adds the vendor group's summary row only when at least one vendor reminder was
            ' found.
            If l_rowCount > 0 Then
                l_dr = f_dtReminderSummary.NewRow

                l_dr.Item(0) = gs_Vendor_CusLabels(0) & " Reminders"
                l_dr.Item(1) = gs_Vendor_CusLabels(0) & " Reminders" & " (" & l_rowCount & ")"

                f_dtReminderSummary.Rows.Add(l_dr)
            End If
        Catch ex As Exception
            Call gp_ExceptionHandler(ex, False, False)
        Finally
            If Not l_rst Is Nothing Then l_rst.Close()
            If Not l_cmdTemp Is Nothing Then l_cmdTemp.Dispose()
        End Try
    End Sub


    ''' <summary>
    ''' Lists every project whose DueDate is on or before the cutoff, including overdue ones, unless
    ''' its status is Canceled, Inactive or Completed. There is no per-user filter.
    ''' </summary>
    Private Sub fp_getProjectReminder()
        Dim l_strReminderDate As String = ""
        Dim l_strReminder As String
        Dim l_strMessage As String
        Dim l_strReminderDateFrom As String
        Dim l_strProjectID As String = ""
        Dim l_strDaysAhead As String
        Dim l_strMatterLabel As String

        Dim l_cmdTemp As OleDbCommand = New OleDbCommand
        Dim l_rst As OleDbDataReader = Nothing
        Dim l_IntRowCount As Integer

        Dim l_rowDetails As DataRow
        Try

            l_strReminderDateFrom = Today

            Call mdlGDatabase.gp_cnGlobal(True)

            ' Uses the same DAYS_AHEAD preference and 7-day default as the other routines.
            Dim resultAppT As Object = GetRegistrySettings.gf_GetRegistryPrefs("FRMREMINDER", "DAYS_AHEAD") & ""

            If resultAppT = "" Then
                l_strDaysAhead = 7
            Else
                l_strDaysAhead = CInt(resultAppT)
            End If

            ' Turns the day count into the short-date cutoff of today plus that many days.
            l_strDaysAhead = Format(Now.AddDays(CDbl(l_strDaysAhead)), "Short Date")

            'get upcoming and past due events
            Select Case gs_DataProvider.ToUpper
                Case "SQL"
                    ' The status exclusions sit inside the same parenthesis as the date test. A
                    ' project with a null DueDate fails the <= comparison and is left out.
                    l_cmdTemp.CommandText = "SELECT ProjectID, DueDate FROM Project" & " WHERE (DueDate<='" & mdlGProc.gf_ConvertDateToISOFormat(l_strDaysAhead) & "' AND ProjectStatus <> 'Canceled' AND ProjectStatus <> 'Inactive' AND ProjectStatus <> 'Completed')" & ";"

                Case Else
                    l_cmdTemp.CommandText = "SELECT ProjectID, DueDate FROM Project" & " WHERE (DueDate<=#" & MakeUSDATE(l_strDaysAhead, False) & "# AND ProjectStatus <> 'Canceled' AND ProjectStatus <> 'Inactive' AND ProjectStatus <> 'Completed')" & ";"
            End Select

            l_cmdTemp.Connection = cnGlobal
            l_cmdTemp.CommandTimeout = GetRegistrySettings.gf_GetRegSetting("BQ2011", "GENERAL", "CommandTimeOut", "90")

            l_rst = l_cmdTemp.ExecuteReader

            l_IntRowCount = 0

            Do While l_rst.Read
                l_IntRowCount = l_IntRowCount + 1
                l_strReminderDate = l_rst("DueDate") & " "
                l_strProjectID = l_rst("ProjectID")
                ' The message uses the project custom label plus the ID, e.g. "Project P100 is due
                ' on." if the label is "Project".
                l_strMessage = gs_Project_CusLabels(0) & " " & l_rst("ProjectID") & " is due on."
                l_rowDetails = f_dtReminderDetails.NewRow
                l_rowDetails.Item(0) = l_strMessage
                l_rowDetails.Item(1) = l_strReminderDate
                ' The type is fixed as "Project", and ProjectID serves as the destination key in
                ' column 3.
                l_rowDetails.Item(2) = "Project"
                l_rowDetails.Item(3) = l_strProjectID
                l_rowDetails.Item(4) = gs_Project_CusLabels(0) & " Reminders"
                f_dtReminderDetails.Rows.Add(l_rowDetails)
            Loop

            'add a row to the summary table for type of reminder
            If l_IntRowCount > 0 Then
                ' Like the other groups, this summary row exists only when at least one project
                ' qualified.
                l_rowDetails = f_dtReminderSummary.NewRow
                l_rowDetails.Item(0) = gs_Project_CusLabels(0) & " Reminders"
                l_rowDetails.Item(1) = gs_Project_CusLabels(0) & " Reminders" & " (" & l_IntRowCount & ")"
                f_dtReminderSummary.Rows.Add(l_rowDetails)
            End If
        Catch ex As Exception
            Call gp_ExceptionHandler(ex, False, False)
        Finally
            If Not l_rst Is Nothing Then l_rst.Close()
            If Not l_cmdTemp Is Nothing Then l_cmdTemp.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Adds rows for employees and vendors whose EmpNextImpDate falls on or before the cutoff and
    ''' whose EmpLoadReminder switch is on. It uses the same SUPERVISOR and group ownership filter
    ''' as the employee routine, under the fixed group "Important Dates".
    ''' </summary>
    Private Sub fp_getNextImpDate()
        Dim l_strReminderDate As String
        Dim l_strReminder As String
        Dim l_strDaysAhead As String
        Dim l_cmdTemp As OleDbCommand = New OleDbCommand
        Dim l_rst As OleDbDataReader = Nothing
        Dim l_rowCount As Integer
        Dim l_reminderDate As String
        Dim l_reminder As String
        Dim l_message As String
        Dim l_employeeID As String
        Dim l_type As String
        Dim l_dest As String
        Dim l_SearchCriteria As String
        Dim l_reminderFor As Object
        Dim resultDataTable As DataTable
        Dim resultDataRow As DataRow
        Dim l_sqlstring As String
        Dim sText As String
        Dim sCaption As String

        Dim l_dr As DataRow
        Try

            Call mdlGDatabase.gp_cnGlobal(True)

            'update days ahead each time the user accesses this form
            sText = "FRMREMINDER"
            sCaption = "DAYS_AHEAD"
            l_reminderFor = GetRegistrySettings.gf_GetRegistryPrefs(sText, sCaption) & ""

            If l_reminderFor = "" Then
                l_strDaysAhead = 7
            Else
                l_strDaysAhead = CInt(l_reminderFor)
            End If

            ' Builds the same cutoff date from DAYS_AHEAD as the other routines.
            l_strDaysAhead = Format(Now.AddDays(CDbl(l_strDaysAhead)), "Short Date")

            l_SearchCriteria = ""

            If gs_UserID.ToUpper <> "SUPERVISOR" Then
                l_SearchCriteria &= "( "
                l_SearchCriteria &= " (ReminderFor LIKE '%" & Chr(254) & Replace(gs_UserID, "'", "''") & Chr(254) & "%') "

                l_sqlstring = "SELECT DISTINCT EGID FROM EmployeeGroupDetail WHERE EmployeeID = '" & Replace(gs_UserID, "'", "''") & "';"

                resultDataTable = mdlGProc.gf_GetDataTable(l_sqlstring, cnGlobal)

                If resultDataTable.Rows.Count > 0 Then
                    For Each resultDataRow In resultDataTable.Rows
                        l_SearchCriteria &= " OR (ReminderFor LIKE '%" & Chr(254) & Chr(251) & Replace(resultDataRow.Item("EGID") & "", "'", "''") & Chr(254) & "%') "
                    Next
                End If

                l_SearchCriteria &= " ) AND "
            End If

            ' No isSub condition is added, so both employees and vendors come back, and isSub is
            ' read only to label each row.
            l_SearchCriteria = "SELECT EmployeeId, EmpNextImpDate, isSub FROM Employee WHERE (" & l_SearchCriteria & "EmpNextImpDate "
            Select Case UCase(gs_DataProvider)
                Case "SQL"
                    l_SearchCriteria &= "<= '" & mdlGProc.gf_ConvertDateToISOFormat(l_strDaysAhead) & "') "
                Case Else
                    l_SearchCriteria &= "<= #" & MakeUSDATE(l_strDaysAhead, False) & "#) "
            End Select

            Select Case gs_DataProvider.ToUpper
                Case "SQL"
                    ' Both providers get the same switch test.
                    l_SearchCriteria &= " AND (EmpLoadReminder <> 0);"
                Case Else
                    l_SearchCriteria &= " AND (EmpLoadReminder <> 0);"
            End Select

            With l_cmdTemp
                .Connection = cnGlobal
                .CommandText = l_SearchCriteria
                .CommandTimeout = GetRegistrySettings.gf_GetRegSetting("BQ2011", "GENERAL", "CommandTimeOut", "90")
                l_rst = .ExecuteReader
            End With


            Do While l_rst.Read
                l_rowCount += 1
                l_dr = f_dtReminderDetails.NewRow
                l_employeeID = l_rst("EmployeeID") & ""
                l_message = " Reminder - Next important date for " & l_employeeID & ""
                l_reminderDate = CStr(l_rst("EmpNextImpDate")) & ""
                ' The "-R" suffix sets these rows apart from plain Employee/Vendor reminder rows
                ' in column 2.
                If l_rst("isSub") = 0 Then
                    l_type = "Employee-R"
                Else
                    l_type = "Vendor-R"
                End If
                l_dest = l_rst("EmployeeID") & ""

                sText = l_message & vbTab & l_reminderDate & vbTab & l_type & vbTab & l_dest

                ' No reminder body is appended, unlike the employee and vendor routines.
                l_dr.Item(0) = l_message
                l_dr.Item(1) = l_reminderDate
                l_dr.Item(2) = l_type
                l_dr.Item(3) = l_dest
                l_dr.Item(4) = "Important Dates"
                f_dtReminderDetails.Rows.Add(l_dr)
            Loop

            ' The group label is fixed text rather than a custom label, and it is used in both
            ' detail column 4 and summary column 0.
            If l_rowCount > 0 Then
                l_dr = f_dtReminderSummary.NewRow

                l_dr.Item(0) = "Important Dates"
                l_dr.Item(1) = "Important Dates" & " (" & l_rowCount & ")"

                f_dtReminderSummary.Rows.Add(l_dr)
            End If
        Catch ex As Exception
            Call gp_ExceptionHandler(ex, False, False)
        Finally
            If Not l_rst Is Nothing Then l_rst.Close()
            If Not l_cmdTemp Is Nothing Then l_cmdTemp.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Reports a single "Backup Reminder" group when the timestamp file beside the backups is
    ''' missing or was last written more than 7 days ago. On Error Resume Next means a failing step
    ''' lets execution continue with the next statement instead of raising.
    ''' </summary>
    Private Sub fp_getBackupinfo()
        On Error Resume Next

        Dim l_intSysTime As Integer
        Dim l_lngResult As Integer
        Dim l_strTime As String
        Dim l_strDate As String
        Dim l_strfilename As String
        Dim l_strFirst As String
        Dim l_dtmfile As Double
        Dim l_result As String
        Dim l_strDaysago As Short
        Dim l_strMessage As String
        Dim l_strType As String
        Dim l_strDest As String
        Dim l_strBackupM As String
        Dim l_rowDetails As DataRow
        Dim filehdl As Integer
        Dim lpFileInfo As BY_HANDLE_FILE_INFORMATION
        Dim SysTm As SYSTEMTIME
        Dim sText As String

        ' Makes sure exactly one backslash separates the directory from the database name.
        If gs_backupdir.Substring(gs_backupdir.Length - 1, 1) <> "\" Then
            l_strBackupM = gs_backupdir & "\" & gs_DBName
        Else
            l_strBackupM = gs_backupdir & gs_DBName
        End If

        ' Drops the last four characters of the path, such as an extension like ".mdb", and
        ' appends "_TimeStamp.bak". For example, "C:\Backup\Data.mdb" becomes
        ' "C:\Backup\Data_TimeStamp.bak".
        l_strBackupM = Microsoft.VisualBasic.Left(l_strBackupM, (Microsoft.VisualBasic.Len(l_strBackupM) - 4)) & "_TimeStamp.bak"

        ' Dir returns an empty string when no file matches, which selects the no-backup branch.
        l_strfilename = Dir(l_strBackupM, FileAttribute.Normal)

        ' In this branch the detail columns differ from the other groups: column 1 holds "None"
        ' rather than a date, and columns 2 and 3 both name Backup.
        If l_strfilename = "" Then
            l_rowDetails = f_dtReminderDetails.NewRow
            l_strMessage = " Backup - There is no backup file."
            l_strType = "None"
            l_strDest = "Backup"

            sText = l_strMessage & vbTab & l_strType & vbTab & l_strDest & vbTab & "Backup"
            l_rowDetails.Item(0) = l_strMessage
            l_rowDetails.Item(1) = l_strType
            l_rowDetails.Item(2) = l_strDest
            l_rowDetails.Item(3) = "Backup"
            l_rowDetails.Item(4) = "Backup Reminder"
            f_dtReminderDetails.Rows.Add(l_rowDetails)


            l_rowDetails = f_dtReminderSummary.NewRow

            l_rowDetails.Item(0) = "Backup Reminder"
            l_rowDetails.Item(1) = "Backup Reminder (1)"

            f_dtReminderSummary.Rows.Add(l_rowDetails)
        Else
            'one way to find out the date modified
            filehdl = CreateFile(l_strBackupM, GENERIC_READ Or GENERIC_WRITE, 0, 0, OPEN_EXISTING, 0, 0)  'get file handle
            l_lngResult = GetFileInformationByHandle(filehdl, lpFileInfo)  'copy the file information structure
            l_lngResult = FileTimeToSystemTime(lpFileInfo.ftLastWriteTime, SysTm) 'convert the current file datetime section to the SYSTEMTIME structure
            l_strTime = New String(vbNullChar, 255)
            ' GetTimeFormat writes into the preallocated 255-character buffer and returns the
            ' count written. The formatted time is not used further.
            l_lngResult = GetTimeFormat(2048, 0, SysTm, 0, l_strTime, 255 - 1)
            l_strTime = Microsoft.VisualBasic.Left(l_strTime, l_lngResult)
            l_strDate = New String(vbNullChar, 255)
            l_lngResult = GetDateFormat(2048, 0, SysTm, 0, l_strDate, 255 - 1)
            ' The returned count includes the terminating null, so subtracting 1 trims it. The
            ' date text then replaces the path held in l_strBackupM.
            l_strBackupM = Microsoft.VisualBasic.Left(l_strDate, l_lngResult - 1)
            ' Releases the handle opened above.
            l_lngResult = CloseHandle(filehdl)


            ' DateValue parses the text with the current locale. The result of gf_GetDecimalDate
            ' is then read back through Date.FromOADate.
            l_dtmfile = gf_GetDecimalDate(DateValue(l_strBackupM))
            ' DateDiff by day counts calendar-day boundaries. A file written on the 1st gives 8 on
            ' the 9th, which raises a reminder, and 7 on the 8th, which does not.
            l_strDaysago = DateDiff(DateInterval.Day, Date.FromOADate(l_dtmfile), Now)
            ' The threshold is a fixed 7 days, independent of the DAYS_AHEAD preference.
            If l_strDaysago > 7 Then
                l_rowDetails = f_dtReminderDetails.NewRow
                l_strMessage = " Backup - Last backup was done " & l_strDaysago & " days ago."
                ' Column 1 shows the file's date text where other groups show a reminder date.
                l_strType = l_strBackupM
                l_strDest = "Backup"

                sText = l_strMessage & vbTab & l_strType & vbTab & l_strDest & vbTab & "Backup"
                l_rowDetails.Item(0) = l_strMessage
                l_rowDetails.Item(1) = l_strType
                l_rowDetails.Item(2) = l_strDest
                l_rowDetails.Item(3) = "Backup"
                l_rowDetails.Item(4) = "Backup Reminder"
                f_dtReminderDetails.Rows.Add(l_rowDetails)


                l_rowDetails = f_dtReminderSummary.NewRow

                l_rowDetails.Item(0) = "Backup Reminder"
                l_rowDetails.Item(1) = "Backup Reminder (1)"

                f_dtReminderSummary.Rows.Add(l_rowDetails)
            End If
        End If
    End Sub


End Class
