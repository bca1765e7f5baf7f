' Runs the login dialog for a larger app that keeps its session in shared globals such as
' gs_UserID, gs_LoginID, cnGlobal and gs_DBDir. Loading shows the company and database path,
' restores the remembered user ID from the registry and centers the form over the main window. OK
' checks that the entry names an Employee row flagged as BQUser, first by LoginID and then by
' EmployeeID, and maps it to an EmployeeID. It then verifies the password, logs the logon and
' prepares the main form. The outcome is kept in _logSucc so other classes can run this form and
' read LoginSuccess afterwards.
#Region "Imports statements"
Imports System.Data.OleDb
Imports BQAutoComplete2011
#End Region

Public Class frmLogin
    'sometimes the procedures of the login form are called from another class .
    'instead of duplicating the code and creating a login form in the other class
    'we call the procedure of this class and capure the result in this property
    'this flag determines whether the login was successful or not
#Region "Module (Form) variables"
    ''' <summary>
    ''' Starts False and becomes True only after both checkLogin and gf_UserLog succeed in
    ''' cmdOK_Click; Cancel and every failed attempt leave it or reset it to False.
    ''' </summary>
    Private _logSucc As Boolean = False
#End Region

#Region "Properties"
    ''' <summary>
    ''' Read by the calling class once the dialog has closed, so it reflects the last attempt made.
    ''' </summary>
    Public ReadOnly Property LoginSuccess() As Boolean
        Get
            Return _logSucc
        End Get
    End Property
#End Region

#Region "Form Load"
    Private Sub frmLogin_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim SS As String
        Dim iResult As Integer

        On Error Resume Next
        ' Long paths keep the first 17 characters, then "..", then everything from the last
        ' backslash (or slash, the separator under Mono). For example, a 58-character path like C:\Data\Company
        ' Files\Archive\Accounting\Projects\Main.mdb shows as C:\Data\Company F..\Main.mdb. A path
        ' with no separator makes Substring throw, and On Error Resume Next skips this assignment.
        If gs_DBDir.Length > 50 Then
            lblDataFilename.Text = gs_CoName & Chr(10) & gs_DBDir.Substring(0, 17) & ".." & gs_DBDir.Substring(gs_DBDir.LastIndexOfAny({"\"c, "/"c}))
        Else
            lblDataFilename.Text = gs_CoName & Chr(10) & gs_DBDir
        End If
        ' The default "1" makes the Remember box checked on first run; the stored "1" or "0"
        ' passes through an Integer into CheckState, giving Checked or Unchecked.
        iResult = GetRegistrySettings.gf_GetRegSetting("BQ2011", Me.Name, "chkRemember", "1")
        chkRemember.CheckState = iResult
        If chkRemember.CheckState = CheckState.Checked Then
            SS = GetRegistrySettings.gf_GetRegSetting("BQ2011", Me.Name, "LastUserID", "")
            txtUserID.Text = SS
        End If
        ' Centers the dialog over the main window; e.g. main Top 100, Height 600 and login Height
        ' 200 give Top = 100 + (600 - 200) / 2 = 300.
        If Not frmMain.DefInstance Is Nothing Then
            Me.Top = frmMain.DefInstance.Top + (frmMain.DefInstance.Height - Me.Height) / 2
            Me.Left = frmMain.DefInstance.Left + (frmMain.DefInstance.Width - Me.Width) / 2
        End If
        ' Falls back to centering on the primary screen when the main-window placement, or its
        ' absence, leaves the dialog partly above or left of the screen.
        If Me.Top < 0 Then Me.Top = (Screen.PrimaryScreen.Bounds.Height - Me.Height) / 2
        If Me.Left < 0 Then Me.Left = (Screen.PrimaryScreen.Bounds.Width - Me.Width) / 2
        ' Shown before focusing because Focus has no effect on a control that isn't visible yet.
        Me.Show()
        If txtUserID.Text = "" Then
            txtUserID.Focus()
        Else
            Call txtUserID_Leave(Nothing, Nothing)
            txtPassword.Focus()
        End If

    End Sub
#End Region

#Region "Cancel Button"
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        ' The shared connection may not exist yet, so it is checked for Nothing before its state
        ' is read.
        If Not cnGlobal Is Nothing Then
            If cnGlobal.State = ConnectionState.Open Then
                cnGlobal.Close()
            End If
        End If
        _logSucc = False
        Me.Close()
    End Sub
#End Region

#Region "OK Button"
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Dim blnLogin As Boolean
        Dim iResult As Integer
        Dim cmd As OleDbCommand
        Dim objCount As Object
        Dim iCount As Integer
        Dim sSQLStr As String
        Dim OriginUserID As String
        Dim sUserIDSql As String
        Try
            'no need to apply cmdOK_Click function if txtUserID is empty
            If txtUserID.Text = String.Empty Then
                MessageBox.Show("User ID cannot be blank.", "Login Failed", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            'quote the user ID for use inside SQL string literals
            sUserIDSql = txtUserID.Text.Trim.Replace("'", "''")
            ' MySQL treats a backslash as an escape inside string literals, so it is doubled as
            ' well; e.g. a\b becomes a\\b.
            If UCase(gs_DataProvider) = "MYSQL" Then sUserIDSql = sUserIDSql.Replace("\", "\\")

            ' SUPERVISOR is matched case-insensitively and skips both the connection call and the
            ' BQUser check.
            If txtUserID.Text.Trim.ToUpper <> "SUPERVISOR" Then
                'open db connection
                Call gp_cnGlobal(True)
                'check whether given employeeID is a billquick user
                Dim s_dataProviderUpper As String = UCase(gs_DataProvider)
                Select Case s_dataProviderUpper
                    Case "MYSQL"
                        ' Unlike the other providers, this branch matches the entry against
                        ' EmployeeID only.
                        iCount = MySQLExecuteScalar("SELECT EmployeeID FROM Employee WHERE employeeID='" & _
                                                    sUserIDSql & "' And BQUser <> 0;")
                    Case Else
                        'First assume user enters LoginID
                        sSQLStr = "SELECT count(LoginID) FROM Employee WHERE LoginID='" & sUserIDSql
                        sSQLStr &= "' And BQUser <> 0;"
                        cmd = New OleDbCommand(sSQLStr, cnGlobal)
                        objCount = cmd.ExecuteScalar
                        iCount = CInt(objCount)
                        ' If the fallback query throws, iCount stays 0 and the login is denied
                        ' below.
                        Try
                            'If not found assume user enters employeeID
                            If iCount = 0 Then
                                ' An employee can log in by EmployeeID only when their LoginID is
                                ' blank, so anyone with a LoginID must use it.
                                iCount = gf_ExecuteQueryScalar("SELECT count(EmployeeID) FROM Employee WHERE EmployeeID='" & sUserIDSql & _
                                                               "' AND (LoginID IS NULL OR LoginID = '')" &
                                                               " AND (BQUser <> 0);", cnGlobal, True)
                            End If
                        Catch ex As Exception

                        End Try

                End Select
                ' A denied user is logged with the same "~"-and-separator field layout as the
                ' other event log entries in this method.
                If iCount = 0 Then
                    MessageBox.Show("Employee not marked as " & My.Resources.ApplicationName & " user. Login denied.", "Warning", _
                                    MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    'WRITE EVENT LOG
                    WriteToEventLogFile(txtUserID.Text.Trim & _
                                                    "~" & Chr(246) & _
                                                    "~Security~" & Chr(246) & _
                                                    "~Login Failed~" & Chr(246) & _
                                                    "~Someone tried to login with User ID: " & txtUserID.Text.Trim)
                    Exit Sub
                End If
            End If

            Me.Cursor = Cursors.WaitCursor
            ' Saved so the globals can be put back if the logon record fails or the password is
            ' wrong.
            OriginUserID = gs_UserID 'used in GBL_UserID incase of invalid LoginID to set backack to original
            gs_UserID = txtUserID.Text.Trim
            Try

                ' Find the LoginID from the LoginEntered
                ' Find if number or EmployeeID or LoginID
                ' EmployeeID's are not integers so if LoginID is an integer we need to look for EmployeeID
                ' with null LoginID
                If gs_UserID.ToUpper <> "SUPERVISOR" Then
                    gs_LoginID = txtUserID.Text.Trim
                    ' Turns the typed text into an EmployeeID; e.g. typing "jsmith", the LoginID
                    ' of employee "EMP01", gives gs_LoginID "jsmith" and gs_UserID "EMP01". An
                    ' empty result moves on to the EmployeeID lookup. Errors are swallowed, which
                    ' can leave gs_UserID holding the raw entry.
                    gs_UserID = gf_ExecuteQueryScalar("SELECT EmployeeID from Employee WHERE LoginID = '" & sUserIDSql & "';", cnGlobal, False)

                    If gs_UserID = "" Then
                        gs_UserID = gf_ExecuteQueryScalar("SELECT EmployeeID from Employee WHERE EmployeeID = '" & sUserIDSql & "' AND (LoginID IS NULL OR LoginID = '');", cnGlobal, False)
                    End If
                Else
                    gs_LoginID = "SUPERVISOR"
                    gs_UserID = "SUPERVISOR"

                End If
            Catch ex As Exception

            End Try
            ' The password is trimmed before checking, so leading or trailing spaces are never
            ' part of it.
            blnLogin = checkLogin(gs_UserID, txtPassword.Text.Trim)
            If blnLogin Then
                'Log
                iResult = gf_UserLog(gs_UserID, "LOGON")
                ' A result of 0 from the logon record aborts the login even though the password
                ' was right, restoring both globals to the earlier user ID.
                If iResult = 0 Then
                    Me.Cursor = Cursors.Default
                    _logSucc = False
                    gs_UserID = OriginUserID
                    gs_LoginID = OriginUserID
                    txtUserID.Focus()
                    Exit Sub
                End If
                _logSucc = True
                ' Saves the user ID only when Remember is checked; otherwise it blanks the stored
                ' ID so the next load starts empty.
                If chkRemember.CheckState = CheckState.Checked Then
                    GetRegistrySettings.gf_SaveRegSetting("BQ2011", Me.Name, "LastUserID", txtUserID.Text.Trim)
                    GetRegistrySettings.gf_SaveRegSetting("BQ2011", Me.Name, "chkRemember", "1")
                Else
                    GetRegistrySettings.gf_SaveRegSetting("BQ2011", Me.Name, "LastUserID", "")
                    GetRegistrySettings.gf_SaveRegSetting("BQ2011", Me.Name, "chkRemember", "0")
                End If

                ' When gb_InitialLoad is False, the messages for this user are checked and the
                ' autocomplete helper is rebuilt with the new user ID.
                If gb_InitialLoad = False Then
                    gp_CheckForMessages(gs_UserID, MessageActionType.LOGS_IN, "")
                End If
                'CHECK FOR MESSAGES


                If gb_InitialLoad = False Then
                    g_objAutoComp = Nothing
                    g_objAutoComp = New BQAutoCompleteFunc(gs_UserID, gs_ConnectString, "BQ2011", "SOFTWARE\BQE\BQ2011\", gsHelpFilePath)
                End If
                Me.Cursor = Cursors.Default
                ' A setting of "-1" hides the database location in the main status bar; otherwise
                ' it shows company, path and login ID.
                If GetRegistrySettings.gf_GetSettings("OTHER2", "HIDEDBLOC", "String", "") = "-1" Then
                    frmMain.DefInstance.sbFrmMain.Items(1).Text = ""
                Else
                    frmMain.DefInstance.sbFrmMain.Items(1).Text = Trim(gs_CoName) & " -- " & gs_DBDir.Trim & " (" & gs_LoginID & ")"
                End If

                ' The toolbar is reloaded unless features without access are hidden for a
                ' non-supervisor user; that case has an empty branch.
                If gb_HideFeaturesThatIDontHaveAccess = True And gs_UserID <> "SUPERVISOR" Then
                Else
                    gp_LoadSaveToolbar(frmMain.DefInstance, True)
                End If
                ' Close does not end this method, so the event log, timer and report setup below
                ' still run after the dialog closes.
                Me.Close()
                'WRITE EVENT LOG
                WriteToEventLogFile(gs_UserID & "~" & Chr(246) & _
                                    "~Login~" & Chr(246) & _
                                    "~Logged In~" & Chr(246) & "~" & _
                                    Trim(gs_CoName) & " -- " & gs_DBDir.Trim & " (" & gs_UserID & ")")

                ' Turns on the recurring-items timer and records today as its reference date.
                frmMain.DefInstance.tmrRecurring.Enabled = True
                gd_RecurringDate = Now.Date
                gp_SetRestrictedReports_DataTable()
            Else
                Me.Cursor = Cursors.Default
                _logSucc = False
                'WRITE EVENT LOG
                WriteToEventLogFile(gs_UserID & "~" & Chr(246) & _
                                    "~Security~" & Chr(246) & _
                                    "~Login Failed~" & Chr(246) & _
                                    "~Someone tried to login with User ID: " & txtUserID.Text.Trim)
                gs_UserID = OriginUserID
                txtUserID.Focus()
            End If
        Catch ex As Exception
            ' Any unexpected error is passed to the shared handler instead of reaching the caller.
            gp_ExceptionHandler(ex, False, False)
        End Try
    End Sub
#End Region

#Region "User ID textbox - enter"
    Private Sub txtUserID_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtUserID.Enter
        ' Selecting the whole entry lets typing replace the previous user ID.
        txtUserID.SelectAll()
    End Sub
#End Region

#Region "Password textbox - enter"
    Private Sub txtPassword_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPassword.Enter
        ' Selecting the whole entry lets typing replace the previous password.
        txtPassword.SelectAll()
    End Sub
#End Region

#Region "Form - Activated"
    Private Sub frmLogin_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' Repeats the load-time focus rule each time the dialog is reactivated.
        If txtUserID.Text = "" Then
            txtUserID.Focus()
        Else
            txtPassword.Focus()
        End If
    End Sub
#End Region

#Region "User ID textbox - Key Press"
    Private Sub txtUserID_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtUserID.KeyPress
        ' Blocks typing an apostrophe, though pasted text can still hold one, which is why the OK
        ' handler doubles quotes.
        If e.KeyChar = "'"c Then e.Handled = True
    End Sub
#End Region

#Region "User ID textbox - lost Focus"
    Private Sub txtUserID_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtUserID.Leave
    End Sub
#End Region

#Region "Help Button"
    Private Sub cmdHelp_Click1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHelp.Click
        ' Help errors are ignored, and the dialog is sent back so the help window can appear in
        ' front of it.
        On Error Resume Next
        gp_ShowHelp(13, Me)
        Me.SendToBack()
    End Sub
#End Region

End Class
