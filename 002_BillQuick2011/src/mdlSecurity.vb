Imports System.Data.OleDb

''' <summary>
''' The user and the login. A user's password is the first field of the user's SecurityTable row for
''' module 0 ("&lt;DoEncrypt(password)&gt;|&lt;general&gt;|&lt;rights&gt;..."); SUPERVISOR's row also holds whether
''' security is on (general field "1"). A user with no such row has no password.
''' </summary>
Public Module mdlSecurity

    ''' <summary>The logged-in user: an EmployeeID, or SUPERVISOR.</summary>
    Public gs_UserID As String = ""

    ''' <summary>True when ps_Password is the password of user ps_UserID.</summary>
    Public Function checkLogin(ByVal ps_UserID As String, ByVal ps_Password As String) As Boolean
        If ps_UserID Is Nothing OrElse ps_UserID.Trim = "" Then Return False
        Dim ls_Settings As String
        gp_cnGlobal(True)
        Using lo_Cmd As New OleDbCommand("SELECT Settings FROM SecurityTable WHERE EmployeeID = ? AND ModuleID = 0;", cnGlobal)
            lo_Cmd.Parameters.AddWithValue("?", ps_UserID)
            ls_Settings = lo_Cmd.ExecuteScalar() & ""
        End Using
        If ls_Settings = "" Then Return ps_Password = ""
        Return DoEncrypt(ps_Password) = ls_Settings.Split("|"c)(0)
    End Function

    ''' <summary>
    ''' Records the log-on ("LOGON") or log-off ("LOGOFF") of this computer's user in BQUsers (the list of
    ''' logged-in users). Returns 1, or 0 when the record could not be written (the login is then refused).
    ''' </summary>
    Public Function gf_UserLog(ByVal ps_UserID As String, ByVal ps_Action As String) As Integer
        Try
            gp_cnGlobal(True)
            Using lo_Cmd As New OleDbCommand("DELETE FROM BQUsers WHERE Misc2 = ?;", cnGlobal)
                lo_Cmd.Parameters.AddWithValue("?", SystemInformation.ComputerName)
                lo_Cmd.ExecuteNonQuery()
            End Using
            If ps_Action.ToUpper = "LOGON" Then
                Using lo_Cmd As New OleDbCommand("INSERT INTO BQUsers (EmployeeID, Misc1, Misc2, LoginTime) VALUES (?, ?, ?, ?);", cnGlobal)
                    lo_Cmd.Parameters.AddWithValue("?", ps_UserID)
                    lo_Cmd.Parameters.AddWithValue("?", Environment.UserName)
                    lo_Cmd.Parameters.AddWithValue("?", SystemInformation.ComputerName)
                    lo_Cmd.Parameters.AddWithValue("?", Now)
                    lo_Cmd.ExecuteNonQuery()
                End Using
            End If
            Return 1
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, False)
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Reads whether security is on and shows the login over the main window; gb_LoginFailed tells the
    ''' result. After a login the user's security arrays are filled and the main menu follows them.
    ''' </summary>
    Public Sub gp_SecurityCheck()
        Dim ls_Fields() As String = gf_ExecuteQueryScalar("SELECT Settings FROM SecurityTable WHERE ModuleID=0 AND EmployeeID='SUPERVISOR';", cnGlobal, False).Split("|"c)
        gb_SecurityOn = ls_Fields.Length > 1 AndAlso ls_Fields(1) = "1"
        Using lo_Login As New frmLogin
            lo_Login.ShowDialog(frmMain.DefInstance)
            gb_LoginFailed = Not lo_Login.LoginSuccess
        End Using
        If Not gb_LoginFailed Then
            gp_fillSecurityArrays()
            gp_ModifyMainMenu("")
        End If
    End Sub

End Module
