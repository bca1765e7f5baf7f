Option Strict Off
Option Explicit On

Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.UltraWinExplorerBar

' The main window's controls and components, its main menu and toolbar with every tool key the
' pieces of frmMain handle or look up, the routing of those keys to the mnu* handlers, and the
' menu handlers and fields the other pieces call but no piece declares.
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Fields the pieces use "

    ' One window of each kind is kept here while it is open (frmMain.SettingsMenu, frmMain.ProjectsMenu, frmMain.BillingMenu).
    Private fCurMulti As frmCurrencyMultiplier
    Private fDocMang As frmDocManagement
    Private fRetHis As frmRetainerHistory
    ' True while time entries copied on the time card wait to be pasted (Edit > Paste, Paste
    ' Special); frmMain.OpenDatabase clears it after a paste.
    Friend fbTEsCoppied As Boolean
    ' Open connections, shown in the status bar by Utilities > Close Data File Connections.
    Private Num_of_open_Cn As Integer

    ' Which handler takes each tool key: filled while the menus are built, one entry per key.
    Private ReadOnly fo_ToolHandlers As New Dictionary(Of String, ToolClickEventHandler)(StringComparer.OrdinalIgnoreCase)
    ' Toolbar buttons that do what a menu item does: the button's key and the menu item's key.
    ' The handlers test the menu item's key (and disable the button while its screen opens).
    Private ReadOnly fo_ToolAliases As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)

#End Region

#Region " Windows Form Designer generated code "

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.MainMenu = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._frmMain_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._frmMain_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._frmMain_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._frmMain_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me.sbFrmMain = New System.Windows.Forms.StatusStrip()
        Me.Panel0 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.Panel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.Panel2 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.DockfrmMain = New Infragistics.Win.UltraWinDock.UltraDockManager(Me.components)
        Me.WindowDockingArea1 = New Infragistics.Win.UltraWinDock.WindowDockingArea()
        Me.DockableWindow1 = New Infragistics.Win.UltraWinDock.DockableWindow()
        Me.MainExpBar = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBar()
        Me.splMain = New System.Windows.Forms.Splitter()
        Me.MainTabbedCtr = New Infragistics.Win.UltraWinTabbedMdi.UltraTabbedMdiManager(Me.components)
        Me.TmrMain = New System.Windows.Forms.Timer(Me.components)
        Me.tmrRecurring = New System.Windows.Forms.Timer(Me.components)
        Me.BGWorkerMain = New System.ComponentModel.BackgroundWorker()
        Me.diaFileOpen = New System.Windows.Forms.OpenFileDialog()
        Me.PrtDialog = New System.Windows.Forms.PrintDialog()
        CType(Me.MainMenu, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.sbFrmMain.SuspendLayout()
        Me.WindowDockingArea1.SuspendLayout()
        Me.DockableWindow1.SuspendLayout()
        Me.SuspendLayout()
        '
        'MainMenu
        '
        Me.MainMenu.DesignerFlags = 1
        Me.MainMenu.DockWithinContainer = Me
        Me.MainMenu.DockWithinContainerBaseType = GetType(System.Windows.Forms.Form)
        Me.MainMenu.ShowFullMenusDelay = 500
        Me.MainMenu.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Office2003
        lp_BuildMainMenu()
        '
        '_frmMain_Toolbars_Dock_Area_Left
        '
        Me._frmMain_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmMain_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._frmMain_Toolbars_Dock_Area_Left.Name = "_frmMain_Toolbars_Dock_Area_Left"
        Me._frmMain_Toolbars_Dock_Area_Left.ToolbarsManager = Me.MainMenu
        '
        '_frmMain_Toolbars_Dock_Area_Right
        '
        Me._frmMain_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmMain_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frmMain_Toolbars_Dock_Area_Right.Name = "_frmMain_Toolbars_Dock_Area_Right"
        Me._frmMain_Toolbars_Dock_Area_Right.ToolbarsManager = Me.MainMenu
        '
        '_frmMain_Toolbars_Dock_Area_Top
        '
        Me._frmMain_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmMain_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frmMain_Toolbars_Dock_Area_Top.Name = "_frmMain_Toolbars_Dock_Area_Top"
        Me._frmMain_Toolbars_Dock_Area_Top.ToolbarsManager = Me.MainMenu
        '
        '_frmMain_Toolbars_Dock_Area_Bottom
        '
        Me._frmMain_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmMain_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frmMain_Toolbars_Dock_Area_Bottom.Name = "_frmMain_Toolbars_Dock_Area_Bottom"
        Me._frmMain_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.MainMenu
        '
        'sbFrmMain
        '
        ' Items(0) (Panel0) takes the messages of the moment ("Loading security, please wait...",
        ' "Cn=0", ...); Items(1) (Panel1) the company, data file and login.
        Me.sbFrmMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Panel0, Me.Panel1, Me.Panel2})
        Me.sbFrmMain.AutoSize = False
        Me.sbFrmMain.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.sbFrmMain.Name = "sbFrmMain"
        Me.sbFrmMain.ShowItemToolTips = True
        Me.sbFrmMain.Size = New System.Drawing.Size(1024, 22)
        '
        'Panel0
        '
        Me.Panel0.Name = "Panel0"
        Me.Panel0.AutoSize = True
        Me.Panel0.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel1
        '
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Spring = True
        Me.Panel1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel2
        '
        Me.Panel2.Name = "Panel2"
        Me.Panel2.AutoSize = True
        '
        'DockfrmMain
        '
        Me.DockfrmMain.HostControl = Me
        '
        'WindowDockingArea1
        '
        Me.WindowDockingArea1.Controls.Add(Me.DockableWindow1)
        Me.WindowDockingArea1.Dock = System.Windows.Forms.DockStyle.Left
        Me.WindowDockingArea1.Name = "WindowDockingArea1"
        Me.WindowDockingArea1.Owner = Me.DockfrmMain
        Me.WindowDockingArea1.Size = New System.Drawing.Size(190, 600)
        Me.WindowDockingArea1.TabIndex = 1
        '
        'DockableWindow1
        '
        Me.DockableWindow1.Controls.Add(Me.MainExpBar)
        Me.DockableWindow1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DockableWindow1.Name = "DockableWindow1"
        Me.DockableWindow1.Owner = Me.DockfrmMain
        Me.DockableWindow1.TabIndex = 0
        '
        'MainExpBar
        '
        Me.MainExpBar.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MainExpBar.Name = "MainExpBar"
        Me.MainExpBar.TabIndex = 0
        lp_BuildExplorerBar()
        '
        'splMain
        '
        Me.splMain.Dock = System.Windows.Forms.DockStyle.Left
        Me.splMain.Name = "splMain"
        Me.splMain.Size = New System.Drawing.Size(3, 600)
        Me.splMain.TabIndex = 2
        Me.splMain.TabStop = False
        AddHandler Me.splMain.SplitterMoving, AddressOf Me.splMain_SplitterMoving
        '
        'MainTabbedCtr
        '
        Me.MainTabbedCtr.MdiParent = Me
        '
        'TmrMain
        '
        ' Started at the end of frmMain_Load; each tick refreshes the active screen's lists
        ' through BGWorkerMain and looks for new messages (frmMain.TmrMain).
        Me.TmrMain.Interval = 10000
        '
        'tmrRecurring
        '
        ' Started after the login (frmLogin) and by TmrMain when the day changes; its tick
        ' switches it off again and counts the recurring schedules that are due (frmMain.Recurring).
        Me.tmrRecurring.Interval = 1000
        '
        'diaFileOpen
        '
        Me.diaFileOpen.RestoreDirectory = True
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1024, 700)
        Me.Controls.Add(Me.splMain)
        Me.Controls.Add(Me.WindowDockingArea1)
        Me.Controls.Add(Me._frmMain_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frmMain_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frmMain_Toolbars_Dock_Area_Bottom)
        Me.Controls.Add(Me.sbFrmMain)
        Me.Controls.Add(Me._frmMain_Toolbars_Dock_Area_Top)
        Me.IsMdiContainer = True
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "BillQuick"
        CType(Me.MainMenu, System.ComponentModel.ISupportInitialize).EndInit()
        Me.sbFrmMain.ResumeLayout(False)
        Me.sbFrmMain.PerformLayout()
        Me.DockableWindow1.ResumeLayout(False)
        Me.WindowDockingArea1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

#End Region

#Region " Main menu and toolbar "

    ''' <summary>
    ''' Makes every tool of the main menu bar (MainMenu.Toolbars(0)) and of the main toolbar
    ''' (MainMenu.Toolbars(1)). Each popup's items are taken by the handler named for it (the
    ''' handler whose Select Case lists their keys); the captions hold the default label words
    ''' (Employee, Client, Project, Activity, Expense, ...) that fp_DisplayCustomLabels replaces.
    ''' Item syntax: "key|Caption"; "@key|Caption" a popup placed here (filled by its own call);
    ''' "!key|Caption" a state button; "-" starts a new group (a separator line).
    ''' </summary>
    Private Sub lp_BuildMainMenu()

        '------------------------------------------------------------------------ File
        lp_FillPopup("mnuFile", "&File", AddressOf mnuFile, _
            "mnuFileNew|&New Company...", _
            "mnuFileOpen|&Open Company...", _
            "-", _
            "mnuUserManagement|License && User &Management...", _
            "-", _
            "mnuFilePrintSetup|Print Set&up...")

        '------------------------------------------------------------------------ Edit
        lp_FillPopup("mnuEdit", "&Edit", AddressOf mnuEdit, _
            "mnuEditUndo|&Undo", _
            "-", _
            "mnuEditCut|Cu&t", _
            "mnuEditCopy|&Copy", _
            "mnuEditPaste|&Paste", _
            "mnuEditPasteSpecial|Paste &Special", _
            "mnuEditDelete|&Delete", _
            "mnuSelectAll|Select &All", _
            "-", _
            "mnuEditFind|&Find...", _
            "mnuRefresh|&Refresh", _
            "-", _
            "kFieldChooser|Field C&hooser", _
            "kExportToExcel|E&xport to Excel", _
            "-", _
            "kChangePassword|Change Pass&word...")

        '------------------------------------------------------------------------ View
        ' The numbered items are the master files; fp_DisplayCustomLabels writes their captions
        ' again as "2. " & label & "s" and so on.
        lp_FillPopup("mnuView", "&View", AddressOf mnuView, _
            "mnuViewNavigator|&Navigator", _
            "mnuViewDashboard|&Dashboard", _
            "-", _
            "mnuSettingsCompany|1. Company", _
            "mnuViewEmployee|2. Employees", _
            "mnuViewClient|3. Clients", _
            "mnuViewActivity|4. Activity Codes", _
            "mnuViewExpense|5. Expense Codes", _
            "mnuViewFee|6. Service Fee Schedules", _
            "mnuVendors|8. &Vendors", _
            "mnuViewClientContact|9. Client Contact", _
            "-", _
            "mnuViewReminders|&Reminders", _
            "kToDoTasks|&To-Do Tasks", _
            "kMessages|&Messages")

        '------------------------------------------------------------------------ Project
        lp_FillPopup("mnuProjects", "&Project", AddressOf mnuProjects, _
            "kNavBM|&Navigator", _
            "-", _
            "mnuProjectsReview|Project Information", _
            "mnuProjectControl|Project Control", _
            "mnuProjectsBudget|Budgets", _
            "mnuProjectsEstimate|Estimates", _
            "-", _
            "mnuProjectJournal|Project Journal", _
            "kJrnlCategory|Journal &Categories", _
            "mnuDocManagement|&Document Management", _
            "-", _
            "@mnuAssign|&Assign", _
            "kAllocateUnits|A&llocate Hours and Units")
        ' The "@mnuAssign" item above already made this popup, so lf_RootPopup returns it and this
        ' caption is not applied; only the items are added. They are routed to mnuProjects, the
        ' Project menu's own handler, so that handler's Select Case is where kAssign, kProjectSFS,
        ' KProjectEFS, kProjectBudget and kProjectEstimate are acted on.
        lp_FillPopup("mnuAssign", "&Assign", AddressOf mnuProjects, _
            "kAssign|&Assignments", _
            "-", _
            "kProjectSFS|Service Fee Schedule", _
            "KProjectEFS|Expense Fee Schedule", _
            "kProjectBudget|Budget", _
            "kProjectEstimate|Estimate")

        '------------------------------------------------------------------------ Time & Expense
        lp_FillPopup("mnuTimeExp", "&Time && Expense", AddressOf mnuTimeExp, _
            "mnuSheetView|Time Entry - &Sheet View", _
            "mnuCalendarView|Time Entry - &Calendar View", _
            "kSimpleTC|Simple Time Entry", _
            "mnuViewTimer|&Timer", _
            "-", _
            "mnuProjectsExpense|Expense Log", _
            "kSimpleEL|Simple Expense Log", _
            "-", _
            "kPTO|&Paid Time Off")

        '------------------------------------------------------------------------ Billing
        lp_FillPopup("mnuBilling", "&Billing", AddressOf mnuBilling, _
            "kNavBilling|&Navigator", _
            "-", _
            "mnuBillingReview|Billing &Review", _
            "mnuBillingInvoiceReview|&Invoice Review", _
            "mnuBillingManInv|&Manual Invoice", _
            "mnuBillingApply|Apply &Payments", _
            "mnuBillingStatements|&Statements", _
            "-", _
            "mnuBillingSchedule|Billing Sc&hedule", _
            "mnuRetainerH|Re&tainer History", _
            "kRecurringSchedules|Recurring Transactions", _
            "kCreditMemo|&Credit Memo", _
            "-", _
            "kProcessCC|Process Credit Cards", _
            "kDownloadCCPayments|Download Credit Card Payments")

        '------------------------------------------------------------------------ Accounting
        ' kUseRegister lists the register accounts (fp_AddAccountRegisterMenuItems); its items
        ' go to fp_AccountRegister.
        lp_FillPopup("mnuAccounting", "&Accounting", AddressOf mnuAccounting, _
            "kPurchaseOrder|Purchase Order", _
            "kViewExistingPO|View Existing Purchase Order", _
            "-", _
            "kVendorBills|Vendor Bills", _
            "kPayVendorBills|&Pay Vendor Bills", _
            "kWriteChecks|&Write Checks", _
            "kDeposits|Make &Deposits", _
            "-", _
            "kAccountReconciliation|&Reconcile Accounts", _
            "kOpenRegister|&Open Register...", _
            "@kUseRegister|&Use Register")
        ' With Nothing as the handler and no items, the register popup starts empty and nothing is
        ' routed. The account items put in it at run time are found by MainMenu_ToolClick through
        ' lf_IsItemOf("kUseRegister", key), not through fo_ToolHandlers.
        lp_FillPopup("kUseRegister", "&Use Register", Nothing)

        '------------------------------------------------------------------------ Reports
        ' mnuMemorizedReports and mnuFavorites are filled at run time (fp_AddMemorizedReports,
        ' fp_AddFavoriteReports); their items go to mnuMemorizedReports and mnuFavoriteReports.
        lp_FillPopup("mnuReports", "&Reports", AddressOf mnuReports, _
            "mnuReportsStandard|&Standard Reports", _
            "mnuMoreReports|&More Reports", _
            "kReportList|Report &List", _
            "mnuReportsDesign|Report &Designer", _
            "-", _
            "@mnuMemorizedReports|Memori&zed Reports", _
            "@mnuFavorites|&Favorite Reports", _
            "-", _
            "@mnuAging|A&ging", _
            "@mnuBillingReports|&Billing", _
            "@mnuClient|Client", _
            "@mnuCompany|Company", _
            "@mnuEmployee|Employee", _
            "@mnuProject|Project", _
            "@mnuactivity|Activity", _
            "@mnuAnalysis|A&nalysis", _
            "@mnuAP|Accounts &Payable")
        ' Like kUseRegister, these two popups start empty and have no route. MainMenu_ToolClick
        ' recognises their run-time items only because those items sit directly in these popups.
        lp_FillPopup("mnuMemorizedReports", "Memori&zed Reports", Nothing)
        lp_FillPopup("mnuFavorites", "&Favorite Reports", Nothing)

        ' Each report sub-menu placed by an "@" item in Reports gets its own handler here. A popup
        ' key is never routed itself, so "mnuAging" needs no case in mnuAging; only its six report
        ' keys do.
        lp_FillPopup("mnuAging", "A&ging", AddressOf mnuAging, _
            "mnuAgingReport|Aging Report", _
            "mnuAgingSummary|Aging Summary", _
            "mnuAgingSummaryCredits|Aging Summary with Credits", _
            "mnuAgingOverPayments|Aging with Overpayments", _
            "mnuAgingClientAddress|Aging with Client Address", _
            "mnuAgingAsOf|Aging as of a Date")

        ' Keys here follow no single pattern: mnubilling17 and mnuBilling7 are both routed to
        ' mnuBillingReports. fo_ToolHandlers ignores case, so two keys that differed only in case
        ' would count as one, and the second would keep the first one's handler.
        lp_FillPopup("mnuBillingReports", "&Billing", AddressOf mnuBillingReports, _
            "mnuBilling1|Project Manager Billing Analysis", _
            "mnuBilling2|Employee Default Bill Rate", _
            "mnuBilling3|Write-Up/Write-Down", _
            "mnuwuwdEmpSummary|Write-Up/Write-Down by Employee (Summary)", _
            "mnuwuwdEmpDetails|Write-Up/Write-Down by Employee (Detail)", _
            "mnuwuwdPrjSummary|Write-Up/Write-Down by Project (Summary)", _
            "mnuwuwdPrjDetails|Write-Up/Write-Down by Project (Detail)", _
            "-", _
            "mnuBilling4|Invoice Register", _
            "mnuInvoiceRegisterCost|Invoice Register (with Cost)", _
            "mnuBilling5|Project Time && Expense (Billed)", _
            "mnuBilling6|Project Time && Expense (Unbilled)", _
            "mnubilling17|Project Time && Expense with Memo (Posted)", _
            "mnuBilling7|Work in Progress", _
            "mnuBilling8|Work in Progress (Detail)", _
            "kWIPReconciliation|WIP Reconciliation Summary (by Project)", _
            "mnuPB|Percentage Billed", _
            "mnuTR|Tax Register", _
            "-", _
            "mnuBS|Billing Schedule", _
            "mnuBSClient|Statement (by Client)", _
            "mnuBSProject|Statement (by Project)", _
            "mnubilling18|Billing Analysis for Phased Projects", _
            "mnubilling19|Billing Statement for Phased Project", _
            "-", _
            "mnuPayments1|Cash Receipt Journal", _
            "mnuPayments2|Cash Receipt Journal by Client", _
            "mnuClientPaymentDetails|Client Payment Details", _
            "mnuPaymentDetailsbyDate|Payment Details by Date", _
            "-", _
            "mnuOpenPO|Open Purchase Orders", _
            "mnuVBStatus|Vendor Bill Status (Detail)", _
            "mnuVBStatusSummary|Vendor Bill Status (Summary)")

        lp_FillPopup("mnuClient", "Client", AddressOf mnuClientReports, _
            "mnuClient1|Client List", _
            "mnuClient2|Client List (Detail)", _
            "mnuclient3|Expenses by Client (Summary)", _
            "mnuclient4|Client Expenses by Item", _
            "mnuclient5|Invoice Register by Client", _
            "mnuclient6|Client Monthly Billing Summary", _
            "mnuclient7|Project Time && Expense (by Client)", _
            "mnuclient8|Client Retainer History", _
            "mnuclient9|Time && Expense Summarized by Client", _
            "mnuclient10|Work in Progress (Detail) by Client", _
            "mnuclient11|Client Transaction Details", _
            "mnuclient12|Client Payments", _
            "mnuclient13|Work in Hand by Client", _
            "mnuclient14|Cash Receipt Journal by Client", _
            "mnuclient15|Billing Analysis by Client", _
            "mnuclient16|Client Billed, Paid and Owed")

        ' The "-" after mnuCoA makes company1 the first item of a new group. The companyN keys go
        ' to mnuCompanyReports, except company5, which is listed under Activity below and is
        ' therefore routed to mnuActivity.
        lp_FillPopup("mnuCompany", "Company", AddressOf mnuCompanyReports, _
            "mnuProfitandLoss|Profit and Loss", _
            "mnuCoA|Chart of Accounts", _
            "-", _
            "company1|Service Fee Schedule List", _
            "company2|Expense Fee Schedule List", _
            "company3|Employee Billable Time Graph", _
            "company4|Employee Non-Billable Time Graph", _
            "company6|Staff Performance", _
            "company9|Staff Performance (by Project)", _
            "company7|Payroll by Department", _
            "company10|Payroll Report", _
            "company8|Work in Hand", _
            "company12|Retainer Status by Client", _
            "company11|First Notice Letter")

        ' The popup key "mnuEmployee" differs from the wizard tool "menuEmployee" and the View
        ' item "mnuViewEmployee". Each key makes its own root tool, so the three keep separate
        ' captions and handlers.
        lp_FillPopup("mnuEmployee", "Employee", AddressOf mnuEmployeeReports, _
            "mnuEmployee1|Employee Time Card Summary", _
            "mnuEmployee2|Employee Time Card Summary (Weekly)", _
            "mnuEmployee3|Employee Time Card Summary (Bi-Weekly)", _
            "mnuEmployee4|Employee Time Card Summary (Monthly)", _
            "mnuEmployee5|Employee Time Card (Bi-Weekly, Compact)", _
            "mnuEmployee6|Employee Time Card (Bi-Weekly)", _
            "mnuEmployee9|Employee Time Verification (with Memo)", _
            "-", _
            "mnuEmployee7|Employee Expenses by Item", _
            "mnuemployee14|Employee Time and Expense", _
            "mnuemployee15|Employee Expenses", _
            "mnuEmployee8|Employee A-Hours/B-Hours Comparison", _
            "mnuEmployee10|Employee Vacation, Sick and Holiday Hours", _
            "mnuEmployee11|Employee Vacation, Sick and Holiday (Comparison)", _
            "MnuEmpComTime|Employee Comp Time", _
            "mnuEmployee12|Employee Weekly Time by Department", _
            "mnuEmployee13|Employee Master File (Detail)", _
            "mnuemployee16|Work in Hand by Project Manager")

        ' "mnuProject" (this report popup) and "mnuProjects" (the Project menu) are distinct keys.
        ' If one were reused for the other, lf_RootPopup would return the existing popup and the
        ' two menus' items would be merged.
        lp_FillPopup("mnuProject", "Project", AddressOf mnuProjectReports, _
            "mnuProject6|Project List", _
            "mnuProject7|Project Master File (Detail)", _
            "mnuProject5|Project Management (Active)", _
            "mnuproject17|Project Due Date", _
            "mnuProject1|Project Billing Schedule", _
            "-", _
            "mnuProject2|Project Budgets Comparison", _
            "mnuProject14|Project Budget Comparison Summary", _
            "mnuProject3|Overbudget Projects", _
            "mnuProject4|Project Budgets Details", _
            "mnuBudgetforPhased|Budget Comparison (by Phase)", _
            "mnuProject13|Project Control Hours Comparison", _
            "-", _
            "mnuProject8|Project Time Records (by Employee-Activity)", _
            "mnuProject10|Project Time Records", _
            "mnuproject18|Project Time Records by Activity Code", _
            "mnuProject9|Project Time && Expense", _
            "mnuProject16|Project Time && Expense (with Memo)", _
            "mnuproject19|Time && Expense Summarized by Project", _
            "mnuProject11|Project Expense", _
            "-", _
            "mnuProject12|Project Account Transactions", _
            "mnuProject15|Project Account Details", _
            "mnuproject20|Project Profitability (Summary)")

        ' company5 goes to mnuActivity because this is the only call that places it. The popup
        ' call that lists a key decides its handler; the key's prefix plays no part.
        lp_FillPopup("mnuactivity", "Activity", AddressOf mnuActivity, _
            "mnuActivityCode|Activity Master File", _
            "mnuActivitySummary|Activity Summary", _
            "mnuactivity2|Project Time Records (by Employee-Activity)", _
            "mnuactivity3|Activity by Project", _
            "company5|Activity Code Groups", _
            "-", _
            "mnuExpenseCodes|Expense Code Master File", _
            "mnuExpenseSummary|Expense Summary")

        ' All fourteen mnuanalysisN keys go to mnuAnalysis whatever their position. The order here
        ' is only their order on screen, and the separators split them into three groups after the
        ' two WIP items.
        lp_FillPopup("mnuAnalysis", "A&nalysis", AddressOf mnuAnalysis, _
            "mnuwipar|WIP + AR Detail", _
            "mnuwiparsummary|WIP + AR Summary", _
            "-", _
            "mnuanalysis1|Employee A-Hours/B-Hours Comparison", _
            "mnuanalysis2|A-Hours/B-Hours Comparison by Project", _
            "mnuanalysis3|Activity Billing per Project", _
            "mnuanalysis10|Staff Billing Performance", _
            "mnuanalysis11|Cash Receipts YTD Comparison", _
            "mnuanalysis12|Gross Margin", _
            "mnuanalysis13|Project Allocation Revenue Earned with Forecast", _
            "mnuanalysis14|Allocation Revenue Earned with Forecast (by Employee)", _
            "-", _
            "mnuanalysis4|Cost Analysis (Monthly)", _
            "mnuanalysis5|Cost Analysis (Quarterly)", _
            "mnuanalysis6|Cost Analysis (Yearly)", _
            "mnuanalysis7|Cost Analysis (Monthly, Summarized)", _
            "mnuanalysis8|Cost Analysis (Quarterly, Summarized)", _
            "mnuanalysis9|Cost Analysis (Yearly, Summarized)")

        ' mnuCompanyReports opens Profit and Loss through the tools "mnuAP6" and "mnuAP7".
        lp_FillPopup("mnuAP", "Accounts &Payable", AddressOf mnuAP, _
            "mnuAP1|AP Aging Summary", _
            "mnuAP11|AP Aging Detail", _
            "mnuAP16|Unpaid Vendor Bills", _
            "mnuAP12|Paid Vendor Bills", _
            "-", _
            "mnuAP2|Vendor Balance Summary", _
            "mnuAP10|Vendor Balance Detail", _
            "mnuAP8|Expense by Vendor Detail", _
            "mnuAP9|Expense by Vendor Summary", _
            "-", _
            "mnuAP3|Check Details", _
            "mnuAP4|Deposit Detail", _
            "mnuAP5|Transaction Detail by Account", _
            "mnuAP14|Journal", _
            "mnuAP15|General Ledger", _
            "-", _
            "mnuAP6|Profit && Loss - Accrual Basis", _
            "mnuAP7|Profit && Loss - Cash Basis", _
            "mnuAP13|Balance Sheet - Accrual Detail")

        '------------------------------------------------------------------------ Integration
        lp_FillPopup("mnuIntegration", "&Integration", Nothing, _
            "@mnuQB|&QuickBooks", _
            "@mnuPT|&Peachtree", _
            "@mnuMYOB|&MYOB", _
            "-", _
            "@mnuExportInvToLedes|&LEDES Export")

        ' mnuQBSend, mnuQBGet and MnuQBRpt are popups; mnuQB also lists their keys (its
        ' permission checks for the three menus).
        lp_FillPopup("mnuQB", "&QuickBooks", AddressOf mnuQB, _
            "mnuQBSettings|QuickBooks &Settings...", _
            "!mnuSingleMode|&Single-User File Mode", _
            "!MnuQbDelete|Allow &Deletions in QuickBooks", _
            "!mnuSubscribe|Real-Tim&e Sync With QuickBooks", _
            "-", _
            "@mnuQBSend|Se&nd to QuickBooks", _
            "@mnuQBGet|&Get from QuickBooks", _
            "-", _
            "MnuBQQBWiz|QuickBooks &Wizard", _
            "MnuBQQBSM|Smart &Match", _
            "@MnuQBRpt|QuickBooks &Reports", _
            "-", _
            "mnuAboutQB|&About QuickBooks")
        ' The send sub-menu's items are routed to mnuQB, the same handler as the parent popup that
        ' placed it through "@mnuQBSend".
        lp_FillPopup("mnuQBSend", "Se&nd to QuickBooks", AddressOf mnuQB, _
            "mnuQBSendEmployee|Employee", _
            "MnuQBSendVendors|Vendors", _
            "mnuQBSendClients|Client", _
            "mnuQBSendProjects|Project", _
            "mnuQBSendAccounts|Accounts", _
            "mnuQBSendActivity|Activity", _
            "mnuQBSendExpense|Expense", _
            "mnuQBSendPrjExpense|Project Expenses", _
            "mnuQBSendTimeEntries|Time Entry", _
            "mnuQBSendInvoice|Invoices", _
            "mnuQBSendPayment|Payments", _
            "mnuQBSendVendorBills|Vendor Bills", _
            "-", _
            "mnuQBSendAll|Send &All")
        ' The get sub-menu's items also go to mnuQB, so that one handler has to tell the send, get
        ' and settings keys apart by key alone.
        lp_FillPopup("mnuQBGet", "&Get from QuickBooks", AddressOf mnuQB, _
            "mnuQBGetFEmployee|Employee", _
            "mnuQBGetVendors|Vendors", _
            "mnuQBGetFCustomers|Client", _
            "mnuQBGetFJobs|Project", _
            "mnuQBGetFAccounts|Accounts", _
            "mnuQBGetFActivity|Activity", _
            "mnuQBGetFExpCodes|Expense", _
            "mnuQBGetFJobExp|Expense Log", _
            "mnuQBGetFTimeEntries|Time Entry", _
            "mnuQBGetFInvoice|Invoices", _
            "mnuQBGetFPayments|Payments", _
            "mnuQBGetFVendorBills|Vendor Bills", _
            "mnuQBGetFEstimates|Estimates", _
            "-", _
            "mnuQBGetFAll|Get &All")
        ' Unlike the send and get sub-menus, this reports sub-menu has a handler of its own,
        ' mnuQBReports.
        lp_FillPopup("MnuQBRpt", "QuickBooks &Reports", AddressOf mnuQBReports, _
            "MnuQbEmployee|Employees Synced with QuickBooks", _
            "MnuQbClient|Clients Synced with QuickBooks", _
            "MnuQbProject|Projects Synced with QuickBooks", _
            "MnuQbVendor|Vendors Synced with QuickBooks", _
            "MnuQbService|Service Items Synced with QuickBooks", _
            "MnuQbExpense|Expense Items Synced with QuickBooks", _
            "MnuQbTE|Time Entries Synced with QuickBooks", _
            "MnuQbExpenses|Expenses Synced with QuickBooks", _
            "MnuQbInvoice|Invoices Synced with QuickBooks", _
            "MnuQbPayment|Payments Synced with QuickBooks", _
            "mnuQBVB|Vendor Bills Synced with QuickBooks")

        ' The "@" items make mnuSendToPT and mnuGetFromPT, which the next two calls fill.
        ' mnuPTSmartMatch goes to mnuPT, as does the toolbar's kPTSmartMatch through its own
        ' lp_Route before lp_FillToolbar.
        lp_FillPopup("mnuPT", "&Peachtree", AddressOf mnuPT, _
            "mnuPTSyncSettings|Sync &Settings...", _
            "-", _
            "@mnuSendToPT|Se&nd to Peachtree", _
            "@mnuGetFromPT|&Get from Peachtree", _
            "-", _
            "mnuPTSmartMatch|Smart &Match", _
            "-", _
            "mnuPTAbout|&About Peachtree")
        ' The items of this send sub-menu are routed to mnuPT, the parent popup's handler.
        lp_FillPopup("mnuSendToPT", "Se&nd to Peachtree", AddressOf mnuPT, _
            "mnuSendToPTEmployees|Employees", _
            "mnuSendToPTVendors|Vendor", _
            "mnuSendToPTClients|Clients", _
            "mnuSendToPTProjects|Projects", _
            "mnuSendToPTCOA|Chart of Accounts", _
            "mnuSendToPTActivities|Activity", _
            "mnuSendToPTExpenseItems|Expense Items", _
            "mnuSendToPTTimeEntries|Time Entry", _
            "mnuSendToPTEL|Expense Log", _
            "mnuSendToPTInvoices|Invoices", _
            "mnuSendToPTPayments|Payments", _
            "mnuSendToPTPO|Purchase Orders", _
            "mnuSendToPTVB|Vendor Bills", _
            "-", _
            "mnuSendToPTAll|Send &All")
        ' The items of this get sub-menu are routed to mnuPT as well.
        lp_FillPopup("mnuGetFromPT", "&Get from Peachtree", AddressOf mnuPT, _
            "mnuGetFromPTEmployees|Employees", _
            "mnuGetFromPTVendors|Vendor", _
            "mnuGetFromPTClients|Clients", _
            "mnuGetFromPTJobs|Jobs", _
            "mnuGetFromPTCOA|Chart of Accounts", _
            "mnuGetFromPTServiceItems|Service Items", _
            "mnuGetFromPTChargeItems|Charge Items", _
            "mnuGetFromPTTimeEntries|Time Entry", _
            "mnuGetFromPTExpenses|Expense Log", _
            "mnuGetFromPTInvoices|Invoices", _
            "mnuGetFromPTPayments|Payments", _
            "mnuGetFromPTPO|Purchase Orders", _
            "mnuGetFromPTVB|Vendor Bills", _
            "-", _
            "mnuGetFromPTAll|Get &All")

        ' mnuSmartMatch, which has no suffix, is this popup's smart-match item and goes to
        ' mnuMYOB; it is a different key from mnuPTSmartMatch.
        lp_FillPopup("mnuMYOB", "&MYOB", AddressOf mnuMYOB, _
            "mnuMYOBSyncSettings|Sync &Settings...", _
            "-", _
            "@mnuSendToMYOB|Se&nd to MYOB", _
            "@mnuGetFromMYOB|&Get from MYOB", _
            "-", _
            "mnuSmartMatch|Smart &Match", _
            "-", _
            "mnuMYOBAbout|&About MYOB")
        ' The send sub-menu's items are routed to mnuMYOB, the same handler as its parent popup.
        lp_FillPopup("mnuSendToMYOB", "Se&nd to MYOB", AddressOf mnuMYOB, _
            "mnuSendToMYOBEmployees|Employees", _
            "mnuSendToMYOBVendors|Vendor", _
            "mnuSendToMYOBClients|Clients", _
            "mnuSendToMYOBProjects|Projects", _
            "mnuSendToMYOBCOA|Chart of Accounts", _
            "mnuSendToMYOBActivities|Activity", _
            "mnuSendToMYOBExpenseItems|Expense Items", _
            "mnuSendToMYOBTimeEntries|Time Entry", _
            "mnuSendToMYOBInvoices|Invoices", _
            "mnuSendToMYOBPayments|Payments", _
            "mnuSendToMYOBPO|Purchase Orders", _
            "-", _
            "mnuSendToMYOBAll|Send &All")
        ' The get sub-menu's items are routed to mnuMYOB too.
        lp_FillPopup("mnuGetFromMYOB", "&Get from MYOB", AddressOf mnuMYOB, _
            "mnuGetFromMYOBEmployees|Employees", _
            "mnuGetFromMYOBVendors|Suppliers as Vendor", _
            "mnuGetFromMYOBClients|Clients", _
            "mnuGetFromMYOBJobs|Jobs as Projects", _
            "mnuGetFromMYOBCOA|Chart of Accounts", _
            "mnuGetFromMYOBActivities|Activity", _
            "mnuGetFromMYOBExpenses|Expense Items", _
            "mnuGetFromMYOBTimeEntries|Activity Slips as Time Entry", _
            "mnuGetFromMYOBInvoices|Invoices", _
            "mnuGetFromMYOBPayments|Payments", _
            "mnuGetFromMYOBPO|Purchase Orders", _
            "-", _
            "mnuGetFromMYOBAll|Get &All")

        ' The export popup's items go to mnuExportInvToLedes. The separator puts mnuAboutLedes in
        ' a group of its own below the two format items.
        lp_FillPopup("mnuExportInvToLedes", "&LEDES Export", AddressOf mnuExportInvToLedes, _
            "mnuLedes1998Format|LEDES &1998 Format...", _
            "mnuLedes2KXML|LEDES &2000 XML...", _
            "-", _
            "mnuAboutLedes|&About LEDES")

        '------------------------------------------------------------------------ Wizards
        ' The captions of menuEmployee, menuClient, menuProject, mnuACWizard and mnuExpWizard are
        ' the label words alone: fp_DisplayCustomLabels reads them back as the current labels.
        lp_FillPopup("mnuWizards", "&Wizards", AddressOf mnuWizards, _
            "MnuInterview|&Interview", _
            "-", _
            "menuEmployee|Employee", _
            "menuClient|Client", _
            "menuProject|Project", _
            "mnuACWizard|Activity", _
            "mnuExpWizard|Expense", _
            "mnuSFSWiz|Service Fee Schedule", _
            "mnuEFSWiz|Expense Fee Schedule", _
            "-", _
            "mnuBAWWiz|Invoice (Billing Agent)", _
            "menuPhasedInv|Phased Invoice", _
            "kBQTS|Timeslips Conversion")

        '------------------------------------------------------------------------ Settings
        lp_FillPopup("mnuSettings", "&Settings", AddressOf mnuSettings, _
            "mnuSettingsPreferences|&Preferences", _
            "mnuSettingsSystem|&System Settings", _
            "mnuCustomLabel|Custom &Labels", _
            "kCurrencyMultiplier|&Currency Multiplier", _
            "kAutoComplete|&Auto Complete", _
            "mnuEmpControl|Employee Control", _
            "-", _
            "@mnuSecurity|Securit&y")
        ' The Security sub-menu's items are routed to mnuSettings, the parent's handler. That is
        ' also where the toolbar alias kSecurity>kSetSecurity ends up.
        lp_FillPopup("mnuSecurity", "Securit&y", AddressOf mnuSettings, _
            "kSetSecurity|&Set Security", _
            "kTurnSecurityOnOff|Turn Security On")

        '------------------------------------------------------------------------ Utilities
        lp_FillPopup("mnuUtilities", "&Utilities", AddressOf mnuUtilities, _
            "mnuQuickUpdate|&Quick Update", _
            "mnuImportExport|&Import/Export", _
            "mnuImportAC|Import Activity Codes", _
            "-", _
            "mnuFileBackup|&Backup Data File", _
            "mnuFileRestore|&Restore Data File", _
            "mnuArchive|&Archive && Restore", _
            "-", _
            "@menuRepairDB|Re&pair", _
            "kOptimizeViews|Optimize &Views", _
            "mnuSettingsUtilsTime|Optimize &Time Entries", _
            "mnuSettingsUtilsExpense|Optimize &Expense Log", _
            "munUtilsRecalcAccount|Recalculate Client Ba&lances", _
            "mnuSettingsUtilsCloseGlobal|Close Data File &Connections", _
            "-", _
            "@mnuChangeIDs|C&hange ID", _
            "kReAssignEmployee|Re-Assign Employee", _
            "!mnuCustomLabelsOff|Turn Custom Labels &Off")
        ' The Repair sub-menu's two items go to mnuUtilities, the handler of the Utilities menu
        ' that placed it.
        lp_FillPopup("menuRepairDB", "Re&pair", AddressOf mnuUtilities, _
            "mnuSettingsUtilsRepair|Repair &Data File", _
            "mnuSettingsRepairOtherTables|Repair &Other Tables")
        ' The Change ID sub-menu's items also go to mnuUtilities, and its separator sets mnuChange
        ' apart from the per-record items.
        lp_FillPopup("mnuChangeIDs", "C&hange ID", AddressOf mnuUtilities, _
            "mnuChange|&Change ID...", _
            "-", _
            "mnuChangeEmployeeID|Change Employee ID", _
            "mnuChangeClientID|Change Client ID", _
            "mnuChangeProjectID|Change Project ID", _
            "mnuChangeActivityID|Change Activity ID", _
            "mnuChangeExpenseID|Change Expense ID", _
            "mnuChangeVendorID|Change Vendor ID", _
            "mnuChangeSFSID|Change Service Fee Schedule ID", _
            "mnuChangeEFSID|Change Expense Fee Schedule ID", _
            "mnuChangeBudgetID|Change Budget ID", _
            "mnuChangeEstimateID|Change Estimate ID")

        '------------------------------------------------------------------------ Add-Ons
        lp_FillPopup("mnuAddOns", "A&dd-Ons", AddressOf mnuAddOns, _
            "keTools|eTools", _
            "kAgent|Agent", _
            "kAssistant|Assistant", _
            "kOutlook|Outlook", _
            "kPalm|Palm", _
            "kCE|Pocket PC", _
            "kMobile|Mobile", _
            "kHR|HR", _
            "kWebSuite|Web Suite")

        '------------------------------------------------------------------------ Help
        ' Help > Register goes to mnuFile, as frmCompany's Registration button calls it.
        lp_Route(AddressOf mnuFile, "mnuHelpRegister")
        ' mnuHelpRegister was routed to mnuFile just above. Because lp_Route keeps a key's first
        ' handler, this call's attempt to route it to mnuHelp is dropped. If that lp_Route were
        ' moved below this call, Register would go to mnuHelp instead.
        lp_FillPopup("mnuHelp", "&Help", AddressOf mnuHelp, _
            "mnuHelpContents|&Contents", _
            "mnuHelpSearch|&Search", _
            "mnuHelpFAQ|&FAQ", _
            "-", _
            "kSupport|Online &Support", _
            "kDownload|&Downloads", _
            "mnuGetUpdates|Get &Updates", _
            "-", _
            "mnuHelpRegister|&Register", _
            "mnuHelpAbout|&About")

        ' The Small Business Accounting tools: fp_DisplayCustomLabels renames them and
        ' frmMain_Load restores mnuSubscribeSBA's state, but no handler acts on them, so they stay
        ' off the menus.
        lp_AddRootTools( _
            "mnuSendToSBAEmployees|Employees", _
            "mnuSendToSBAVendors|Vendor", _
            "mnuSendToSBAClients|Clients", _
            "mnuSendToSBAProjects|Projects", _
            "mnuSendToSBAActivities|Activity", _
            "mnuSendToSBAExpenseItems|Expense Items", _
            "mnuSendToSBATimeEntries|Time Entry", _
            "mnuGetFromSBAEmployees|Employees", _
            "mnuGetFromSBAVendors|Vendor", _
            "mnuGetFromSBAClients|Clients", _
            "mnuGetFromSBAExpenses|Expense Log", _
            "mnuGetFromSBATimeEntries|Time Entry", _
            "!mnuSubscribeSBA|Subscribe to Small Business Accounting")

        '------------------------------------------------------------------------ the toolbars
        Dim lo_MenuBar As New MenuBarToolbar("MenuBar")
        ' The menu bar is a MenuBarToolbar. Docked row 0 of the top dock area puts it above the
        ' main toolbar, which takes row 1.
        lo_MenuBar.Text = "Menu Bar"
        lo_MenuBar.DockedPosition = DockedPosition.Top
        lo_MenuBar.DockedRow = 0
        ' The main toolbar is an ordinary UltraToolbar; its buttons are placed by lp_FillToolbar
        ' below.
        Dim lo_MainToolbar As New UltraToolbar("MainToolbar")
        lo_MainToolbar.Text = "Main Toolbar"
        lo_MainToolbar.DockedPosition = DockedPosition.Top
        lo_MainToolbar.DockedRow = 1
        ' Toolbars(0) is the menu bar and Toolbars(1) the main toolbar, which frmMain.New shows
        ' or hides (SHOW_MAIN_TOOLBAR) and fp_DisplayCustomLabels reads.
        Me.MainMenu.Toolbars.AddRange(New UltraToolbar() {lo_MenuBar, lo_MainToolbar})

        ' AddToolRange places instances of root tools by key, so every key listed must already be
        ' in MainMenu.Tools. That is why the toolbars are filled only after every lp_FillPopup
        ' call. The array's order is the left-to-right order of the top-level menus.
        lo_MenuBar.Tools.AddToolRange(New String() {"mnuFile", "mnuEdit", "mnuView", "mnuProjects", _
            "mnuTimeExp", "mnuBilling", "mnuAccounting", "mnuReports", "mnuIntegration", _
            "mnuWizards", "mnuSettings", "mnuUtilities", "mnuAddOns", "mnuHelp"})

        ' "key>menu key|Caption": the button does what the menu item does (fo_ToolAliases).
        lp_Route(AddressOf mnuPT, "kPTSmartMatch")
        ' For "kProj>mnuProjectsReview|Project", kProj becomes a new button captioned and
        ' tooltipped "Project", and fo_ToolAliases("kProj") becomes "mnuProjectsReview". Items
        ' with no ">", such as kSimpleTC, reuse the tool the Time & Expense menu made and keep its
        ' route to mnuTimeExp. kPTSmartMatch is on no menu, which is why it is routed by hand just
        ' above.
        lp_FillToolbar(lo_MainToolbar, _
            "kCompany>mnuSettingsCompany|Company", _
            "kEmp>mnuViewEmployee|Employee", _
            "kClient>mnuViewClient|Client", _
            "kProj>mnuProjectsReview|Project", _
            "kProjCtrl>mnuProjectControl|Project Control", _
            "kBudget>mnuProjectsBudget|Budget", _
            "kEstimate>mnuProjectsEstimate|Estimate", _
            "kAC>mnuViewActivity|Activity", _
            "kEC>mnuViewExpense|Expense", _
            "kVendor>mnuVendors|Vendor", _
            "-", _
            "kTE>mnuSheetView|Time Entry", _
            "kSimpleTC|Simple Time Entry", _
            "kEL>mnuProjectsExpense|Expense Log", _
            "kSimpleEL|Simple Expense Log", _
            "-", _
            "kBR>mnuBillingReview|Billing Review", _
            "kIR>mnuBillingInvoiceReview|Invoice Review", _
            "kMI>mnuBillingManInv|Manual Invoice", _
            "kPayment>mnuBillingApply|Payments", _
            "kBS>mnuBillingSchedule|Billing Schedule", _
            "KRetainer>mnuRetainerH|Retainer History", _
            "-", _
            "kJournal>mnuProjectJournal|Project Journal", _
            "KDocMng>mnuDocManagement|Document Management", _
            "kRpts>mnuMoreReports|Reports", _
            "kPTSmartMatch|Peachtree Smart Match", _
            "-", _
            "kPrefs>mnuSettingsPreferences|Preferences", _
            "kSet>mnuSettingsSystem|Settings", _
            "kCustLabel>mnuCustomLabel|Custom Labels", _
            "kSecurity>kSetSecurity|Security")

    End Sub

    ''' <summary>
    ''' Makes the popup pKey (when it is not made yet) and places its items in it; every item
    ''' that is not a popup is routed to pHandler. A key already routed keeps its first handler.
    ''' </summary>
    Private Sub lp_FillPopup(ByVal pKey As String, ByVal pCaption As String, ByVal pHandler As ToolClickEventHandler, ByVal ParamArray pItems() As String)
        ' If a parent's "@" item made this popup first, the existing popup is returned and
        ' pCaption is ignored. For a key not yet known, the popup is created and registered in
        ' MainMenu.Tools.
        Dim lo_Popup As PopupMenuTool = lf_RootPopup(pKey, pCaption)
        ' A "-" adds nothing itself; it only marks the next real item as the first of a group. A
        ' trailing "-" therefore has no effect, and consecutive separators act as one.
        Dim lb_NewGroup As Boolean = False
        Dim ls_Item As String
        For Each ls_Item In pItems
            If ls_Item = "-" Then
                lb_NewGroup = True
                Continue For
            End If
            ' The first character decides the kind, so every item must be non-empty; for ""
            ' Substring(0, 1) throws.
            Dim ls_Kind As String = ls_Item.Substring(0, 1)
            ' Only "@" and "!" are markers, and they are stripped. Any other first character
            ' belongs to the key, so ls_Kind is cleared. For example, "!mnuSingleMode|&Single-User
            ' File Mode" gives kind "!" and leaves "mnuSingleMode|&Single-User File Mode".
            If ls_Kind = "@" Or ls_Kind = "!" Then ls_Item = ls_Item.Substring(1) Else ls_Kind = ""
            ' Every item needs a "|": without one, ls_Parts has a single element and ls_Parts(1)
            ' throws. Any text after a second "|" is left out of the caption.
            Dim ls_Parts() As String = ls_Item.Split("|"c)
            Dim ls_Key As String = ls_Parts(0)
            Dim ls_Caption As String = ls_Parts(1)
            ' A sub-popup is only made or fetched here; it is neither routed nor filled. Its own
            ' later lp_FillPopup call adds its items.
            If ls_Kind = "@" Then
                lf_RootPopup(ls_Key, ls_Caption)
            Else
                ' lf_RootTool returns an existing tool unchanged, so a key placed twice keeps its
                ' first caption and kind. "!" makes a state button only when this is the first
                ' time the key is created.
                lf_RootTool(ls_Key, ls_Caption, ls_Kind = "!")
                ' With Nothing as the handler, as for kUseRegister, mnuIntegration and the empty
                ' report popups, the items get no route.
                If Not pHandler Is Nothing Then lp_Route(pHandler, ls_Key)
            End If
            ' AddTool places an instance of this key's root tool in the popup. Caption and tooltip
            ' live in the shared properties, while IsFirstInGroup is set per instance, so a
            ' separator before a tool in one menu does not put one before it anywhere else.
            Dim lo_Instance As ToolBase = lo_Popup.Tools.AddTool(ls_Key)
            If lb_NewGroup Then
                ' In File, the "-" after mnuFileOpen makes mnuUserManagement first in its group,
                ' so a line is drawn above it. The flag is then cleared, so only that one item
                ' starts the group.
                lo_Instance.InstanceProps.IsFirstInGroup = True
                lb_NewGroup = False
            End If
        Next
    End Sub

    ''' <summary>Places the toolbar's buttons; "key>menu key" makes the button an alias of that menu item.</summary>
    Private Sub lp_FillToolbar(ByVal pToolbar As UltraToolbar, ByVal ParamArray pItems() As String)
        ' Separators work as in lp_FillPopup: each "-" marks only the next button as the first of
        ' a group.
        Dim lb_NewGroup As Boolean = False
        Dim ls_Item As String
        For Each ls_Item In pItems
            If ls_Item = "-" Then
                lb_NewGroup = True
                Continue For
            End If
            Dim ls_Parts() As String = ls_Item.Split("|"c)
            Dim ls_Key As String = ls_Parts(0)
            Dim ls_Target As String = ""
            ' IndexOf finds the first ">". For "kTE>mnuSheetView" the target is "mnuSheetView" and
            ' the key is "kTE".
            If ls_Key.Contains(">") Then
                ls_Target = ls_Key.Substring(ls_Key.IndexOf(">") + 1)
                ls_Key = ls_Key.Substring(0, ls_Key.IndexOf(">"))
                ' The indexer overwrites, so a button aliased twice keeps its last target, unlike
                ' lp_Route, which keeps the first.
                fo_ToolAliases(ls_Key) = ls_Target
            End If
            ' Toolbar buttons are always plain buttons. lp_FillToolbar routes nothing, so a button
            ' with neither an alias nor an earlier route is clicked to no effect.
            Dim lo_Tool As ToolBase = lf_RootTool(ls_Key, ls_Parts(1), False)
            ' SharedProps belong to every instance of the tool, so for a reused key such as
            ' kSimpleEL this tooltip also applies to its menu item.
            lo_Tool.SharedProps.ToolTipText = ls_Parts(1)
            ' The instance is added to the given toolbar, whose Tools order gives the buttons'
            ' left-to-right order.
            Dim lo_Instance As ToolBase = pToolbar.Tools.AddTool(ls_Key)
            If lb_NewGroup Then
                lo_Instance.InstanceProps.IsFirstInGroup = True
                lb_NewGroup = False
            End If
        Next
    End Sub

    ''' <summary>Makes tools that are looked up by key but placed on no menu.</summary>
    Private Sub lp_AddRootTools(ByVal ParamArray pItems() As String)
        ' These tools sit in MainMenu.Tools so that code can look them up and rename them by key.
        ' With no instance they appear nowhere, and with no route a click on them would reach no
        ' handler.
        Dim ls_Item As String
        For Each ls_Item In pItems
            ' Only "!" is recognised here; an "@" prefix would stay part of the key.
            Dim lb_State As Boolean = ls_Item.StartsWith("!")
            If lb_State Then ls_Item = ls_Item.Substring(1)
            Dim ls_Parts() As String = ls_Item.Split("|"c)
            lf_RootTool(ls_Parts(0), ls_Parts(1), lb_State)
        Next
    End Sub

    ''' <summary>
    ''' A key already in fo_ToolHandlers is skipped without notice, so the first route wins. The
    ''' dictionary ignores case, so "MnuQbDelete" and "mnuqbdelete" count as the same key.
    ''' </summary>
    Private Sub lp_Route(ByVal pHandler As ToolClickEventHandler, ByVal ParamArray pKeys() As String)
        Dim ls_Key As String
        For Each ls_Key In pKeys
            If Not fo_ToolHandlers.ContainsKey(ls_Key) Then fo_ToolHandlers.Add(ls_Key, pHandler)
        Next
    End Sub

    Private Function lf_RootPopup(ByVal pKey As String, ByVal pCaption As String) As PopupMenuTool
        ' An existing key is cast to PopupMenuTool, so a key first made as a button by lf_RootTool
        ' cannot later serve as a popup: the cast would throw InvalidCastException.
        If Me.MainMenu.Tools.Exists(pKey) Then Return CType(Me.MainMenu.Tools(pKey), PopupMenuTool)
        Dim lo_Popup As New PopupMenuTool(pKey)
        lo_Popup.SharedProps.Caption = pCaption
        ' The popup is added to the manager's root Tools so that menus and toolbars can place
        ' instances of it by key.
        Me.MainMenu.Tools.AddRange(New ToolBase() {lo_Popup})
        Return lo_Popup
    End Function

    Private Function lf_RootTool(ByVal pKey As String, ByVal pCaption As String, ByVal pState As Boolean) As ToolBase
        ' An existing tool comes back as it is, whatever pCaption or pState say; the first call
        ' for a key decides both.
        If Me.MainMenu.Tools.Exists(pKey) Then Return Me.MainMenu.Tools(pKey)
        Dim lo_Tool As ToolBase
        If pState Then
            ' "!" items become StateButtonTools, which hold a checked state, such as mnuSingleMode
            ' or mnuCustomLabelsOff.
            lo_Tool = New StateButtonTool(pKey, "")
        Else
            lo_Tool = New ButtonTool(pKey)
        End If
        lo_Tool.SharedProps.Caption = pCaption
        Me.MainMenu.Tools.AddRange(New ToolBase() {lo_Tool})
        Return lo_Tool
    End Function

    ''' <summary>
    ''' Sends each click of the main menu and main toolbar to the handler named for its menu
    ''' (fo_ToolHandlers); a toolbar alias is sent as a click of its menu item. Items made at run
    ''' time go by the menu they sit in: memorized reports to mnuMemorizedReports, favourite
    ''' reports to mnuFavoriteReports, register accounts to fp_AccountRegister (the items of a
    ''' memorized report group have their own handler, GroupItem_ToolClick). fb_IgnoreToolClick is
    ''' left to the handlers that test it.
    ''' </summary>
    Private Sub MainMenu_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles MainMenu.ToolClick
        ' This starts as the clicked key and is replaced below by the menu key when the click came
        ' from a toolbar alias.
        Dim ls_Key As String = e.Tool.Key
        Dim lo_Args As ToolClickEventArgs = e
        Dim ls_Target As String = Nothing
        Dim lo_Handler As ToolClickEventHandler = Nothing

        Try
            ' When kSecurity is clicked, this finds "kSetSecurity", so both the handler lookup and
            ' the handler's Select Case see kSetSecurity, which the Security sub-menu routed to
            ' mnuSettings.
            If fo_ToolAliases.TryGetValue(ls_Key, ls_Target) Then
                ls_Key = ls_Target
                ' New args are built on the menu item's tool, with the second argument Nothing, so
                ' the handler reads the menu key from e.Tool.Key rather than the button's key.
                lo_Args = New ToolClickEventArgs(MainMenu.Tools(ls_Key), Nothing)
            End If

            ' Routed keys are tried first, so a run-time item whose key matches a routed key goes
            ' to that handler, not to the report or register branches.
            If fo_ToolHandlers.TryGetValue(ls_Key, lo_Handler) Then
                lo_Handler(sender, lo_Args)
            ElseIf lf_IsItemOf("mnuMemorizedReports", ls_Key) Then
                mnuMemorizedReports(sender, e)
            ElseIf lf_IsItemOf("mnuFavorites", ls_Key) Then
                mnuFavoriteReports(sender, e)
            ElseIf lf_IsItemOf("kUseRegister", ls_Key) Then
                fp_AccountRegister(sender, e)
            End If
        Catch ex As Exception
            ' An exception thrown by any handler is caught here and passed to gp_ExceptionHandler,
            ' so it does not leave the click event. Keys that match no branch, such as the
            ' mnuSendToSBA… root tools, do nothing.
            gp_ExceptionHandler(ex, False, False)
        End Try
    End Sub

    ''' <summary>True when the popup pPopupKey holds a tool of this key itself (not in a sub-menu).</summary>
    Private Function lf_IsItemOf(ByVal pPopupKey As String, ByVal pKey As String) As Boolean
        ' The result is False when the popup was never made, which keeps the cast below from
        ' failing on a missing key.
        If Not MainMenu.Tools.Exists(pPopupKey) Then Return False
        ' The popup's Tools collection holds only its direct items, so a key inside a nested popup
        ' is not found.
        Return CType(MainMenu.Tools(pPopupKey), PopupMenuTool).Tools.Exists(pKey)
    End Function

    ''' <summary>
    ''' frmMain_Load keeps fb_IgnoreToolClick True while it restores the menus' states; once the
    ''' form has loaded, tool clicks and explorer bar clicks are taken.
    ''' </summary>
    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        ' MyBase.OnLoad raises Load, so frmMain_Load runs to its end before the next line. Clicks
        ' raised while it restores the menus' states are still ignored.
        MyBase.OnLoad(e)
        ' If the flag were cleared before MyBase.OnLoad, the clicks raised while the menus are
        ' being restored would reach the handlers.
        fb_IgnoreToolClick = False
    End Sub

#End Region

#Region " Explorer bar "

    ''' <summary>
    ''' The explorer bar's groups and items. MainExpBar_ItemClick goes by each item's Tag and
    ''' reaches some items by group index and key: group 0 holds Project and Client, group 1 the
    ''' time entry screens, group 2 the billing screens. Keys equal tags.
    ''' </summary>
    Private Sub lp_BuildExplorerBar()
        ' Home is added first, so it becomes group 0, holding the Project and Client items that
        ' MainExpBar_ItemClick reaches by index and key.
        Dim lo_Home As New UltraExplorerBarGroup("Home")
        lo_Home.Text = "Home"
        lo_Home.Items.AddRange(New UltraExplorerBarItem() { _
            lf_ExpBarItem("Home", "Home"), _
            lf_ExpBarItem("Management", "Management"), _
            lf_ExpBarItem("HomeTimeExpense", "Time and Expense"), _
            lf_ExpBarItem("HomeBilling", "Billing"), _
            lf_ExpBarItem("Accounting", "Accounting"), _
            lf_ExpBarItem("Dashboard", "Dashboard"), _
            lf_ExpBarItem("Project", "Project"), _
            lf_ExpBarItem("Client", "Client"), _
            lf_ExpBarItem("Employee", "Employee"), _
            lf_ExpBarItem("Vendor", "Vendor")})

        ' This becomes group 1, the time entry screens. Its first item reuses the group's key
        ' "TimeExpense", which is allowed because groups and items are keyed in separate
        ' collections.
        Dim lo_TimeExpense As New UltraExplorerBarGroup("TimeExpense")
        lo_TimeExpense.Text = "Time and Expense"
        lo_TimeExpense.Items.AddRange(New UltraExplorerBarItem() { _
            lf_ExpBarItem("TimeExpense", "Time and Expense Navigator"), _
            lf_ExpBarItem("Time Entry", "Time Entry"), _
            lf_ExpBarItem("Expense Log", "Expense Log"), _
            lf_ExpBarItem("Calendar View", "Calendar View"), _
            lf_ExpBarItem("Timer", "Timer")})

        ' This becomes group 2, the billing screens. Its navigator item again shares the key
        ' "Billing" with its group.
        Dim lo_Billing As New UltraExplorerBarGroup("Billing")
        lo_Billing.Text = "Billing"
        lo_Billing.Items.AddRange(New UltraExplorerBarItem() { _
            lf_ExpBarItem("Billing", "Billing Navigator"), _
            lf_ExpBarItem("Billing Review", "Billing Review"), _
            lf_ExpBarItem("Invoice Review", "Invoice Review"), _
            lf_ExpBarItem("Manual Invoice", "Manual Invoice"), _
            lf_ExpBarItem("Payments", "Payments")})

        ' This becomes group 3. Its Employee, Client and Project items carry a "W" suffix, so
        ' their tags differ from Home's items of the same text, and going by Tag keeps the wizards
        ' apart from the screens.
        Dim lo_Wizards As New UltraExplorerBarGroup("Wizards")
        lo_Wizards.Text = "Wizards"
        ' The first key and tag are built from the ApplicationName resource, so the tag this item
        ' is matched by changes with that resource.
        lo_Wizards.Items.AddRange(New UltraExplorerBarItem() { _
            lf_ExpBarItem("" & My.Resources.ApplicationName & " Interview", "Interview"), _
            lf_ExpBarItem("EmployeeW", "Employee"), _
            lf_ExpBarItem("ClientW", "Client"), _
            lf_ExpBarItem("ProjectW", "Project"), _
            lf_ExpBarItem("Activity", "Activity"), _
            lf_ExpBarItem("Expense", "Expense"), _
            lf_ExpBarItem("Service Fee Schedule", "Service Fee Schedule"), _
            lf_ExpBarItem("Expense Fee Schedule", "Expense Fee Schedule"), _
            lf_ExpBarItem("Invoice", "Invoice"), _
            lf_ExpBarItem("Phased Invoice", "Phased Invoice"), _
            lf_ExpBarItem("Timeslips Conversion", "Timeslips Conversion")})

        ' The array order gives the group indexes the click handler relies on (Home 0, Time and
        ' Expense 1, Billing 2, Wizards 3); reordering it shifts those indexes.
        Me.MainExpBar.Groups.AddRange(New UltraExplorerBarGroup() {lo_Home, lo_TimeExpense, lo_Billing, lo_Wizards})
    End Sub

    ''' <summary>
    ''' Key and Tag get the same text, which lets MainExpBar_ItemClick go by Tag and other code
    ''' reach an item by key.
    ''' </summary>
    Private Function lf_ExpBarItem(ByVal pKey As String, ByVal pText As String) As UltraExplorerBarItem
        Dim lo_Item As New UltraExplorerBarItem(pKey)
        lo_Item.Tag = pKey
        lo_Item.Text = pText
        Return lo_Item
    End Function

#End Region

#Region " Menu handlers the other pieces call "

    ''' <summary>
    ''' File menu: new and open data file (through NewDatabase and openDatabase, which take the
    ''' data file's path), print setup, and Help > Register, which frmCompany's Registration
    ''' button also calls.
    ''' </summary>
    Public Sub mnuFile(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        ' For a toolbar alias this key is already the menu key, replaced in MainMenu_ToolClick;
        ' frmCompany's Registration button reaches the mnuHelpRegister case through this same
        ' Select Case.
        Select Case e.Tool.Key
            Case "mnuFileOpen"
                ' The form's one diaFileOpen is reused. FileName is cleared so the last pick is
                ' not preselected, and RestoreDirectory, set in InitializeComponent, puts the
                ' working directory back after browsing.
                With diaFileOpen
                    .Title = "Open Company"
                    .Filter = "Data files (*.mdb;*.db)|*.mdb;*.db|All files (*.*)|*.*"
                    .CheckFileExists = True
                    .FileName = ""
                    ' Cancelling or closing the dialog leaves the data file that is open as it is.
                    If .ShowDialog(Me) <> System.Windows.Forms.DialogResult.OK Then Exit Sub
                    ' CheckFileExists makes the dialog accept only an existing file, so
                    ' openDatabase is always given the path of a file that existed when it was
                    ' picked.
                    openDatabase(.FileName)
                End With
            Case "mnuFileNew"
                ' A new SaveFileDialog is made on each call, with its own settings, instead of
                ' reusing diaFileOpen.
                Dim lo_Save As New System.Windows.Forms.SaveFileDialog
                With lo_Save
                    .Title = "New Company"
                    .Filter = "Data files (*.mdb;*.db)|*.mdb;*.db|All files (*.*)|*.*"
                    ' When a name is typed without an extension, such as "Acme", DefaultExt turns
                    ' it into "Acme.mdb".
                    .DefaultExt = "mdb"
                    .FileName = "BillQuick.mdb"
                    ' OverwritePrompt asks for confirmation before an existing file is accepted as
                    ' the new company's path.
                    .OverwritePrompt = True
                    If .ShowDialog(Me) <> System.Windows.Forms.DialogResult.OK Then Exit Sub
                    ' NewDatabase is given the chosen path.
                    NewDatabase(.FileName)
                End With
                lo_Save.Dispose()
            Case "mnuUserManagement"
                ' frmCompany's licence message sends the user to this utility in the File menu.
                BQUserManagment2011.clsUserAccessMain.gf_ShowUserManagement(Me, gs_ConnectString, gsHelpFilePath)
            Case "mnuFilePrintSetup"
                ' Print setup is handled entirely by fp_FilePrintSetup; this case only forwards
                ' the click.
                fp_FilePrintSetup()
            Case "mnuHelpRegister"
                ' The registration page is opened through the system's opener, with the company
                ' name and address filled in.
                Try
                    ' The company's name, address, city, state, zip and phone are each trimmed and
                    ' passed through MyUrlEncode before being joined into the query string.
                    ' Process.Start hands the address to the system's default opener, and the
                    ' empty Catch makes a failure to start it end the click with nothing shown.
                    Process.Start(New ProcessStartInfo("http://www.product-site.example/Register.asp?Product=" & MyUrlEncode(My.Resources.ApplicationName) & _
                        "&Company=" & MyUrlEncode(Trim(gs_CoName)) & "&Address=" & MyUrlEncode(Trim(gs_CoAddress)) & _
                        "&City=" & MyUrlEncode(Trim(gs_CoCity)) & "&State=" & MyUrlEncode(Trim(gs_CoState)) & _
                        "&Zip=" & MyUrlEncode(Trim(gs_CoZip)) & "&Phone=" & MyUrlEncode(Trim(gs_CoPhone))))
                Catch ex As Exception
                End Try
        End Select
    End Sub

    ''' <summary>
    ''' View menu: the navigator and dashboard (openDatabase and NewDatabase show the navigator
    ''' through mnuViewNavigator), the master files, reminders, to-do tasks and messages. The
    ''' navigator's tiles also send their View items here (frmNavRole.fp_ShowForm), among them
    ''' mnuRetainerH, which the Billing menu's handler opens.
    ''' </summary>
    Public Sub mnuView(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        Select Case e.Tool.Key
            Case "mnuViewNavigator"
                ' The navigator and the dashboard both go through fp_LoadNavigator; the two calls
                ' differ only in the first argument.
                fp_LoadNavigator("", "")
            Case "mnuViewDashboard"
                fp_LoadNavigator("frmDashboard", "")
            Case "mnuSettingsCompany"
                fp_SettingsCompany()
            Case "mnuViewEmployee"
                ' lp_ShowScreen does nothing when DefInstance gives Nothing, so no screen appears
                ' in that case.
                lp_ShowScreen(frmEmp.DefInstance)
            Case "mnuViewClient"
                lp_ShowScreen(frmClient.DefInstance)
            Case "mnuViewActivity"
                lp_ShowScreen(frmActivity.DefInstance)
            Case "mnuViewExpense"
                lp_ShowScreen(frmExpense.DefInstance)
            Case "mnuViewFee"
                lp_ShowScreen(frmFeeShed.DefInstance)
            Case "mnuViewClientContact"
                lp_ShowScreen(frmCliCon.DefInstance)
            Case "mnuVendors"
                ' As the explorer bar's Vendor item: a vendor screen without access is disposed.
                Dim insVendor As frmVendor = frmVendor.DefInstance
                ' If DefInstance gives Nothing, nothing is shown and the click ends quietly.
                If insVendor IsNot Nothing Then
                    ' The parent is assigned before NoAccess is read, and a screen without access
                    ' is disposed without being shown.
                    fp_AssignParent(insVendor)
                    If insVendor.NoAccess Then
                        insVendor.Dispose()
                        Exit Sub
                    End If
                    insVendor.Show()
                    insVendor.BringToFront()
                End If
            Case "mnuViewReminders"
                fp_viewReminders()
            Case "kToDoTasks"
                ' The same edition rule as the reminders' To-Do item (frmReminder.View).
                If gs_ProdFlavor = "ENT" Or gs_ProdFlavor = "PRO" Or gb_InEvalMode Then
                Else
                    If gs_ProdFlavor = "BAS" Then
                        MsgBox(My.Resources.BasicMessage, MsgBoxStyle.Information, My.Resources.ApplicationName)
                    Else
                        MsgBox(My.Resources.LiteMessage, MsgBoxStyle.Information, My.Resources.ApplicationName)
                    End If
                    Exit Sub
                End If
                ' The task screen is shown only when fbAllowRead is True; otherwise it is disposed
                ' without appearing.
                If frmTasks.fbAllowRead Then
                    lp_ShowScreen(frmTasks)
                Else
                    frmTasks.Dispose()
                End If
            Case "kMessages"
                ' The same edition rule and set-up as the reminders' Message command (frmReminder.Messages).
                If gvi_NumOfPaidUsers = 1 Then
                    MsgBox(My.Resources.LiteMessage, MsgBoxStyle.Information, My.Resources.ApplicationName)
                    Exit Sub
                ElseIf gvi_NumOfPaidUsers < 5 Then
                    MsgBox(My.Resources.BasicMessage, MsgBoxStyle.Information, My.Resources.ApplicationName)
                    Exit Sub
                End If
                Dim lfrm_Message As frmMessage = frmMessage.DefInstance
                If lfrm_Message IsNot Nothing Then
                    ' The employee ID is cleared and the LOGS_IN action is set before the screen
                    ' is shown.
                    lfrm_Message.EmployeeID = ""
                    lfrm_Message.MessageAction = frmMessage.myMessageActionType.LOGS_IN
                    lp_ShowScreen(lfrm_Message)
                    ' The screen's toolbar is reset only after lp_ShowScreen has shown it.
                    lfrm_Message.fp_ResetToolBar(True)
                End If
            Case "mnuRetainerH"
                ' The click is forwarded with the same sender and e, so mnuBilling's Select Case
                ' sees "mnuRetainerH".
                mnuBilling(sender, e)
        End Select
    End Sub

    ''' <summary>
    ''' Time and expense screens: time entry (sheet and calendar views, simple entry, timer),
    ''' expense log (and simple expense log), and paid time off (frmPTO), as the navigator's
    ''' tiles and the reminders' PTO item open them.
    ''' </summary>
    Public Sub mnuTimeExp(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        Select Case e.Tool.Key
            Case "mnuSheetView"
                ' Time entry screens come from DefInstance; lp_ShowScreen skips Nothing, so a
                ' missing instance opens nothing.
                lp_ShowScreen(frmTimeCard.DefInstance)
            Case "mnuCalendarView"
                lp_ShowScreen(frmCalView.DefInstance)
            Case "kSimpleTC"
                lp_ShowScreen(frmSimpleTC)
            Case "mnuProjectsExpense"
                lp_ShowScreen(frmExpLog.DefInstance)
            Case "kSimpleEL"
                lp_ShowScreen(frmSimpleEL)
            Case "kPTO"
                lp_ShowScreen(frmPTO)
            Case "mnuViewTimer"
                ' As the explorer bar's Timer item.
                If gvi_NumOfPaidUsers = 1 Then
                    MsgBox(My.Resources.LiteMessage, MsgBoxStyle.Information, My.Resources.ApplicationName)
                    Exit Sub
                End If
                ' The timer form is built before the checks. NoRecords and InstanceIsOn are read
                ' through the frmTimer type, not through this new instance.
                Dim InsformTimer As New frmTimer(False, Nothing)
                If frmTimer.NoRecords = False Then
                    ' When gi_TimerSec(2) is 1, the timer is always shown. When it is 0, the timer
                    ' is shown only if no other timer is on; with 0 and InstanceIsOn True nothing
                    ' appears. Any other value never shows it.
                    If gi_TimerSec(2) = 1 Or (frmTimer.InstanceIsOn = False And gi_TimerSec(2) = 0) Then
                        ' The timer becomes an MDI child only when neither gb_NonMdi nor gb_TabMdi
                        ' is set; otherwise it is a top-level window with its own taskbar button.
                        ' Unlike lp_ShowScreen, this path does not call fp_AssignParent.
                        If gb_NonMdi = False And gb_TabMdi = False Then
                            InsformTimer.MdiParent = Me
                        Else
                            InsformTimer.ShowInTaskbar = True
                        End If
                        InsformTimer.Show()
                        InsformTimer.BringToFront()
                    End If
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Accounting screens: purchase orders, vendor bills, pay bills, write checks, deposits,
    ''' account reconciliation and the register picker. The reminders and the pay-bills screen
    ''' open their screens through it and then work on the form it opened.
    ''' </summary>
    Public Sub mnuAccounting(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        Select Case e.Tool.Key
            ' Both keys open the same order screen; they differ only in the previous-orders step
            ' below.
            Case "kPurchaseOrder", "kViewExistingPO"
                ' Role and connection are set only when the screen is not loaded yet, so an order
                ' screen that is already open keeps its role and connection.
                If Not IsLoaded("frmPO", False) Then
                    frmPO.frmRole = frmPO.FormRole.CREATE
                    frmPO.myConn = cnGlobal
                End If
                lp_ShowScreen(frmPO)
                ' The existing orders are the screen's list of previous orders.
                If e.Tool.Key = "kViewExistingPO" Then frmPO.lblPrevPOs_Click(Nothing, Nothing)
            Case "kVendorBills"
                lp_ShowScreen(frmVendorBills)
            Case "kPayVendorBills"
                lp_ShowScreen(frmAPPayVendorBill)
            Case "kWriteChecks"
                lp_ShowScreen(frmAPWriteChecks)
            Case "kDeposits"
                lp_ShowScreen(frmAPDeposits)
            Case "kAccountReconciliation"
                lp_ShowScreen(frmAPAccountReconciliation)
            Case "kOpenRegister"
                ' The picker returns the account (fAccountID, fAccountType) or leaves it empty on
                ' Cancel; the register then opens as the Use Register items open it.
                Dim ls_AccountID As String
                Dim ls_AccountType As String
                ' The picker is shown modally, so the account is read only after it closes.
                Dim lfrm_Register As New frmAPOpenRegister
                lfrm_Register.BackColor = gc_FormColor
                lfrm_Register.ShowDialog(Me)
                ' Appending "" turns a Nothing value into "", so a cancelled picker reliably gives
                ' an empty account ID.
                ls_AccountID = lfrm_Register.fAccountID & ""
                ls_AccountType = lfrm_Register.fAccountType & ""
                lfrm_Register.Dispose()
                ' An empty ID, as after Cancel, ends the click before any licence check.
                If ls_AccountID = "" Then Exit Sub
                ' The rule of the Use Register items (fp_AccountRegister).
                If gb_HasAPLicense = False And gb_InEvalMode = False Then
                    MessageBox.Show(My.Resources.APMessage, My.Resources.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                ' gf_OpenJournal takes the account type first and the account ID second.
                gf_OpenJournal(ls_AccountType, ls_AccountID)
        End Select
    End Sub

    ''' <summary>Shows a screen as the other menu items do: child of this window (or in the taskbar), in front.</summary>
    Private Sub lp_ShowScreen(ByVal pForm As System.Windows.Forms.Form)
        ' Callers pass DefInstance results that may be Nothing; this check is what makes those
        ' calls quietly do nothing.
        If pForm Is Nothing Then Exit Sub
        Dim lFrm As System.Windows.Forms.Form = pForm
        ' fp_AssignParent decides whether the screen becomes a child of this window or stands
        ' alone; Show and BringToFront then display it in front.
        fp_AssignParent(lFrm)
        lFrm.Show()
        lFrm.BringToFront()
    End Sub

#End Region

End Class
