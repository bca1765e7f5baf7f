Imports System.Data
Imports Xunit
Imports BillQuick2011
Imports Infragistics.Win.UltraWinToolbars

''' <summary>Reminders (JOBS M12): frmReminder opened as View > Reminders opens it (frmMain.fp_viewReminders).</summary>
Public Class ReminderTests

    ''' <summary>A new data file of Acme Ltd with Jane (E1, the user), logged in as Jane with security off.</summary>
    Private Shared Sub NewCompany()
        ' E1 is both gs_UserID and the employee with LoginID jdoe. DAYS_AHEAD is set to 7, so a
        ' project due in one day falls inside the window and one due in a year does not.
        NewDataFile()
        gb_SecurityOn = False
        gvi_NumOfPaidUsers = 0
        gs_UserID = "E1"
        gs_LoginID = "jdoe"
        Exec("UPDATE Company SET CoName = ?", "Acme Ltd")
        Exec("INSERT INTO Employee (EmployeeID, EmpFName, BQUser, LoginID, isSub) VALUES (?, ?, ?, ?, ?)", "E1", "Jane", True, "jdoe", 0)
        GetRegistrySettings.gp_SetRegistryPrefs("FRMREMINDER", "DAYS_AHEAD", "7")
        gp_FloodCustomLabels("ALL")
    End Sub

    ''' <summary>Opens Reminders as the View menu does and returns the open form.</summary>
    Private Shared Function OpenReminders() As frmReminder
        ' Null means that opening Reminders raised no message box.
        Assert.Null(Dialogs(Sub() frmMain.DefInstance.fp_viewReminders()))
        Return frmReminder.DefInstance
    End Function

    ''' <summary>Does the action, clicking OK on any message it shows; returns the messages' titles (Nothing when none).</summary>
    Private Shared Function Dialogs(ByVal act As Action) As String
        ' Every 200 ms the timer skips the main and reminder forms and clicks OK on the first
        ' other form that has one. It appends "title: text | " for each dialog answered; seen
        ' stays Nothing when no dialog appears. DoEvents after the action lets queued messages,
        ' and any dialog they raise, run before the timer is disposed.
        Dim seen As String = Nothing
        Using t As New Timer With {.Interval = 200}
            AddHandler t.Tick, Sub()
                                   For Each d As Form In Application.OpenForms
                                       If TypeOf d Is frmMain OrElse TypeOf d Is frmReminder Then Continue For
                                       Dim b = FindButton(d, "OK")
                                       If b IsNot Nothing Then seen &= d.Text & ": " & TextOf(d) & " | " : b.PerformClick() : Exit For
                                   Next
                               End Sub
            t.Start()
            act()
            Application.DoEvents()
        End Using
        Return seen
    End Function

    ''' <summary>
    ''' Recursively joins the Text of every control except buttons, which gathers a message box's
    ''' body from its labels.
    ''' </summary>
    Private Shared Function TextOf(ByVal c As Control) As String
        Dim s As String = ""
        For Each k As Control In c.Controls
            If Not TypeOf k Is Button Then s &= k.Text & " " & TextOf(k)
        Next
        Return s
    End Function

    Private Shared Sub CloseReminders(ByVal f As frmReminder)
        If Not f.IsDisposed Then f.Close() : f.Dispose()
    End Sub

    ''' <summary>The reminder rows the form built (the details table of the DataSet its grid shows).</summary>
    Private Shared Function Details(ByVal f As frmReminder) As DataTable
        ' The grid's DataSource must be a DataSet holding a ReminderDetails table. DirectCast
        ' throws if it is anything else.
        Return DirectCast(f.gridReminder.DataSource, DataSet).Tables("ReminderDetails")
    End Function

    Private Shared Function Listed(ByVal f As frmReminder, ByVal type As String, ByVal id As String) As Boolean
        ' FromName holds the reminder type and Index the record ID. For example, "Project" and
        ' "P-NEAR" build the filter FromName = 'Project' AND Index = 'P-NEAR'.
        Return Details(f).Select("FromName = '" & type & "' AND Index = '" & id & "'").Length > 0
    End Function

    Private Shared Sub ClickTool(ByVal f As frmReminder, ByVal key As String)
        ' The toolbar's tools, then the right-click menu (TBPopUp) the form carries.
        Dim items = AllItems(f).ToList()
        If f.ContextMenuStrip IsNot Nothing Then items.AddRange(f.ContextMenuStrip.Items.Cast(Of ToolStripItem)())
        For Each item As ToolStripItem In items
            Dim tool = TryCast(item.Tag, ToolBase)
            If tool IsNot Nothing AndAlso tool.Key = key Then item.PerformClick() : Application.DoEvents() : Exit Sub
        Next
        Throw New InvalidOperationException("no tool " & key)
    End Sub

    ''' <summary>
    ''' Lazily yields the items of every ToolStrip at any depth of the control tree, but not their
    ''' drop-down children.
    ''' </summary>
    Private Shared Iterator Function AllItems(ByVal c As Control) As IEnumerable(Of ToolStripItem)
        For Each k As Control In c.Controls
            Dim ts = TryCast(k, ToolStrip)
            If ts IsNot Nothing Then
                For Each i As ToolStripItem In ts.Items
                    Yield i
                Next
            End If
            For Each i In AllItems(k)
                Yield i
            Next
        Next
    End Function

    <Fact>
    Public Sub ProjectDueWithinDaysAheadIsListedAndOneBeyondIsNot()
        NewCompany()
        Exec("INSERT INTO Project (ProjectID, ProjectStatus, DueDate) VALUES (?, ?, ?)", "P-NEAR", "Active", Today.AddDays(1))
        Exec("INSERT INTO Project (ProjectID, ProjectStatus, DueDate) VALUES (?, ?, ?)", "P-FAR", "Active", Today.AddYears(1))
        Exec("INSERT INTO Project (ProjectID, ProjectStatus, DueDate) VALUES (?, ?, ?)", "P-DONE", "Completed", Today)
        Dim f = OpenReminders()
        Try
            Assert.True(f.Visible)
            Assert.True(Listed(f, "Project", "P-NEAR"))
            Assert.False(Listed(f, "Project", "P-FAR"))
            Assert.False(Listed(f, "Project", "P-DONE"))
        Finally
            CloseReminders(f)
        End Try
    End Sub

    <Fact>
    Public Sub ToDoTaskAssignedToTheUserIsListed()
        NewCompany()
        Exec("INSERT INTO ToDoTable (ToDoID, EntryType, Subject, EndDate, Status, RemindOn, OwnerID, AssignedTo) VALUES (?, ?, ?, ?, ?, ?, ?, ?)",
             New Guid("11111111-1111-1111-1111-111111111111"), 0, "Write report", Today.AddDays(1), "Active", Today, "E9", "E1")
        Exec("INSERT INTO ToDoTable (ToDoID, EntryType, Subject, EndDate, Status, RemindOn, OwnerID, AssignedTo) VALUES (?, ?, ?, ?, ?, ?, ?, ?)",
             New Guid("22222222-2222-2222-2222-222222222222"), 0, "Not mine", Today.AddDays(1), "Active", Today, "E9", "E9")
        Dim f = OpenReminders()
        Try
            Dim rows = Details(f).Select("FromName = 'ToDoTasks'")
            Assert.Equal(1, rows.Length)
            Assert.Equal("To Do Tasks (Assigned to me) ", rows(0)("ReminderGroup"))
            Assert.Contains("Write report", CStr(rows(0)("Description")))
        Finally
            CloseReminders(f)
        End Try
    End Sub

    <Fact>
    Public Sub EmployeeReminderForTheUserIsListedAndOthersAreNot()
        NewCompany()
        Exec("INSERT INTO Employee (EmployeeID, EmpFName, isSub, EmpReminderOnOff, EmpReminderDate, EmpReminderMessage, ReminderFor) VALUES (?, ?, ?, ?, ?, ?, ?)",
             "E2", "Bob", 0, True, Today.AddDays(1), "Call Bob", ChrW(254) & "E1" & ChrW(254))
        Exec("INSERT INTO Employee (EmployeeID, EmpFName, isSub, EmpReminderOnOff, EmpReminderDate, EmpReminderMessage, ReminderFor) VALUES (?, ?, ?, ?, ?, ?, ?)",
             "E3", "Sue", 0, True, Today.AddDays(1), "Not for Jane", ChrW(254) & "E9" & ChrW(254))
        Dim f = OpenReminders()
        Try
            Assert.True(Listed(f, "Employee", "E2"))
            Assert.False(Listed(f, "Employee", "E3"))
        Finally
            CloseReminders(f)
        End Try
    End Sub

    ''' <summary>Picks the reminder with the ID in the list of reminders under the current group, as a click there does.</summary>
    Private Shared Sub PickReminder(ByVal f As frmReminder, ByVal id As String)
        ' The details list is the DataGridView docked at the bottom inside gridReminder.
        ' Activating and focusing it first makes the selection act like a click. CurrentCell is
        ' set to the first visible cell because a hidden cell cannot be made current.
        Dim list = f.gridReminder.Controls.OfType(Of DataGridView)().First(Function(v) v.Dock = DockStyle.Bottom)
        f.Activate()
        list.Focus()
        Application.DoEvents()
        For Each r As DataGridViewRow In list.Rows
            r.Selected = CStr(DirectCast(r.DataBoundItem, DataRowView)("Index")) = id
            If r.Selected Then list.CurrentCell = r.Cells.Cast(Of DataGridViewCell)().First(Function(c) c.Visible)
        Next
        Application.DoEvents()
    End Sub

    <Fact>
    Public Sub DismissingAnEmployeeReminderClearsItsFlag()
        NewCompany()
        Exec("INSERT INTO Employee (EmployeeID, EmpFName, isSub, EmpReminderOnOff, EmpReminderDate, EmpReminderMessage, ReminderFor) VALUES (?, ?, ?, ?, ?, ?, ?)",
             "E2", "Bob", 0, True, Today.AddDays(1), "Call Bob", ChrW(254) & "E1" & ChrW(254))
        Dim f = OpenReminders()
        Try
            PickReminder(f, "E2")
            ClickTool(f, "kRemove")
            Assert.Equal(0L, CLng(Scalar("SELECT EmpReminderOnOff FROM Employee WHERE EmployeeID = ?", "E2")))
            Assert.False(Listed(f, "Employee", "E2"))
        Finally
            CloseReminders(f)
        End Try
    End Sub

    <Fact>
    Public Sub ViewingAProjectReminderOpensTheProjectScreenOnIt()
        NewCompany()
        Exec("INSERT INTO Project (ProjectID, ProjectStatus, DueDate) VALUES (?, ?, ?)", "P-NEAR", "Active", Today.AddDays(1))
        Dim f = OpenReminders()
        Try
            PickReminder(f, "P-NEAR")
            ClickTool(f, "kView")
            Assert.Contains(frmProject.DefInstance, frmMain.DefInstance.MdiChildren)
            Assert.Equal("P-NEAR", frmProject.DefInstance.gridProject.ActiveRow.Cells("ProjectID").Text)
        Finally
            frmProject.DefInstance.Close()
            CloseReminders(f)
        End Try
    End Sub

    <Fact>
    Public Sub ImportantDateAndUnpostedInvoicesAreListed()
        NewCompany()
        Exec("INSERT INTO Employee (EmployeeID, EmpFName, isSub, EmpLoadReminder, EmpNextImpDate, ReminderFor) VALUES (?, ?, ?, ?, ?, ?)",
             "E2", "Bob", 0, True, Today, ChrW(254) & "E1" & ChrW(254))
        Exec("INSERT INTO TransactionTable (TransactionID, ProjectID, TransactionInvNum, TransactionInvSendBillFlag, IsDraft, TransactionInvBillAmt) VALUES (?, ?, ?, ?, ?, ?)",
             Guid.NewGuid(), "P1", "1001", "Y", False, 100.0)
        Exec("INSERT INTO TransactionTable (TransactionID, ProjectID, TransactionInvNum, TransactionInvSendBillFlag, IsDraft, TransactionInvBillAmt) VALUES (?, ?, ?, ?, ?, ?)",
             Guid.NewGuid(), "P1", "1002", "Y", True, 50.0)
        Dim f = OpenReminders()
        Try
            Assert.True(Listed(f, "Employee-R", "E2"))
            Dim inv = Details(f).Select("FromName = 'Invoice'")
            Assert.Equal(1, inv.Length)
            Assert.Equal(" You have 1 unposted Invoices", inv(0)("Description"))
        Finally
            CloseReminders(f)
        End Try
    End Sub

    <Fact>
    Public Sub AutoLoadTickedAtCloseTurnsOnStartReminder()
        NewCompany()
        ' START_REMINDER lives in the registry and outlives the test, so the earlier value is read
        ' here and written back in Finally.
        Dim before As String = GetRegistrySettings.gf_GetRegistryPrefs("GENERAL", "START_REMINDER")
        Try
            GetRegistrySettings.gp_SetRegistryPrefs("GENERAL", "START_REMINDER", "0")
            Dim f = OpenReminders()
            Assert.False(CType(f.TB.Tools("kAutoLoad"), StateButtonTool).Checked)
            ' Ticking AutoLoad and then closing is expected to write "1" to START_REMINDER.
            ClickTool(f, "kAutoLoad")
            ClickTool(f, "kClose")
            Assert.True(f.IsDisposed OrElse Not f.Visible)
            Assert.Equal("1", GetRegistrySettings.gf_GetRegistryPrefs("GENERAL", "START_REMINDER"))
            CloseReminders(f)
        Finally
            GetRegistrySettings.gp_SetRegistryPrefs("GENERAL", "START_REMINDER", before)
        End Try
    End Sub

    <Fact>
    Public Sub RejectedTimeIsGroupedByProject()
        NewCompany()
        ' ViewByPrjEmp "0" groups rejected time by project. The WorkFlow row links the time entry
        ' by its GUID in hyphenated "D" form, with entry type 8, action 3, sent to E1.
        GetRegistrySettings.gf_SaveRegSetting("BQ2011", "frmReminder", "ViewByPrjEmp", "0")
        Dim te As Guid = Guid.NewGuid()
        Exec("INSERT INTO TimeEntry (TEID, EmployeeID, ProjectID, aHours) VALUES (?, ?, ?, ?)", te, "E2", "P1", 2.5)
        Exec("INSERT INTO WorkFlow (LinkedRecordID, EntryType, WorkFlowType, WorkFlowAction, SentTo, LastUpdated) VALUES (?, ?, ?, ?, ?, ?)",
             te.ToString("D"), 8, "Manager", 3, "E1", Now)
        Dim f = OpenReminders()
        Try
            Assert.True(Listed(f, "TimeEntry", "P1"))
            Assert.False(Listed(f, "TimeEntry", "E2"))
        Finally
            CloseReminders(f)
            ' Reset so that every test starts from the by-project grouping.
            GetRegistrySettings.gf_SaveRegSetting("BQ2011", "frmReminder", "ViewByPrjEmp", "0")
        End Try
    End Sub

    <Fact>
    Public Sub ExportToExcelWritesTheGroupsAndTheirReminders()
        NewCompany()
        Exec("INSERT INTO Project (ProjectID, ProjectStatus, DueDate) VALUES (?, ?, ?)", "P-NEAR", "Active", Today.AddDays(1))
        Dim f = OpenReminders()
        ' The names of existing exports are collected first, so only the file written by this
        ' export is examined.
        Dim before = New HashSet(Of String)(IO.Directory.GetFiles(IO.Path.GetTempPath(), "frmReminder_*.xls"))
        Try
            Dialogs(Sub() ClickTool(f, "kExcel"))
            Dim made = IO.Directory.GetFiles(IO.Path.GetTempPath(), "frmReminder_*.xls").Where(Function(x) Not before.Contains(x)).ToList()
            Assert.Single(made)
            Dim text = IO.File.ReadAllText(made(0))
            ' The group header must come before its reminder line in the exported text.
            Assert.True(text.IndexOf("Project Reminders (1)") < text.IndexOf("Project P-NEAR is due on."))
            IO.File.Delete(made(0))
        Finally
            CloseReminders(f)
        End Try
    End Sub

    <Fact>
    Public Sub RefreshAndViewByRebuildTheOpenList()
        NewCompany()
        GetRegistrySettings.gf_SaveRegSetting("BQ2011", "frmReminder", "ViewByPrjEmp", "0")
        Dim te As Guid = Guid.NewGuid()
        Exec("INSERT INTO TimeEntry (TEID, EmployeeID, ProjectID, aHours) VALUES (?, ?, ?, ?)", te, "E2", "P1", 2.5)
        Dim f = OpenReminders()
        Try
            ' The WorkFlow row is added after the form has opened, so it can only appear through
            ' Refresh.
            Exec("INSERT INTO WorkFlow (LinkedRecordID, EntryType, WorkFlowType, WorkFlowAction, SentTo, LastUpdated) VALUES (?, ?, ?, ?, ?, ?)",
                 te.ToString("D"), 8, "Manager", 3, "E1", Now)
            Dim list = f.gridReminder.Controls.OfType(Of DataGridView)().First(Function(v) v.Dock = DockStyle.Fill)
            Assert.Null(Dialogs(Sub() ClickTool(f, "kRefresh")))
            Assert.True(Listed(f, "TimeEntry", "P1"))
            ' Toggling the view regroups the rejected time by employee E2. The Fill-docked summary
            ' list then has one row per ReminderSummary row.
            Assert.Null(Dialogs(Sub() ClickTool(f, "kViewByPrjEmp")))
            Assert.True(Listed(f, "TimeEntry", "E2"))
            Assert.Equal(Details(f).DataSet.Tables("ReminderSummary").Rows.Count, list.Rows.Count)
            Assert.True(list.Columns.Count > 0)
        Finally
            CloseReminders(f)
            ' Reset because the toggle above may have changed the stored grouping.
            GetRegistrySettings.gf_SaveRegSetting("BQ2011", "frmReminder", "ViewByPrjEmp", "0")
        End Try
    End Sub

    <Fact>
    Public Sub DoubleClickingAReminderOpensIt()
        NewCompany()
        Exec("INSERT INTO Project (ProjectID, ProjectStatus, DueDate) VALUES (?, ?, ?)", "P-NEAR", "Active", Today.AddDays(1))
        Dim f = OpenReminders()
        Try
            PickReminder(f, "P-NEAR")
            Dim list = f.gridReminder.Controls.OfType(Of DataGridView)().First(Function(v) v.Dock = DockStyle.Bottom)
            ' OnCellDoubleClick is protected, so reflection invokes it to raise CellDoubleClick on
            ' column 0 of the current row, as a real double-click would.
            GetType(DataGridView).GetMethod("OnCellDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(list, {New DataGridViewCellEventArgs(0, list.CurrentCell.RowIndex)})
            Assert.Contains(frmProject.DefInstance, frmMain.DefInstance.MdiChildren)
        Finally
            frmProject.DefInstance.Close()
            CloseReminders(f)
        End Try
    End Sub

End Class
