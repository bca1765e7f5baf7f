<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAPOpenRegister
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraToolbar10 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("UltraToolbar1")
        Dim ButtonTool64 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kHelp")
        Dim ButtonTool66 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kOk")
        Dim ButtonTool68 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kCancel")
        Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kHelp")
        Dim Appearance12 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kPrint")
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool5 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kSave")
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool6 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kDelete")
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool8 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kNew")
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kClose")
        Dim Appearance13 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool9 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kCancel")
        Dim Appearance14 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim PopupMenuTool3 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("PopupMenuPO")
        Dim ButtonTool10 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kHelp")
        Dim ButtonTool11 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kPrint")
        Dim ButtonTool15 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kExporttoExcel")
        Dim ButtonTool16 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kSave")
        Dim ButtonTool17 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kCancel")
        Dim ButtonTool18 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kNew")
        Dim ButtonTool19 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kClose")
        Dim ButtonTool34 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kSubmit")
        Dim ButtonTool35 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kCopy")
        Dim ButtonTool37 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kPaste")
        Dim ButtonTool36 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kReviewer")
        Dim ButtonTool38 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kExporttoExcel")
        Dim ButtonTool42 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kQuickBooks")
        Dim PopupMenuTool5 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Grid Fit")
        Dim Appearance54 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim StateButtonTool47 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kAutofit", "")
        Dim StateButtonTool56 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kBestFit", "")
        Dim StateButtonTool48 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kAutofit", "")
        Dim Appearance27 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim StateButtonTool51 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kBestFit", "")
        Dim Appearance39 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim PopupMenuTool7 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("kSendTo")
        Dim Appearance29 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool43 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kQuickBooks")
        Dim ButtonTool44 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kQuickBooks")
        Dim Appearance30 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool46 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Change")
        Dim Appearance31 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim StateButtonTool53 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("Filter", "")
        Dim Appearance40 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim PopupMenuTool8 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("kSelect")
        Dim Appearance64 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool51 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kSelectAll")
        Dim ButtonTool53 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kUnselectAll")
        Dim ButtonTool54 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kReverseSelect")
        Dim ButtonTool61 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kUnselectAll")
        Dim Appearance41 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool63 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kReverseSelect")
        Dim Appearance42 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool65 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kSelectAll")
        Dim Appearance43 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool67 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kSubmit")
        Dim Appearance45 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool7 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kFromTE")
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool12 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kExporttoExcel")
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool13 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kReviewer")
        Dim Appearance46 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool14 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kEmail")
        Dim Appearance47 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool45 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kCopy")
        Dim Appearance48 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool47 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kPaste")
        Dim Appearance49 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool33 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kOk")
        Dim Appearance50 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmbAccounts = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.frmOpenRegister_Fill_Panel = New System.Windows.Forms.Panel
        Me._frmOpenRegister_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.TB = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._frmOpenRegister_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmOpenRegister_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmOpenRegister_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        CType(Me.cmbAccounts, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frmOpenRegister_Fill_Panel.SuspendLayout()
        CType(Me.TB, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(15, 49)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(80, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Select Account"
        '
        'cmbAccounts
        '
        Appearance1.BackColor = System.Drawing.Color.White
        Me.cmbAccounts.Appearance = Appearance1
        Me.cmbAccounts.CheckedListSettings.CheckStateMember = ""
        Me.cmbAccounts.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        Me.cmbAccounts.Location = New System.Drawing.Point(101, 45)
        Me.cmbAccounts.Name = "cmbAccounts"
        Me.cmbAccounts.PreferredDropDownSize = New System.Drawing.Size(0, 0)
        Me.cmbAccounts.Size = New System.Drawing.Size(283, 22)
        Me.cmbAccounts.TabIndex = 46
        Me.cmbAccounts.UseOsThemes = Infragistics.Win.DefaultableBoolean.[True]
        '
        'frmOpenRegister_Fill_Panel
        '
        Me.frmOpenRegister_Fill_Panel.Controls.Add(Me.cmbAccounts)
        Me.frmOpenRegister_Fill_Panel.Controls.Add(Me.Label1)
        Me.frmOpenRegister_Fill_Panel.Cursor = System.Windows.Forms.Cursors.Default
        Me.frmOpenRegister_Fill_Panel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.frmOpenRegister_Fill_Panel.Location = New System.Drawing.Point(0, 52)
        Me.frmOpenRegister_Fill_Panel.Name = "frmOpenRegister_Fill_Panel"
        Me.frmOpenRegister_Fill_Panel.Size = New System.Drawing.Size(398, 120)
        Me.frmOpenRegister_Fill_Panel.TabIndex = 0
        '
        '_frmOpenRegister_Toolbars_Dock_Area_Left
        '
        Me._frmOpenRegister_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmOpenRegister_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmOpenRegister_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._frmOpenRegister_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmOpenRegister_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 52)
        Me._frmOpenRegister_Toolbars_Dock_Area_Left.Name = "_frmOpenRegister_Toolbars_Dock_Area_Left"
        Me._frmOpenRegister_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 120)
        Me._frmOpenRegister_Toolbars_Dock_Area_Left.ToolbarsManager = Me.TB
        '
        'TB
        '
        Me.TB.DesignerFlags = 0
        Me.TB.DockWithinContainer = Me
        Me.TB.DockWithinContainerBaseType = GetType(System.Windows.Forms.Form)
        Me.TB.ImageSizeSmall = New System.Drawing.Size(24, 24)
        Me.TB.MdiMergeable = False
        Me.TB.ShowFullMenusDelay = 500
        Me.TB.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Office2007
        UltraToolbar10.DockedColumn = 0
        UltraToolbar10.DockedRow = 0
        UltraToolbar10.FloatingSize = New System.Drawing.Size(948, 32)
        ButtonTool64.InstanceProps.IsFirstInGroup = True
        UltraToolbar10.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool64, ButtonTool66, ButtonTool68})
        UltraToolbar10.Settings.AllowCustomize = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar10.Settings.AllowDockLeft = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar10.Settings.AllowDockRight = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar10.Settings.AllowFloating = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar10.Settings.AllowHiding = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar10.Settings.CaptionPlacement = Infragistics.Win.TextPlacement.Beginning
        UltraToolbar10.Settings.FillEntireRow = Infragistics.Win.DefaultableBoolean.[True]
        UltraToolbar10.Text = "TB"
        Me.TB.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar10})
        Me.TB.ToolbarSettings.ToolDisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndTextOnRight
        Appearance12.Image = Global.BillQuick2011.My.Resources.Resources.Help
        ButtonTool2.SharedPropsInternal.AppearancesSmall.Appearance = Appearance12
        ButtonTool2.SharedPropsInternal.Caption = "&Help"
        ButtonTool2.SharedPropsInternal.Category = "Buttons"
        ButtonTool2.SharedPropsInternal.Shortcut = System.Windows.Forms.Shortcut.F1
        Appearance11.Image = Global.BillQuick2011.My.Resources.Resources.PrintReport
        ButtonTool4.SharedPropsInternal.AppearancesSmall.Appearance = Appearance11
        ButtonTool4.SharedPropsInternal.Caption = "&Print"
        ButtonTool4.SharedPropsInternal.Category = "Buttons"
        Appearance2.Image = Global.BillQuick2011.My.Resources.Resources.Save
        ButtonTool5.SharedPropsInternal.AppearancesSmall.Appearance = Appearance2
        ButtonTool5.SharedPropsInternal.Caption = "&Save"
        ButtonTool5.SharedPropsInternal.Category = "Buttons"
        ButtonTool5.SharedPropsInternal.Shortcut = System.Windows.Forms.Shortcut.CtrlS
        Appearance9.Image = Global.BillQuick2011.My.Resources.Resources.Delete
        ButtonTool6.SharedPropsInternal.AppearancesSmall.Appearance = Appearance9
        ButtonTool6.SharedPropsInternal.Caption = "&Delete"
        ButtonTool6.SharedPropsInternal.Category = "Buttons"
        Appearance10.Image = Global.BillQuick2011.My.Resources.Resources.AddNew
        ButtonTool8.SharedPropsInternal.AppearancesSmall.Appearance = Appearance10
        ButtonTool8.SharedPropsInternal.Caption = "&New"
        ButtonTool8.SharedPropsInternal.Category = "Buttons"
        Appearance13.Image = Global.BillQuick2011.My.Resources.Resources.Close
        ButtonTool1.SharedPropsInternal.AppearancesSmall.Appearance = Appearance13
        ButtonTool1.SharedPropsInternal.Caption = "&Close"
        ButtonTool1.SharedPropsInternal.Category = "Buttons"
        Appearance14.Image = Global.BillQuick2011.My.Resources.Resources.Cancel
        ButtonTool9.SharedPropsInternal.AppearancesSmall.Appearance = Appearance14
        ButtonTool9.SharedPropsInternal.Caption = "Canc&el"
        PopupMenuTool3.SharedPropsInternal.Caption = "PopupMenuPO"
        PopupMenuTool3.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool10, ButtonTool11, ButtonTool15, ButtonTool16, ButtonTool17, ButtonTool18, ButtonTool19, ButtonTool34, ButtonTool35, ButtonTool37, ButtonTool36, ButtonTool38, ButtonTool42})
        Appearance54.Image = Global.BillQuick2011.My.Resources.Resources.Layout
        PopupMenuTool5.SharedPropsInternal.AppearancesSmall.Appearance = Appearance54
        PopupMenuTool5.SharedPropsInternal.Caption = "&Layout"
        PopupMenuTool5.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {StateButtonTool47, StateButtonTool56})
        Appearance27.Image = Global.BillQuick2011.My.Resources.Resources.AutoFit
        StateButtonTool48.SharedPropsInternal.AppearancesSmall.Appearance = Appearance27
        StateButtonTool48.SharedPropsInternal.Caption = "Auto Fit"
        Appearance39.Image = Global.BillQuick2011.My.Resources.Resources.BestFit
        StateButtonTool51.SharedPropsInternal.AppearancesSmall.Appearance = Appearance39
        StateButtonTool51.SharedPropsInternal.Caption = "Best Fit"
        Appearance29.Image = Global.BillQuick2011.My.Resources.Resources.SendTo
        PopupMenuTool7.SharedPropsInternal.AppearancesSmall.Appearance = Appearance29
        PopupMenuTool7.SharedPropsInternal.Caption = "Send To"
        PopupMenuTool7.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool43})
        Appearance30.Image = Global.BillQuick2011.My.Resources.Resources.QuickBooks
        ButtonTool44.SharedPropsInternal.AppearancesSmall.Appearance = Appearance30
        ButtonTool44.SharedPropsInternal.Caption = "QuickBooks"
        Appearance31.Image = Global.BillQuick2011.My.Resources.Resources.Change
        ButtonTool46.SharedPropsInternal.AppearancesSmall.Appearance = Appearance31
        ButtonTool46.SharedPropsInternal.Caption = "Change"
        ButtonTool46.SharedPropsInternal.ToolTipText = "Change selected entries"
        Appearance40.Image = Global.BillQuick2011.My.Resources.Resources.Filter
        StateButtonTool53.SharedPropsInternal.AppearancesSmall.Appearance = Appearance40
        StateButtonTool53.SharedPropsInternal.Caption = "Filter"
        Appearance64.Image = Global.BillQuick2011.My.Resources.Resources.Select1
        PopupMenuTool8.SharedPropsInternal.AppearancesSmall.Appearance = Appearance64
        PopupMenuTool8.SharedPropsInternal.Caption = "Select"
        PopupMenuTool8.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool51, ButtonTool53, ButtonTool54})
        Appearance41.Image = Global.BillQuick2011.My.Resources.Resources.UnSelectAll
        ButtonTool61.SharedPropsInternal.AppearancesSmall.Appearance = Appearance41
        ButtonTool61.SharedPropsInternal.Caption = "Un-Select All"
        Appearance42.Image = Global.BillQuick2011.My.Resources.Resources.Reverseselect
        ButtonTool63.SharedPropsInternal.AppearancesSmall.Appearance = Appearance42
        ButtonTool63.SharedPropsInternal.Caption = "Reverse Select"
        Appearance43.Image = Global.BillQuick2011.My.Resources.Resources.SelectAll
        ButtonTool65.SharedPropsInternal.AppearancesSmall.Appearance = Appearance43
        ButtonTool65.SharedPropsInternal.Caption = "Select All"
        ButtonTool65.SharedPropsInternal.Shortcut = System.Windows.Forms.Shortcut.CtrlA
        Appearance45.Image = Global.BillQuick2011.My.Resources.Resources.submit
        ButtonTool67.SharedPropsInternal.AppearancesSmall.Appearance = Appearance45
        ButtonTool67.SharedPropsInternal.Caption = "Submit"
        ButtonTool67.SharedPropsInternal.ToolTipText = "Submit selected entries"
        Appearance3.Image = Global.BillQuick2011.My.Resources.Resources.ViewTE
        ButtonTool7.SharedPropsInternal.AppearancesSmall.Appearance = Appearance3
        ButtonTool7.SharedPropsInternal.Caption = "Import"
        ButtonTool7.SharedPropsInternal.ToolTipText = "Get Unbilled Time and Expense Entries"
        Appearance4.Image = Global.BillQuick2011.My.Resources.Resources.Excel
        ButtonTool12.SharedPropsInternal.AppearancesSmall.Appearance = Appearance4
        ButtonTool12.SharedPropsInternal.Caption = "Export"
        Appearance46.Image = Global.BillQuick2011.My.Resources.Resources.Reviewer
        ButtonTool13.SharedPropsInternal.AppearancesSmall.Appearance = Appearance46
        ButtonTool13.SharedPropsInternal.Caption = "View Time && Expense in Reviewer"
        Appearance47.Image = Global.BillQuick2011.My.Resources.Resources.Email
        ButtonTool14.SharedPropsInternal.AppearancesSmall.Appearance = Appearance47
        ButtonTool14.SharedPropsInternal.Caption = "Email"
        Appearance48.Image = Global.BillQuick2011.My.Resources.Resources.Copy24x24
        ButtonTool45.SharedPropsInternal.AppearancesSmall.Appearance = Appearance48
        ButtonTool45.SharedPropsInternal.Caption = "Copy"
        Appearance49.Image = Global.BillQuick2011.My.Resources.Resources.Paste24x24
        ButtonTool47.SharedPropsInternal.AppearancesSmall.Appearance = Appearance49
        ButtonTool47.SharedPropsInternal.Caption = "Paste"
        ButtonTool47.SharedPropsInternal.Enabled = False
        Appearance50.Image = Global.BillQuick2011.My.Resources.Resources.oK
        ButtonTool33.SharedPropsInternal.AppearancesSmall.Appearance = Appearance50
        ButtonTool33.SharedPropsInternal.Caption = "OK"
        Me.TB.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool2, ButtonTool4, ButtonTool5, ButtonTool6, ButtonTool8, ButtonTool1, ButtonTool9, PopupMenuTool3, PopupMenuTool5, StateButtonTool48, StateButtonTool51, PopupMenuTool7, ButtonTool44, ButtonTool46, StateButtonTool53, PopupMenuTool8, ButtonTool61, ButtonTool63, ButtonTool65, ButtonTool67, ButtonTool7, ButtonTool12, ButtonTool13, ButtonTool14, ButtonTool45, ButtonTool47, ButtonTool33})
        '
        '_frmOpenRegister_Toolbars_Dock_Area_Right
        '
        Me._frmOpenRegister_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmOpenRegister_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmOpenRegister_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frmOpenRegister_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmOpenRegister_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(398, 52)
        Me._frmOpenRegister_Toolbars_Dock_Area_Right.Name = "_frmOpenRegister_Toolbars_Dock_Area_Right"
        Me._frmOpenRegister_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 120)
        Me._frmOpenRegister_Toolbars_Dock_Area_Right.ToolbarsManager = Me.TB
        '
        '_frmOpenRegister_Toolbars_Dock_Area_Top
        '
        Me._frmOpenRegister_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmOpenRegister_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmOpenRegister_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frmOpenRegister_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmOpenRegister_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frmOpenRegister_Toolbars_Dock_Area_Top.Name = "_frmOpenRegister_Toolbars_Dock_Area_Top"
        Me._frmOpenRegister_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(398, 52)
        Me._frmOpenRegister_Toolbars_Dock_Area_Top.ToolbarsManager = Me.TB
        '
        '_frmOpenRegister_Toolbars_Dock_Area_Bottom
        '
        Me._frmOpenRegister_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmOpenRegister_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmOpenRegister_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frmOpenRegister_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmOpenRegister_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 172)
        Me._frmOpenRegister_Toolbars_Dock_Area_Bottom.Name = "_frmOpenRegister_Toolbars_Dock_Area_Bottom"
        Me._frmOpenRegister_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(398, 0)
        Me._frmOpenRegister_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.TB
        '
        'frmAPOpenRegister
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(398, 172)
        Me.Controls.Add(Me.frmOpenRegister_Fill_Panel)
        Me.Controls.Add(Me._frmOpenRegister_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frmOpenRegister_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frmOpenRegister_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._frmOpenRegister_Toolbars_Dock_Area_Bottom)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(406, 206)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(406, 206)
        Me.Name = "frmAPOpenRegister"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Use Register"
        Me.TopMost = True
        CType(Me.cmbAccounts, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frmOpenRegister_Fill_Panel.ResumeLayout(False)
        Me.frmOpenRegister_Fill_Panel.PerformLayout()
        CType(Me.TB, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbAccounts As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents TB As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents frmOpenRegister_Fill_Panel As System.Windows.Forms.Panel
    Friend WithEvents _frmOpenRegister_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmOpenRegister_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmOpenRegister_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmOpenRegister_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
End Class
