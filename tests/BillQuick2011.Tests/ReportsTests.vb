Imports Xunit
Imports BillQuick2011
Imports CrystalDecisions.Windows.Forms
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinToolbars

''' <summary>
''' Reports (M19): a report menu sets up the report filter, the picks become the selection formula
''' and the report engine stand-in writes what it was handed; a memorized report goes the same way.
''' </summary>
Public Class ReportsTests

    ''' <summary>A new data file with two clients; the globals the report menus read.</summary>
    Private Shared Function Start() As String
        NewDataFile()
        Exec("INSERT INTO Client (ClientID, ClientCompany) VALUES (?, ?)", "C1", "Alpha")
        Exec("INSERT INTO Client (ClientID, ClientCompany) VALUES (?, ?)", "C2", "Beta")
        ' The folder name ends with a backslash, so a stored report path such as "Client\Client
        ' List.rpt" joins to "Reports\Client\Client List.rpt", which is the text the assertions
        ' look for.
        gs_ReportDir = "Reports\"
        gs_Client_CusLabels(0) = "Client"
        ' Every test sets gb_NonMdi back to False in its Finally block, so this setting does not
        ' carry over into later tests.
        gb_NonMdi = True
        ' Each call makes a new, uniquely named folder path and passes it through
        ' BQ_REPORT_OUTPUT, so no file left over from an earlier run can be read back. The folder
        ' is not created here, which is why FromDateAfterToDateIsRefused accepts a missing folder
        ' as meaning that nothing was printed.
        Dim ls_Out As String = IO.Path.Combine(IO.Path.GetTempPath(), "bqrpt_" & Guid.NewGuid().ToString("N"))
        Environment.SetEnvironmentVariable("BQ_REPORT_OUTPUT", ls_Out)
        Return ls_Out
    End Function

    Private Shared Sub CloseForms(ByVal ParamArray names() As String)
        ' ToList copies the open forms before the loop, because closing a form removes it from
        ' Application.OpenForms while the loop is still walking it; forms are matched by Name, not
        ' by type.
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If names.Contains(f.Name) Then f.Close() : f.Dispose()
        Next
    End Sub

    <Fact>
    Public Sub ClientListFilterPrintsTheFormulaOfTwoPickedClientsAndADateRange()
        Dim ls_Out As String = Start()
        Dim lo_Main As frmMain = frmMain.DefInstance
        Try
            ' The menu handler is called directly, with a Nothing sender and a ButtonTool keyed
            ' "mnuClient1", the key that leads to the client list report asserted below.
            lo_Main.mnuClientReports(Nothing, New ToolClickEventArgs(New ButtonTool("mnuClient1")))
            Dim lo_Filter As frmRptFilter = frmRptFilter.DefInstance
            Assert.True(lo_Filter.Visible)
            Dim lo_List As CheckedListBox = AllControls(lo_Filter).OfType(Of CheckedListBox)().First()
            ' Start inserted exactly two clients into a new data file, so the list holds one entry
            ' for each; checking index 0 and index 1 gives the C1 and C2 that the formula lists in
            ' that order.
            Assert.Equal(2, lo_List.Items.Count)
            lo_List.SetItemChecked(0, True)
            lo_List.SetItemChecked(1, True)
            ' The date pickers are found as siblings of Opt1FromDate; index 0 is the from date and
            ' index 1 the to date, matching the >= and <= bounds in the formula.
            Dim lo_Dates = lo_Filter.Opt1FromDate.Parent.Controls.OfType(Of DateTimePicker)().ToList()
            lo_Dates(0).Value = New Date(2011, 1, 1)
            lo_Dates(1).Value = New Date(2011, 3, 31)
            AllControls(lo_Filter).OfType(Of Button)().First(Function(b) b.Text = "P&rint").PerformClick()

            ' Single() fails the test unless Print wrote exactly one file into the output folder.
            Dim ls_Text As String = IO.File.ReadAllText(IO.Directory.GetFiles(ls_Out).Single())
            Assert.Contains("Report: Reports\Client\Client List.rpt", ls_Text)
            ' Traced example: picking C1 and C2 with the range 1 Jan to 31 Mar 2011 gives an IN
            ' list on ClientID plus two Date(y,m,d) bounds on ClientSince, all joined with AND.
            Assert.Contains("Selection formula: {Client.ClientID} IN ['C1', 'C2'] AND {Client.ClientSince} >= Date(2011,1,1) AND {Client.ClientSince} <= Date(2011,3,31)", ls_Text)
            ' Only the prefix is checked, because the dates come next and their text format is not
            ' asserted.
            Assert.Contains("Parameters = 'Clients: C1, C2; Dates: ", ls_Text)
        Finally
            CloseForms("frmRptFilter")
            gb_NonMdi = False
        End Try
    End Sub

    <Fact>
    Public Sub FromDateAfterToDateIsRefused()
        Dim ls_Out As String = Start()
        Dim lo_Main As frmMain = frmMain.DefInstance
        Try
            lo_Main.mnuClientReports(Nothing, New ToolClickEventArgs(New ButtonTool("mnuClient1")))
            Dim lo_Filter As frmRptFilter = frmRptFilter.DefInstance
            Dim lo_Dates = lo_Filter.Opt1FromDate.Parent.Controls.OfType(Of DateTimePicker)().ToList()
            lo_Dates(0).Value = New Date(2011, 5, 1)
            ' The from date of 1 May comes after the to date of 31 Mar, so the range is inverted.
            lo_Dates(1).Value = New Date(2011, 3, 31)
            ' Print blocks this thread while its refusal is shown modally. The timer ticks on the
            ' message loop that the modal window keeps running, so its handler can press that
            ' window's OK. It stops itself first so that it presses OK only once.
            Dim t As New Timer With {.Interval = 100}
            AddHandler t.Tick, Sub()
                                   For Each f As Form In Application.OpenForms
                                       ' The filter form is skipped, so the only OK pressed
                                       ' belongs to the refusal window.
                                       If f.Name = "frmRptFilter" Then Continue For
                                       For Each b As Button In AllControls(f).OfType(Of Button)()
                                           If b.Text = "OK" Then
                                               t.Stop()
                                               b.PerformClick() : Exit Sub
                                           End If
                                       Next
                                   Next
                               End Sub
            t.Start()
            AllControls(lo_Filter).OfType(Of Button)().First(Function(b) b.Text = "P&rint").PerformClick()
            ' The timer is stopped again in case no refusal appeared and the tick never reached
            ' t.Stop.
            t.Stop()
            ' The test passes when the folder was never created or when it holds no file.
            Assert.False(IO.Directory.Exists(ls_Out) AndAlso IO.Directory.GetFiles(ls_Out).Length > 0)
        Finally
            CloseForms("frmRptFilter")
            gb_NonMdi = False
        End Try
    End Sub

    <Fact>
    Public Sub MemorizedReportPreviewsItsReport()
        Start()
        Dim lg_ID As Guid = Guid.NewGuid()
        ' The stored report path is relative, so the preview text shows it joined under
        ' gs_ReportDir from Start.
        Exec("INSERT INTO Query (QueryID, QueryName, QueryReport, QueryAppend) VALUES (?, ?, ?, ?)", lg_ID, "My Clients", "Client\Client List.rpt", False)
        Dim lo_Main As frmMain = frmMain.DefInstance
        Try
            ' The main window must take tool clicks. fp_AddMemorizedReports then builds the popup
            ' from the Query table, and Single() asserts that the one inserted row became exactly
            ' one tool.
            lo_Main.fb_IgnoreToolClick = False
            lo_Main.fp_AddMemorizedReports()
            Dim lo_Tool As ToolBase = CType(lo_Main.MainMenu.Tools("mnuMemorizedReports"), PopupMenuTool).Tools.Cast(Of ToolBase).Single()
            Assert.Equal("My Clients", lo_Tool.SharedProps.Caption)
            lo_Main.mnuMemorizedReports(Nothing, New ToolClickEventArgs(lo_Tool))
            Dim lo_Preview As Form = Application.OpenForms("frmReportPreview")
            Assert.NotNull(lo_Preview)
            Dim ls_Text As String = AllControls(lo_Preview).OfType(Of CrystalReportViewer)().Single().Text
            Assert.Contains("Report: Reports\Client\Client List.rpt", ls_Text)
        Finally
            CloseForms("frmReportPreview")
            gb_NonMdi = False
        End Try
    End Sub

    <Fact>
    Public Sub TasksPrintPreviewsTheReportPickedForTheScreen()
        Start()
        ' A private report folder holds one empty Tasks\Task List.rpt, so the report picker has
        ' exactly one entry, "Task List", listed without its extension.
        Dim ls_Dir As String = IO.Path.Combine(IO.Path.GetTempPath(), "bqrpts_" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(IO.Path.Combine(ls_Dir, "Tasks"))
        IO.File.WriteAllText(IO.Path.Combine(ls_Dir, "Tasks", "Task List.rpt"), "")
        ' The separator is added so that joining gives "<dir>\Tasks\Task List.rpt", the path
        ' asserted at the end.
        gs_ReportDir = ls_Dir & IO.Path.DirectorySeparatorChar
        Dim lo_Tasks As New frmTasks
        Dim t As New Timer With {.Interval = 100}
        ' The picker is modal, so this tick handler waits for frmSelectReport to appear, checks
        ' its single list entry and presses Print. An assertion failure here is raised inside the
        ' timer callback.
        AddHandler t.Tick, Sub()
                               Dim lo_Select As Form = Application.OpenForms("frmSelectReport")
                               If lo_Select Is Nothing Then Exit Sub
                               t.Stop()
                               Assert.Equal({"Task List"}, AllControls(lo_Select).OfType(Of ListBox)().Single().Items.Cast(Of String)())
                               AllControls(lo_Select).OfType(Of Button)().First(Function(b) b.Text = "&Print").PerformClick()
                           End Sub
        Try
            lo_Tasks.Show()
            t.Start()
            ' The print button is found as the ToolStrip item whose Tag is a ToolBase keyed
            ' "kPrint".
            Dim lo_Print As ToolStripItem = AllControls(lo_Tasks).OfType(Of ToolStrip)().SelectMany(Function(ts) ts.Items.Cast(Of ToolStripItem)()) _
                .First(Function(i) TypeOf i.Tag Is ToolBase AndAlso CType(i.Tag, ToolBase).Key = "kPrint")
            lo_Print.PerformClick()
            t.Stop()
            Dim lo_Preview As Form = Application.OpenForms("frmReportPreview")
            Assert.NotNull(lo_Preview)
            Assert.Contains("Report: " & gs_ReportDir & "Tasks\Task List.rpt", AllControls(lo_Preview).OfType(Of CrystalReportViewer)().Single().Text)
        Finally
            ' The timer is stopped again here in case an exception skipped the earlier Stop.
            t.Stop()
            lo_Tasks.Close()
            CloseForms("frmReportPreview")
            gb_NonMdi = False
        End Try
    End Sub

End Class
