Partial Class frmAPPayVendorBill
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance12 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance13 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance14 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance15 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Tab1 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim Tab2 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim Appearance16 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance17 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance18 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance19 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("UltraToolbar1")
        Dim kHelp As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kHelp")
        Dim kPrint As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kPrint")
        Dim kAuto As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kAuto", "")
        Dim Grid_x0020_Fit As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Grid Fit")
        Dim kSelect As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("kSelect")
        Dim kViewBill As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kViewBill")
        Dim kDiscount As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kDiscount")
        Dim kCredit As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kCredit")
        Dim kSave As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kSave")
        Dim kRefresh As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kRefresh")
        Dim kClose As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kClose")
        Dim kHelp1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kHelp")
        Dim Help2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim kPrint1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kPrint")
        Dim PrintReport As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim kSave1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kSave")
        Dim Save2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim kClose1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kClose")
        Dim Ultra_x0020_Close As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Grid_x0020_Fit1 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Grid Fit")
        Dim Layout As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim kAutofit As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kAutofit", "")
        Dim kBestFit As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kBestFit", "")
        Dim kAutofit1 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kAutofit", "")
        Dim AutoFit As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim kBestFit1 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kBestFit", "")
        Dim BestFit As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim kSelect1 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("kSelect")
        Dim Select_Bills_Only As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim kSelectAll As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kSelectAll")
        Dim kUnselectAll As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kUnselectAll")
        Dim kReverseSelect As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kReverseSelect")
        Dim kUnselectAll1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kUnselectAll")
        Dim UnSelectAll As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim kReverseSelect1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kReverseSelect")
        Dim Reverseselect As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim kSelectAll1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kSelectAll")
        Dim SelectAll As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim kRefresh1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kRefresh")
        Dim Refresh As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim kViewBill1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kViewBill")
        Dim VendorBills As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim kDiscount1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kDiscount")
        Dim Delete As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim kAuto1 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kAuto", "")
        Dim AutoRefresh As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim kCredit1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kCredit")
        Dim Delete1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim RightClickMenu As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("RightClickMenu")
        Dim kClose2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kClose")
        Dim kSave3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kSave")
        Dim kRefresh2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kRefresh")
        Dim kCredit2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kCredit")
        Dim kDiscount2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kDiscount")
        Dim kViewBill2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kViewBill")
        Dim kSelect2 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("kSelect")
        Dim kPrint2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kPrint")
        Dim kHelp2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kHelp")
        Me.tabPayBills = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.gridPayBills = New Infragistics.Win.UltraWinGrid.UltraGrid
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.GBPaymentDate = New System.Windows.Forms.GroupBox
        Me.cmbPaymentDate = New Infragistics.Win.UltraWinEditors.UltraDateTimeEditor
        Me.GBPaymentAccount = New System.Windows.Forms.GroupBox
        Me.lblBankBalance = New System.Windows.Forms.Label
        Me.lblEndingBalance = New System.Windows.Forms.Label
        Me.cmbBankAccount = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.GBPaymentMethod = New System.Windows.Forms.GroupBox
        Me.optAssignCheckNumber = New System.Windows.Forms.RadioButton
        Me.optToBePrinted = New System.Windows.Forms.RadioButton
        Me.cmbPaymentMethod = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.tabPreviousPayments = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.gridPreviousPayments = New Infragistics.Win.UltraWinGrid.UltraGrid
        Me.frmPayVendorBill_Fill_Panel = New System.Windows.Forms.Panel
        Me.llblHowDoI = New System.Windows.Forms.LinkLabel
        Me.utcPayBills = New Infragistics.Win.UltraWinTabControl.UltraTabControl
        Me.UltraTabSharedControlsPage1 = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
        Me.grpShowBills = New System.Windows.Forms.GroupBox
        Me.cmbBillNo = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.cmbVendorIDTo = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.Label2 = New System.Windows.Forms.Label
        Me.cmbVendorIDFrom = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblVendorID = New System.Windows.Forms.Label
        Me.dtpShowDue = New Infragistics.Win.UltraWinEditors.UltraDateTimeEditor
        Me.optBillNo = New System.Windows.Forms.RadioButton
        Me.optShowAll = New System.Windows.Forms.RadioButton
        Me.optShowDue = New System.Windows.Forms.RadioButton
        Me._frmPayVendorBill_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.TB = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._frmPayVendorBill_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmPayVendorBill_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmPayVendorBill_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.cmnuHowDoI = New System.Windows.Forms.ContextMenu
        Me.mnuHowDoI1 = New System.Windows.Forms.MenuItem
        Me.mnuHowDoI2 = New System.Windows.Forms.MenuItem
        Me.tabPayBills.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.gridPayBills, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.GBPaymentDate.SuspendLayout()
        CType(Me.cmbPaymentDate, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GBPaymentAccount.SuspendLayout()
        CType(Me.cmbBankAccount, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GBPaymentMethod.SuspendLayout()
        CType(Me.cmbPaymentMethod, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabPreviousPayments.SuspendLayout()
        CType(Me.gridPreviousPayments, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frmPayVendorBill_Fill_Panel.SuspendLayout()
        CType(Me.utcPayBills, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.utcPayBills.SuspendLayout()
        Me.grpShowBills.SuspendLayout()
        CType(Me.cmbBillNo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbVendorIDTo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbVendorIDFrom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtpShowDue, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TB, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tabPayBills
        '
        Me.tabPayBills.Controls.Add(Me.Panel1)
        Me.tabPayBills.Controls.Add(Me.Panel2)
        Me.tabPayBills.Location = New System.Drawing.Point(1, 23)
        Me.tabPayBills.Name = "tabPayBills"
        Me.tabPayBills.Size = New System.Drawing.Size(853, 308)
        '
        'Panel1
        '
        Me.Panel1.Anchor = (((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right)
        Me.Panel1.Controls.Add(Me.gridPayBills)
        Me.Panel1.Location = New System.Drawing.Point(2, 3)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(851, 216)
        Me.Panel1.TabIndex = 8
        '
        'gridPayBills
        '
        Appearance1.BackColor = System.Drawing.SystemColors.Window
        Appearance1.BorderColor = System.Drawing.SystemColors.InactiveCaption
        Me.gridPayBills.DisplayLayout.Appearance = Appearance1
        Me.gridPayBills.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.gridPayBills.DisplayLayout.CaptionVisible = Infragistics.Win.DefaultableBoolean.[False]
        Appearance2.BackColor = System.Drawing.SystemColors.ActiveBorder
        Appearance2.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance2.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance2.BorderColor = System.Drawing.SystemColors.Window
        Me.gridPayBills.DisplayLayout.GroupByBox.Appearance = Appearance2
        Appearance3.ForeColor = System.Drawing.SystemColors.GrayText
        Me.gridPayBills.DisplayLayout.GroupByBox.BandLabelAppearance = Appearance3
        Me.gridPayBills.DisplayLayout.GroupByBox.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.gridPayBills.DisplayLayout.GroupByBox.Hidden = True
        Appearance4.BackColor = System.Drawing.SystemColors.ControlLightLight
        Appearance4.BackColor2 = System.Drawing.SystemColors.Control
        Appearance4.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance4.ForeColor = System.Drawing.SystemColors.GrayText
        Me.gridPayBills.DisplayLayout.GroupByBox.PromptAppearance = Appearance4
        Me.gridPayBills.DisplayLayout.MaxColScrollRegions = 1
        Me.gridPayBills.DisplayLayout.MaxRowScrollRegions = 1
        Appearance5.BackColor = System.Drawing.SystemColors.Window
        Appearance5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.gridPayBills.DisplayLayout.Override.ActiveCellAppearance = Appearance5
        Appearance6.BackColor = System.Drawing.SystemColors.Highlight
        Appearance6.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.gridPayBills.DisplayLayout.Override.ActiveRowAppearance = Appearance6
        Me.gridPayBills.DisplayLayout.Override.BorderStyleCell = Infragistics.Win.UIElementBorderStyle.Dotted
        Me.gridPayBills.DisplayLayout.Override.BorderStyleRow = Infragistics.Win.UIElementBorderStyle.Dotted
        Appearance7.BackColor = System.Drawing.SystemColors.Window
        Me.gridPayBills.DisplayLayout.Override.CardAreaAppearance = Appearance7
        Appearance8.BorderColor = System.Drawing.Color.Silver
        Appearance8.TextTrimming = Infragistics.Win.TextTrimming.EllipsisCharacter
        Me.gridPayBills.DisplayLayout.Override.CellAppearance = Appearance8
        Me.gridPayBills.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.EditAndSelectText
        Me.gridPayBills.DisplayLayout.Override.CellPadding = 0
        Appearance9.BackColor = System.Drawing.SystemColors.Control
        Appearance9.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance9.BackGradientAlignment = Infragistics.Win.GradientAlignment.Element
        Appearance9.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance9.BorderColor = System.Drawing.SystemColors.Window
        Me.gridPayBills.DisplayLayout.Override.GroupByRowAppearance = Appearance9
        Appearance10.TextHAlignAsString = "Left"
        Me.gridPayBills.DisplayLayout.Override.HeaderAppearance = Appearance10
        Me.gridPayBills.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        Me.gridPayBills.DisplayLayout.Override.HeaderStyle = Infragistics.Win.HeaderStyle.WindowsXPCommand
        Appearance11.BackColor = System.Drawing.SystemColors.Window
        Appearance11.BorderColor = System.Drawing.Color.Silver
        Me.gridPayBills.DisplayLayout.Override.RowAppearance = Appearance11
        Me.gridPayBills.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Appearance12.BackColor = System.Drawing.SystemColors.ControlLight
        Me.gridPayBills.DisplayLayout.Override.TemplateAddRowAppearance = Appearance12
        Me.gridPayBills.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToFill
        Me.gridPayBills.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate
        Me.gridPayBills.DisplayLayout.ViewStyleBand = Infragistics.Win.UltraWinGrid.ViewStyleBand.OutlookGroupBy
        Me.gridPayBills.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gridPayBills.Location = New System.Drawing.Point(0, 0)
        Me.gridPayBills.Name = "gridPayBills"
        Me.gridPayBills.Size = New System.Drawing.Size(851, 216)
        Me.gridPayBills.TabIndex = 0
        Me.gridPayBills.Text = "UltraGrid1"
        Me.gridPayBills.UpdateMode = Infragistics.Win.UltraWinGrid.UpdateMode.OnCellChangeOrLostFocus
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.GBPaymentDate)
        Me.Panel2.Controls.Add(Me.GBPaymentAccount)
        Me.Panel2.Controls.Add(Me.GBPaymentMethod)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(0, 221)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(853, 87)
        Me.Panel2.TabIndex = 14
        '
        'GBPaymentDate
        '
        Me.GBPaymentDate.Controls.Add(Me.cmbPaymentDate)
        Me.GBPaymentDate.Location = New System.Drawing.Point(620, 4)
        Me.GBPaymentDate.Name = "GBPaymentDate"
        Me.GBPaymentDate.Size = New System.Drawing.Size(210, 80)
        Me.GBPaymentDate.TabIndex = 11
        Me.GBPaymentDate.TabStop = False
        Me.GBPaymentDate.Text = "Payment Date"
        '
        'cmbPaymentDate
        '
        Me.cmbPaymentDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Appearance13.BackColor = System.Drawing.Color.White
        Appearance13.BackColorDisabled = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.cmbPaymentDate.Appearance = Appearance13
        Me.cmbPaymentDate.BackColor = System.Drawing.Color.White
        Me.cmbPaymentDate.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        Me.cmbPaymentDate.Location = New System.Drawing.Point(29, 27)
        Me.cmbPaymentDate.Margin = New System.Windows.Forms.Padding(4)
        Me.cmbPaymentDate.Name = "cmbPaymentDate"
        Me.cmbPaymentDate.Size = New System.Drawing.Size(160, 21)
        Me.cmbPaymentDate.TabIndex = 0
        '
        'GBPaymentAccount
        '
        Me.GBPaymentAccount.Controls.Add(Me.lblBankBalance)
        Me.GBPaymentAccount.Controls.Add(Me.lblEndingBalance)
        Me.GBPaymentAccount.Controls.Add(Me.cmbBankAccount)
        Me.GBPaymentAccount.Location = New System.Drawing.Point(383, 4)
        Me.GBPaymentAccount.Name = "GBPaymentAccount"
        Me.GBPaymentAccount.Size = New System.Drawing.Size(216, 80)
        Me.GBPaymentAccount.TabIndex = 10
        Me.GBPaymentAccount.TabStop = False
        Me.GBPaymentAccount.Text = "Payment Account"
        '
        'lblBankBalance
        '
        Me.lblBankBalance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBankBalance.Location = New System.Drawing.Point(113, 56)
        Me.lblBankBalance.Name = "lblBankBalance"
        Me.lblBankBalance.Size = New System.Drawing.Size(85, 13)
        Me.lblBankBalance.TabIndex = 5
        Me.lblBankBalance.Text = "0.00"
        Me.lblBankBalance.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblEndingBalance
        '
        Me.lblEndingBalance.AutoSize = True
        Me.lblEndingBalance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEndingBalance.Location = New System.Drawing.Point(11, 56)
        Me.lblEndingBalance.Name = "lblEndingBalance"
        Me.lblEndingBalance.Size = New System.Drawing.Size(82, 13)
        Me.lblEndingBalance.TabIndex = 2
        Me.lblEndingBalance.Text = "Ending Balance"
        '
        'cmbBankAccount
        '
        Appearance14.BackColor = System.Drawing.Color.White
        Me.cmbBankAccount.Appearance = Appearance14
        Me.cmbBankAccount.CheckedListSettings.CheckStateMember = ""
        Me.cmbBankAccount.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        Me.cmbBankAccount.Location = New System.Drawing.Point(12, 25)
        Me.cmbBankAccount.Name = "cmbBankAccount"
        Me.cmbBankAccount.PreferredDropDownSize = New System.Drawing.Size(0, 0)
        Me.cmbBankAccount.Size = New System.Drawing.Size(188, 22)
        Me.cmbBankAccount.TabIndex = 0
        Me.cmbBankAccount.UseOsThemes = Infragistics.Win.DefaultableBoolean.[True]
        '
        'GBPaymentMethod
        '
        Me.GBPaymentMethod.Controls.Add(Me.optAssignCheckNumber)
        Me.GBPaymentMethod.Controls.Add(Me.optToBePrinted)
        Me.GBPaymentMethod.Controls.Add(Me.cmbPaymentMethod)
        Me.GBPaymentMethod.Location = New System.Drawing.Point(7, 4)
        Me.GBPaymentMethod.Name = "GBPaymentMethod"
        Me.GBPaymentMethod.Size = New System.Drawing.Size(358, 80)
        Me.GBPaymentMethod.TabIndex = 8
        Me.GBPaymentMethod.TabStop = False
        Me.GBPaymentMethod.Text = "Payment Method"
        '
        'optAssignCheckNumber
        '
        Me.optAssignCheckNumber.AutoSize = True
        Me.optAssignCheckNumber.Location = New System.Drawing.Point(220, 40)
        Me.optAssignCheckNumber.Name = "optAssignCheckNumber"
        Me.optAssignCheckNumber.Size = New System.Drawing.Size(127, 17)
        Me.optAssignCheckNumber.TabIndex = 3
        Me.optAssignCheckNumber.Text = "Assign check number"
        Me.optAssignCheckNumber.UseVisualStyleBackColor = True
        '
        'optToBePrinted
        '
        Me.optToBePrinted.AutoSize = True
        Me.optToBePrinted.Checked = True
        Me.optToBePrinted.Location = New System.Drawing.Point(220, 12)
        Me.optToBePrinted.Name = "optToBePrinted"
        Me.optToBePrinted.Size = New System.Drawing.Size(88, 17)
        Me.optToBePrinted.TabIndex = 2
        Me.optToBePrinted.TabStop = True
        Me.optToBePrinted.Text = "To be printed"
        Me.optToBePrinted.UseVisualStyleBackColor = True
        '
        'cmbPaymentMethod
        '
        Appearance15.BackColor = System.Drawing.Color.White
        Me.cmbPaymentMethod.Appearance = Appearance15
        Me.cmbPaymentMethod.CheckedListSettings.CheckStateMember = ""
        Me.cmbPaymentMethod.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        Me.cmbPaymentMethod.Location = New System.Drawing.Point(12, 25)
        Me.cmbPaymentMethod.Name = "cmbPaymentMethod"
        Me.cmbPaymentMethod.PreferredDropDownSize = New System.Drawing.Size(0, 0)
        Me.cmbPaymentMethod.Size = New System.Drawing.Size(188, 22)
        Me.cmbPaymentMethod.TabIndex = 0
        Me.cmbPaymentMethod.UseOsThemes = Infragistics.Win.DefaultableBoolean.[True]
        '
        'tabPreviousPayments
        '
        Me.tabPreviousPayments.Controls.Add(Me.gridPreviousPayments)
        Me.tabPreviousPayments.Location = New System.Drawing.Point(-10000, -10000)
        Me.tabPreviousPayments.Name = "tabPreviousPayments"
        Me.tabPreviousPayments.Size = New System.Drawing.Size(853, 308)
        '
        'gridPreviousPayments
        '
        Me.gridPreviousPayments.DisplayLayout.MaxBandDepth = 2
        Me.gridPreviousPayments.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToFill
        Me.gridPreviousPayments.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gridPreviousPayments.Location = New System.Drawing.Point(0, 0)
        Me.gridPreviousPayments.Name = "gridPreviousPayments"
        Me.gridPreviousPayments.Size = New System.Drawing.Size(853, 308)
        Me.gridPreviousPayments.TabIndex = 0
        '
        'frmPayVendorBill_Fill_Panel
        '
        Me.frmPayVendorBill_Fill_Panel.Controls.Add(Me.llblHowDoI)
        Me.frmPayVendorBill_Fill_Panel.Controls.Add(Me.utcPayBills)
        Me.frmPayVendorBill_Fill_Panel.Controls.Add(Me.grpShowBills)
        Me.frmPayVendorBill_Fill_Panel.Cursor = System.Windows.Forms.Cursors.Default
        Me.frmPayVendorBill_Fill_Panel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.frmPayVendorBill_Fill_Panel.Location = New System.Drawing.Point(0, 52)
        Me.frmPayVendorBill_Fill_Panel.Name = "frmPayVendorBill_Fill_Panel"
        Me.frmPayVendorBill_Fill_Panel.Size = New System.Drawing.Size(862, 451)
        Me.frmPayVendorBill_Fill_Panel.TabIndex = 0
        '
        'llblHowDoI
        '
        Me.llblHowDoI.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.llblHowDoI.Image = Global.BillQuick2011.My.Resources.Resources.HowDoI17x17
        Me.llblHowDoI.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.llblHowDoI.Location = New System.Drawing.Point(783, 0)
        Me.llblHowDoI.Name = "llblHowDoI"
        Me.llblHowDoI.Size = New System.Drawing.Size(76, 16)
        Me.llblHowDoI.TabIndex = 8
        Me.llblHowDoI.TabStop = True
        Me.llblHowDoI.Text = "How Do I?"
        Me.llblHowDoI.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.llblHowDoI.Visible = False
        '
        'utcPayBills
        '
        Me.utcPayBills.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.utcPayBills.Controls.Add(Me.UltraTabSharedControlsPage1)
        Me.utcPayBills.Controls.Add(Me.tabPayBills)
        Me.utcPayBills.Controls.Add(Me.tabPreviousPayments)
        Me.utcPayBills.Location = New System.Drawing.Point(4, 116)
        Me.utcPayBills.Name = "utcPayBills"
        Me.utcPayBills.SharedControlsPage = Me.UltraTabSharedControlsPage1
        Me.utcPayBills.Size = New System.Drawing.Size(857, 334)
        Me.utcPayBills.TabIndex = 1
        Tab1.TabPage = Me.tabPayBills
        Tab1.Text = "Pay Bills"
        Tab2.TabPage = Me.tabPreviousPayments
        Tab2.Text = "Previous Payments"
        Me.utcPayBills.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {Tab1, Tab2})
        '
        'UltraTabSharedControlsPage1
        '
        Me.UltraTabSharedControlsPage1.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabSharedControlsPage1.Name = "UltraTabSharedControlsPage1"
        Me.UltraTabSharedControlsPage1.Size = New System.Drawing.Size(853, 308)
        '
        'grpShowBills
        '
        Me.grpShowBills.Controls.Add(Me.cmbBillNo)
        Me.grpShowBills.Controls.Add(Me.cmbVendorIDTo)
        Me.grpShowBills.Controls.Add(Me.Label2)
        Me.grpShowBills.Controls.Add(Me.cmbVendorIDFrom)
        Me.grpShowBills.Controls.Add(Me.Label1)
        Me.grpShowBills.Controls.Add(Me.lblVendorID)
        Me.grpShowBills.Controls.Add(Me.dtpShowDue)
        Me.grpShowBills.Controls.Add(Me.optBillNo)
        Me.grpShowBills.Controls.Add(Me.optShowAll)
        Me.grpShowBills.Controls.Add(Me.optShowDue)
        Me.grpShowBills.Location = New System.Drawing.Point(12, 10)
        Me.grpShowBills.Name = "grpShowBills"
        Me.grpShowBills.Size = New System.Drawing.Size(802, 100)
        Me.grpShowBills.TabIndex = 7
        Me.grpShowBills.TabStop = False
        Me.grpShowBills.Text = "Show bills"
        '
        'cmbBillNo
        '
        Me.cmbBillNo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Appearance16.BackColor = System.Drawing.Color.White
        Me.cmbBillNo.Appearance = Appearance16
        Me.cmbBillNo.CheckedListSettings.CheckStateMember = ""
        Me.cmbBillNo.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        Me.cmbBillNo.Location = New System.Drawing.Point(592, 49)
        Me.cmbBillNo.Name = "cmbBillNo"
        Me.cmbBillNo.PreferredDropDownSize = New System.Drawing.Size(0, 0)
        Me.cmbBillNo.Size = New System.Drawing.Size(167, 22)
        Me.cmbBillNo.TabIndex = 5
        Me.cmbBillNo.UseOsThemes = Infragistics.Win.DefaultableBoolean.[True]
        '
        'cmbVendorIDTo
        '
        Appearance17.BackColor = System.Drawing.Color.White
        Me.cmbVendorIDTo.Appearance = Appearance17
        Me.cmbVendorIDTo.CheckedListSettings.CheckStateMember = ""
        Me.cmbVendorIDTo.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        Me.cmbVendorIDTo.Location = New System.Drawing.Point(290, 40)
        Me.cmbVendorIDTo.Name = "cmbVendorIDTo"
        Me.cmbVendorIDTo.PreferredDropDownSize = New System.Drawing.Size(0, 0)
        Me.cmbVendorIDTo.Size = New System.Drawing.Size(166, 22)
        Me.cmbVendorIDTo.TabIndex = 2
        Me.cmbVendorIDTo.UseOsThemes = Infragistics.Win.DefaultableBoolean.[True]
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(287, 21)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(23, 13)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "To:"
        '
        'cmbVendorIDFrom
        '
        Appearance18.BackColor = System.Drawing.Color.White
        Me.cmbVendorIDFrom.Appearance = Appearance18
        Me.cmbVendorIDFrom.CheckedListSettings.CheckStateMember = ""
        Me.cmbVendorIDFrom.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        Me.cmbVendorIDFrom.Location = New System.Drawing.Point(95, 40)
        Me.cmbVendorIDFrom.Name = "cmbVendorIDFrom"
        Me.cmbVendorIDFrom.PreferredDropDownSize = New System.Drawing.Size(0, 0)
        Me.cmbVendorIDFrom.Size = New System.Drawing.Size(166, 22)
        Me.cmbVendorIDFrom.TabIndex = 1
        Me.cmbVendorIDFrom.UseOsThemes = Infragistics.Win.DefaultableBoolean.[True]
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(92, 21)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(33, 13)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "From:"
        '
        'lblVendorID
        '
        Me.lblVendorID.AutoSize = True
        Me.lblVendorID.Location = New System.Drawing.Point(24, 45)
        Me.lblVendorID.Name = "lblVendorID"
        Me.lblVendorID.Size = New System.Drawing.Size(55, 13)
        Me.lblVendorID.TabIndex = 8
        Me.lblVendorID.Text = "Vendor ID"
        '
        'dtpShowDue
        '
        Me.dtpShowDue.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Appearance19.BackColor = System.Drawing.Color.White
        Appearance19.BackColorDisabled = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.dtpShowDue.Appearance = Appearance19
        Me.dtpShowDue.BackColor = System.Drawing.Color.White
        Me.dtpShowDue.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        Me.dtpShowDue.Location = New System.Drawing.Point(592, 21)
        Me.dtpShowDue.Margin = New System.Windows.Forms.Padding(4)
        Me.dtpShowDue.Name = "dtpShowDue"
        Me.dtpShowDue.Size = New System.Drawing.Size(167, 21)
        Me.dtpShowDue.TabIndex = 4
        '
        'optBillNo
        '
        Me.optBillNo.AutoSize = True
        Me.optBillNo.Location = New System.Drawing.Point(471, 47)
        Me.optBillNo.Name = "optBillNo"
        Me.optBillNo.Size = New System.Drawing.Size(58, 17)
        Me.optBillNo.TabIndex = 3
        Me.optBillNo.Text = "Bill No."
        Me.optBillNo.UseVisualStyleBackColor = True
        '
        'optShowAll
        '
        Me.optShowAll.AutoSize = True
        Me.optShowAll.Checked = True
        Me.optShowAll.Location = New System.Drawing.Point(471, 70)
        Me.optShowAll.Name = "optShowAll"
        Me.optShowAll.Size = New System.Drawing.Size(85, 17)
        Me.optShowAll.TabIndex = 3
        Me.optShowAll.TabStop = True
        Me.optShowAll.Text = "Show all bills"
        Me.optShowAll.UseVisualStyleBackColor = True
        '
        'optShowDue
        '
        Me.optShowDue.AutoSize = True
        Me.optShowDue.Location = New System.Drawing.Point(471, 23)
        Me.optShowDue.Name = "optShowDue"
        Me.optShowDue.Size = New System.Drawing.Size(105, 17)
        Me.optShowDue.TabIndex = 3
        Me.optShowDue.Text = "Due on or before"
        Me.optShowDue.UseVisualStyleBackColor = True
        '
        '_frmPayVendorBill_Toolbars_Dock_Area_Left
        '
        Me._frmPayVendorBill_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmPayVendorBill_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmPayVendorBill_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._frmPayVendorBill_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmPayVendorBill_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 52)
        Me._frmPayVendorBill_Toolbars_Dock_Area_Left.Name = "_frmPayVendorBill_Toolbars_Dock_Area_Left"
        Me._frmPayVendorBill_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 451)
        Me._frmPayVendorBill_Toolbars_Dock_Area_Left.ToolbarsManager = Me.TB
        '
        'TB
        '
        Me.TB.DesignerFlags = 1
        Me.TB.DockWithinContainer = Me
        Me.TB.DockWithinContainerBaseType = GetType(System.Windows.Forms.Form)
        Me.TB.ImageSizeLarge = New System.Drawing.Size(24, 24)
        Me.TB.ImageSizeSmall = New System.Drawing.Size(24, 24)
        Me.TB.MdiMergeable = False
        Me.TB.ShowFullMenusDelay = 500
        Me.TB.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Office2007
        UltraToolbar1.DockedColumn = 0
        UltraToolbar1.DockedRow = 0
        UltraToolbar1.FloatingSize = New System.Drawing.Size(948, 32)
        kHelp.InstanceProps.IsFirstInGroup = True
        Grid_x0020_Fit.InstanceProps.IsFirstInGroup = True
        kViewBill.InstanceProps.IsFirstInGroup = True
        kDiscount.InstanceProps.IsFirstInGroup = True
        kSave.InstanceProps.IsFirstInGroup = True
        kRefresh.InstanceProps.IsFirstInGroup = True
        UltraToolbar1.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {kHelp, kPrint, kAuto, Grid_x0020_Fit, kSelect, kViewBill, kDiscount, kCredit, kSave, kRefresh, kClose})
        UltraToolbar1.Settings.AllowCustomize = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowDockLeft = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowDockRight = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowFloating = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowHiding = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.CaptionPlacement = Infragistics.Win.TextPlacement.Left
        UltraToolbar1.Settings.FillEntireRow = Infragistics.Win.DefaultableBoolean.[True]
        UltraToolbar1.Text = "TB"
        Me.TB.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1})
        Me.TB.ToolbarSettings.ToolDisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageOnlyOnToolbars
        Help2.Image = Global.BillQuick2011.My.Resources.Resources.Help
        kHelp1.SharedPropsInternal.AppearancesSmall.Appearance = Help2
        kHelp1.SharedPropsInternal.Caption = "&Help"
        kHelp1.SharedPropsInternal.Category = "Buttons"
        kHelp1.SharedPropsInternal.Shortcut = System.Windows.Forms.Shortcut.F1
        PrintReport.Image = Global.BillQuick2011.My.Resources.Resources.PrintReport
        kPrint1.SharedPropsInternal.AppearancesSmall.Appearance = PrintReport
        kPrint1.SharedPropsInternal.Caption = "&Print"
        kPrint1.SharedPropsInternal.Category = "Buttons"
        Save2.Image = Global.BillQuick2011.My.Resources.Resources.Save
        kSave1.SharedPropsInternal.AppearancesSmall.Appearance = Save2
        kSave1.SharedPropsInternal.Caption = "&Save"
        kSave1.SharedPropsInternal.Category = "Buttons"
        kSave1.SharedPropsInternal.Shortcut = System.Windows.Forms.Shortcut.CtrlS
        Ultra_x0020_Close.Image = Global.BillQuick2011.My.Resources.Resources.Close
        kClose1.SharedPropsInternal.AppearancesSmall.Appearance = Ultra_x0020_Close
        kClose1.SharedPropsInternal.Caption = "&Close"
        kClose1.SharedPropsInternal.Category = "Buttons"
        Layout.Image = Global.BillQuick2011.My.Resources.Resources.Layout
        Grid_x0020_Fit1.SharedPropsInternal.AppearancesSmall.Appearance = Layout
        Grid_x0020_Fit1.SharedPropsInternal.Caption = "&Layout"
        Grid_x0020_Fit1.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {kAutofit, kBestFit})
        AutoFit.Image = Global.BillQuick2011.My.Resources.Resources.AutoFit
        kAutofit1.SharedPropsInternal.AppearancesSmall.Appearance = AutoFit
        kAutofit1.SharedPropsInternal.Caption = "Auto Fit"
        BestFit.Image = Global.BillQuick2011.My.Resources.Resources.BestFit
        kBestFit1.SharedPropsInternal.AppearancesSmall.Appearance = BestFit
        kBestFit1.SharedPropsInternal.Caption = "Best Fit"
        Select_Bills_Only.Image = Global.BillQuick2011.My.Resources.Resources.Select1
        kSelect1.SharedPropsInternal.AppearancesSmall.Appearance = Select_Bills_Only
        kSelect1.SharedPropsInternal.Caption = "Select"
        kSelect1.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {kSelectAll, kUnselectAll, kReverseSelect})
        UnSelectAll.Image = Global.BillQuick2011.My.Resources.Resources.UnSelectAll
        kUnselectAll1.SharedPropsInternal.AppearancesSmall.Appearance = UnSelectAll
        kUnselectAll1.SharedPropsInternal.Caption = "Un-Select All"
        Reverseselect.Image = Global.BillQuick2011.My.Resources.Resources.Reverseselect
        kReverseSelect1.SharedPropsInternal.AppearancesSmall.Appearance = Reverseselect
        kReverseSelect1.SharedPropsInternal.Caption = "Reverse Select"
        SelectAll.Image = Global.BillQuick2011.My.Resources.Resources.SelectAll
        kSelectAll1.SharedPropsInternal.AppearancesSmall.Appearance = SelectAll
        kSelectAll1.SharedPropsInternal.Caption = "Select All"
        kSelectAll1.SharedPropsInternal.Shortcut = System.Windows.Forms.Shortcut.CtrlA
        Refresh.Image = Global.BillQuick2011.My.Resources.Resources.Refresh
        kRefresh1.SharedPropsInternal.AppearancesSmall.Appearance = Refresh
        kRefresh1.SharedPropsInternal.Caption = "&Refresh"
        VendorBills.Image = Global.BillQuick2011.My.Resources.Resources.VendorBills
        kViewBill1.SharedPropsInternal.AppearancesSmall.Appearance = VendorBills
        kViewBill1.SharedPropsInternal.Caption = "View Bill"
        Delete.Image = Global.BillQuick2011.My.Resources.Resources.Details
        kDiscount1.SharedPropsInternal.AppearancesSmall.Appearance = Delete
        kDiscount1.SharedPropsInternal.Caption = "&Discount"
        AutoRefresh.Image = Global.BillQuick2011.My.Resources.Resources.AutoRefresh
        kAuto1.SharedPropsInternal.AppearancesSmall.Appearance = AutoRefresh
        kAuto1.SharedPropsInternal.Caption = "&Auto"
        Delete1.Image = Global.BillQuick2011.My.Resources.Resources.BillCredit
        kCredit1.SharedPropsInternal.AppearancesSmall.Appearance = Delete1
        kCredit1.SharedPropsInternal.Caption = "Credit"
        RightClickMenu.SharedPropsInternal.Caption = "RightClickMenu"
        RightClickMenu.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {kClose2, kSave3, kRefresh2, kCredit2, kDiscount2, kViewBill2, kSelect2, kPrint2, kHelp2})
        Me.TB.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {kHelp1, kPrint1, kSave1, kClose1, Grid_x0020_Fit1, kAutofit1, kBestFit1, kSelect1, kUnselectAll1, kReverseSelect1, kSelectAll1, kRefresh1, kViewBill1, kDiscount1, kAuto1, kCredit1, RightClickMenu})
        '
        '_frmPayVendorBill_Toolbars_Dock_Area_Right
        '
        Me._frmPayVendorBill_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmPayVendorBill_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmPayVendorBill_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frmPayVendorBill_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmPayVendorBill_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(862, 52)
        Me._frmPayVendorBill_Toolbars_Dock_Area_Right.Name = "_frmPayVendorBill_Toolbars_Dock_Area_Right"
        Me._frmPayVendorBill_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 451)
        Me._frmPayVendorBill_Toolbars_Dock_Area_Right.ToolbarsManager = Me.TB
        '
        '_frmPayVendorBill_Toolbars_Dock_Area_Top
        '
        Me._frmPayVendorBill_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmPayVendorBill_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmPayVendorBill_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frmPayVendorBill_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmPayVendorBill_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frmPayVendorBill_Toolbars_Dock_Area_Top.Name = "_frmPayVendorBill_Toolbars_Dock_Area_Top"
        Me._frmPayVendorBill_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(862, 52)
        Me._frmPayVendorBill_Toolbars_Dock_Area_Top.ToolbarsManager = Me.TB
        '
        '_frmPayVendorBill_Toolbars_Dock_Area_Bottom
        '
        Me._frmPayVendorBill_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmPayVendorBill_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmPayVendorBill_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frmPayVendorBill_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmPayVendorBill_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 503)
        Me._frmPayVendorBill_Toolbars_Dock_Area_Bottom.Name = "_frmPayVendorBill_Toolbars_Dock_Area_Bottom"
        Me._frmPayVendorBill_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(862, 0)
        Me._frmPayVendorBill_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.TB
        '
        'cmnuHowDoI
        '
        Me.cmnuHowDoI.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuHowDoI1, Me.mnuHowDoI2})
        '
        'mnuHowDoI1
        '
        Me.mnuHowDoI1.Index = 0
        Me.mnuHowDoI1.Text = "Pay Bills"
        '
        'mnuHowDoI2
        '
        Me.mnuHowDoI2.Index = 1
        Me.mnuHowDoI2.Text = "Write Checks"
        '
        'frmAPPayVendorBill
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(862, 503)
        Me.TB.SetContextMenuUltra(Me, "RightClickMenu")
        Me.Controls.Add(Me.frmPayVendorBill_Fill_Panel)
        Me.Controls.Add(Me._frmPayVendorBill_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frmPayVendorBill_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frmPayVendorBill_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._frmPayVendorBill_Toolbars_Dock_Area_Bottom)
        Me.MinimumSize = New System.Drawing.Size(870, 537)
        Me.Name = "frmAPPayVendorBill"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "Pay Bills"
        Me.tabPayBills.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        CType(Me.gridPayBills, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.GBPaymentDate.ResumeLayout(False)
        Me.GBPaymentDate.PerformLayout()
        CType(Me.cmbPaymentDate, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GBPaymentAccount.ResumeLayout(False)
        Me.GBPaymentAccount.PerformLayout()
        CType(Me.cmbBankAccount, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GBPaymentMethod.ResumeLayout(False)
        Me.GBPaymentMethod.PerformLayout()
        CType(Me.cmbPaymentMethod, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabPreviousPayments.ResumeLayout(False)
        CType(Me.gridPreviousPayments, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frmPayVendorBill_Fill_Panel.ResumeLayout(False)
        CType(Me.utcPayBills, System.ComponentModel.ISupportInitialize).EndInit()
        Me.utcPayBills.ResumeLayout(False)
        Me.grpShowBills.ResumeLayout(False)
        Me.grpShowBills.PerformLayout()
        CType(Me.cmbBillNo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbVendorIDTo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbVendorIDFrom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtpShowDue, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TB, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
#End Region
End Class
