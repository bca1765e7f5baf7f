Public Class ActiveDirectoryWrapper
    Public Declare Auto Function LogonUser Lib "advapi32.dll" (ByVal lpszUsername As _
    [String], ByVal lpszDomain As [String], ByVal lpszPassword _
    As [String], ByVal dwLogonType As LogonType, ByVal _
    dwLogonProvider As LogonProvider, ByRef phToken As IntPtr) _
    As Integer

    Private Declare Auto Function CloseHandle Lib "kernel32.dll" (ByVal hObject As IntPtr) As Boolean

    Private Const LOGON32_LOGON_INTERACTIVE As Integer = 2
    Private Const LOGON32_LOGON_NETWORK As Integer = 3
    Private Const LOGON32_LOGON_BATCH As Integer = 4
    Private Const LOGON32_LOGON_SERVICE As Integer = 5
    Private Const LOGON32_LOGON_UNLOCK As Integer = 7
    Private Const LOGON32_LOGON_NETWORK_CLEARTEXT As Integer = 8
    Private Const LOGON32_LOGON_NEW_CREDENTIALS As Integer = 9
    Private Const LOGON32_PROVIDER_DEFAULT As Integer = 0

    Private hTokenDuplicate As IntPtr

    ' logon types as defined in winbase.h 
    Public Enum LogonType As Integer
        LOGON32_LOGON_INTERACTIVE = 2
        LOGON32_LOGON_NETWORK = 3
        LOGON32_LOGON_BATCH = 4
        LOGON32_LOGON_SERVICE = 5
        LOGON32_LOGON_UNLOCK = 7
        LOGON32_LOGON_NETWORK_CLEARTEXT = 8
        LOGON32_LOGON_NEW_CREDENTIALS = 9
    End Enum

    ' logon providers as defined in winbase.h 
    Public Enum LogonProvider As Integer
        LOGON32_PROVIDER_DEFAULT = 0
    End Enum

    ''' <summary>
    ''' Checks the given credentials as an interactive logon against this computer's Windows
    ''' accounts.
    ''' </summary>
    Public Shared Function validateuser(ByVal username As String, ByVal password As String)

        ' Any runtime error moves on to the next statement, so if the call cannot run, lngReturn
        ' keeps its default 0 and "false" is shown.
        On Error Resume Next
        Dim lngReturn As Long
        Dim objReturn
        Dim strUserName As String
        Dim strPassword As String
        Dim strDomain As String
        Dim lngToken As Long

        strUserName = username
        strPassword = password
        ' Passing the machine name as the domain limits the check to local accounts on this
        ' computer.
        strDomain = System.Environment.MachineName

        'Call the Logonuser DLL with the given user names and password for authentication
        lngReturn = LogonUser(strUserName, strDomain, strPassword, LogonType.LOGON32_LOGON_INTERACTIVE, LogonProvider.LOGON32_PROVIDER_DEFAULT, lngToken)

        'Call the Logonuser dll and specify 
        '- The User name
        '- The Domain
        '- The password for the current user
        '- LOGON32_LOGON_INTERACTIVE
        '- LOGON32_PROVIDER_DEFAULT
        '- The last variable is a variable that will get the token specific to this user

        If lngReturn = 0 Then
            ' LogonUser returns zero when the logon fails and nonzero when it succeeds; the
            ' outcome is shown in a message box and returned to the caller.
            MsgBox("false")
            validateuser = False
        Else
            MsgBox("true")
            CloseHandle(New IntPtr(lngToken))
            validateuser = True
        End If

    End Function

End Class
