Imports Xunit
Imports BillQuick2011
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.UltraWinGrid

''' <summary>Paid time off (frmPTO) and to-do tasks (frmTasks), JOBS M10 and M11.</summary>
Public Class PTOAndTasksTests

    ' Clicks the message box button with this caption each time one shows, until stopped.
    Private Shared Function Answer(ByVal caption As String) As Timer
        ' Each 100 ms tick scans every open form's direct child buttons, strips the "&"
        ' accelerator markers so "&Yes" matches "Yes", clicks the first match and ends that tick.
        ' The timer keeps running after a click, so the caller must Dispose it. Its Tick runs on
        ' the UI thread, so it can only fire while that thread pumps messages, such as inside a
        ' modal message box or during DoEvents.
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms
                                   ' Only buttons placed directly on a form are seen; a button
                                   ' nested in a panel would not be matched.
                                   For Each b As Button In f.Controls.OfType(Of Button)()
                                       If b.Text.Replace("&", "") = caption Then b.PerformClick() : Exit Sub
                                   Next
                               Next
                           End Sub
        t.Start()
        Return t
    End Function

    ' Clicks the toolbar item of the tool with this key, as the user does.
    Private Shared Sub ClickTool(ByVal f As Control, ByVal key As String)
        ' The tool is found through the ToolStripItem whose Tag holds the toolbar tool with this
        ' key. DoEvents lets the events queued by the click run before the caller's assertions
        ' read the database.
        Dim item As ToolStripItem = FindTool(f, key)
        Assert.True(item IsNot Nothing, key & " not found")
        item.PerformClick()
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Depth-first search of the control tree: a ToolStrip's own items are checked before its child
    ''' controls. The first match wins, and Nothing comes back when no control holds the key.
    ''' </summary>
    Private Shared Function FindTool(ByVal c As Control, ByVal key As String) As ToolStripItem
        If TypeOf c Is ToolStrip Then
            For Each i As ToolStripItem In CType(c, ToolStrip).Items
                Dim found = FindItem(i, key)
                If found IsNot Nothing Then Return found
            Next
        End If
        For Each child As Control In c.Controls
            Dim found = FindTool(child, key)
            If found IsNot Nothing Then Return found
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Recurses into drop-down items, so tools nested under a popup menu are found as well as
    ''' top-level ones.
    ''' </summary>
    Private Shared Function FindItem(ByVal i As ToolStripItem, ByVal key As String) As ToolStripItem
        If TypeOf i.Tag Is ToolBase AndAlso CType(i.Tag, ToolBase).Key = key Then Return i
        If TypeOf i Is ToolStripDropDownItem Then
            For Each s As ToolStripItem In CType(i, ToolStripDropDownItem).DropDownItems
                Dim found = FindItem(s, key)
                If found IsNot Nothing Then Return found
            Next
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Each test starts from a fresh data file as SUPERVISOR, with security off and no closing
    ''' date. The security arrays and the autocomplete helper are set up before any form opens. The
    ''' -1 stored in BQUser is the value VB gives True.
    ''' </summary>
    Private Shared Sub AsSupervisor()
        NewDataFile()
        gs_UserID = "SUPERVISOR"
        gb_SecurityOn = False
        gs_ClosingDate = ""
        gp_fillSecurityArrays()
        g_objAutoComp = New BQAutoCompleteFunc(gs_UserID, gs_ConnectString, "BQ2011", "SOFTWARE\BQE\BQ2011\", gsHelpFilePath)
        Exec("INSERT INTO Employee (EmployeeID, EmpFName, EmpLName, IsSub, BQUser) VALUES (?, ?, ?, ?, ?)", "E1", "Jane", "Doe", 0, -1)
    End Sub

    ' Opens the paid time off screen on every status, around today.
    Private Shared Function OpenPTO() As frmPTO
        ' All four status filters are unticked, and the dates run from seven days before today to
        ' seven days after, so requests dated today fall in range. GetDetailsInGrid is called
        ' after the filters are set, so the grid reflects them.
        Dim f As New frmPTO()
        f.Show()
        Application.DoEvents()
        For Each k As String In {"Approved", "UnApproved", "Submitted", "Rejected"}
            f.lstFilters.Items(k).CheckState = CheckState.Unchecked
        Next
        f.dateFrom.Value = Today.AddDays(-7)
        f.dateTo.Value = Today.AddDays(7)
        f.GetDetailsInGrid()
        Return f
    End Function

    <Fact>
    Public Sub PTORequestAddedApprovedUnapprovedAndDeleted()
        AsSupervisor()
        Dim f As frmPTO = OpenPTO()
        ' Declared outside the Try so that Finally can dispose the timer even when an earlier
        ' assert throws.
        Dim yes As Timer = Nothing
        Try
            f.cmbEmpFrom.Text = "E1"
            f.cmbEmpTo.Text = "E1"
            ClickTool(f, "kAddNew")
            Assert.Equal(1L, CLng(Scalar("SELECT ApprovalStatus FROM PTORequests WHERE EmployeeID = ?", "E1")))
            Assert.Equal(1L, CLng(Scalar("SELECT COUNT(*) FROM WorkFlow WHERE EntryType = 16 AND WorkFlowAction = 1")))

            ClickTool(f, "kApprove")
            Assert.Equal(2L, CLng(Scalar("SELECT ApprovalStatus FROM PTORequests WHERE EmployeeID = ?", "E1")))
            Assert.Equal("SUPERVISOR", Scalar("SELECT ApprovedBy FROM PTORequests WHERE EmployeeID = ?", "E1"))
            ClickTool(f, "kUnapprove")
            Assert.Equal(1L, CLng(Scalar("SELECT ApprovalStatus FROM PTORequests WHERE EmployeeID = ?", "E1")))

            ' The timer must be started before Delete is clicked, because the confirmation box is
            ' modal and ClickTool does not return until it is answered.
            yes = Answer("Yes")
            ClickTool(f, "kDelete")
            Assert.Equal(0L, CLng(Scalar("SELECT COUNT(*) FROM PTORequests")))
            Assert.Equal(0L, CLng(Scalar("SELECT COUNT(*) FROM WorkFlow")))
        Finally
            If yes IsNot Nothing Then yes.Dispose()
            f.Close()
            f.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub PTOHoursTypedAsTimeAreStoredAsDecimal()
        AsSupervisor()
        Exec("INSERT INTO PTORequests (PTOID, EmployeeID, DateRequested, StartDate, EndDate, TotalHours, ApprovalStatus, HasLinkedFiles) VALUES (?, ?, ?, ?, ?, 0, 1, 0)",
             Guid.NewGuid(), "E1", Today, Today, Today)
        Dim f As frmPTO = OpenPTO()
        Try
            ' The Infragistics grid hosts a DataGridView, and editing through its editing control
            ' mimics typing into the cell.
            Dim view As DataGridView = f.gridPTO.Controls.OfType(Of DataGridView)().First()
            f.gridPTO.Rows(0).Cells("TotalHours").Activate()
            Assert.True(view.BeginEdit(True))
            view.EditingControl.Text = "7:30"
            ' Leaving edit mode commits the cell. DoEvents lets the save run before Scalar reads
            ' the stored value.
            f.gridPTO.PerformAction(UltraGridAction.ExitEditMode)
            Application.DoEvents()
            Assert.Equal(7.5, CDbl(Scalar("SELECT TotalHours FROM PTORequests WHERE EmployeeID = ?", "E1")))
        Finally
            f.Close()
            f.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub PTOStatusFilterAndClosingDateLock()
        AsSupervisor()
        ' One request is inserted with status 1 and one with status 2, both starting today.
        For Each st As Integer In {1, 2}
            Exec("INSERT INTO PTORequests (PTOID, EmployeeID, DateRequested, StartDate, EndDate, TotalHours, ApprovalStatus, HasLinkedFiles) VALUES (?, ?, ?, ?, ?, 8, ?, 0)",
                 Guid.NewGuid(), "E1", Today.AddDays(-1), Today, Today, st)
        Next
        Dim f As frmPTO = OpenPTO()
        Dim ok As Timer = Nothing
        Try
            f.lstFilters.Items("Approved").CheckState = CheckState.Checked
            f.GetDetailsInGrid()
            ' With only Approved ticked, the grid should hold exactly one row, the one with status
            ' 2.
            Assert.Equal({2}, f.gridPTO.Rows.Cast(Of UltraGridRow).Select(Function(r) CInt(r.Cells("ApprovalStatus").Value)).ToArray())

            ' On or before the closing date a request stays as it is.
            gs_ClosingDate = Today.ToShortDateString()
            f.gridPTO.Rows(0).Activate()
            ok = Answer("OK")
            ClickTool(f, "kReject")
            Assert.Equal(1L, CLng(Scalar("SELECT COUNT(*) FROM PTORequests WHERE ApprovalStatus = 2")))
        Finally
            ' gs_ClosingDate is shared global state. It is cleared here so that later tests are
            ' not locked by it.
            gs_ClosingDate = ""
            If ok IsNot Nothing Then ok.Dispose()
            f.Close()
            f.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub PTOMemosAreKeptAndOpeningChangesNoRow()
        AsSupervisor()
        Const Memo As String = "{\rtf1\ansi\deff0{\fonttbl{\f0 Arial;}}\f0\fs20 Dentist\par}"
        Exec("INSERT INTO PTORequests (PTOID, EmployeeID, DateRequested, StartDate, EndDate, TotalHours, RequestMemo, ApprovalStatus, HasLinkedFiles) VALUES (?, ?, ?, ?, ?, 8, ?, 1, 0)",
             Guid.NewGuid(), "E1", Today, Today, Today, Memo)
        Dim f As frmPTO = OpenPTO()
        Try
            ' Opened, then the grid clicked: no row changes.
            f.gridPTO.Focus()
            Application.DoEvents()
            Assert.Equal(Memo, Scalar("SELECT RequestMemo FROM PTORequests"))
            Assert.True(IsDBNull(Scalar("SELECT AdminMemo FROM PTORequests")))
            ' A reason and a reviewer note typed, then the grid clicked: both are kept.
            f.txtRequestMemo.Focus()
            ' SelectedText inserts at the caret the way typing does, instead of replacing the
            ' whole RTF content.
            f.txtRequestMemo.SelectedText = "Back soon"
            f.txtAdminMemo.Focus()
            f.txtAdminMemo.SelectedText = "Approved"
            f.gridPTO.Focus()
            Application.DoEvents()
        Finally
            f.Close()
            f.Dispose()
        End Try
        ' A new form instance loads from the database, so these asserts prove the memos were
        ' stored and not only left on screen.
        f = OpenPTO()
        Try
            Assert.Contains("Back soon", f.txtRequestMemo.Text)
            Assert.Equal("Approved", f.txtAdminMemo.Text.Trim())
        Finally
            f.Close()
            f.Dispose()
        End Try
    End Sub

    ' Adds a task with this subject through New and Save.
    Private Shared Sub AddTask(ByVal f As frmTasks, ByVal subject As String)
        ' New is clicked only while its tool is enabled, so the helper works whether or not the
        ' form is already on a new record.
        If f.TB.Tools("kNew").SharedProps.Enabled Then ClickTool(f, "kNew")
        f.txtSubject.Text = subject
        ClickTool(f, "kSave")
    End Sub

    <Fact>
    Public Sub TasksSavedNumberedMovedAndDeleted()
        AsSupervisor()
        Dim f As New frmTasks()
        Dim yes As Timer = Nothing
        Try
            f.Show()
            Application.DoEvents()
            ' Reading project P1 makes it the linked record, so each saved task gets
            ' LinkedRecordID P1.
            f.fp_ReadRecords(enTables.Projects, "P1")
            AddTask(f, "one")
            AddTask(f, "two")
            AddTask(f, "three")
            Assert.Equal(3L, CLng(Scalar("SELECT TaskNumber FROM ToDoTable WHERE Subject = ?", "three")))
            Assert.Equal("P1", Scalar("SELECT LinkedRecordID FROM ToDoTable WHERE Subject = ?", "three"))

            ' The last up, twice: it goes first.
            f.gridToDo.Selected.Rows.Clear()
            ' Moving the third row, "three", up twice: 1,2,3 = one,two,three becomes one,three,two
            ' and then three,one,two. The asserts check these numbers.
            f.gridToDo.Rows(2).Selected = True
            ClickTool(f, "kUp")
            ClickTool(f, "kUp")
            Assert.Equal(1L, CLng(Scalar("SELECT TaskNumber FROM ToDoTable WHERE Subject = ?", "three")))
            Assert.Equal(2L, CLng(Scalar("SELECT TaskNumber FROM ToDoTable WHERE Subject = ?", "one")))
            Assert.Equal(3L, CLng(Scalar("SELECT TaskNumber FROM ToDoTable WHERE Subject = ?", "two")))

            yes = Answer("Yes")
            f.gridToDo.Selected.Rows.Clear()
            ' After the moves, row index 2 is "two". It is both selected and activated before
            ' Delete is clicked.
            f.gridToDo.Rows(2).Selected = True
            f.gridToDo.Rows(2).Activate()
            ClickTool(f, "kDelete")
            Assert.Equal(0L, CLng(Scalar("SELECT COUNT(*) FROM ToDoTable WHERE Subject = ?", "two")))
            Assert.Equal(2L, CLng(Scalar("SELECT COUNT(*) FROM ToDoTable")))
            ' Disposed here so that this Yes answerer cannot respond to any prompt raised when the
            ' form closes.
            yes.Dispose()

            ' Nothing was edited: closing asks nothing (the timer stops once it answers a prompt).
            Using no As Timer = ClickWhenShown("No")
                f.Close()
                ' This timer stops once it answers a prompt, so still being enabled shows no
                ' prompt appeared. IsDisposed shows the close went through.
                Assert.True(no.Enabled)
                Assert.True(f.IsDisposed)
            End Using
        Finally
            If yes IsNot Nothing Then yes.Dispose()
            ' Reached only if a failure left the form open. A No answer discards any pending edit
            ' so Close can finish.
            If Not f.IsDisposed Then
                Using no As Timer = Answer("No")
                    f.Close()
                End Using
            End If
            f.Dispose()
        End Try

        ' Opened again: the rows and their order stay.
        f = New frmTasks()
        Try
            f.Show()
            f.fp_ReadRecords(enTables.Projects, "P1")
            ' The reopened form lists only the two remaining tasks, in the renumbered order.
            Assert.Equal({"three", "one"}, f.gridToDo.Rows.Cast(Of UltraGridRow).Select(Function(r) CStr(r.Cells("Subject").Value)).ToArray())
        Finally
            ' A left edit is not saved at closing.
            Using no As Timer = Answer("No")
                f.Close()
            End Using
            f.Dispose()
        End Try
    End Sub

End Class
