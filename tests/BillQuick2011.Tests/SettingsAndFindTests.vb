Imports System.Reflection
Imports Xunit
Imports BillQuick2011
Imports Infragistics.Win.UltraWinToolbars

''' <summary>
''' Settings (JOBS M13), the role start page frmNavRole (M4), the billing review change dialog
''' frmBRChange (M14) and the type-ahead search Find (M18).
''' </summary>
Public Class SettingsAndFindTests

    ''' <summary>A new data file; supervisor, security off; screens as separate windows (the test shows no main window).</summary>
    Private Shared Sub NewBooks()
        NewDataFile()
        ' The screens open as separate windows. With security off and the supervisor logged in, no
        ' rights check blocks a screen.
        gb_NonMdi = True
        gb_SecurityOn = False
        gs_UserID = "SUPERVISOR"
        gs_LoginID = "SUPERVISOR"
    End Sub

    ''' <summary>Closes every window but the main one.</summary>
    Private Shared Sub CloseScreens()
        ' The list is a copy taken before closing. frmMain is kept open because its DefInstance is
        ' reused by every test. Dispose runs only when Close left the form undisposed, as happens
        ' with a form shown modally.
        For Each f In Application.OpenForms.Cast(Of Form).Where(Function(x) Not TypeOf x Is frmMain).ToList()
            f.Close()
            If Not f.IsDisposed Then f.Dispose()
        Next
        ' DoEvents lets pending close and dispose messages run before the next test begins.
        Application.DoEvents()
        ' NewBooks turns gb_NonMdi on, so each test that calls it needs CloseScreens in its
        ' Finally block to reset the flag.
        gb_NonMdi = False
    End Sub

    <Fact>
    Public Sub SettingsOpensPagesThroughItsTreeAndCloses()
        NewBooks()
        Dim main = frmMain.DefInstance
        Try
            ' The settings handler is called directly with the "mnuSettingsSystem" tool; DoEvents
            ' lets the new form finish loading before it is looked up.
            main.mnuSettings(main.MainMenu, New ToolClickEventArgs(main.MainMenu.Tools("mnuSettingsSystem"), Nothing))
            Application.DoEvents()
            Dim f = frmSettings.DefInstance
            Assert.Contains(f, Application.OpenForms.Cast(Of Form)())
            For Each key In {"Time/Exp", "Templates", "Reminders"}
                ' Setting ActiveNode selects that tree node, and the page with the same key must
                ' become the selected tab; the tree keys and tab keys therefore have to match.
                f.trvSettings.ActiveNode = f.trvSettings.GetNodeByKey(key)
                Application.DoEvents()
                Assert.Equal(key, f.tabSettings.SelectedTab.Key)
            Next
            ClickTool(f, "kClose")
            ' Closing through the kClose tool must dispose the form, not just hide it.
            Assert.True(f.IsDisposed)
        Finally
            CloseScreens()
        End Try
    End Sub

    ''' <summary>The role's start page, in a window's client area as frmMain.fp_LoadNavigator shows it.</summary>
    Private Shared Function ShowStartPage(ByVal role As String) As frmNavRole
        Dim host As New Form With {.IsMdiContainer = True, .Width = 1000, .Height = 700}
        host.Show()
        ' The page is shown as an MDI child of a bare host window, so it sits in a client area the
        ' way the main window shows it.
        Dim nav As New frmNavRole(role) With {.MdiParent = host}
        nav.Show()
        Application.DoEvents()
        Return nav
    End Function

    <Fact>
    Public Sub BillingStartPageTileOpensBillingReview()
        NewBooks()
        ' The main window takes tool clicks once its loading is done.
        Dim ignoring = frmMain.DefInstance.fb_IgnoreToolClick
        ' The current value is saved first and restored in Finally, so the shared main window
        ' keeps its state across tests.
        frmMain.DefInstance.fb_IgnoreToolClick = False
        Try
            Dim nav = ShowStartPage("Billing")
            ' OnClick is protected, so reflection raises Click on Img1 as a real click would; on
            ' the Billing page that tile opens billing review.
            GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(nav.Img1, New Object() {EventArgs.Empty})
            Application.DoEvents()
            Assert.Contains(Application.OpenForms.Cast(Of Form)(), Function(x) TypeOf x Is frmBillRev)
        Finally
            CloseScreens()
            frmMain.DefInstance.fb_IgnoreToolClick = ignoring
        End Try
    End Sub

    <Fact>
    Public Sub AStartPageLinkPreviewsItsReportUnderAReportFolderWithoutASeparator()
        NewBooks()
        Dim ls_Dir = gs_ReportDir
        ' The folder is set without a trailing separator, yet the expected path contains
        ' "Reports\Billing", so the link has to add the separator itself. The old value is
        ' restored in Finally.
        gs_ReportDir = "Reports"
        Try
            Dim nav = ShowStartPage("Billing")
            ' OnLinkClicked is protected, so reflection raises it for the label's first link.
            GetType(LinkLabel).GetMethod("OnLinkClicked", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(nav.lnk1, New Object() {New LinkLabelLinkClickedEventArgs(nav.lnk1.Links(0))})
            Dim lo_Preview As Form = Application.OpenForms("frmReportPreview")
            Assert.NotNull(lo_Preview)
            Assert.Contains("Report: Reports\Billing\Work In Progress(dd).rpt", AllControls(lo_Preview).OfType(Of CrystalDecisions.Windows.Forms.CrystalReportViewer)().Single().Text)
        Finally
            CloseScreens()
            gs_ReportDir = ls_Dir
        End Try
    End Sub

    <Fact>
    Public Sub AStartPageTileOfADeniedNavigatorRightIsOff()
        NewBooks()
        ' Security is turned on and the user is not SUPERVISOR, so the rights arrays decide: 1
        ' grants a right and 0 denies it.
        gb_SecurityOn = True
        gs_UserID = "U1"
        For i = 0 To gi_MainSec.Count - 1 : gi_MainSec(i) = 1 : Next
        For i = 0 To gi_NavigatorSec.Count - 1 : gi_NavigatorSec(i) = 1 : Next
        ' Right 1 is the Management navigator, the second tile.
        gi_NavigatorSec(1) = 0
        Try
            Dim nav = ShowStartPage("Default")
            Assert.False(nav.Img2.Enabled)
            Assert.False(nav.lbl2.Enabled)
            Assert.True(nav.Img4.Enabled)
        Finally
            ' All rights are reset to 0 so later tests do not inherit them; the next NewBooks call
            ' turns security off again.
            For i = 0 To gi_MainSec.Count - 1 : gi_MainSec(i) = 0 : Next
            For i = 0 To gi_NavigatorSec.Count - 1 : gi_NavigatorSec(i) = 0 : Next
            CloseScreens()
        End Try
    End Sub

    ''' <summary>The change dialog as frmBillRev's Change opens it, not yet shown modally.</summary>
    Private Shared Function OpenChange() As frmBRChange
        NewBooks()
        Dim f As New frmBRChange
        ' The dialog is shown modelessly so the test can drive its tools and read its DialogResult
        ' without blocking.
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    <Fact>
    Public Sub ApplyWithNothingEditedDoesNothing()
        Dim f = OpenChange()
        Try
            ClickTool(f, "kApply")
            ' None means Apply did not accept and close the dialog.
            Assert.Equal(DialogResult.None, f.DialogResult)
            ClickTool(f, "kSelectAll")
            Assert.True(f.chkInvNum.Checked AndAlso f.chkJValue.Checked AndAlso f.chkSecondMemo.Checked)
            ClickTool(f, "kClearAll")
            Assert.False(f.chkInvNum.Checked OrElse f.chkJValue.Checked OrElse f.chkSecondMemo.Checked)
        Finally
            ' The dirty flag is cleared so the dialog's edited state does not hold up closing in
            ' CloseScreens.
            f.blnIsDirty = False
            CloseScreens()
        End Try
    End Sub

    <Fact>
    Public Sub ApplyRefusesABadPercentAndABlankJValue()
        Dim f = OpenChange()
        Try
            ' Typing into the percent box ticks chkPercent by itself, as the next line asserts.
            f.txtPercent.Text = "abc"
            Assert.True(f.chkPercent.Checked)
            ' ClickWhenShown returns a timer that presses OK on the refusal window, so Apply
            ' returns; the timer is stopped right after.
            Dim t = ClickWhenShown("OK")
            ClickTool(f, "kApply")
            t.Stop()
            Assert.Equal(DialogResult.None, f.DialogResult)
            f.txtPercent.Text = "50"
            ' The percent is now valid, but JValue is ticked with its box left blank, which must
            ' be refused as well.
            f.chkJValue.Checked = True
            t = ClickWhenShown("OK")
            ClickTool(f, "kApply")
            t.Stop()
            Assert.Equal(DialogResult.None, f.DialogResult)
        Finally
            f.blnIsDirty = False
            CloseScreens()
        End Try
    End Sub

    <Fact>
    Public Sub ApplyHandsTheTickedValuesAndTheBoldMemoToBillingReview()
        Dim f = OpenChange()
        Try
            Dim review = ReviewOfOneProject()
            f.txtPercent.Text = "40"
            ' The memo box gets focus and its whole text is selected, so Bold applies to all of
            ' "Hello".
            f.txtMemo.Focus()
            f.txtMemo.Text = "Hello"
            f.txtMemo.SelectAll()
            ClickTool(f, "kBold")
            Assert.True(f.txtMemo.SelectionFont.Bold)
            ClickTool(f, "kApply")
            ' Yes means Apply accepted. The ticked values then land in billing review's active
            ' row: the percent as "40", the memo as plain text and as RTF containing \b for bold,
            ' and Discount left blank because it was not edited.
            Assert.Equal(DialogResult.Yes, f.DialogResult)
            Dim row = review.gridBR.Rows(0)
            Assert.Equal("40", row.Cells("% Complete").Text)
            Assert.Equal("Hello", row.Cells("Memo").Text)
            Assert.Contains("\b", row.Cells("MemoRtf").Text)
            Assert.Equal("", row.Cells("Discount").Text)
        Finally
            f.blnIsDirty = False
            CloseScreens()
        End Try
    End Sub

    <Fact>
    Public Sub APercentDiscountIsKeptAndReachesBillingReview()
        Dim f = OpenChange()
        Try
            Dim review = ReviewOfOneProject()
            f.txtDiscount.Text = "10%"
            ' Leaving the box validates it.
            GetType(Control).GetMethod("OnValidating", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f.txtDiscount, New Object() {New System.ComponentModel.CancelEventArgs()})
            Assert.Equal("10%", f.txtDiscount.Text)
            ClickTool(f, "kApply")
            Assert.Equal("10%", review.gridBR.Rows(0).Cells("Discount").Text)
        Finally
            f.blnIsDirty = False
            CloseScreens()
        End Try
    End Sub

    ''' <summary>Billing review begun on one project, its row active.</summary>
    Private Shared Function ReviewOfOneProject() As frmBillRev
        Dim review = frmBillRev.DefInstance
        ' The project is inserted before Begin, so the review holds exactly one row; that row is
        ' made active so Apply has a target.
        Exec("INSERT INTO Project (ProjectID, ProjectName) VALUES (?, ?)", "P1", "Plant")
        review.Show()
        review.cmdBegin_Click()
        review.gridBR.ActiveRow = review.gridBR.Rows(0)
        Return review
    End Function

    ''' <summary>Types the text into the tool's box and lets the key go, as the user does.</summary>
    Private Shared Sub TypeInTool(ByVal item As ToolStripTextBox, ByVal text As String)
        item.Text = text
        ' OnKeyUp is raised through reflection; Keys.D1 is only some ordinary key, and the search
        ' runs when the key is released.
        GetType(Control).GetMethod("OnKeyUp", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(item.TextBox, New Object() {New KeyEventArgs(Keys.D1)})
        Application.DoEvents()
    End Sub

    <Fact>
    Public Sub FindNarrowsTheListAndSelectsThePickedRow()
        NewBooks()
        ' Three projects are added. Typing "p2" matches P200 and P201 but not P100, which gives
        ' the filtered count of 2 asserted below, so the match ignores case.
        For Each id In {"P100", "P200", "P201"}
            Exec("INSERT INTO Project (ProjectID, ProjectName) VALUES (?, ?)", id, "Job " & id)
        Next
        Dim main = frmMain.DefInstance
        Try
            main.mnuEdit(main.MainMenu, New ToolClickEventArgs(main.MainMenu.Tools("mnuEditFind"), Nothing))
            Application.DoEvents()
            Dim f = frmSearch.DefInstance
            Assert.Equal(3, f.gridDetails.Rows.Count)
            TypeInTool(DirectCast(FindTool(f, "kSearch"), ToolStripTextBox), "p2")
            ' The matches list is the form's other UltraGrid, the one that is not gridDetails.
            Dim list = f.Controls.OfType(Of Infragistics.Win.UltraWinGrid.UltraGrid)().First(Function(g) g IsNot f.gridDetails)
            Assert.True(list.Visible)
            Assert.Equal(2, list.Rows.FilteredInRowCount)
            ' A click on the second match, shown in the list, picks it.
            Dim v = list.Controls.OfType(Of DataGridView)().First(), i = list.Rows.GetRowAtVisibleIndex(1).Index
            Assert.True(v.Rows(i).Displayed)
            ' The mouse goes down and up 2 pixels inside the MergedID cell of that row.
            Dim r = v.GetCellDisplayRectangle(v.Columns("MergedID").Index, i, False)
            For Each m In {"OnMouseDown", "OnMouseUp"}
                GetType(DataGridView).GetMethod(m, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(v, New Object() {New MouseEventArgs(MouseButtons.Left, 1, r.X + 2, r.Y + 2, 0)})
            Next
            Assert.Equal("P201", f.gridDetails.ActiveRow.Cells("ProjectID").Text)
            Assert.False(list.Visible)
            ' Enter on the highlighted first match picks that row, not the one below it.
            TypeInTool(DirectCast(FindTool(f, "kSearch"), ToolStripTextBox), "p2")
            ' Retyping "p2" shows the list again; visible index 0 is P200, and making it the
            ' current cell highlights it before Enter is pressed.
            i = list.Rows.GetRowAtVisibleIndex(0).Index
            v.CurrentCell = v.Rows(i).Cells("MergedID")
            For Each m In {"OnKeyDown", "OnKeyUp"}
                GetType(DataGridView).GetMethod(m, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(v, New Object() {New KeyEventArgs(Keys.Enter)})
            Next
            Assert.Equal("P200", f.gridDetails.ActiveRow.Cells("ProjectID").Text)
        Finally
            CloseScreens()
        End Try
    End Sub

End Class
