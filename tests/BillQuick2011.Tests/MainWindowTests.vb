Imports System.IO
Imports System.Reflection
Imports Xunit
Imports BillQuick2011
Imports Infragistics.Win.UltraWinToolbars

''' <summary>The main window's jobs (JOBS.md M3 to M7): its menus, timers, layout, close and Utilities work.</summary>
Public Class MainWindowTests

    ' What each message box that Answer answered said.
    Private Shared fo_Answered As New List(Of String)

    ''' <summary>Fills the file name of the open file dialog titled pTitle with pFile and presses its pButton.</summary>
    Private Shared Function PickFile(ByVal pTitle As String, ByVal pFile As String, ByVal pButton As String) As Timer
        ' Ticks every 200 ms from the message loop, so it runs while the modal file dialog opened
        ' by a menu click is up. The timer is returned so a caller can stop it.
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                   If f.Text <> pTitle Then Continue For
                                   ' The file name box is the first combo box whose text is not a
                                   ' filter such as "(*.mdb)".
                                   Dim lo_Name = AllControls(f).OfType(Of ComboBox)().FirstOrDefault(Function(c) Not c.Text.Contains("(*."))
                                   ' Captions are compared without their "&" mnemonic, so "&Open"
                                   ' matches "Open".
                                   Dim lo_Ok = AllControls(f).OfType(Of Button)().FirstOrDefault(Function(b) b.Text.Replace("&", "") = pButton)
                                   ' If either control is not there yet, the tick gives up, and
                                   ' the next tick tries again.
                                   If lo_Name Is Nothing OrElse lo_Ok Is Nothing Then Exit Sub
                                   ' Stopped before filling, so no second tick acts on the closing
                                   ' dialog.
                                   t.Stop()
                                   lo_Name.Text = pFile
                                   lo_Ok.PerformClick()
                                   Exit Sub
                               Next
                           End Sub
        t.Start()
        Return t
    End Function

    ''' <summary>The menu or toolbar item that shows the tool of this key, as a user sees it.</summary>
    Private Shared Function MenuItem(ByVal pForm As Form, ByVal pKey As String) As ToolStripItem
        ' Every ToolStrip in the form is searched, and the first match wins. Returns Nothing when
        ' no strip has the key.
        For Each lo_Strip In AllControls(pForm).OfType(Of ToolStrip)()
            Dim lo_Found = FindItem(lo_Strip.Items, pKey)
            If lo_Found IsNot Nothing Then Return lo_Found
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Searches depth first. Each item is matched on the Key of the ToolBase in its Tag, ignoring
    ''' case, before its drop-down items are searched, so a nested key like "mnuFileBackup" is found
    ''' under its top menu.
    ''' </summary>
    Private Shared Function FindItem(ByVal pItems As ToolStripItemCollection, ByVal pKey As String) As ToolStripItem
        For Each lo_Item As ToolStripItem In pItems
            ' Items without a ToolBase tag never match, but their drop-downs are still searched.
            Dim lo_Tool = TryCast(lo_Item.Tag, ToolBase)
            If lo_Tool IsNot Nothing AndAlso String.Equals(lo_Tool.Key, pKey, StringComparison.OrdinalIgnoreCase) Then Return lo_Item
            Dim lo_Drop = TryCast(lo_Item, ToolStripDropDownItem)
            If lo_Drop IsNot Nothing Then
                Dim lo_Found = FindItem(lo_Drop.DropDownItems, pKey)
                If lo_Found IsNot Nothing Then Return lo_Found
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>The settings the main window's close writes (shared with every run of the program), kept to be put back.</summary>
    Private Shared fo_Saved As List(Of String())

    ''' <summary>
    ''' Keeps each value of the three sections as {section, key, value}. DBDir is never kept, so
    ''' PutBackSettings does not write it back.
    ''' </summary>
    Private Shared Sub KeepSettings()
        fo_Saved = New List(Of String())
        For Each ls_Section In {"frmMain", "frmMain_Toolbars", "GENERAL"}
            Dim lo_All = Microsoft.VisualBasic.Interaction.GetAllSettings("BQ2011", ls_Section)
            ' GetAllSettings gives Nothing for a section that does not exist.
            If lo_All Is Nothing Then Continue For
            ' The result is two-dimensional: column 0 holds the key and column 1 the value.
            For i = 0 To lo_All.GetUpperBound(0)
                If lo_All(i, 0) <> "DBDir" Then fo_Saved.Add({ls_Section, lo_All(i, 0), lo_All(i, 1)})
            Next
        Next
    End Sub

    ''' <summary>
    ''' Needs KeepSettings to have run first. The two window sections are deleted whole, so anything
    ''' the close wrote vanishes before the kept values are rewritten.
    ''' </summary>
    Private Shared Sub PutBackSettings()
        For Each ls_Section In {"frmMain", "frmMain_Toolbars"}
            ' DeleteSetting throws when the section is absent, hence the empty Catch.
            Try
                Microsoft.VisualBasic.Interaction.DeleteSetting("BQ2011", ls_Section)
            Catch
            End Try
        Next
        ' GENERAL is not deleted whole. Each of these two keys is removed only when it was absent
        ' before and is set now, for example a G_DTCLIENT written by a test.
        For Each ls_Key In {"G_DTEMPLOYEE", "G_DTCLIENT"}
            If Not fo_Saved.Exists(Function(v) v(0) = "GENERAL" AndAlso v(1) = ls_Key) AndAlso Microsoft.VisualBasic.Interaction.GetSetting("BQ2011", "GENERAL", ls_Key, "") <> "" Then Microsoft.VisualBasic.Interaction.DeleteSetting("BQ2011", "GENERAL", ls_Key)
        Next
        ' Rewrites every kept value, GENERAL ones included, over whatever the run left behind.
        For Each lo_Value In fo_Saved
            Microsoft.VisualBasic.Interaction.SaveSetting("BQ2011", lo_Value(0), lo_Value(1), lo_Value(2))
        Next
    End Sub

    ''' <summary>A new data file, SUPERVISOR logged in, and the main window shown as the program starts it.</summary>
    Private Shared Function OpenMain() As frmMain
        ' The globals are set before Show, so the window opens on this file as SUPERVISOR.
        ' gs_SkipExitWarn "1" lets CloseMain close without the exit question, which
        ' ClosingAnsweredNoKeepsTheWindowOpen gets by setting "0".
        Dim ls_File = NewDataFile()
        gs_DBDir = ls_File
        gs_DataProvider = "JET"
        gs_UserID = "SUPERVISOR"
        gs_LoginID = "SUPERVISOR"
        gb_SecurityOn = False
        gs_SkipExitWarn = "1"
        gp_fillSecurityArrays()
        ' Kept before Show, so the copy predates anything the window writes.
        KeepSettings()
        Dim lo_Main = frmMain.DefInstance
        lo_Main.Show()
        gp_ModifyMainMenu("")
        Application.DoEvents()
        ' TmrMain is switched off after start, so its ticks cannot act during a test.
        lo_Main.TmrMain.Enabled = False
        Return lo_Main
    End Function

    Private Shared Sub CloseMain()
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            f.Close()
        Next
        ' Disposes the default instance after closing the forms, so the next OpenMain does not
        ' reuse a disposed window.
        frmMain.DefInstance.Dispose()
        Application.DoEvents()
        PutBackSettings()
        ' The window's close shuts the global connection
        ' (ClosingSavesTheLayoutThatTheNextStartRestores asserts Closed), so it is reopened for
        ' the next test.
        If cnGlobal.State <> ConnectionState.Open Then gp_cnGlobal(True)
    End Sub

    <Fact>
    Public Sub MenuToolbarAndExplorerBarClicksReachTheirHandlers()
        Dim lo_Main = OpenMain()
        Try
            ' Zero paid users makes the copy unlicensed, which the Quick Update step below relies
            ' on.
            gvi_NumOfPaidUsers = 0
            ' View menu (mnuView): the navigator.
            MenuItem(lo_Main, "mnuViewNavigator").PerformClick()
            Assert.NotNull(Application.OpenForms("frmNavRole"))
            ' Help menu (mnuHelp): the about box.
            MenuItem(lo_Main, "mnuHelpAbout").PerformClick()
            Assert.NotNull(Application.OpenForms("frmSplash"))
            Application.OpenForms("frmSplash").Close()
            ' Utilities menu (mnuUtilities): an unlicensed copy is refused Quick Update with the program's own message.
            fo_Answered.Clear()
            ' Must be armed before the click, since the message box is modal. Its text lands in
            ' fo_Answered.
            Answer(fo_Answered, "OK")
            MenuItem(lo_Main, "mnuQuickUpdate").PerformClick()
            ' Single requires exactly one message box, and its text must contain the trimmed
            ' resource message.
            Assert.Contains(Global.BillQuick2011.My.Resources.BasicMessage.Trim(), fo_Answered.Single())
            ' Explorer bar: the time and expense navigator.
            Dim lo_Link = AllControls(lo_Main.MainExpBar).OfType(Of LinkLabel)().First(Function(l) l.Text = "Time and Expense Navigator")
            ' LinkLabel has no public click method, so the protected OnLinkClicked is invoked by
            ' reflection on the first link. This raises LinkClicked as a user's click would.
            GetType(LinkLabel).GetMethod("OnLinkClicked", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(lo_Link, New Object() {New LinkLabelLinkClickedEventArgs(lo_Link.Links(0))})
            Assert.NotNull(Application.OpenForms("frmNavTE"))
        Finally
            CloseMain()
        End Try
    End Sub

    <Fact>
    Public Sub UtilitiesOptimizeTimeEntriesCleansTheRows()
        Dim lo_Main = OpenMain()
        Try
            Dim lg_Orphan = Guid.NewGuid()
            ' A billed row: status B, TEBill 1, a TransactionID that matches no transaction, and
            ' TETax1 left null.
            Exec("INSERT INTO TimeEntry (TEID, EmployeeID, TEHours, TEBillStatus, TEBill, TransactionID) VALUES (?, 'E1', 2.5, 'B', 1, ?)", Guid.NewGuid(), lg_Orphan)
            ' A row the cleaning must keep as it is: status P, TEBill -1, TETax1 3.
            Exec("INSERT INTO TimeEntry (TEID, EmployeeID, TEHours, TEBillStatus, TEBill, TETax1) VALUES (?, 'E1', 1, 'P', -1, 3)", Guid.NewGuid())

            ' Answers Yes to the question, then OK to the message that follows.
            Answer(fo_Answered, "Yes", "OK")
            MenuItem(lo_Main, "mnuSettingsUtilsTime").PerformClick()

            ' The orphan link is cleared, the odd status goes back to N, nulls become 0 and a 1 flag -1.
            Assert.Equal(0L, CLng(Scalar("SELECT COUNT(*) FROM TimeEntry WHERE TransactionID IS NOT NULL")))
            Assert.Equal(0L, CLng(Scalar("SELECT COUNT(*) FROM TimeEntry WHERE TEBillStatus NOT IN ('N','P')")))
            ' aHours is filled from TEHours, here 2.5.
            Assert.Equal(2.5, CDbl(Scalar("SELECT aHours FROM TimeEntry WHERE TEHours = 2.5")))
            Assert.Equal(0.0, CDbl(Scalar("SELECT TETax1 FROM TimeEntry WHERE TEHours = 2.5")))
            Assert.Equal(3.0, CDbl(Scalar("SELECT TETax1 FROM TimeEntry WHERE TEHours = 1")))
            Assert.Equal(-1L, CLng(Scalar("SELECT TEBill FROM TimeEntry WHERE TEHours = 2.5")))
            Assert.Equal("P", Scalar("SELECT TEBillStatus FROM TimeEntry WHERE TEHours = 1"))
        Finally
            CloseMain()
        End Try
    End Sub

    <Fact>
    Public Sub UtilitiesOptimizeAnsweredNoChangesNothing()
        Dim lo_Main = OpenMain()
        Try
            Exec("INSERT INTO ExpenseLog (ELID, EmployeeID, ELBilled) VALUES (?, 'E1', 'X')", Guid.NewGuid())
            Answer(fo_Answered, "No")
            ' Answered No, so the expense row keeps its value X.
            MenuItem(lo_Main, "mnuSettingsUtilsExpense").PerformClick()
            Assert.Equal("X", Scalar("SELECT ELBilled FROM ExpenseLog"))
        Finally
            CloseMain()
        End Try
    End Sub

    <Fact>
    Public Sub MenusBuiltAtLoginListMemorizedReportsInTheirGroups()
        Dim lo_Main As frmMain = Nothing
        Try
            Dim ls_File = NewDataFile()
            KeepSettings()
            ' Two memorized queries: one with no group and one in the group "Month end".
            Exec("INSERT INTO Query (QueryID, QueryName, MemorizedGroup) VALUES (?, 'Unbilled by client', '')", Guid.NewGuid())
            Exec("INSERT INTO Query (QueryID, QueryName, MemorizedGroup) VALUES (?, 'Aged receivables', 'Month end')", Guid.NewGuid())
            gs_UserID = "SUPERVISOR"
            gs_SkipExitWarn = "1"
            lo_Main = frmMain.DefInstance
            lo_Main.Show()
            ' The menu is built after the rows are in, so it can list them.
            gp_ModifyMainMenu("")

            Dim lo_Memorized = CType(lo_Main.MainMenu.Tools("mnuMemorizedReports"), PopupMenuTool)
            Assert.True(lo_Memorized.SharedProps.Enabled)
            ' The group comes first, as a submenu named after it that holds its reports, followed
            ' by the ungrouped report.
            Assert.Equal({"Month end", "Unbilled by client"}, lo_Memorized.Tools.Cast(Of ToolBase)().Select(Function(x) x.SharedProps.Caption).ToArray())
            Assert.Equal("Aged receivables", CType(lo_Memorized.Tools("Month end"), PopupMenuTool).Tools(0).SharedProps.Caption)
            ' No favourites for this user: that menu is off.
            Assert.False(lo_Main.MainMenu.Tools("mnuFavorites").SharedProps.Enabled)
        Finally
            CloseMain()
        End Try
    End Sub

    <Fact>
    Public Sub RecurringTimerOpensTheDueSchedules()
        Dim lo_Main = OpenMain()
        Try
            Exec("INSERT INTO Project (ProjectID, ProjectName, ProjectStatus) VALUES ('P1', 'Audit', 'Active')")
            ' tmrRecurring_Tick is private, so it is called by reflection with the form as sender.
            Dim lo_Tick = GetType(frmMain).GetMethod("tmrRecurring_Tick", BindingFlags.Instance Or BindingFlags.NonPublic)

            ' A schedule for another user, an inactive one and one not yet due are not counted.
            Exec("INSERT INTO RecurringSchedules (TransactionID, ProjectID, EmployeeID, StartDate, RecurOption, RecurValue, ProcessCounter, isInActive) VALUES (?, 'P1', 'E9', ?, 1, 0, 0, 0)", Guid.NewGuid(), Today.AddDays(-3))
            Exec("INSERT INTO RecurringSchedules (TransactionID, ProjectID, EmployeeID, StartDate, RecurOption, RecurValue, ProcessCounter, isInActive) VALUES (?, 'P1', 'SUPERVISOR', ?, 1, 0, 0, -1)", Guid.NewGuid(), Today.AddDays(-3))
            Exec("INSERT INTO RecurringSchedules (TransactionID, ProjectID, EmployeeID, StartDate, RecurOption, RecurValue, ProcessCounter, isInActive) VALUES (?, 'P1', 'SUPERVISOR', ?, 1, 0, 0, 0)", Guid.NewGuid(), Today.AddDays(3))
            lo_Main.tmrRecurring.Enabled = True
            ' Nothing is due for SUPERVISOR, so the tick stops the timer, sets gd_RecurringDate to
            ' today and opens no schedule screen.
            lo_Tick.Invoke(lo_Main, New Object() {lo_Main, EventArgs.Empty})
            Assert.False(lo_Main.tmrRecurring.Enabled)
            Assert.Equal(Today, gd_RecurringDate)
            Assert.Null(Application.OpenForms("frmRecurringSchedule"))

            ' A due schedule for SUPERVISOR: active, started three days ago, RecurOption 3 with
            ' RecurValue 2 and one run done. The second tick opens frmRecurringSchedule even
            ' though gd_RecurringDate is already today.
            Exec("INSERT INTO RecurringSchedules (TransactionID, ProjectID, EmployeeID, StartDate, RecurOption, RecurValue, ProcessCounter, isInActive) VALUES (?, 'P1', 'SUPERVISOR', ?, 3, 2, 1, 0)", Guid.NewGuid(), Today.AddDays(-3))
            lo_Tick.Invoke(lo_Main, New Object() {lo_Main, EventArgs.Empty})
            Assert.NotNull(Application.OpenForms("frmRecurringSchedule"))
        Finally
            CloseMain()
        End Try
    End Sub

    <Fact>
    Public Sub ClosingSavesTheLayoutThatTheNextStartRestores()
        Dim lo_Main = OpenMain()
        Dim lo_Bounds As New Rectangle(60, 50, 900, 700)
        Try
            ' A login row for this computer, which the close must delete.
            Exec("INSERT INTO BQUsers (EmployeeID, Misc1, Misc2, LoginTime) VALUES ('SUPERVISOR', 'me', ?, ?)", SystemInformation.ComputerName, Now)
            lo_Main.WindowState = FormWindowState.Normal
            lo_Main.Bounds = lo_Bounds
            ' Shows Toolbars(1) so the restore can be checked for toolbar visibility as well as
            ' bounds.
            lo_Main.MainMenu.Toolbars(1).Visible = True
            lo_Main.Close()
            Application.DoEvents()
            ' The log-off record: this computer's login row is gone, and the data file is closed.
            Assert.Equal(ConnectionState.Closed, cnGlobal.State)
            ' Reopened only so the login rows can be counted.
            gp_cnGlobal(True)
            Assert.Equal(0L, CLng(Scalar("SELECT COUNT(*) FROM BQUsers WHERE Misc2 = ?", SystemInformation.ComputerName)))

            ' The window is shown again from the default instance, and the asserts expect it to
            ' come back with the saved bounds and toolbar.
            lo_Main = frmMain.DefInstance
            lo_Main.Show()
            Application.DoEvents()
            Assert.Equal(lo_Bounds, lo_Main.Bounds)
            Assert.True(lo_Main.MainMenu.Toolbars(1).Visible)
        Finally
            CloseMain()
        End Try
    End Sub

    <Fact>
    Public Sub UtilitiesBackupWritesACopyOfTheDataFile()
        Dim lo_Main = OpenMain()
        Dim ls_Backup = Path.Combine(Path.GetTempPath(), "bqbackup_" & Guid.NewGuid().ToString("N") & ".bak")
        Try
            Exec("INSERT INTO Project (ProjectID, ProjectName, ProjectStatus) VALUES ('P1', 'Audit', 'Active')")
            ' Both timers are armed before the click: one for the save dialog, one for the
            ' question and the closing message.
            PickFile("Backup", ls_Backup, "Save")
            Answer(fo_Answered, "Yes", "OK")
            MenuItem(lo_Main, "mnuFileBackup").PerformClick()
            Assert.True(File.Exists(ls_Backup))
            ' The copy is compared with the data file by byte length only.
            Assert.Equal(File.ReadAllBytes(gs_DBDir).Length, File.ReadAllBytes(ls_Backup).Length)
        Finally
            CloseMain()
            If File.Exists(ls_Backup) Then File.Delete(ls_Backup)
        End Try
    End Sub

    <Fact>
    Public Sub UtilitiesRestorePutsTheBackupBack()
        Dim lo_Main = OpenMain()
        Dim ls_Backup = Path.Combine(Path.GetTempPath(), "bqbackup_" & Guid.NewGuid().ToString("N") & ".bak")
        Try
            Exec("INSERT INTO Project (ProjectID, ProjectName, ProjectStatus) VALUES ('P1', 'Audit', 'Active')")
            ' The file is copied with the connection closed, then reopened before P1 is deleted.
            ' After that, only the restore can bring P1 back.
            gp_cnGlobal(False)
            File.Copy(gs_DBDir, ls_Backup)
            gp_cnGlobal(True)
            Exec("DELETE FROM Project")

            PickFile("Restore", ls_Backup, "Open")
            Answer(fo_Answered, "Yes", "OK")
            MenuItem(lo_Main, "mnuFileRestore").PerformClick()
            Assert.Equal("Audit", Scalar("SELECT ProjectName FROM Project WHERE ProjectID = 'P1'"))
            ' The restore leaves the replaced file beside it, named gs_DBDir plus ".old".
            Assert.True(File.Exists(gs_DBDir & ".old"))
        Finally
            CloseMain()
            If File.Exists(ls_Backup) Then File.Delete(ls_Backup)
        End Try
    End Sub

    <Fact>
    Public Sub ClosingAnsweredNoKeepsTheWindowOpen()
        Dim lo_Main = OpenMain()
        Try
            gs_SkipExitWarn = "0"
            fo_Answered.Clear()
            Answer(fo_Answered, "No")
            lo_Main.Close()
            ' Answering No to the exit question cancels the close. The window stays shown and the
            ' connection stays open.
            Assert.StartsWith("Do you wish to exit", fo_Answered.Single())
            Assert.False(lo_Main.IsDisposed)
            Assert.True(lo_Main.Visible)
            Assert.Equal(ConnectionState.Open, cnGlobal.State)
        Finally
            ' Put back before CloseMain, so its close is not asked the exit question.
            gs_SkipExitWarn = "1"
            CloseMain()
        End Try
    End Sub

    <Fact>
    Public Sub UtilitiesChangeIdOpensTheChangeScreenOnItsKind()
        Dim lo_Main = OpenMain()
        Try
            gvi_NumOfPaidUsers = 0
            Dim lb_Project As Boolean = False
            ' The menu shows frmChange modally. This timer reads optProj while the form is open,
            ' then closes it so PerformClick can return.
            Dim t As New Timer With {.Interval = 150}
            AddHandler t.Tick, Sub()
                                   Dim lo_Change = TryCast(Application.OpenForms("frmChange"), frmChange)
                                   If lo_Change Is Nothing OrElse Not lo_Change.Visible Then Exit Sub
                                   t.Stop()
                                   lb_Project = lo_Change.optProj.Checked
                                   lo_Change.Close()
                               End Sub
            t.Start()
            MenuItem(lo_Main, "mnuChangeProjectID").PerformClick()
            Assert.True(lb_Project)
        Finally
            CloseMain()
        End Try
    End Sub

    <Fact>
    Public Sub FileOpenShowsTheCustomLabelsOnTheMenusAndTheExplorerBar()
        Dim lo_Main = OpenMain()
        Try
            ' Writes "Customer" as the first client label before the file is reopened.
            ff_WriteSettings("CUSTOMLABELS", "CLIENT_0", "Customer")
            ' Answers the Open Company dialog with the current file.
            PickFile("Open Company", gs_DBDir, "Open")
            ' SUPERVISOR logs in again, with a blank password.
            Dim t As New Timer With {.Interval = 100}
            AddHandler t.Tick, Sub()
                                   Dim f = Application.OpenForms.OfType(Of frmLogin)().FirstOrDefault()
                                   If f Is Nothing OrElse Not f.Visible Then Exit Sub
                                   ' Only the user ID is filled in, so the password stays blank.
                                   t.Stop() : f.txtUserID.Text = "SUPERVISOR" : f.cmdOK.PerformClick()
                               End Sub
            t.Start()
            ' The dialog and then the login both block this click, so both timers were started
            ' before it.
            MenuItem(lo_Main, "mnuFileOpen").PerformClick()
            Assert.Equal("Customer", lo_Main.MainMenu.Tools("menuClient").SharedProps.Caption)
            Assert.Equal("Change Customer ID", lo_Main.MainMenu.Tools("mnuChangeClientID").SharedProps.Caption)
            Assert.Equal("Customer", lo_Main.MainExpBar.GetItemByKey("Client").Text)
        Finally
            ' Removes the label setting and resets the global, since both outlive the test.
            Microsoft.VisualBasic.Interaction.DeleteSetting("BQ2011", "CUSTOMLABELS")
            gs_Client_CusLabels(0) = "Client"
            CloseMain()
        End Try
    End Sub

    <Fact>
    Public Sub BackgroundWorkTakesTheStoredRefreshTimesAndIgnoresFutureOnes()
        Dim lo_Main = OpenMain()
        Try
            ' A fixed time in the past, in UTC.
            Dim ld_Past As Date = New Date(2026, 3, 1, 9, 30, 0, DateTimeKind.Utc)
            ' Both globals are cleared, so any value set afterwards comes from the stored
            ' settings.
            g_dtClient = Date.MinValue
            g_dtEmployee = Date.MinValue
            ' An employee time two days ahead, which the worker must ignore.
            ff_WriteSettings("GENERAL", "G_DTEMPLOYEE", Now.AddDays(2).ToString())
            ff_WriteSettings("GENERAL", "G_DTCLIENT", ld_Past.ToString())
            ' The worker's DoWork runs directly on this thread, with the worker as sender and
            ' empty event arguments.
            GetType(frmMain).GetMethod("BGWorkerMain_DoWork", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(lo_Main, New Object() {lo_Main.BGWorkerMain, New System.ComponentModel.DoWorkEventArgs(Nothing)})
            Assert.Equal(Date.MinValue, g_dtEmployee)
            ' The client time is the stored string parsed by CDate and then passed through
            ' ToLocalTime, which is exactly what the expected value rebuilds.
            Assert.Equal(CDate(ld_Past.ToString()).ToLocalTime(), g_dtClient)
        Finally
            CloseMain()
        End Try
    End Sub

End Class
