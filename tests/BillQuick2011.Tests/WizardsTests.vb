Imports Xunit
Imports BillQuick2011
Imports BillingAgentWiz2011
Imports Infragistics.Win.UltraWinToolbars

''' <summary>
''' The Wizards menu (M20): the invoice wizard (Wizards > Invoice, frmMain.lp_CallInvoiceWizard)
''' gets the main program's settings, and a finished wizard opens the bill review.
''' </summary>
Public Class WizardsTests

    ''' <summary>
    ''' Start makes a new data file through NewDataFile, which leaves that file open as the
    ''' program's data file. It then sets the globals that the menu handlers read: no paid users,
    ''' security off, non-MDI mode, and known user, folder, company and manual-invoice values that
    ''' the first test expects to find copied into clsBAWiz. fb_IgnoreToolClick is cleared on the
    ''' shared main form because the tests call its tool handlers directly.
    ''' </summary>
    Private Shared Function Start() As frmMain
        NewDataFile()
        gvi_NumOfPaidUsers = 0
        gb_SecurityOn = False
        gb_NonMdi = True
        gs_UserID = "E1"
        gs_ReportDir = "Reports\"
        gs_InvoiceDir = "Invoices\"
        gs_CoName = "Acme Ltd"
        gs_CoCity = "Springfield"
        gs_ManualInvDef = "Manual.rpt"
        ' These are shared globals, so every bill review slot is cleared first and no value from
        ' an earlier test can reach this one.
        For li As Integer = 0 To gi_BillReviewSec.Count - 1
            gi_BillReviewSec(li) = 0
        Next
        ' Slot 9 is the only slot Start sets; the Options assertion in the first test depends on
        ' it.
        gi_BillReviewSec(9) = 1
        Dim lo_Main As frmMain = frmMain.DefInstance
        lo_Main.fb_IgnoreToolClick = False
        Return lo_Main
    End Function

    <Fact>
    Public Sub InvoiceWizardGetsTheSettingsAndOpensBillReview()
        Dim lo_Main As frmMain = Start()
        Try
            ' mnuWizards is called on the test thread, so this Forms timer can only tick from the
            ' message loop of the dialog the wizard shows. Ending the Using disposes the timer
            ' once the call returns.
            Using ClickWhenShown("Finish")
                ' The handler gets a null sender and a ToolClickEventArgs around a new ButtonTool
                ' with key mnuBAWWiz, the Wizards > Invoice item.
                lo_Main.mnuWizards(Nothing, New ToolClickEventArgs(New ButtonTool("mnuBAWWiz")))
            End Using
            ' These checks require that the menu path copies the main program's connection,
            ' provider, user, folder, manual-invoice and company globals into clsBAWiz's shared
            ' properties. RegApp is the fixed "BQ2011", and ProjectID is empty on this path.
            Assert.Equal(gs_ConnectString, clsBAWiz.ConnectionString)
            Assert.Equal(gs_DataProvider, clsBAWiz.Provider)
            Assert.Equal("E1", clsBAWiz.BQUserName)
            Assert.Equal("Reports\", clsBAWiz.ReportsFolder)
            Assert.Equal("Invoices\", clsBAWiz.InvoiceFolder)
            Assert.Equal("Manual.rpt", clsBAWiz.DefaultManInv)
            Assert.Equal("Acme Ltd", clsBAWiz.CoName)
            Assert.Equal("Springfield", clsBAWiz.CoCity)
            Assert.Equal("BQ2011", clsBAWiz.RegApp)
            Assert.Equal("", clsBAWiz.ProjectID)
            ' The journal given to the wizard must be a frmProjectJournal in insert mode for the
            ' current user E1.
            Dim lo_Journal As frmProjectJournal = Assert.IsType(Of frmProjectJournal)(clsBAWiz.ProjectJournal)
            Assert.True(lo_Journal.bInsertMode)
            Assert.Equal("E1", lo_Journal.ls_EmployeeID)
            ' Slot 4 is inverted (0 gives True), slot 9 gives the third flag; review is allowed under 5 paid users.
            Assert.Equal(New Boolean() {True, False, True, False, False, False, False, True}, clsBAWiz.Options)
            ' A finished wizard must leave the bill review form shown.
            Assert.True(frmBillRev.DefInstance.Visible)
        Finally
            ' Closing frmBillRev only when it is open, and resetting gb_NonMdi in Finally, keeps
            ' shared state from reaching the next test even when an assertion fails.
            If Application.OpenForms("frmBillRev") IsNot Nothing Then frmBillRev.DefInstance.Close()
            gb_NonMdi = False
        End Try
    End Sub

    <Fact>
    Public Sub CancelledInvoiceWizardOpensNoBillReview()
        Dim lo_Main As frmMain = Start()
        ' The same helper clicks Cancel here, and afterwards no frmBillRev form may be open.
        Using ClickWhenShown("Cancel")
            lo_Main.mnuWizards(Nothing, New ToolClickEventArgs(New ButtonTool("mnuBAWWiz")))
        End Using
        Assert.Null(Application.OpenForms("frmBillRev"))
        gb_NonMdi = False
    End Sub

    <Fact>
    Public Sub WithSecurityOnAUserWithoutBillReviewRightsIsRefused()
        Dim lo_Main As frmMain = Start()
        ' With security on and slots 0, 2 and 9 set to 1, the handler must refuse: neither the
        ' wizard nor bill review may appear.
        gb_SecurityOn = True
        gi_BillReviewSec(0) = 1 : gi_BillReviewSec(2) = 1
        Dim lb_Wizard As Boolean
        ' The tick records whether any form titled "Invoice Wizard…" appeared. It dismisses the
        ' first OK or &Cancel button found directly on an open form, then stops itself; nested
        ' buttons are not searched.
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms
                                   If f.Text.StartsWith("Invoice Wizard") Then lb_Wizard = True
                                   For Each b As Button In f.Controls.OfType(Of Button)()
                                       If b.Text = "OK" OrElse b.Text = "&Cancel" Then t.Stop() : b.PerformClick() : Exit Sub
                                   Next
                               Next
                           End Sub
        Try
            t.Start()
            lo_Main.mnuWizards(Nothing, New ToolClickEventArgs(New ButtonTool("mnuBAWWiz")))
            ' This stop covers the case where no dialog showed and the timer never clicked.
            t.Stop()
            Assert.False(lb_Wizard)
            Assert.Null(Application.OpenForms("frmBillRev"))
        Finally
            gb_SecurityOn = False
            gb_NonMdi = False
        End Try
    End Sub

    <Fact>
    Public Sub LedesExportIsRefusedUnderFivePaidUsersAndWritesTheTickedInvoiceWithFive()
        Dim lo_Main As frmMain = Start()
        ' The second NewDataFile becomes the open file that Exec writes to, and its path in
        ' gs_DBDir fixes the folder where the LEDES file is expected.
        gs_DBDir = NewDataFile()
        Dim lg_Inv As Guid = Guid.NewGuid()
        ' One invoice, number 1001, dated 31 March 2011 for client C1 and project P1, billed at
        ' 300. One linked time entry of 2 hours at 150 (2 × 150 = 300). Together they are the data
        ' the export line below is checked against.
        Exec("INSERT INTO TransactionTable (TransactionID, InvoiceDate, ClientID, ProjectID, TransactionInvNum, TransactionInvBillAmt) VALUES (?, ?, ?, ?, ?, ?)", lg_Inv, New Date(2011, 3, 31), "C1", "P1", "1001", 300.0)
        Exec("INSERT INTO TimeEntry (TEID, EmployeeID, ProjectID, TEDate, TEHours, TEBillRate, TransactionID) VALUES (?, ?, ?, ?, ?, ?, ?)", Guid.NewGuid(), "E1", "P1", New Date(2011, 3, 2), 2.0, 150.0, lg_Inv)
        Dim ls_File As String = IO.Path.Combine(IO.Path.GetDirectoryName(gs_DBDir), "LEDES1998B.txt")
        ' File.Delete does nothing when the file is absent, and deleting first makes the existence
        ' checks depend only on this run.
        IO.File.Delete(ls_File)
        Dim ll_Seen As New List(Of String)
        ' Ticks every invoice and exports; then closes the message and the export window.
        Dim t As New Timer With {.Interval = 100}
        ' Each tick acts on the topmost visible modal form and exits after it, even when neither
        ' branch fires. A form with a ListView is the export window: on its first visit every
        ' invoice is ticked, and &Export is clicked through BeginInvoke so the click runs after
        ' the tick handler returns. A form without a ListView is logged as "message" and closed.
        ' The export window is closed only once the file exists.
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms.Cast(Of Form).Reverse().ToList()
                                   If Not f.Modal OrElse f.Disposing OrElse Not f.Visible Then Continue For
                                   Dim lo_List As ListView = f.Controls.OfType(Of ListView)().FirstOrDefault()
                                   If lo_List IsNot Nothing AndAlso ll_Seen.Count = 0 Then
                                       ll_Seen.Add(f.Text)
                                       For Each lo_Item As ListViewItem In lo_List.Items : lo_Item.Checked = True : Next
                                       Dim lo_Export As Button = f.Controls.OfType(Of Button)().First(Function(b) b.Text = "&Export")
                                       f.BeginInvoke(New Action(Sub() lo_Export.PerformClick()))
                                   ElseIf lo_List Is Nothing OrElse IO.File.Exists(ls_File) Then
                                       If lo_List Is Nothing Then ll_Seen.Add("message")
                                       f.Close()
                                   End If
                                   Exit Sub
                               Next
                           End Sub
        t.Start()
        Try
            lo_Main.mnuExportInvToLedes(Nothing, New ToolClickEventArgs(New ButtonTool("mnuLedes1998Format")))
            ' Under five paid users (0 from Start), only a message is seen, no export window
            ' opens, and no file is written.
            Assert.Equal({"message"}, ll_Seen)
            Assert.False(IO.File.Exists(ls_File))

            ll_Seen.Clear()
            ' ll_Seen was cleared so the first-visit branch can tick and export again now that
            ' five paid users allow the export window.
            gvi_NumOfPaidUsers = 5
            lo_Main.mnuExportInvToLedes(Nothing, New ToolClickEventArgs(New ButtonTool("mnuLedes1998Format")))
            Dim ls_Lines() As String = IO.File.ReadAllLines(ls_File)
            ' The file has three lines, starting with the LEDES1998B[] header. The last line
            ' begins with the invoice date as 20110331, then invoice 1001, client C1, project P1
            ' and amount 300.00.
            Assert.Equal("LEDES1998B[]", ls_Lines(0))
            Assert.Equal(3, ls_Lines.Length)
            Assert.StartsWith("20110331|1001|C1|P1|300.00|", ls_Lines(2))
        Finally
            ' The timer and the shared globals are reset even on failure, so other tests start
            ' from Start's values.
            t.Stop()
            gvi_NumOfPaidUsers = 0
            gb_NonMdi = False
        End Try
    End Sub

End Class
