' Turns the period picked in cmbPeriod into a start and end date in dateFrom and dateTo, then
' loads PTORequests rows for that range into gridPTO. fp_SetDate fills the two date editors and
' calls GetDetailsInGrid only when the kAutoRefresh toolbar button is checked. GetDetailsInGrid
' reads those editors and the checked items in lstFilters, and limits the rows to the employees
' the current user may see. When the user may read all employees' data, the allowed IDs come from
' a sub-select built by ff_GetEmpQuery from cmbViewBy, cmbEmpFrom and cmbEmpTo. The rows are
' loaded into the "PTO" table of dsPTO through daPTO, which is rebuilt on every load.
Option Strict Off
Option Explicit On
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinEditors
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.UltraWinListView

Partial Public Class frmPTO
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every branch of the Select Case reaches its end date by the same steps: go back to the first
    ''' of the month, add one month, then subtract one day.
    ''' </summary>
    Private Sub fp_SetDate()
        Dim m_SPeriod As String
        Dim m_Sdatefrom As String
        Dim m_Sdateto As String

        Dim m_YtrStartDate As Date
        Dim m_FYStartDate As Date
        Dim m_Day As Short

        m_SPeriod = cmbPeriod.Text.Trim

        Select Case m_SPeriod
            ' The open-ended bounds use "Jan 01 1900" on the SQL provider and "1/1/1900"
            ' elsewhere, so the text matches the format each provider reads.
            Case "All"
                'All
                If UCase(gs_DataProvider) = "SQL" Then
                    m_Sdatefrom = "Jan 01 1900"
                    m_Sdateto = "Jan 01 2099"
                Else
                    m_Sdatefrom = "1/1/1900"
                    m_Sdateto = "1/1/2099"
                End If
                dateFrom.Value = m_Sdatefrom
                dateTo.Value = m_Sdateto
            ' Only the start date is set here, so the end date keeps whatever dateTo already held.
            Case "Billing Up To"
                'billing up to date
                If UCase(gs_DataProvider) = "SQL" Then
                    m_Sdatefrom = "Jan 01 1900"
                Else
                    m_Sdatefrom = "1/1/1900"
                End If
                dateFrom.Value = m_Sdatefrom
            Case "This Month"
                'This Month
                m_Sdatefrom = System.DateTime.Now.ToString
                m_Sdateto = System.DateTime.Now.ToString
                ' m_Day is the day of the month minus one. On the 17th it is 16, so going back 16
                ' days lands on the 1st. One month later, minus one day, gives that month's last
                ' day, for example the 30th for a 30-day month.
                m_Day = Val(DatePart(DateInterval.Day, CDate(m_Sdatefrom), FirstDayOfWeek.Sunday, Microsoft.VisualBasic.FirstWeekOfYear.Jan1)) - 1
                m_Sdatefrom = DateAdd(DateInterval.Day, -1 * m_Day, CDate(m_Sdatefrom))
                m_Sdateto = DateAdd(DateInterval.Month, 1, CDate(m_Sdatefrom))
                m_Sdateto = DateAdd(DateInterval.Day, -1, CDate(m_Sdateto))
                If m_Sdatefrom <> "" Then dateFrom.Value = m_Sdatefrom
                If m_Sdateto <> "" Then dateTo.Value = m_Sdateto
            Case "Last Month"
                'Last Month

                m_Sdatefrom = DateAdd(DateInterval.Month, -1, System.DateTime.Now).ToString
                m_Sdateto = DateAdd(DateInterval.Month, -1, System.DateTime.Now).ToString
                ' The first step moves one month back from now, and DateAdd clamps the day when
                ' needed: on the 31st, if the previous month has 30 days, it gives the 30th. The
                ' same first-of-month and end-of-month steps then cover that whole previous month.
                m_Day = Val(DatePart(DateInterval.Day, CDate(m_Sdatefrom), FirstDayOfWeek.Sunday, Microsoft.VisualBasic.FirstWeekOfYear.Jan1)) - 1
                m_Sdatefrom = DateAdd(DateInterval.Day, -1 * m_Day, CDate(m_Sdatefrom))
                m_Sdateto = DateAdd(DateInterval.Month, 1, CDate(m_Sdatefrom))
                m_Sdateto = DateAdd(DateInterval.Day, -1, CDate(m_Sdateto))
                If m_Sdatefrom <> "" Then dateFrom.Value = m_Sdatefrom
                If m_Sdateto <> "" Then dateTo.Value = m_Sdateto
            Case "As of Last Month"
                'as of last month
                If UCase(gs_DataProvider) = "SQL" Then
                    m_Sdatefrom = "Jan 01 1900"
                Else
                    m_Sdatefrom = "1/1/1900"
                End If
                ' The range is open at the start, and the end is the last day of the previous
                ' month, reached with the same first-of-month arithmetic.
                m_Sdateto = DateAdd(DateInterval.Month, -1, System.DateTime.Now).ToString
                m_Day = Val(DatePart(DateInterval.Day, CDate(m_Sdateto), FirstDayOfWeek.Sunday, Microsoft.VisualBasic.FirstWeekOfYear.Jan1)) - 1
                m_Sdateto = DateAdd(DateInterval.Day, -1 * m_Day, CDate(m_Sdateto))
                m_Sdateto = DateAdd(DateInterval.Month, 1, CDate(m_Sdateto))
                m_Sdateto = DateAdd(DateInterval.Day, -1, CDate(m_Sdateto))
                If m_Sdatefrom <> "" Then dateFrom.Value = m_Sdatefrom
                If m_Sdateto <> "" Then dateTo.Value = m_Sdateto
            Case "This Year to Date"
                'This Year to date
                m_YtrStartDate = DateAdd(DateInterval.Day, -Today.DayOfYear + 1, Today)
                ' Going back DayOfYear - 1 days gives the first day of the year. On day 45 that
                ' means 44 days back.
                m_Sdatefrom = CStr(m_YtrStartDate)
                m_Sdatefrom = FormatDateTime(CDate(m_Sdatefrom), vbShortDate)
                m_Sdateto = FormatDateTime(System.DateTime.Now, vbShortDate)
                If m_Sdatefrom <> "" Then dateFrom.Value = m_Sdatefrom
                If m_Sdateto <> "" Then dateTo.Value = m_Sdateto
            Case "This Year"
                'This Year
                m_YtrStartDate = DateAdd(DateInterval.Day, -Today.DayOfYear + 1, Today)
                m_Sdatefrom = CStr(m_YtrStartDate)
                m_Sdatefrom = FormatDateTime(CDate(m_Sdatefrom), vbShortDate)
                ' Twelve months after the year's first day, minus one day, is the year's last day.
                m_Sdateto = DateAdd(DateInterval.Month, 12, CDate(m_Sdatefrom))
                m_Sdateto = DateAdd(DateInterval.Day, -1, CDate(m_Sdateto))
                If m_Sdatefrom <> "" Then dateFrom.Value = m_Sdatefrom
                If m_Sdateto <> "" Then dateTo.Value = m_Sdateto
            Case "This Fiscal Year to Date"
                'This Fiscal Year to Date
                m_FYStartDate = CDate(gs_CoFYBeginDate)
                ' gs_CoFYBeginDate must be text that CDate can read. It is not caught here, so a
                ' bad value raises an error out of this sub.
                m_Sdatefrom = CStr(m_FYStartDate)
                m_Sdatefrom = FormatDateTime(CDate(m_Sdatefrom), vbShortDate)
                m_Sdateto = FormatDateTime(System.DateTime.Now, vbShortDate)
                If m_Sdatefrom <> "" Then dateFrom.Value = m_Sdatefrom
                If m_Sdateto <> "" Then dateTo.Value = m_Sdateto
            Case "This Fiscal Year"
                'This Fiscal Year
                m_FYStartDate = CDate(gs_CoFYBeginDate)
                m_Sdatefrom = CStr(m_FYStartDate)
                m_Sdatefrom = FormatDateTime(CDate(m_Sdatefrom), vbShortDate)
                ' The fiscal year ends 12 months after gs_CoFYBeginDate, minus one day.
                m_Sdateto = DateAdd(DateInterval.Month, 12, CDate(m_Sdatefrom))
                m_Sdateto = DateAdd(DateInterval.Day, -1, CDate(m_Sdateto))

                If m_Sdatefrom <> "" Then dateFrom.Value = m_Sdatefrom
                If m_Sdateto <> "" Then dateTo.Value = m_Sdateto
            Case "Last 2 Months"
                'last 2 months
                m_Sdatefrom = DateAdd(DateInterval.Month, -1, System.DateTime.Now).ToString
                m_Sdateto = DateAdd(DateInterval.Month, -1, System.DateTime.Now).ToString
                m_Day = Val(DatePart(DateInterval.Day, CDate(m_Sdatefrom), FirstDayOfWeek.Sunday, Microsoft.VisualBasic.FirstWeekOfYear.Jan1)) - 1
                m_Sdatefrom = DateAdd(DateInterval.Day, -1 * m_Day, CDate(m_Sdatefrom))
                m_Sdateto = DateAdd(DateInterval.Month, 1, CDate(m_Sdatefrom))
                m_Sdateto = DateAdd(DateInterval.Day, -1, CDate(m_Sdateto))
                ' The end is the last day of the previous month, and the start moves one month
                ' further back. That covers the previous two whole months and leaves out the
                ' current one.
                m_Sdatefrom = DateAdd(DateInterval.Month, -1, CDate(m_Sdatefrom)).ToString

                If m_Sdatefrom <> "" Then dateFrom.Value = m_Sdatefrom
                If m_Sdateto <> "" Then dateTo.Value = m_Sdateto
            Case "Last 3 Months"
                'last 3 months
                m_Sdatefrom = DateAdd(DateInterval.Month, -1, System.DateTime.Now).ToString
                m_Sdateto = DateAdd(DateInterval.Month, -1, System.DateTime.Now).ToString
                m_Day = Val(DatePart(DateInterval.Day, CDate(m_Sdatefrom), FirstDayOfWeek.Sunday, Microsoft.VisualBasic.FirstWeekOfYear.Jan1)) - 1
                m_Sdatefrom = DateAdd(DateInterval.Day, -1 * m_Day, CDate(m_Sdatefrom))
                m_Sdateto = DateAdd(DateInterval.Month, 1, CDate(m_Sdatefrom))
                m_Sdateto = DateAdd(DateInterval.Day, -1, CDate(m_Sdateto))
                ' Same as the two-month case, but the start moves back two months, so the range
                ' covers the previous three whole months.
                m_Sdatefrom = DateAdd(DateInterval.Month, -2, CDate(m_Sdatefrom)).ToString

                If m_Sdatefrom <> "" Then dateFrom.Value = m_Sdatefrom
                If m_Sdateto <> "" Then dateTo.Value = m_Sdateto
        End Select

        ' This check runs even when the period text matched no case and the dates were left
        ' unchanged.
        If CType(TB.Tools("kAutoRefresh"), StateButtonTool).Checked = True Then
            Call GetDetailsInGrid()
        End If

    End Sub
    ''' <summary>
    ''' Builds one SELECT from the date range, the status check boxes and the user's read rights,
    ''' then refills dsPTO "PTO" and binds gridPTO to it. Any failure goes to gp_ExceptionHandler.
    ''' </summary>
    Friend Sub GetDetailsInGrid()


        Try
            Dim _filter As String, _sqlstmt As String
            Dim cb As OleDb.OleDbCommandBuilder
            _sqlstmt = "SELECT * FROM PTORequests WHERE (DateRequested BETWEEN "

            ' A JET database needs # around date literals, while other providers get quoted
            ' strings. MakeUSDATE formats both bounds, and BETWEEN includes both ends.
            If mdlMain.gs_DataProvider.Trim.ToUpper = "JET" Then
                _sqlstmt = _sqlstmt & "#" & MakeUSDATE(CDate(dateFrom.Value), False) & "# AND #" & MakeUSDATE(CDate(dateTo.Value), False) & "#) "
            Else
                _sqlstmt = _sqlstmt & "'" & MakeUSDATE(CDate(dateFrom.Value), False) & "' AND '" & MakeUSDATE(CDate(dateTo.Value), False) & "') "
            End If


            ' Each checked status adds a condition joined by OR. For example, checking Approved
            ' and Rejected gives "ApprovalStatus=2 OR ApprovalStatus=4".
            _filter = ""
            If Me.lstFilters.Items.Item("Approved").CheckState = CheckState.Checked Then _filter = "ApprovalStatus=2"

            If Me.lstFilters.Items.Item("UnApproved").CheckState = CheckState.Checked Then

                If _filter.Trim = "" Then
                    _filter = _filter & "ApprovalStatus<>2"
                Else
                    _filter = _filter & " OR ApprovalStatus<>2"
                End If

            End If
            If Me.lstFilters.Items.Item("Submitted").CheckState = CheckState.Checked Then


                If _filter.Trim = "" Then
                    ' Submitted means status 1. The NOT NULL test keeps rows with no status out of
                    ' this condition.
                    _filter = _filter & "((ApprovalStatus IS NOT NULL) AND (ApprovalStatus = 1))"
                Else
                    _filter = _filter & " OR ((ApprovalStatus IS NOT NULL) AND (ApprovalStatus =1))"
                End If

            End If

            If Me.lstFilters.Items.Item("Rejected").CheckState = CheckState.Checked Then
                If _filter.Trim = "" Then
                    _filter = _filter & "ApprovalStatus=4"
                Else
                    _filter = _filter & " OR ApprovalStatus=4"
                End If
            End If

            ' With no box checked, this fallback is used, so the parentheses added below are never
            ' empty.
            If _filter.Trim = "" Then _filter = "(ApprovalStatus IS NOT NULL) OR (ApprovalStatus > 0)"

            ' The whole status group sits in parentheses so that its ORs cannot widen the date
            ' condition.
            _sqlstmt = _sqlstmt & " AND (" & _filter & ")"

            ' A user without the all-data right sees only their own requests. With the manager
            ' right, they also see requests from employees whose EmpManager is their user ID.
            ' Quotes in the user ID are doubled before it goes into the SQL text.
            If blnAllowReadAllEmpData = False Then
                If blnAllowReadEmpMgrData = True Then
                    _sqlstmt = _sqlstmt & "AND ((PTORequests.EmployeeID = '" & Replace(gs_UserID, "'", "''") & "') OR PTORequests.EmployeeID in (Select EmployeeID from Employee where EmpManager='" & Replace(gs_UserID, "'", "''") & "')) "
                Else
                    _sqlstmt = _sqlstmt & "AND (PTORequests.EmployeeID = '" & Replace(gs_UserID, "'", "''") & "') "
                End If
            Else
                ' A user with the all-data right sees the IDs returned by ff_GetEmpQuery, plus any
                ' rows stored under SUPERVISOR.
                _sqlstmt = _sqlstmt & "AND (PTORequests.EmployeeID IN (" & ff_GetEmpQuery() & ") or PTORequests.EmployeeID='SUPERVISOR') "
            End If


            ' The command builder lets daPTO create insert, update and delete commands from this
            ' SELECT, so the adapter is rebuilt each time the query changes.
            daPTO = New OleDb.OleDbDataAdapter(_sqlstmt, cnGlobal)
            cb = New OleDb.OleDbCommandBuilder(daPTO)
            ' The table is cleared first, so that Fill replaces the earlier results instead of
            ' adding to them.
            If dsPTO.Tables("PTO") IsNot Nothing Then dsPTO.Tables("PTO").Clear()
            daPTO.Fill(dsPTO, "PTO")
            gridPTO.DataSource = dsPTO.Tables("PTO")


        Catch ex As Exception
            gp_ExceptionHandler(ex, False, False)
        End Try

    End Sub
    ''' <summary>
    ''' Returns SELECT text for a sub-select, chosen by the text in cmbViewBy. The labels it
    ''' compares against are built from the first custom label for employees, vendors or projects.
    ''' An optional From/To range narrows the result.
    ''' </summary>
    Private Function ff_GetEmpQuery() As String
        Try
            Dim _sqlstmt As String, _mode As String
            Dim _bResult As Boolean
            ' Quotes in the range bounds and the user ID are doubled, because they are placed
            ' inside quoted SQL literals.
            Dim _empFrom As String = Replace(cmbEmpFrom.Text, "'", "''")
            Dim _empTo As String = Replace(cmbEmpTo.Text, "'", "''")
            Dim _userID As String = Replace(gs_UserID, "'", "''")
            _mode = cmbViewBy.Text
            ' If cmbViewBy matches none of the cases, this query of all employee IDs is returned.
            _sqlstmt = "Select EmployeeID from Employee"
            Select Case _mode
                Case "All " & gs_Employee_CusLabels(0) & "s and " & gs_Vendor_CusLabels(0) & "s"
                    ' If either range box is empty, no range is applied. The BETWEEN compares the
                    ' IDs as text and includes both bounds.
                    If cmbEmpFrom.Text = "" Or cmbEmpTo.Text = "" Then
                        _sqlstmt = "SELECT EmployeeID  FROM Employee "
                    Else
                        _sqlstmt = "SELECT EmployeeID FROM Employee where EmployeeID Between '" & _empFrom & "' AND '" & _empTo & "'"
                    End If

                ' isSub=0 selects employees and isSub=-1 selects vendors. In the group cases
                ' below, vendors are matched with IsSub<>0.
                Case gs_Employee_CusLabels(0) & "s Only"
                    If cmbEmpFrom.Text = "" Or cmbEmpTo.Text = "" Then
                        _sqlstmt = "SELECT EmployeeID FROM Employee where isSub=0"
                    Else
                        _sqlstmt = "SELECT EmployeeID  FROM Employee where EmployeeID Between '" & _empFrom & "' AND '" & _empTo & "' AND isSub=0"
                    End If

                Case gs_Vendor_CusLabels(0) & "s Only"

                    If cmbEmpFrom.Text = "" Or cmbEmpTo.Text = "" Then
                        _sqlstmt = "SELECT EmployeeID FROM Employee where isSub=-1"
                    Else
                        _sqlstmt = "SELECT EmployeeID   FROM Employee where EmployeeID Between '" & _empFrom & "' AND '" & _empTo & "' AND isSub=-1"
                    End If
                ' In the group modes, the From/To range applies to group IDs (EGID) through
                ' employeeGroupDetail. With no range given, the query returns every employee, not
                ' only non-vendors.
                Case gs_Employee_CusLabels(0) & " Groups"

                    If cmbEmpFrom.Text = "" Or cmbEmpTo.Text = "" Then
                        _sqlstmt = "SELECT EmployeeID  FROM Employee"
                    Else
                        _sqlstmt = "SELECT Distinct Employee.EmployeeID FROM Employee LEFT JOIN employeeGroupDetail ON " _
                                & " employeeGroupDetail.EmployeeID=Employee.EmployeeID " _
                                & " WHERE EGID between '" & _empFrom & "' AND '" & _empTo & "' AND Employee.IsSub=0"
                    End If

                Case gs_Vendor_CusLabels(0) & " Groups"
                    If cmbEmpFrom.Text = "" Or cmbEmpTo.Text = "" Then
                        _sqlstmt = "SELECT EmployeeID  FROM Employee"
                    Else
                        _sqlstmt = "SELECT Distinct Employee.EmployeeID FROM Employee " _
                                & "LEFT JOIN EmployeeGroupDetail ON " _
                                & " EmployeeGroupDetail.EmployeeID=Employee.EmployeeID " _
                                & " WHERE EGID between '" & _empFrom & "' AND '" & _empTo & "' AND Employee.IsSub<>0"

                    End If
                ' The project modes return ProjectID values instead of employee IDs, taken from
                ' Project, or from ProjectGroupDetail by PGID when a group range is given.
                Case gs_Project_CusLabels(0) & "s"
                    _bResult = True

                    If cmbEmpFrom.Text = "" Or cmbEmpTo.Text = "" Then
                        _sqlstmt = "SELECT ProjectID "
                        _sqlstmt = _sqlstmt & "FROM Project "
                        ' When security is on, employee control is not skipped, and the user is
                        ' not SUPERVISOR, the projects are limited to those listed in
                        ' EmployeeControl for this user with ControlType 1.
                        If fb_SkipEmployeeControl = False And gb_SecurityOn = True And gs_UserID.ToUpper <> "SUPERVISOR" Then
                            _sqlstmt = _sqlstmt & "INNER JOIN " _
                                                & "(SELECT ControlID FROM EmployeeControl WHERE ControlType = 1 AND EmployeeControl.EmployeeID = '" & _userID & "') EC "
                            _sqlstmt = _sqlstmt & "ON Project.ProjectID = EC.ControlID "
                        End If
                    Else
                        _sqlstmt = "SELECT ProjectID  "
                        _sqlstmt = _sqlstmt & "FROM Project "
                        If fb_SkipEmployeeControl = False And gb_SecurityOn = True And gs_UserID.ToUpper <> "SUPERVISOR" Then
                            _sqlstmt = _sqlstmt & "INNER JOIN " _
                                                & "(SELECT ControlID FROM EmployeeControl WHERE ControlType = 1 AND EmployeeControl.EmployeeID = '" & _userID & "') EC "
                            _sqlstmt = _sqlstmt & "ON Project.ProjectID = EC.ControlID "
                        End If
                        _sqlstmt = _sqlstmt & "WHERE ProjectID BETWEEN '" & _empFrom & "' AND '" & _empTo & "' "
                    End If
                Case gs_Project_CusLabels(0) & " Groups"
                    _bResult = True

                    If cmbEmpFrom.Text = "" Or cmbEmpTo.Text = "" Then
                        _sqlstmt = "SELECT ProjectID " _
                                 & " FROM Project "
                        If fb_SkipEmployeeControl = False And gb_SecurityOn = True And gs_UserID.ToUpper <> "SUPERVISOR" Then
                            _sqlstmt = _sqlstmt & "INNER JOIN " _
                                                & "(SELECT ControlID FROM EmployeeControl WHERE ControlType = 1 AND EmployeeControl.EmployeeID = '" & _userID & "') EC "
                            _sqlstmt = _sqlstmt & "ON Project.ProjectID = EC.ControlID "
                        End If
                    Else
                        _sqlstmt = "SELECT DISTINCT Project.ProjectID FROM Project " _
                                & "LEFT JOIN ProjectGroupDetail ON " _
                                & " ProjectGroupDetail.ProjectID=Project.ProjectID "
                        If fb_SkipEmployeeControl = False And gb_SecurityOn = True And gs_UserID.ToUpper <> "SUPERVISOR" Then
                            _sqlstmt = _sqlstmt & "INNER JOIN " _
                                                & "(SELECT ControlID FROM EmployeeControl WHERE ControlType = 1 AND EmployeeControl.EmployeeID = '" & _userID & "') EC "
                            _sqlstmt = _sqlstmt & "ON Project.ProjectID = EC.ControlID "
                        End If
                        _sqlstmt = _sqlstmt & " WHERE PGID between " _
                                & "'" & _empFrom & "' AND '" & _empTo & "' "
                    End If
            End Select
            Return _sqlstmt
        Catch ex As Exception
            ' On an exception the function returns Nothing instead of a query.
            Exit Function
        End Try
    End Function

End Class
