Imports System.Reflection
Imports Xunit
Imports BillQuick2011

''' <summary>Start and login, new and open data file (JOBS M1, M2): frmLogin's OK and Cancel, frmMain's NewDatabase and openDatabase.</summary>
Public Class LoginTests

    ''' <summary>Clicks the button with the caption in the first other dialog that shows it, and keeps that dialog's caption.</summary>
    Private Class DialogAnswer
        ''' <summary>
        ''' Stays Nothing until a button is clicked, so a caller comparing it sees Nothing when no
        ''' matching dialog ever appeared.
        ''' </summary>
        Public Caption As String
        ''' <summary>
        ''' A WinForms Timer ticks from the UI thread's message loop, so it still fires while a
        ''' modal dialog pumps messages inside PerformClick. It is public so the caller can stop it
        ''' once the click returns.
        ''' </summary>
        Public ReadOnly Timer As New Timer With {.Interval = 100}
        ''' <summary>
        ''' The skip form is passed over, so the login form's own OK button is never pressed in
        ''' place of the message box's.
        ''' </summary>
        Public Sub New(ByVal button As String, Optional ByVal skip As Form = Nothing)
            AddHandler Timer.Tick, Sub()
                                       For Each f As Form In Application.OpenForms
                                           If f Is skip Then Continue For
                                           Dim b As Button = FindButton(f, button)
                                           ' Stops before clicking so a later tick cannot press a
                                           ' second button while the dialog closes. Only the first
                                           ' form in OpenForms order that has the button is used.
                                           If b IsNot Nothing Then Timer.Stop() : Caption = f.Text : b.PerformClick() : Exit Sub
                                       Next
                                   End Sub
            ' Polling starts at once, so the answer must be created before the click that raises
            ' the dialog.
            Timer.Start()
        End Sub
    End Class

    ''' <summary>A new data file of Acme Ltd with Jane (E1, login ID given, password "secret", a user) and Bob (E2, not a user).</summary>
    Private Shared Function NewCompany(ByVal loginID As String) As String
        ' The path is returned so callers can compare it with gs_DBDir or the status bar text.
        Dim file = NewDataFile()
        ' Resets the session globals, so a changed gs_UserID or gs_LoginID can only come from the
        ' login under test.
        gb_SecurityOn = False
        gs_UserID = "SUPERVISOR"
        gs_LoginID = "SUPERVISOR"
        Exec("UPDATE Company SET CoName = ?", "Acme Ltd")
        ' E1 is a user and gets the given login ID. EmployeeIDLogsOnWhenTheEmployeeHasNoLoginID
        ' passes "" here, so that login must match on EmployeeID instead.
        Exec("INSERT INTO Employee (EmployeeID, EmpFName, BQUser, LoginID) VALUES (?, ?, ?, ?)", "E1", "Jane", True, loginID)
        ' BQUser is False for E2, which EmployeeNotABillQuickUserIsRefused expects to be refused
        ' under a "Warning" caption.
        Exec("INSERT INTO Employee (EmployeeID, EmpFName, BQUser, LoginID) VALUES (?, ?, ?, ?)", "E2", "Bob", False, "bob")
        ' Settings holds the encrypted password followed by "|0|". Only E1 gets a row, so no other
        ' employee has a password.
        Exec("INSERT INTO SecurityTable (EmployeeID, ModuleID, Settings) VALUES (?, ?, ?)", "E1", 0, DoEncrypt("secret") & "|0|")
        ' Reloads the company info after the rename, so the login label and status bar read the
        ' new name.
        gp_GetCompanyInfo(False)
        Return file
    End Function

    ''' <summary>The login form as the start shows it, with the user ID and password typed and Remember ticked.</summary>
    Private Shared Function TypeLogin(ByVal userID As String, ByVal password As String) As frmLogin
        ' The form is owned by the main window, as at start. DoEvents lets its Load run and fill
        ' its defaults before the text boxes are overwritten.
        Dim f As New frmLogin
        f.Show(frmMain.DefInstance)
        Application.DoEvents()
        f.txtUserID.Text = userID
        f.txtPassword.Text = password
        f.chkRemember.Checked = True
        Return f
    End Function

    Private Shared Sub CloseLogin(ByVal f As frmLogin)
        ' A successful OK already disposes the form (RightPasswordLogsOn asserts IsDisposed), so
        ' this guard keeps Close off a disposed form.
        If Not f.IsDisposed Then f.Close() : f.Dispose()
    End Sub

    Private Shared Function LogCount() As Integer
        ' Counts this computer's login rows, which are matched on Misc2. A successful login adds
        ' one; a refused one adds none.
        Return CInt(Scalar("SELECT count(*) FROM BQUsers WHERE Misc2 = ?", SystemInformation.ComputerName))
    End Function

    ''' <summary>Closes the screens that a data file's opening showed (the navigator), leaving frmMain.</summary>
    Private Shared Sub CloseScreens()
        ' ToList copies the list first, because closing a form removes it from OpenForms during
        ' the loop.
        For Each f In Application.OpenForms.Cast(Of Form).Where(Function(x) Not TypeOf x Is frmMain).ToList()
            f.Close()
        Next
        Application.DoEvents()
    End Sub

    Private Shared Sub CallMain(ByVal name As String, ByVal file As String)
        ' NewDatabase and openDatabase are non-public instance methods. They are reached by
        ' reflection on the default instance, with the file path as their only argument.
        GetType(frmMain).GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frmMain.DefInstance, New Object() {file})
    End Sub

    <Fact>
    Public Sub RightPasswordLogsOn()
        ' A random suffix makes the login ID new on each run, so the LastUserID read below cannot
        ' be left over from earlier.
        Dim login = "jdoe" & Guid.NewGuid().ToString("N").Substring(0, 6)
        Dim file = NewCompany(login)
        Dim f = TypeLogin(login, "secret")
        f.cmdOK.PerformClick()
        Try
            Assert.True(f.LoginSuccess)
            Assert.Equal("E1", gs_UserID)
            Assert.Equal(login, gs_LoginID)
            Assert.Equal(1, LogCount())
            Assert.Equal(login, GetRegistrySettings.gf_GetRegSetting("BQ2011", "frmLogin", "LastUserID", ""))
            ' When HIDEDBLOC is "-1" the location is not checked. Otherwise the status text is the
            ' company name, " -- ", the file path and the login ID in parentheses.
            If GetRegistrySettings.gf_GetSettings("OTHER2", "HIDEDBLOC", "String", "") <> "-1" Then
                Assert.Equal("Acme Ltd -- " & file & " (" & login & ")", frmMain.DefInstance.sbFrmMain.Items(1).Text)
            End If
            Assert.True(f.IsDisposed)
        Finally
            CloseLogin(f)
        End Try
    End Sub

    <Fact>
    Public Sub RememberedUserIDFillsTheNextLogin()
        NewCompany("jdoe")
        ' Remember and a last user ID are stored before the form loads, so Load is what fills
        ' txtUserID from them.
        GetRegistrySettings.gf_SaveRegSetting("BQ2011", "frmLogin", "chkRemember", "1")
        GetRegistrySettings.gf_SaveRegSetting("BQ2011", "frmLogin", "LastUserID", "jdoe")
        Dim f As New frmLogin
        f.Show(frmMain.DefInstance)
        Application.DoEvents()
        Try
            Assert.Equal("jdoe", f.txtUserID.Text)
            ' The label is the company name, a line feed (Chr(10)), then the data file path.
            Assert.Equal("Acme Ltd" & Chr(10) & gs_DBDir, f.lblDataFilename.Text)
        Finally
            CloseLogin(f)
        End Try
    End Sub

    <Fact>
    Public Sub LongDataFilePathIsShortenedOnTheLogin()
        ' A GUID-named temp folder makes the path long enough to be shortened.
        Dim dir = IO.Path.Combine(IO.Path.GetTempPath(), "bqtest_long_" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(dir)
        Dim file = IO.Path.Combine(dir, "data.mdb")
        Assert.Equal(1, fp_createNewFile(file))
        Exec("UPDATE Company SET CoName = ?", "Acme Ltd")
        gp_GetCompanyInfo(False)
        Dim f As New frmLogin
        f.Show(frmMain.DefInstance)
        Application.DoEvents()
        Try
            ' The label keeps the path's first 17 characters, then "..", a separator and the file
            ' name. For example, "C:\Users\x\AppData\Local\Temp\…\data.mdb" would show as
            ' "C:\Users\x\AppDat..\data.mdb".
            Assert.Equal("Acme Ltd" & Chr(10) & file.Substring(0, 17) & ".." & IO.Path.DirectorySeparatorChar & "data.mdb", f.lblDataFilename.Text)
        Finally
            CloseLogin(f)
        End Try
    End Sub

    <Fact>
    Public Sub UncheckedRememberForgetsTheUserID()
        NewCompany("jdoe")
        Dim f = TypeLogin("jdoe", "secret")
        ' Unticked after TypeLogin ticked it, so OK takes the forgetting path.
        f.chkRemember.Checked = False
        f.cmdOK.PerformClick()
        Try
            Assert.True(f.LoginSuccess)
            ' The default "x" proves that an empty value was written, rather than the key being
            ' left missing.
            Assert.Equal("", GetRegistrySettings.gf_GetRegSetting("BQ2011", "frmLogin", "LastUserID", "x"))
            Assert.Equal("0", GetRegistrySettings.gf_GetRegSetting("BQ2011", "frmLogin", "chkRemember", ""))
        Finally
            CloseLogin(f)
        End Try
    End Sub

    <Fact>
    Public Sub WrongPasswordIsRefused()
        NewCompany("jdoe")
        ' A sentinel value showing that a refused login leaves gs_UserID untouched.
        gs_UserID = "before"
        Dim f = TypeLogin("jdoe", "guess")
        f.cmdOK.PerformClick()
        Try
            Assert.False(f.LoginSuccess)
            ' A refused login keeps the form open for another try.
            Assert.False(f.IsDisposed)
            Assert.Equal("before", gs_UserID)
            Assert.Equal(0, LogCount())
        Finally
            CloseLogin(f)
        End Try
    End Sub

    ''' <summary>OK on the login typed with the user ID and password is refused with a message of this caption.</summary>
    Private Shared Sub AssertRefused(ByVal userID As String, ByVal password As String, ByVal caption As String)
        NewCompany("jdoe")
        Dim f = TypeLogin(userID, password)
        ' Created before the click, because the modal message box blocks PerformClick until it is
        ' answered. Skipping f keeps the answer off the login's own OK.
        Dim answer As New DialogAnswer("OK", f)
        f.cmdOK.PerformClick()
        ' Stopped so a leftover timer cannot press OK on a later test's dialog.
        answer.Timer.Stop()
        Try
            ' The caption shows which refusal ran: "Warning" for an employee who is not a user,
            ' "Login Failed" for a blank user ID.
            Assert.Equal(caption, answer.Caption)
            Assert.False(f.LoginSuccess)
            Assert.Equal(0, LogCount())
        Finally
            CloseLogin(f)
        End Try
    End Sub

    <Fact>
    Public Sub EmployeeNotABillQuickUserIsRefused()
        ' E2 ("bob") exists but is not a user and has no password.
        AssertRefused("bob", "", "Warning")
    End Sub

    <Fact>
    Public Sub BlankUserIDIsRefused()
        AssertRefused("", "secret", "Login Failed")
    End Sub

    ''' <summary>OK on the login typed with the user ID and password (Jane's login ID given) logs on as the employee.</summary>
    Private Shared Sub AssertLogsOn(ByVal loginID As String, ByVal userID As String, ByVal password As String, ByVal employeeID As String)
        NewCompany(loginID)
        Dim f = TypeLogin(userID, password)
        f.cmdOK.PerformClick()
        Try
            Assert.True(f.LoginSuccess)
            Assert.Equal(employeeID, gs_UserID)
        Finally
            CloseLogin(f)
        End Try
    End Sub

    <Fact>
    Public Sub EmployeeIDLogsOnWhenTheEmployeeHasNoLoginID()
        ' E1's login ID is empty, so the employee ID itself is typed.
        AssertLogsOn("", "E1", "secret", "E1")
    End Sub

    <Fact>
    Public Sub SupervisorWithBlankPasswordLogsOnToANewFile()
        ' A lowercase "supervisor" logs on with a blank password and gs_UserID comes back upper
        ' case. The new file has no SecurityTable row for SUPERVISOR.
        AssertLogsOn("jdoe", "supervisor", "", "SUPERVISOR")
    End Sub

    <Fact>
    Public Sub CancelClosesTheDataFileAndFailsTheLogin()
        NewCompany("jdoe")
        Dim f = TypeLogin("jdoe", "secret")
        ' Cancel also closes the global connection, as the second assertion checks.
        f.cmdCancel.PerformClick()
        Try
            Assert.False(f.LoginSuccess)
            Assert.Equal(ConnectionState.Closed, cnGlobal.State)
        Finally
            CloseLogin(f)
        End Try
    End Sub

    <Fact>
    Public Sub NewDatabaseMakesAndOpensTheFileAsSupervisor()
        NewCompany("jdoe")
        ' A fresh temp path, so NewDatabase creates a new file rather than reusing one.
        Dim file = IO.Path.Combine(IO.Path.GetTempPath(), "bqtest_" & Guid.NewGuid().ToString("N") & ".mdb")
        ' Starting as E1 with security on and gi_MainSec(1) at 0 lets the asserts show that
        ' NewDatabase resets all three.
        gs_UserID = "E1"
        gb_SecurityOn = True
        gi_MainSec(1) = 0
        Try
            CallMain("NewDatabase", file)
            Assert.Equal(file, gs_DBDir)
            Assert.Equal(ConnectionState.Open, cnGlobal.State)
            ' The new file has no employees, unlike the one NewCompany built.
            Assert.Equal(0, CInt(Scalar("SELECT count(*) FROM Employee")))
            Assert.Equal("SUPERVISOR", gs_UserID)
            Assert.False(gb_SecurityOn)
            Assert.Equal(1, gi_MainSec(1))
            Assert.Equal("Security Off", frmMain.DefInstance.sbFrmMain.Items(2).Text)
            Assert.False(String.IsNullOrEmpty(gs_Project_CusLabels(0)))
        Finally
            ' Opening the file shows other screens, such as the navigator, which must not stay
            ' open for the next test.
            CloseScreens()
        End Try
    End Sub

    <Fact>
    Public Sub OpenDatabaseOpensTheFileAndLogsOn()
        Dim file = NewCompany("jdoe")
        ' Adds a SUPERVISOR row ("|1|") to the file that will be reopened, alongside E1's password
        ' row.
        Exec("INSERT INTO SecurityTable (EmployeeID, ModuleID, Settings) VALUES (?, ?, ?)", "SUPERVISOR", 0, "|1|")
        ' A second new file becomes current, so openDatabase has to switch back to the first one.
        NewDataFile()
        ' openDatabase shows the login and blocks. This timer fills in and confirms the login from
        ' the message loop.
        Dim login As New Timer With {.Interval = 100}
        AddHandler login.Tick, Sub()
                                   Dim f = Application.OpenForms.OfType(Of frmLogin)().FirstOrDefault()
                                   ' Also waits for Visible, since the form can be in OpenForms
                                   ' before it is shown.
                                   If f Is Nothing OrElse Not f.Visible Then Exit Sub
                                   login.Stop()
                                   f.txtUserID.Text = "jdoe"
                                   f.txtPassword.Text = "secret"
                                   f.cmdOK.PerformClick()
                               End Sub
        login.Start()
        Try
            CallMain("openDatabase", file)
            ' Stopped at once, so it cannot act on a later login form.
            login.Stop()
            Assert.Equal(file, gs_DBDir)
            Assert.False(gb_LoginFailed)
            Assert.Equal("E1", gs_UserID)
            Assert.True(gb_SecurityOn)
            Assert.Equal("Security On", frmMain.DefInstance.sbFrmMain.Items(2).Text)
            Assert.Equal(1, LogCount())
        Finally
            login.Stop()
            CloseScreens()
            ' Puts back the session globals, since this login left security on and E1 logged in.
            gb_SecurityOn = False
            gs_UserID = "SUPERVISOR"
        End Try
    End Sub

End Class
