' Routes clicks on the main explorer bar to the rest of the program through a single Select Case
' on the clicked item's Tag in MainExpBar_ItemClick. Navigator tags go to fp_LoadNavigator. Form
' tags fetch DefInstance, pass it to fp_AssignParent, then show and raise it, and most of them
' disable their item by group index and key while this runs. Most wizard tags first pass
' lf_IsBQLite and a permission test on the global security arrays, then give the wizard the
' connection string, colour and help path before launching it. Global state read here includes the
' paid-user count, the security flag and arrays, the MDI mode flags and the user ID. Wizard
' launches wrapped in their own Try report errors in place, with a separate notice when the wizard
' is already open; anything else falls through to the outer handler.
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Opens the panel, form or wizard named by the clicked item's Tag; tags that match no Case do
    ''' nothing. Any exception that escapes a case is shown by the outer Catch, which also enables the
    ''' clicked item again.
    ''' </summary>
    Private Sub MainExpBar_ItemClick(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinExplorerBar.ItemEventArgs) Handles MainExpBar.ItemClick

        Try
            ' When fb_IgnoreToolClick is True the click is dropped before any repaint or dispatch,
            ' so nothing opens and no item changes state.
            If fb_IgnoreToolClick = True Then Exit Sub

            ' Refresh forces an immediate repaint of the main form, so it is redrawn before a case
            ' below does slower work such as building a form or starting a modal wizard.
            Me.Refresh()
            ' Tag is compared with each Case in order and the first match runs; a Case listing two
            ' strings, such as "TimeExpense" and "HomeTimeExpense", opens the same target for
            ' either tag.
            Select Case e.Item.Tag
                ' Navigator cases pass a name string and an empty second argument to
                ' fp_LoadNavigator, which does the loading.
                Case "Home"
                    fp_LoadNavigator("frmNavCompany", "")
                Case "Management"
                    fp_LoadNavigator("frmNavBM", "")
                Case "TimeExpense", "HomeTimeExpense"
                    fp_LoadNavigator("frmNavTE", "")
                Case "Billing", "HomeBilling"
                    fp_LoadNavigator("frmNavBilling", "")

                Case "Accounting"
                    ' Needs at least two paid users: with gvi_NumOfPaidUsers of 0 or 1 the
                    ' LiteMessage resource is shown and nothing loads; with 2 or more
                    ' frmNavAccounting is loaded.
                    If gvi_NumOfPaidUsers < 2 Then
                        MsgBox(My.Resources.LiteMessage, MsgBoxStyle.Information, My.Resources.ApplicationName)
                        Exit Sub
                    Else
                        fp_LoadNavigator("frmNavAccounting", "")
                    End If
                Case "Project"
                    ' The item stays disabled while the form is fetched and shown. If anything in
                    ' between throws, control jumps to the outer Catch, which enables the clicked
                    ' item again. Group indexes and item keys must match
                    ' the explorer bar layout: group 0 holds Project and Client, group 1 the time
                    ' entry screens, and group 2 the billing screens.
                    MainExpBar.Groups.Item(0).Items.Item("Project").Settings.Enabled = Infragistics.Win.DefaultableBoolean.False
                    ' When DefInstance returns Nothing nothing is shown, but the item is still
                    ' enabled again two steps later.
                    Dim insProject As frmProject = frmProject.DefInstance
                    If insProject IsNot Nothing Then
                        ' The parent is assigned before Show, and BringToFront then raises the
                        ' form above other windows; every form case in this handler follows this
                        ' order.
                        fp_AssignParent(insProject)
                        insProject.Show()
                        insProject.BringToFront()
                    End If
                    MainExpBar.Groups.Item(0).Items.Item("Project").Settings.Enabled = Infragistics.Win.DefaultableBoolean.True
                Case "Client"
                    ' Same disable, fetch, show and enable pattern as Project, keyed by "Client"
                    ' in group 0.
                    MainExpBar.Groups.Item(0).Items.Item("Client").Settings.Enabled = Infragistics.Win.DefaultableBoolean.False
                    Dim insClient As frmClient = frmClient.DefInstance
                    If insClient IsNot Nothing Then
                        fp_AssignParent(insClient)
                        insClient.Show()
                        insClient.BringToFront()
                    End If
                    MainExpBar.Groups.Item(0).Items.Item("Client").Settings.Enabled = Infragistics.Win.DefaultableBoolean.True
                Case "Dashboard"
                    ' Reuses the main menu handler by creating a click on the "mnuViewDashboard"
                    ' tool. That key must exist in MainMenu.Tools, or the indexer fails and the
                    ' outer Catch shows the error.
                    mnuView(MainMenu, New Infragistics.Win.UltraWinToolbars.ToolClickEventArgs(MainMenu.Tools("mnuViewDashboard"), Nothing))
                Case "Employee"
                    ' Employee and Vendor leave their items enabled while the form is fetched,
                    ' unlike the other form cases.
                    Dim insEmp As frmEmp = frmEmp.DefInstance
                    If insEmp IsNot Nothing Then
                        fp_AssignParent(insEmp)
                        insEmp.Show()
                        insEmp.BringToFront()
                    End If
                Case "Vendor"
                    Dim insVendor As frmVendor = frmVendor.DefInstance
                    If insVendor IsNot Nothing Then
                        fp_AssignParent(insVendor)
                        ' NoAccess is read after fp_AssignParent but before Show; when it is True
                        ' the instance is disposed and the handler leaves, so the vendor form
                        ' never appears.
                        If insVendor.NoAccess Then
                            insVendor.Dispose()
                            Exit Sub
                        End If
                        insVendor.Show()
                        insVendor.BringToFront()
                    End If
                Case "Time Entry"
                    MainExpBar.Groups.Item(1).Items.Item("Time Entry").Settings.Enabled = Infragistics.Win.DefaultableBoolean.False
                    Dim InsformTimeCard As frmTimeCard = frmTimeCard.DefInstance

                    If InsformTimeCard IsNot Nothing Then
                        fp_AssignParent(InsformTimeCard)
                        InsformTimeCard.Show()
                        InsformTimeCard.BringToFront()
                    End If
                    MainExpBar.Groups.Item(1).Items.Item("Time Entry").Settings.Enabled = Infragistics.Win.DefaultableBoolean.True
                Case "Expense Log"
                    MainExpBar.Groups.Item(1).Items.Item("Expense Log").Settings.Enabled = Infragistics.Win.DefaultableBoolean.False
                    Dim insExpLog As frmExpLog = frmExpLog.DefInstance
                    If insExpLog IsNot Nothing Then
                        fp_AssignParent(insExpLog)
                        insExpLog.Show()
                        insExpLog.BringToFront()
                    End If
                    MainExpBar.Groups.Item(1).Items.Item("Expense Log").Settings.Enabled = Infragistics.Win.DefaultableBoolean.True
                Case "Calendar View"
                    MainExpBar.Groups.Item(1).Items.Item("Calendar View").Settings.Enabled = Infragistics.Win.DefaultableBoolean.False
                    Dim insCalView As frmCalView = frmCalView.DefInstance
                    If insCalView IsNot Nothing Then
                        fp_AssignParent(insCalView)
                        insCalView.Show()
                        insCalView.BringToFront()
                    End If
                    MainExpBar.Groups.Item(1).Items.Item("Calendar View").Settings.Enabled = Infragistics.Win.DefaultableBoolean.True
                Case "Timer"
                    ' Only a paid-user count of exactly 1 shows the LiteMessage here; any other
                    ' count, 0 included, goes on to build the timer.
                    If gvi_NumOfPaidUsers = 1 Then
                        MsgBox(My.Resources.LiteMessage, MsgBoxStyle.Information, My.Resources.ApplicationName)
                        Exit Sub
                    End If
                    ' This inner Try keeps timer failures away from the outer Catch, so
                    ' gp_ExceptionHandler reports them here and no explorer item is touched.
                    Try
                        ' A new frmTimer is built on every click; whether it is shown depends on
                        ' the checks below, and an instance that fails them is left unshown.
                        Dim InsformTimer As New frmTimer(False, Nothing)
                        ' NoRecords and InstanceIsOn are read through the type name after the
                        ' constructor has run; with NoRecords True nothing is shown.
                        If frmTimer.NoRecords = False Then
                            ' A value of 1 in gi_TimerSec(2) shows the timer without looking at
                            ' InstanceIsOn.
                            If gi_TimerSec(2) = 1 Then
                                ' Placement: with gb_NonMdi False and gb_TabMdi True the timer
                                ' gets its own taskbar button; with both False it becomes an MDI
                                ' child of this form; with gb_NonMdi True it gets a taskbar button
                                ' whatever gb_TabMdi holds.
                                If gb_NonMdi = False Then
                                    If gb_TabMdi Then
                                        InsformTimer.ShowInTaskbar = True
                                    Else
                                        InsformTimer.MdiParent = Me
                                    End If
                                Else
                                    InsformTimer.ShowInTaskbar = True
                                End If
                                InsformTimer.Show()
                                InsformTimer.BringToFront()
                            ElseIf frmTimer.InstanceIsOn = False And gi_TimerSec(2) = 0 Then
                                ' Same placement rules as the branch above.
                                If gb_NonMdi = False Then
                                    If gb_TabMdi Then
                                        InsformTimer.ShowInTaskbar = True
                                    Else
                                        InsformTimer.MdiParent = Me
                                    End If
                                Else
                                    InsformTimer.ShowInTaskbar = True
                                End If
                                InsformTimer.Show()
                                InsformTimer.BringToFront()
                            End If
                        End If
                        ' A failure while building or showing the timer skips this cursor reset; the
                        ' inner Catch shows it and resets the cursor.
                        Cursor.Current = Cursors.Default
                    Catch ex As Exception
                        gp_ExceptionHandler(ex, False, False)
                    End Try
                Case "Billing Review"
                    MainExpBar.Groups.Item(2).Items.Item("Billing Review").Settings.Enabled = Infragistics.Win.DefaultableBoolean.False
                    Dim insBillRev As frmBillRev = frmBillRev.DefInstance
                    If insBillRev IsNot Nothing Then
                        fp_AssignParent(insBillRev)
                        insBillRev.Show()
                        insBillRev.BringToFront()
                    End If
                    MainExpBar.Groups.Item(2).Items.Item("Billing Review").Settings.Enabled = Infragistics.Win.DefaultableBoolean.True
                Case "Invoice Review"
                    MainExpBar.Groups.Item(2).Items.Item("Invoice Review").Settings.Enabled = Infragistics.Win.DefaultableBoolean.False
                    Dim insInvRev As frmInvRev = frmInvRev.DefInstance
                    If insInvRev IsNot Nothing Then
                        fp_AssignParent(insInvRev)
                        insInvRev.Show()
                        insInvRev.BringToFront()
                    End If
                    MainExpBar.Groups.Item(2).Items.Item("Invoice Review").Settings.Enabled = Infragistics.Win.DefaultableBoolean.True
                Case "Manual Invoice"
                    MainExpBar.Groups.Item(2).Items.Item("Manual Invoice").Settings.Enabled = Infragistics.Win.DefaultableBoolean.False
                    Dim insManInv As frmManInv = frmManInv.DefInstance
                    If insManInv IsNot Nothing Then
                        fp_AssignParent(insManInv)
                        insManInv.Show()
                        insManInv.BringToFront()
                    End If
                    MainExpBar.Groups.Item(2).Items.Item("Manual Invoice").Settings.Enabled = Infragistics.Win.DefaultableBoolean.True
                Case "Payments"
                    MainExpBar.Groups.Item(2).Items.Item("Payments").Settings.Enabled = Infragistics.Win.DefaultableBoolean.False
                    Dim insPayment As frmPayment = frmPayment.DefInstance
                    If insPayment IsNot Nothing Then
                        fp_AssignParent(insPayment)
                        insPayment.Show()
                        insPayment.BringToFront()
                    End If
                    MainExpBar.Groups.Item(2).Items.Item("Payments").Settings.Enabled = Infragistics.Win.DefaultableBoolean.True
                ' The Case value is built at run time from the ApplicationName resource followed
                ' by " Interview", so the item's Tag must carry the same resource text.
                Case "" & My.Resources.ApplicationName & " Interview"
                    If lf_IsBQLite() Then Exit Sub
                    ' The first status bar panel is cleared before the permission test, so it is
                    ' cleared even when the user is refused.
                    sbFrmMain.Items(0).Text = ""
                    ' This test reads gi_CompanySec(0) whether or not gb_SecurityOn is set, unlike
                    ' the wizard cases below.
                    If gi_CompanySec(0) = 0 Then
                        MessageBox.Show(My.Resources.MsgPermissions, My.Resources.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Else
                        Try
                            ' The wizard is configured through members reached by its class name,
                            ' and all of them are assigned before StartWizard is called.
                            BQCompanyWiz2011.clsCompanyWiz.CurrentUser = gs_UserID
                            BQCompanyWiz2011.clsCompanyWiz.ConnectionString = gs_ConnectString
                            BQCompanyWiz2011.clsCompanyWiz.Provider = gs_DataProvider
                            BQCompanyWiz2011.clsCompanyWiz.ShowAsModal = True
                            BQCompanyWiz2011.clsCompanyWiz.ParentMDIForm = Me
                            BQCompanyWiz2011.clsCompanyWiz.FormBackColor = gc_FormColor
                            ' The two string arguments and gsHelpFilePath passed here are the same
                            ' three values each LaunchMe call below receives.
                            BQCompanyWiz2011.clsCompanyWiz.StartWizard("BQ2011", "SOFTWARE\BQE\BQ2011\", gsHelpFilePath)
                        Catch ex As Exception
                            gp_ExceptionHandler(ex, False, False)
                        End Try
                    End If
                Case "ProjectW"
                    If lf_IsBQLite() Then Exit Sub
                    ' The test runs only when gb_SecurityOn is True and refuses if any one of the
                    ' three flags is 0; for example security on with gi_MainSec(16) = 1,
                    ' gi_ProjectSec(0) = 1 and gi_ProjectSec(3) = 0 shows MsgPermissions. And and
                    ' Or do not short-circuit, so all three array elements are read even with
                    ' security off, and an index past an array's end raises outside the inner Try
                    ' and reaches the outer Catch.
                    If gb_SecurityOn And (gi_MainSec(16) = 0 Or gi_ProjectSec(0) = 0 Or gi_ProjectSec(3) = 0) Then
                        MessageBox.Show(My.Resources.MsgPermissions, My.Resources.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Else
                        Try
                            ' A new wizard object is made per click; connection string, parent,
                            ' modal flag and colour are set before LaunchMe, and the local
                            ' reference is cleared once LaunchMe returns.
                            Dim frmProjWiz As New BQProjectWiz2011.ProjectWiz
                            frmProjWiz.ConnectString = gs_ConnectString
                            frmProjWiz.ParentMDIForm = Me
                            frmProjWiz.ShowAsModal = True
                            frmProjWiz.FormBackColor = gc_FormColor
                            frmProjWiz.LaunchMe("BQ2011", "SOFTWARE\BQE\BQ2011\", gsHelpFilePath)
                            frmProjWiz = Nothing
                        Catch ex As Exception
                            ' The framework message for showing an already visible form modally is
                            ' matched by its leading text; a match gets the ThisWizardAlreadyOpen
                            ' notice, and every other exception, including one worded differently,
                            ' goes to gp_ExceptionHandler.
                            If ex.Message.StartsWith("Form that is already visible cannot be displayed as a modal") Then
                                MessageBox.Show(My.Resources.ThisWizardAlreadyOpen, My.Resources.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                            Else
                                gp_ExceptionHandler(ex, False, False)
                            End If
                        End Try
                    End If

                Case "ClientW"
                    If lf_IsBQLite() Then Exit Sub
                    ' Same shape as ProjectW, checked against gi_MainSec(6) and gi_ClientSec
                    ' elements 0 and 3.
                    If gb_SecurityOn And (gi_MainSec(6) = 0 Or gi_ClientSec(0) = 0 Or gi_ClientSec(3) = 0) Then
                        MessageBox.Show(My.Resources.MsgPermissions, My.Resources.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Else
                        Try
                            Dim frmClientWiz As New BQClientWiz2011.ClientWiz
                            frmClientWiz.ConnectString = gs_ConnectString
                            frmClientWiz.ParentMDIForm = Me
                            frmClientWiz.ShowAsModal = True
                            frmClientWiz.FormBackColor = gc_FormColor
                            frmClientWiz.LaunchMe("BQ2011", "SOFTWARE\BQE\BQ2011\", gsHelpFilePath)
                            frmClientWiz = Nothing
                        Catch ex As Exception
                            If ex.Message.StartsWith("Form that is already visible cannot be displayed as a modal") Then
                                MessageBox.Show(My.Resources.ThisWizardAlreadyOpen, My.Resources.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                            Else
                                gp_ExceptionHandler(ex, False, False)
                            End If
                        End Try
                    End If

                Case "EmployeeW"
                    If lf_IsBQLite() Then Exit Sub

                    ' Same shape as ProjectW, checked against gi_MainSec(9) and gi_EmployeeSec
                    ' elements 0 and 3.
                    If gb_SecurityOn And (gi_MainSec(9) = 0 Or gi_EmployeeSec(0) = 0 Or gi_EmployeeSec(3) = 0) Then
                        MessageBox.Show(My.Resources.MsgPermissions, My.Resources.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Else
                        Try
                            Dim frmEmployeeWiz As New BQEmployeeWiz2011.EmployeeWiz
                            frmEmployeeWiz.ConnectString = gs_ConnectString
                            frmEmployeeWiz.ParentMDIForm = Me
                            frmEmployeeWiz.ShowAsModal = True
                            frmEmployeeWiz.FormBackColor = gc_FormColor
                            frmEmployeeWiz.LaunchMe("BQ2011", "SOFTWARE\BQE\BQ2011\", gsHelpFilePath)
                            frmEmployeeWiz = Nothing
                        Catch ex As Exception
                            If ex.Message.StartsWith("Form that is already visible cannot be displayed as a modal") Then
                                MessageBox.Show(My.Resources.ThisWizardAlreadyOpen, My.Resources.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                            Else
                                gp_ExceptionHandler(ex, False, False)
                            End If
                        End Try
                    End If
                Case "Activity"
                    If lf_IsBQLite() Then Exit Sub
                    ' Same permission shape with gi_MainSec(1) and gi_ActivitySec; this wizard
                    ' also receives the data provider, user ID, security flag and paid-user count
                    ' as properties before LaunchMe.
                    If gb_SecurityOn And (gi_MainSec(1) = 0 Or gi_ActivitySec(0) = 0 Or gi_ActivitySec(3) = 0) Then
                        MessageBox.Show(My.Resources.MsgPermissions, My.Resources.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Else
                        Try
                            Dim frmActivityWiz As New BQActivityWiz2011.ActivityWiz
                            frmActivityWiz.ConnectString = gs_ConnectString
                            frmActivityWiz.ParentMDIForm = Me
                            frmActivityWiz.ShowAsModal = True
                            frmActivityWiz.DataProvider = gs_DataProvider
                            frmActivityWiz.LoggedUser = gs_UserID
                            frmActivityWiz.SecurityON = gb_SecurityOn
                            frmActivityWiz.NumberOfPaidUsers = gvi_NumOfPaidUsers
                            frmActivityWiz.FormBackColor = gc_FormColor
                            frmActivityWiz.LaunchMe("BQ2011", "SOFTWARE\BQE\BQ2011\", gsHelpFilePath)
                            frmActivityWiz = Nothing
                        Catch ex As Exception
                            If ex.Message.StartsWith("Form that is already visible cannot be displayed as a modal") Then
                                MessageBox.Show(My.Resources.ThisWizardAlreadyOpen, My.Resources.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                            Else
                                gp_ExceptionHandler(ex, False, False)
                            End If
                        End Try
                    End If

                Case "Expense"
                    If lf_IsBQLite() Then Exit Sub
                    ' Same as Activity, checked against gi_MainSec(21) and gi_ExpenseCodeSec, and
                    ' given the same extra properties.
                    If gb_SecurityOn And (gi_MainSec(21) = 0 Or gi_ExpenseCodeSec(0) = 0 Or gi_ExpenseCodeSec(3) = 0) Then
                        MessageBox.Show(My.Resources.MsgPermissions, My.Resources.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Else
                        Try
                            Dim frmExpenseWiz As New BQExpenseWiz2011.ExpenseWiz
                            frmExpenseWiz.ConnectString = gs_ConnectString
                            frmExpenseWiz.ParentMDIForm = Me
                            frmExpenseWiz.ShowAsModal = True
                            frmExpenseWiz.DataProvider = gs_DataProvider
                            frmExpenseWiz.LoggedUser = gs_UserID
                            frmExpenseWiz.SecurityON = gb_SecurityOn
                            frmExpenseWiz.NumberOfPaidUsers = gvi_NumOfPaidUsers
                            frmExpenseWiz.FormBackColor = gc_FormColor
                            frmExpenseWiz.LaunchMe("BQ2011", "SOFTWARE\BQE\BQ2011\", gsHelpFilePath)
                            frmExpenseWiz = Nothing
                        Catch ex As Exception
                            If ex.Message.StartsWith("Form that is already visible cannot be displayed as a modal") Then
                                MessageBox.Show(My.Resources.ThisWizardAlreadyOpen, My.Resources.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                            Else
                                gp_ExceptionHandler(ex, False, False)
                            End If
                        End Try
                    End If
                Case "Service Fee Schedule"
                    If lf_IsBQLite() Then Exit Sub
                    ' Fee schedule wizards set only connection string and colour as properties;
                    ' True, gb_SecurityOn and gs_UserID go to LaunchMe as its first three
                    ' arguments, and no parent form is assigned.
                    If gb_SecurityOn And (gi_MainSec(11) = 0 Or gi_FeeScheduleSec(0) = 0 Or gi_FeeScheduleSec(3) = 0) Then
                        MessageBox.Show(My.Resources.MsgPermissions, My.Resources.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Else
                        Try
                            Dim frmSFSWiz As New BQSFSWiz2011.FrmSFSWiz
                            frmSFSWiz.ConnectString = gs_ConnectString
                            frmSFSWiz.FormBackColor = gc_FormColor
                            frmSFSWiz.LaunchMe(True, gb_SecurityOn, gs_UserID, "BQ2011", "SOFTWARE\BQE\BQ2011\", gsHelpFilePath)
                            frmSFSWiz = Nothing
                        Catch ex As Exception
                            If ex.Message.StartsWith("Form that is already visible cannot be displayed as a modal") Then
                                MessageBox.Show(My.Resources.ThisWizardAlreadyOpen, My.Resources.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                            Else
                                gp_ExceptionHandler(ex, False, False)
                            End If
                        End Try
                    End If
                Case "Expense Fee Schedule"
                    If lf_IsBQLite() Then Exit Sub
                    ' Same as the service fee schedule case, checked against gi_MainSec(12) and
                    ' gi_FeeScheduleExpSec.
                    If gb_SecurityOn And (gi_MainSec(12) = 0 Or gi_FeeScheduleExpSec(0) = 0 Or gi_FeeScheduleExpSec(3) = 0) Then
                        MessageBox.Show(My.Resources.MsgPermissions, My.Resources.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Else
                        Try
                            Dim frmEFSWiz As New BQEFSWiz2011.FrmEFSWiz
                            frmEFSWiz.ConnectString = gs_ConnectString
                            frmEFSWiz.FormBackColor = gc_FormColor
                            frmEFSWiz.LaunchMe(True, gb_SecurityOn, gs_UserID, "BQ2011", "SOFTWARE\BQE\BQ2011\", gsHelpFilePath)
                            frmEFSWiz = Nothing
                        Catch ex As Exception
                            If ex.Message.StartsWith("Form that is already visible cannot be displayed as a modal") Then
                                MessageBox.Show(My.Resources.ThisWizardAlreadyOpen, My.Resources.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                            Else
                                gp_ExceptionHandler(ex, False, False)
                            End If
                        End Try
                    End If
                Case "Phased Invoice"
                    If lf_IsBQLite() Then Exit Sub

                    ' This test ignores gb_SecurityOn: a 0 in gi_BillReviewSec(0) or
                    ' gi_BillReviewSec(8) refuses in every case, and both elements are read
                    ' because Or does not short-circuit.
                    If gi_BillReviewSec(0) = 0 Or gi_BillReviewSec(8) = 0 Then
                        MessageBox.Show(My.Resources.MsgPermissions, My.Resources.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Else
                        Dim frmCP As frmProjectJournal

                        ' gp_CheckForMessages runs before the inner Try, so an exception from it
                        ' skips the wizard and is shown by the outer Catch.
                        gp_CheckForMessages(gs_UserID, mdlGDecl.MessageActionType.DOES_BILLING, "")

                        Try
                            ' The journal form is built but not shown here: insert mode, no
                            ' maximize or minimize box, centred start, journal type 6, empty
                            ' project and link IDs and the current user as employee are set, then
                            ' it is handed to the phased invoice wizard's constructor.
                            frmCP = New frmProjectJournal(False)
                            frmCP.bInsertMode = True
                            frmCP.MaximizeBox = False
                            frmCP.MinimizeBox = False

                            frmCP.StartPosition = FormStartPosition.CenterScreen
                            frmCP.ls_ProjectID = ""
                            frmCP.ln_JournalType = 6
                            frmCP.ls_EmployeeID = gs_UserID
                            frmCP.ls_LinkID = ""

                            Dim frmPWiz As New BQPhasedInv2011.FrmPhasedInv(frmCP)

                            frmPWiz.ConnectString = gs_ConnectString
                            frmPWiz.FormBackColor = gc_FormColor
                            frmPWiz.LaunchMe(True, gb_SecurityOn, gs_UserID, "BQ2011", "SOFTWARE\BQE\BQ2011\", gsHelpFilePath)
                            frmPWiz = Nothing

                        Catch ex As Exception
                            If ex.Message.StartsWith("Form that is already visible cannot be displayed as a modal") Then
                                MessageBox.Show(My.Resources.ThisWizardAlreadyOpen, My.Resources.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                            Else
                                gp_ExceptionHandler(ex, False, False)
                            End If
                        End Try
                    End If
                Case "Timeslips Conversion"
                    ' Only the lf_IsBQLite gate applies here, and gp_BQTSWizLaunch runs outside
                    ' any inner Try, so its exceptions reach the outer Catch.
                    If lf_IsBQLite() Then Exit Sub

                    gp_BQTSWizLaunch()

                Case "Invoice"
                    ' Same gate as the conversion case; exceptions from lp_CallInvoiceWizard also
                    ' reach the outer Catch.
                    If lf_IsBQLite() Then Exit Sub

                    lp_CallInvoiceWizard()

            End Select


        Catch ex As Exception
            ' Reached for any exception not caught inside a case, such as a missing group index or
            ' item key, a failing fp_LoadNavigator, or a failure in a form's DefInstance or Show.
            gp_ExceptionHandler(ex, False, False)
            ' e.Item is the clicked item itself, so this needs no group index or key; an item that
            ' was never disabled is simply set to True again.
            e.Item.Settings.Enabled = Infragistics.Win.DefaultableBoolean.True
        End Try
    End Sub

End Class
