Partial Class frmPayment
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("kTB")
        Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kSpell")
        Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kCut")
        Dim ButtonTool3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kCopy")
        Dim ButtonTool4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kPaste")
        Dim ButtonTool5 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kUndo")
        Dim ButtonTool6 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kRedo")
        Dim StateButtonTool1 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kBold", "")
        Dim StateButtonTool2 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kItalics", "")
        Dim StateButtonTool3 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kUnderline", "")
        Dim StateButtonTool4 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kStrikeout", "")
        Dim ButtonTool7 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kLeft")
        Dim ButtonTool8 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kCenter")
        Dim ButtonTool9 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kRight")
        Dim ButtonTool10 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kBullet")
        Dim FontListTool1 As Infragistics.Win.UltraWinToolbars.FontListTool = New Infragistics.Win.UltraWinToolbars.FontListTool("kFontList")
        Dim ComboBoxTool1 As Infragistics.Win.UltraWinToolbars.ComboBoxTool = New Infragistics.Win.UltraWinToolbars.ComboBoxTool("kFontSize")
        Dim ButtonTool11 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kDateTime")
        Dim ButtonTool12 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kNewAC")
        Dim StateButtonTool5 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kBold", "")
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim StateButtonTool6 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kItalics", "")
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim StateButtonTool7 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kUnderline", "")
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim StateButtonTool8 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kStrikeout", "")
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim FontListTool2 As Infragistics.Win.UltraWinToolbars.FontListTool = New Infragistics.Win.UltraWinToolbars.FontListTool("kFontList")
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ComboBoxTool2 As Infragistics.Win.UltraWinToolbars.ComboBoxTool = New Infragistics.Win.UltraWinToolbars.ComboBoxTool("kFontSize")
        Dim ValueList1 As Infragistics.Win.ValueList = New Infragistics.Win.ValueList(0)
        Dim ValueListItem1 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem2 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem3 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem4 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem5 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem6 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem7 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem8 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem9 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem10 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem11 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem12 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ButtonTool13 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kSpell")
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool14 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kCut")
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool15 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kCopy")
        Dim Appearance12 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool16 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kPaste")
        Dim Appearance13 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool17 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kUndo")
        Dim Appearance14 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool18 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kRedo")
        Dim Appearance15 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool19 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kLeft")
        Dim Appearance16 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool20 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kCenter")
        Dim Appearance17 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool21 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kRight")
        Dim Appearance18 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool22 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kBullet")
        Dim Appearance19 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool23 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kDateTime")
        Dim Appearance20 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool24 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kNewAC")
        Dim Appearance21 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraToolbar2 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("UltraToolbar1")
        Dim ButtonTool25 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kHelp")
        Dim ButtonTool26 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kPrint")
        Dim PopupMenuTool1 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("kSendTo")
        Dim PopupMenuTool2 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("kTools")
        Dim ButtonTool27 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kDelete")
        Dim ButtonTool28 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kCancel")
        Dim ButtonTool29 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kSave")
        Dim ButtonTool30 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kRefresh")
        Dim ButtonTool31 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kClose")
        Dim ButtonTool32 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kHelp")
        Dim Appearance22 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool33 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kPrint")
        Dim Appearance23 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool34 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kSave")
        Dim Appearance24 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool35 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kDelete")
        Dim Appearance25 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool36 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kNew")
        Dim Appearance26 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool37 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kClose")
        Dim Appearance27 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim PopupMenuTool3 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("kSendTo")
        Dim Appearance28 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool38 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kQuickBooks")
        Dim ButtonTool39 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kMYOB")
        Dim ButtonTool40 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kQuickBooks")
        Dim Appearance29 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim StateButtonTool9 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kAutofit", "")
        Dim Appearance30 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool41 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kCancel")
        Dim Appearance31 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool42 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kRefresh")
        Dim Appearance32 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim StateButtonTool10 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kClientMemo", "")
        Dim PopupMenuTool4 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("GridFit")
        Dim Appearance33 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim StateButtonTool11 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kAutofit", "")
        Dim StateButtonTool12 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kBestFit", "")
        Dim StateButtonTool13 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kBestFit", "")
        Dim Appearance34 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool43 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kMYOB")
        Dim PopupMenuTool5 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("kTools")
        Dim Appearance35 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim PopupMenuTool6 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("GridFit")
        Dim StateButtonTool14 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kClientMemo", "")
        Dim PopupMenuTool7 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("TBPopUp")
        Dim ButtonTool44 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kHelp")
        Dim ButtonTool45 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kPrint")
        Dim ButtonTool46 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kQuickBooks")
        Dim ButtonTool47 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kDelete")
        Dim ButtonTool48 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kNew")
        Dim ButtonTool49 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kSave")
        Dim ButtonTool50 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kRefresh")
        Dim ButtonTool51 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kClose")
        Dim ButtonTool52 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kNew")
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPayment))
        Me.chkShowVoid = New System.Windows.Forms.CheckBox
        Me.cmdCC = New System.Windows.Forms.Button
        Me.chkProject = New System.Windows.Forms.CheckBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.label12 = New System.Windows.Forms.Label
        Me.lblProjectRetainer = New System.Windows.Forms.Label
        Me.lblPR = New System.Windows.Forms.Label
        Me.lblClientRetainer = New System.Windows.Forms.Label
        Me.lblCR = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.cmbInv = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.Label2 = New System.Windows.Forms.Label
        Me.cmbViewBy = New System.Windows.Forms.ComboBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.cmbProj = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.cmbClient = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.Label6 = New System.Windows.Forms.Label
        Me.datePay = New System.Windows.Forms.DateTimePicker
        Me.Label7 = New System.Windows.Forms.Label
        Me.cmbMethod = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.Label8 = New System.Windows.Forms.Label
        Me.mskPayAmt = New System.Windows.Forms.TextBox
        Me.lblMskAmt = New System.Windows.Forms.Label
        Me.chkRetainer = New System.Windows.Forms.CheckBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.cmbRef = New System.Windows.Forms.ComboBox
        Me.cmbMemo = New System.Windows.Forms.ComboBox
        Me.cmbPay = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.chkHidePaidInv = New System.Windows.Forms.CheckBox
        Me.chkAutoApply = New System.Windows.Forms.CheckBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.lblNetBal = New System.Windows.Forms.Label
        Me.lblRemainder = New System.Windows.Forms.Label
        Me.lblCreditReport = New System.Windows.Forms.LinkLabel
        Me.lblPN = New System.Windows.Forms.Label
        Me.lblProjName = New System.Windows.Forms.Label
        Me.chkClient = New System.Windows.Forms.CheckBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.gridP = New Infragistics.Win.UltraWinGrid.UltraGrid
        Me.toolTipPayment = New System.Windows.Forms.ToolTip(Me.components)
        Me.frmPayment_Fill_Panel = New System.Windows.Forms.Panel
        Me.lnkHelp = New System.Windows.Forms.LinkLabel
        Me.txtCliNotes = New System.Windows.Forms.RichTextBox
        Me.txtCliNotesFake = New System.Windows.Forms.TextBox
        Me._frmPayment_Fill_Panel_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.TBSpell = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._frmPayment_Fill_Panel_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmPayment_Fill_Panel_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmPayment_Fill_Panel_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmPayment_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmPayment_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmPayment_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmPayment_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.cmHelp = New System.Windows.Forms.ContextMenu
        Me.MenuItem4 = New System.Windows.Forms.MenuItem
        Me.MenuItem5 = New System.Windows.Forms.MenuItem
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.MenuItem13 = New System.Windows.Forms.MenuItem
        Me.MenuItem8 = New System.Windows.Forms.MenuItem
        Me.MenuItem9 = New System.Windows.Forms.MenuItem
        Me.TB = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        CType(Me.cmbInv, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbProj, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbClient, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbMethod, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbPay, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gridP, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frmPayment_Fill_Panel.SuspendLayout()
        CType(Me.TBSpell, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TB, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'chkShowVoid
        '
        Me.chkShowVoid.BackColor = System.Drawing.Color.Transparent
        Me.chkShowVoid.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.chkShowVoid.Location = New System.Drawing.Point(16, 203)
        Me.chkShowVoid.Name = "chkShowVoid"
        Me.chkShowVoid.Size = New System.Drawing.Size(90, 33)
        Me.chkShowVoid.TabIndex = 727
        Me.chkShowVoid.Text = "Show Void Payments"
        Me.chkShowVoid.UseVisualStyleBackColor = False
        '
        'cmdCC
        '
        Me.cmdCC.Location = New System.Drawing.Point(226, 131)
        Me.cmdCC.Name = "cmdCC"
        Me.cmdCC.Size = New System.Drawing.Size(126, 24)
        Me.cmdCC.TabIndex = 726
        Me.cmdCC.Text = "Process Credit Card"
        Me.cmdCC.UseVisualStyleBackColor = True
        '
        'chkProject
        '
        Me.chkProject.BackColor = System.Drawing.Color.Transparent
        Me.chkProject.Location = New System.Drawing.Point(370, 42)
        Me.chkProject.Name = "chkProject"
        Me.chkProject.Size = New System.Drawing.Size(114, 17)
        Me.chkProject.TabIndex = 719
        Me.chkProject.Text = "Show Active Only"
        Me.chkProject.UseVisualStyleBackColor = False
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Location = New System.Drawing.Point(368, 146)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(107, 14)
        Me.Label5.TabIndex = 707
        Me.Label5.Text = "Previous Payments:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Location = New System.Drawing.Point(130, 146)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(60, 14)
        Me.Label10.TabIndex = 706
        Me.Label10.Text = "Memo:"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(12, 4)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(94, 16)
        Me.Label1.TabIndex = 708
        Me.Label1.Text = "View by"
        '
        'label12
        '
        Me.label12.BackColor = System.Drawing.Color.Transparent
        Me.label12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.label12.Location = New System.Drawing.Point(370, 239)
        Me.label12.Name = "label12"
        Me.label12.Size = New System.Drawing.Size(176, 14)
        Me.label12.TabIndex = 12
        Me.label12.Text = "Unused Payment:"
        '
        'lblProjectRetainer
        '
        Me.lblProjectRetainer.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblProjectRetainer.BackColor = System.Drawing.Color.Transparent
        Me.lblProjectRetainer.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblProjectRetainer.Location = New System.Drawing.Point(368, 212)
        Me.lblProjectRetainer.Name = "lblProjectRetainer"
        Me.lblProjectRetainer.Size = New System.Drawing.Size(324, 20)
        Me.lblProjectRetainer.TabIndex = 723
        Me.lblProjectRetainer.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblPR
        '
        Me.lblPR.BackColor = System.Drawing.Color.Transparent
        Me.lblPR.Location = New System.Drawing.Point(370, 196)
        Me.lblPR.Name = "lblPR"
        Me.lblPR.Size = New System.Drawing.Size(286, 14)
        Me.lblPR.TabIndex = 722
        Me.lblPR.Text = "Project Retainer Available:"
        Me.lblPR.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblClientRetainer
        '
        Me.lblClientRetainer.BackColor = System.Drawing.Color.Transparent
        Me.lblClientRetainer.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblClientRetainer.Location = New System.Drawing.Point(132, 212)
        Me.lblClientRetainer.Name = "lblClientRetainer"
        Me.lblClientRetainer.Size = New System.Drawing.Size(220, 20)
        Me.lblClientRetainer.TabIndex = 721
        Me.lblClientRetainer.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCR
        '
        Me.lblCR.BackColor = System.Drawing.Color.Transparent
        Me.lblCR.Location = New System.Drawing.Point(134, 194)
        Me.lblCR.Name = "lblCR"
        Me.lblCR.Size = New System.Drawing.Size(218, 15)
        Me.lblCR.TabIndex = 720
        Me.lblCR.Text = "Client Retainer Available:"
        Me.lblCR.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label15
        '
        Me.Label15.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label15.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label15.Location = New System.Drawing.Point(9, 284)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(675, 2)
        Me.Label15.TabIndex = 713
        '
        'Label14
        '
        Me.Label14.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label14.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label14.Location = New System.Drawing.Point(9, 84)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(675, 2)
        Me.Label14.TabIndex = 712
        '
        'cmbInv
        '
        Me.cmbInv.BorderStyle = Infragistics.Win.UIElementBorderStyle.InsetSoft
        Me.cmbInv.CheckedListSettings.CheckStateMember = ""
        Appearance1.TextHAlignAsString = "Left"
        Me.cmbInv.DisplayLayout.Override.CellAppearance = Appearance1
        Appearance2.TextHAlignAsString = "Left"
        Me.cmbInv.DisplayLayout.Override.HeaderAppearance = Appearance2
        Appearance3.BackColor2 = System.Drawing.Color.PowderBlue
        Appearance3.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Me.cmbInv.DisplayLayout.Override.RowAlternateAppearance = Appearance3
        Me.cmbInv.DropDownWidth = 216
        Me.cmbInv.Location = New System.Drawing.Point(132, 21)
        Me.cmbInv.Name = "cmbInv"
        Me.cmbInv.PreferredDropDownSize = New System.Drawing.Size(0, 0)
        Me.cmbInv.Size = New System.Drawing.Size(222, 20)
        Me.cmbInv.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(130, 4)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(114, 16)
        Me.Label2.TabIndex = 709
        Me.Label2.Text = "Client ID"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbViewBy
        '
        Me.cmbViewBy.Location = New System.Drawing.Point(12, 21)
        Me.cmbViewBy.Name = "cmbViewBy"
        Me.cmbViewBy.Size = New System.Drawing.Size(108, 21)
        Me.cmbViewBy.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label3.Location = New System.Drawing.Point(366, 4)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(244, 16)
        Me.Label3.TabIndex = 710
        Me.Label3.Text = "Project ID"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbProj
        '
        Me.cmbProj.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbProj.BorderStyle = Infragistics.Win.UIElementBorderStyle.InsetSoft
        Me.cmbProj.CheckedListSettings.CheckStateMember = ""
        Me.cmbProj.Location = New System.Drawing.Point(368, 21)
        Me.cmbProj.Name = "cmbProj"
        Me.cmbProj.PreferredDropDownSize = New System.Drawing.Size(0, 0)
        Me.cmbProj.Size = New System.Drawing.Size(324, 20)
        Me.cmbProj.TabIndex = 4
        '
        'cmbClient
        '
        Me.cmbClient.BorderStyle = Infragistics.Win.UIElementBorderStyle.InsetSoft
        Me.cmbClient.CheckedListSettings.CheckStateMember = ""
        Me.cmbClient.Location = New System.Drawing.Point(132, 21)
        Me.cmbClient.Name = "cmbClient"
        Me.cmbClient.PreferredDropDownSize = New System.Drawing.Size(0, 0)
        Me.cmbClient.Size = New System.Drawing.Size(222, 20)
        Me.cmbClient.TabIndex = 2
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Location = New System.Drawing.Point(12, 96)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(44, 14)
        Me.Label6.TabIndex = 701
        Me.Label6.Text = "Date:"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'datePay
        '
        Me.datePay.CustomFormat = "MM/dd/yyyy"
        Me.datePay.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.datePay.Location = New System.Drawing.Point(12, 110)
        Me.datePay.MinDate = New Date(1990, 1, 1, 0, 0, 0, 0)
        Me.datePay.Name = "datePay"
        Me.datePay.Size = New System.Drawing.Size(108, 20)
        Me.datePay.TabIndex = 5
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Location = New System.Drawing.Point(130, 96)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(92, 14)
        Me.Label7.TabIndex = 704
        Me.Label7.Text = "Pay Method:"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbMethod
        '
        Me.cmbMethod.BorderStyle = Infragistics.Win.UIElementBorderStyle.InsetSoft
        Me.cmbMethod.CheckedListSettings.CheckStateMember = ""
        Me.cmbMethod.Location = New System.Drawing.Point(132, 110)
        Me.cmbMethod.MaxDropDownItems = 10
        Me.cmbMethod.Name = "cmbMethod"
        Me.cmbMethod.PreferredDropDownSize = New System.Drawing.Size(0, 0)
        Me.cmbMethod.Size = New System.Drawing.Size(220, 20)
        Me.cmbMethod.TabIndex = 6
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Location = New System.Drawing.Point(368, 96)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(120, 14)
        Me.Label8.TabIndex = 705
        Me.Label8.Text = "Amount:"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'mskPayAmt
        '
        Me.mskPayAmt.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.mskPayAmt.Location = New System.Drawing.Point(368, 110)
        Me.mskPayAmt.MaxLength = 15
        Me.mskPayAmt.Multiline = True
        Me.mskPayAmt.Name = "mskPayAmt"
        Me.mskPayAmt.Size = New System.Drawing.Size(324, 20)
        Me.mskPayAmt.TabIndex = 7
        '
        'lblMskAmt
        '
        Me.lblMskAmt.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblMskAmt.BackColor = System.Drawing.Color.White
        Me.lblMskAmt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblMskAmt.Location = New System.Drawing.Point(368, 110)
        Me.lblMskAmt.Name = "lblMskAmt"
        Me.lblMskAmt.Size = New System.Drawing.Size(324, 19)
        Me.lblMskAmt.TabIndex = 200
        '
        'chkRetainer
        '
        Me.chkRetainer.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.chkRetainer.Location = New System.Drawing.Point(234, 90)
        Me.chkRetainer.Name = "chkRetainer"
        Me.chkRetainer.Size = New System.Drawing.Size(118, 18)
        Me.chkRetainer.TabIndex = 13
        Me.chkRetainer.Text = "Appl&y as Retainer"
        Me.chkRetainer.TextAlign = System.Drawing.ContentAlignment.TopLeft
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Location = New System.Drawing.Point(12, 146)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(76, 14)
        Me.Label9.TabIndex = 702
        Me.Label9.Text = "Reference:"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbRef
        '
        Me.cmbRef.Location = New System.Drawing.Point(12, 162)
        Me.cmbRef.Name = "cmbRef"
        Me.cmbRef.Size = New System.Drawing.Size(108, 21)
        Me.cmbRef.TabIndex = 9
        '
        'cmbMemo
        '
        Me.cmbMemo.Location = New System.Drawing.Point(132, 162)
        Me.cmbMemo.Name = "cmbMemo"
        Me.cmbMemo.Size = New System.Drawing.Size(220, 21)
        Me.cmbMemo.TabIndex = 10
        '
        'cmbPay
        '
        Me.cmbPay.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbPay.BorderStyle = Infragistics.Win.UIElementBorderStyle.InsetSoft
        Me.cmbPay.CheckedListSettings.CheckStateMember = ""
        Me.cmbPay.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbPay.Location = New System.Drawing.Point(368, 162)
        Me.cmbPay.Name = "cmbPay"
        Me.cmbPay.PreferredDropDownSize = New System.Drawing.Size(0, 0)
        Me.cmbPay.Size = New System.Drawing.Size(324, 20)
        Me.cmbPay.TabIndex = 12
        '
        'chkHidePaidInv
        '
        Me.chkHidePaidInv.BackColor = System.Drawing.Color.Transparent
        Me.chkHidePaidInv.Checked = True
        Me.chkHidePaidInv.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkHidePaidInv.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.chkHidePaidInv.Location = New System.Drawing.Point(17, 242)
        Me.chkHidePaidInv.Name = "chkHidePaidInv"
        Me.chkHidePaidInv.Size = New System.Drawing.Size(78, 39)
        Me.chkHidePaidInv.TabIndex = 14
        Me.chkHidePaidInv.Text = "Hide Paid &Invoices"
        Me.chkHidePaidInv.UseVisualStyleBackColor = False
        '
        'chkAutoApply
        '
        Me.chkAutoApply.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkAutoApply.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.chkAutoApply.Location = New System.Drawing.Point(602, 91)
        Me.chkAutoApply.Name = "chkAutoApply"
        Me.chkAutoApply.Size = New System.Drawing.Size(90, 17)
        Me.chkAutoApply.TabIndex = 8
        Me.chkAutoApply.Text = "Auto Apply"
        Me.chkAutoApply.TextAlign = System.Drawing.ContentAlignment.TopLeft
        '
        'Label13
        '
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label13.Location = New System.Drawing.Point(130, 239)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(189, 14)
        Me.Label13.TabIndex = 12
        Me.Label13.Text = "Balance:"
        '
        'lblNetBal
        '
        Me.lblNetBal.BackColor = System.Drawing.Color.Transparent
        Me.lblNetBal.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblNetBal.Location = New System.Drawing.Point(132, 256)
        Me.lblNetBal.Name = "lblNetBal"
        Me.lblNetBal.Size = New System.Drawing.Size(220, 20)
        Me.lblNetBal.TabIndex = 23
        Me.lblNetBal.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblRemainder
        '
        Me.lblRemainder.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblRemainder.BackColor = System.Drawing.Color.Transparent
        Me.lblRemainder.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRemainder.Location = New System.Drawing.Point(368, 256)
        Me.lblRemainder.Name = "lblRemainder"
        Me.lblRemainder.Size = New System.Drawing.Size(324, 20)
        Me.lblRemainder.TabIndex = 22
        Me.lblRemainder.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCreditReport
        '
        Me.lblCreditReport.ActiveLinkColor = System.Drawing.Color.Blue
        Me.lblCreditReport.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblCreditReport.LinkColor = System.Drawing.Color.Blue
        Me.lblCreditReport.Location = New System.Drawing.Point(558, 236)
        Me.lblCreditReport.Name = "lblCreditReport"
        Me.lblCreditReport.Size = New System.Drawing.Size(134, 18)
        Me.lblCreditReport.TabIndex = 21
        Me.lblCreditReport.TabStop = True
        Me.lblCreditReport.Text = "Print Credit Memo Report"
        Me.lblCreditReport.Visible = False
        Me.lblCreditReport.VisitedLinkColor = System.Drawing.Color.Blue
        '
        'lblPN
        '
        Me.lblPN.BackColor = System.Drawing.Color.Transparent
        Me.lblPN.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPN.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPN.Location = New System.Drawing.Point(8, 56)
        Me.lblPN.Name = "lblPN"
        Me.lblPN.Size = New System.Drawing.Size(121, 21)
        Me.lblPN.TabIndex = 711
        Me.lblPN.Text = "Project Name: "
        Me.lblPN.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblProjName
        '
        Me.lblProjName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblProjName.BackColor = System.Drawing.Color.Transparent
        Me.lblProjName.Location = New System.Drawing.Point(132, 58)
        Me.lblProjName.Name = "lblProjName"
        Me.lblProjName.Size = New System.Drawing.Size(560, 19)
        Me.lblProjName.TabIndex = 5
        Me.lblProjName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkClient
        '
        Me.chkClient.BackColor = System.Drawing.Color.Transparent
        Me.chkClient.Location = New System.Drawing.Point(134, 42)
        Me.chkClient.Name = "chkClient"
        Me.chkClient.Size = New System.Drawing.Size(114, 17)
        Me.chkClient.TabIndex = 718
        Me.chkClient.Text = "Show Active Only"
        Me.chkClient.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.chkClient.UseVisualStyleBackColor = False
        '
        'Label11
        '
        Me.Label11.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label11.Location = New System.Drawing.Point(6, 501)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(120, 34)
        Me.Label11.TabIndex = 703
        Me.Label11.Text = "Client Notes:"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'gridP
        '
        Me.gridP.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Appearance4.BackColor = System.Drawing.Color.White
        Me.gridP.DisplayLayout.Appearance = Appearance4
        Me.gridP.DisplayLayout.Tag = "ExpCode"
        Me.gridP.Location = New System.Drawing.Point(2, 302)
        Me.gridP.Name = "gridP"
        Me.gridP.Size = New System.Drawing.Size(702, 259)
        Me.gridP.TabIndex = 11
        Me.gridP.UpdateMode = Infragistics.Win.UltraWinGrid.UpdateMode.OnCellChange
        Me.gridP.UseFlatMode = Infragistics.Win.DefaultableBoolean.[True]
        '
        'toolTipPayment
        '
        '
        'frmPayment_Fill_Panel
        '
        Me.frmPayment_Fill_Panel.Controls.Add(Me.lnkHelp)
        Me.frmPayment_Fill_Panel.Controls.Add(Me.cmbProj)
        Me.frmPayment_Fill_Panel.Controls.Add(Me.mskPayAmt)
        Me.frmPayment_Fill_Panel.Controls.Add(Me.label12)
        Me.frmPayment_Fill_Panel.Controls.Add(Me.chkShowVoid)
        Me.frmPayment_Fill_Panel.Controls.Add(Me.gridP)
        Me.frmPayment_Fill_Panel.Controls.Add(Me.cmdCC)
        Me.frmPayment_Fill_Panel.Controls.Add(Me.txtCliNotes)
        Me.frmPayment_Fill_Panel.Controls.Add(Me.chkProject)
        Me.frmPayment_Fill_Panel.Controls.Add(Me.txtCliNotesFake)
        Me.frmPayment_Fill_Panel.Controls.Add(Me.Label5)
        Me.frmPayment_Fill_Panel.Controls.Add(Me.Label11)
        Me.frmPayment_Fill_Panel.Controls.Add(Me.Label10)
        Me.frmPayment_Fill_Panel.Controls.Add(Me.Label1)
        Me.frmPayment_Fill_Panel.Controls.Add(Me.chkClient)
        Me.frmPayment_Fill_Panel.Controls.Add(Me.lblProjName)
        Me.frmPayment_Fill_Panel.Controls.Add(Me.lblProjectRetainer)
        Me.frmPayment_Fill_Panel.Controls.Add(Me.lblPN)
        Me.frmPayment_Fill_Panel.Controls.Add(Me.lblPR)
        Me.frmPayment_Fill_Panel.Controls.Add(Me.lblCreditReport)
        Me.frmPayment_Fill_Panel.Controls.Add(Me.lblClientRetainer)
        Me.frmPayment_Fill_Panel.Controls.Add(Me.lblRemainder)
        Me.frmPayment_Fill_Panel.Controls.Add(Me.lblCR)
        Me.frmPayment_Fill_Panel.Controls.Add(Me.lblNetBal)
        Me.frmPayment_Fill_Panel.Controls.Add(Me.Label15)
        Me.frmPayment_Fill_Panel.Controls.Add(Me.Label13)
        Me.frmPayment_Fill_Panel.Controls.Add(Me.Label14)
        Me.frmPayment_Fill_Panel.Controls.Add(Me.chkAutoApply)
        Me.frmPayment_Fill_Panel.Controls.Add(Me.cmbInv)
        Me.frmPayment_Fill_Panel.Controls.Add(Me.chkHidePaidInv)
        Me.frmPayment_Fill_Panel.Controls.Add(Me.Label2)
        Me.frmPayment_Fill_Panel.Controls.Add(Me.cmbPay)
        Me.frmPayment_Fill_Panel.Controls.Add(Me.cmbViewBy)
        Me.frmPayment_Fill_Panel.Controls.Add(Me.cmbMemo)
        Me.frmPayment_Fill_Panel.Controls.Add(Me.Label3)
        Me.frmPayment_Fill_Panel.Controls.Add(Me.cmbRef)
        Me.frmPayment_Fill_Panel.Controls.Add(Me.Label9)
        Me.frmPayment_Fill_Panel.Controls.Add(Me.cmbClient)
        Me.frmPayment_Fill_Panel.Controls.Add(Me.chkRetainer)
        Me.frmPayment_Fill_Panel.Controls.Add(Me.Label6)
        Me.frmPayment_Fill_Panel.Controls.Add(Me.lblMskAmt)
        Me.frmPayment_Fill_Panel.Controls.Add(Me.datePay)
        Me.frmPayment_Fill_Panel.Controls.Add(Me.Label7)
        Me.frmPayment_Fill_Panel.Controls.Add(Me.Label8)
        Me.frmPayment_Fill_Panel.Controls.Add(Me.cmbMethod)
        Me.frmPayment_Fill_Panel.Controls.Add(Me._frmPayment_Fill_Panel_Toolbars_Dock_Area_Left)
        Me.frmPayment_Fill_Panel.Controls.Add(Me._frmPayment_Fill_Panel_Toolbars_Dock_Area_Right)
        Me.frmPayment_Fill_Panel.Controls.Add(Me._frmPayment_Fill_Panel_Toolbars_Dock_Area_Top)
        Me.frmPayment_Fill_Panel.Controls.Add(Me._frmPayment_Fill_Panel_Toolbars_Dock_Area_Bottom)
        Me.frmPayment_Fill_Panel.Cursor = System.Windows.Forms.Cursors.Default
        Me.frmPayment_Fill_Panel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.frmPayment_Fill_Panel.Location = New System.Drawing.Point(0, 52)
        Me.frmPayment_Fill_Panel.Name = "frmPayment_Fill_Panel"
        Me.frmPayment_Fill_Panel.Size = New System.Drawing.Size(704, 564)
        Me.frmPayment_Fill_Panel.TabIndex = 0
        '
        'lnkHelp
        '
        Me.lnkHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lnkHelp.BackColor = System.Drawing.Color.Transparent
        Me.lnkHelp.Image = My.Resources.Resources.HowDoI17x17
        Me.lnkHelp.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lnkHelp.Location = New System.Drawing.Point(612, 5)
        Me.lnkHelp.Name = "lnkHelp"
        Me.lnkHelp.Size = New System.Drawing.Size(78, 13)
        Me.lnkHelp.TabIndex = 30
        Me.lnkHelp.TabStop = True
        Me.lnkHelp.Text = "How Do I?"
        Me.lnkHelp.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtCliNotes
        '
        Me.txtCliNotes.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtCliNotes.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtCliNotes.HideSelection = False
        Me.txtCliNotes.Location = New System.Drawing.Point(133, 504)
        Me.txtCliNotes.Name = "txtCliNotes"
        Me.txtCliNotes.Size = New System.Drawing.Size(551, 48)
        Me.txtCliNotes.TabIndex = 704
        Me.txtCliNotes.Text = ""
        '
        'txtCliNotesFake
        '
        Me.txtCliNotesFake.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtCliNotesFake.Location = New System.Drawing.Point(130, 501)
        Me.txtCliNotesFake.Multiline = True
        Me.txtCliNotesFake.Name = "txtCliNotesFake"
        Me.txtCliNotesFake.Size = New System.Drawing.Size(558, 55)
        Me.txtCliNotesFake.TabIndex = 17
        '
        '_frmPayment_Fill_Panel_Toolbars_Dock_Area_Left
        '
        Me._frmPayment_Fill_Panel_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmPayment_Fill_Panel_Toolbars_Dock_Area_Left.AlphaBlendMode = Infragistics.Win.AlphaBlendMode.Disabled
        Me._frmPayment_Fill_Panel_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmPayment_Fill_Panel_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._frmPayment_Fill_Panel_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmPayment_Fill_Panel_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 0)
        Me._frmPayment_Fill_Panel_Toolbars_Dock_Area_Left.Name = "_frmPayment_Fill_Panel_Toolbars_Dock_Area_Left"
        Me._frmPayment_Fill_Panel_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 564)
        Me._frmPayment_Fill_Panel_Toolbars_Dock_Area_Left.ToolbarsManager = Me.TBSpell
        '
        'TBSpell
        '
        Me.TBSpell.AlphaBlendMode = Infragistics.Win.AlphaBlendMode.Disabled
        Me.TBSpell.DesignerFlags = 1
        Me.TBSpell.DockWithinContainer = Me.frmPayment_Fill_Panel
        Me.TBSpell.FloatingToolbarFadeDelay = 10
        Me.TBSpell.MdiMergeable = False
        Me.TBSpell.RuntimeCustomizationOptions = Infragistics.Win.UltraWinToolbars.RuntimeCustomizationOptions.None
        Me.TBSpell.ShowFullMenusDelay = 500
        Me.TBSpell.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Office2007
        UltraToolbar1.DockedColumn = 0
        UltraToolbar1.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Floating
        UltraToolbar1.DockedRow = 0
        UltraToolbar1.FloatingLocation = New System.Drawing.Point(106, 474)
        UltraToolbar1.FloatingSize = New System.Drawing.Size(312, 70)
        ButtonTool1.InstanceProps.IsFirstInGroup = True
        ButtonTool2.InstanceProps.IsFirstInGroup = True
        ButtonTool5.InstanceProps.IsFirstInGroup = True
        StateButtonTool1.InstanceProps.IsFirstInGroup = True
        ButtonTool7.InstanceProps.IsFirstInGroup = True
        ButtonTool9.InstanceProps.IsFirstInGroup = True
        ComboBoxTool1.InstanceProps.Width = 45
        UltraToolbar1.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool1, ButtonTool2, ButtonTool3, ButtonTool4, ButtonTool5, ButtonTool6, StateButtonTool1, StateButtonTool2, StateButtonTool3, StateButtonTool4, ButtonTool7, ButtonTool8, ButtonTool9, ButtonTool10, FontListTool1, ComboBoxTool1, ButtonTool11, ButtonTool12})
        UltraToolbar1.Settings.AllowCustomize = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowDockBottom = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowDockLeft = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowDockRight = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowDockTop = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowFloating = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowHiding = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.CaptionPlacement = Infragistics.Win.TextPlacement.BelowImage
        UltraToolbar1.Settings.FillEntireRow = Infragistics.Win.DefaultableBoolean.[True]
        UltraToolbar1.Visible = False
        Me.TBSpell.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1})
        Me.TBSpell.ToolbarSettings.AllowCustomize = Infragistics.Win.DefaultableBoolean.[False]
        Me.TBSpell.ToolbarSettings.AllowHiding = Infragistics.Win.DefaultableBoolean.[True]
        Appearance5.Image = My.Resources.Resources.Bold16x16
        StateButtonTool5.SharedPropsInternal.AppearancesSmall.Appearance = Appearance5
        StateButtonTool5.SharedPropsInternal.Caption = "Bold"
        StateButtonTool5.SharedPropsInternal.CustomizerCaption = "Bold"
        StateButtonTool5.SharedPropsInternal.Shortcut = System.Windows.Forms.Shortcut.CtrlB
        Appearance6.Image = My.Resources.Resources.Italics16x16
        StateButtonTool6.SharedPropsInternal.AppearancesSmall.Appearance = Appearance6
        StateButtonTool6.SharedPropsInternal.Caption = "Italics"
        StateButtonTool6.SharedPropsInternal.CustomizerCaption = "Italics"
        StateButtonTool6.SharedPropsInternal.Shortcut = System.Windows.Forms.Shortcut.CtrlI
        Appearance7.Image = My.Resources.Resources.Underline16x16
        StateButtonTool7.SharedPropsInternal.AppearancesSmall.Appearance = Appearance7
        StateButtonTool7.SharedPropsInternal.Caption = "Underline"
        StateButtonTool7.SharedPropsInternal.CustomizerCaption = "Underline"
        StateButtonTool7.SharedPropsInternal.Shortcut = System.Windows.Forms.Shortcut.CtrlU
        Appearance8.Image = My.Resources.Resources.StrikeOut16x16
        StateButtonTool8.SharedPropsInternal.AppearancesSmall.Appearance = Appearance8
        StateButtonTool8.SharedPropsInternal.Caption = "Strikeout"
        StateButtonTool8.SharedPropsInternal.CustomizerCaption = "Strikeout"
        Appearance9.FontData.Name = "Arial"
        FontListTool2.EditAppearance = Appearance9
        FontListTool2.SharedPropsInternal.Caption = "Font"
        FontListTool2.SharedPropsInternal.CustomizerCaption = "Font"
        ComboBoxTool2.SharedPropsInternal.Caption = "Size"
        ComboBoxTool2.SharedPropsInternal.CustomizerCaption = "Size"
        ValueList1.PreferredDropDownSize = New System.Drawing.Size(0, 0)
        ValueListItem1.DataValue = "8"
        ValueListItem1.DisplayText = ""
        ValueListItem2.DataValue = "10"
        ValueListItem2.DisplayText = ""
        ValueListItem3.DataValue = "12"
        ValueListItem3.DisplayText = ""
        ValueListItem4.DataValue = "14"
        ValueListItem4.DisplayText = ""
        ValueListItem5.DataValue = "16"
        ValueListItem5.DisplayText = ""
        ValueListItem6.DataValue = "18"
        ValueListItem6.DisplayText = ""
        ValueListItem7.DataValue = "20"
        ValueListItem7.DisplayText = ""
        ValueListItem8.DataValue = "22"
        ValueListItem8.DisplayText = ""
        ValueListItem9.DataValue = "24"
        ValueListItem9.DisplayText = ""
        ValueListItem10.DataValue = "26"
        ValueListItem10.DisplayText = ""
        ValueListItem11.DataValue = "28"
        ValueListItem11.DisplayText = ""
        ValueListItem12.DataValue = "30"
        ValueListItem12.DisplayText = ""
        ValueList1.ValueListItems.AddRange(New Infragistics.Win.ValueListItem() {ValueListItem1, ValueListItem2, ValueListItem3, ValueListItem4, ValueListItem5, ValueListItem6, ValueListItem7, ValueListItem8, ValueListItem9, ValueListItem10, ValueListItem11, ValueListItem12})
        ComboBoxTool2.ValueList = ValueList1
        Appearance10.Image = My.Resources.Resources.SpellCheck16x16
        ButtonTool13.SharedPropsInternal.AppearancesSmall.Appearance = Appearance10
        ButtonTool13.SharedPropsInternal.Caption = "Spell Check"
        ButtonTool13.SharedPropsInternal.CustomizerCaption = "Spell Check"
        ButtonTool13.SharedPropsInternal.Shortcut = System.Windows.Forms.Shortcut.F7
        Appearance11.Image = My.Resources.Resources.Cut16x16
        ButtonTool14.SharedPropsInternal.AppearancesSmall.Appearance = Appearance11
        ButtonTool14.SharedPropsInternal.Caption = "Cut"
        ButtonTool14.SharedPropsInternal.CustomizerCaption = "Cut"
        Appearance12.Image = My.Resources.Resources.Copy16x16
        ButtonTool15.SharedPropsInternal.AppearancesSmall.Appearance = Appearance12
        ButtonTool15.SharedPropsInternal.Caption = "Copy"
        ButtonTool15.SharedPropsInternal.CustomizerCaption = "Copy"
        Appearance13.Image = My.Resources.Resources.Paste_16x16
        ButtonTool16.SharedPropsInternal.AppearancesSmall.Appearance = Appearance13
        ButtonTool16.SharedPropsInternal.Caption = "Paste"
        ButtonTool16.SharedPropsInternal.CustomizerCaption = "Paste"
        Appearance14.Image = My.Resources.Resources.Undo16x16
        ButtonTool17.SharedPropsInternal.AppearancesSmall.Appearance = Appearance14
        ButtonTool17.SharedPropsInternal.Caption = "Undo"
        ButtonTool17.SharedPropsInternal.CustomizerCaption = "Undo"
        Appearance15.Image = My.Resources.Resources.Redo_16x16
        ButtonTool18.SharedPropsInternal.AppearancesSmall.Appearance = Appearance15
        ButtonTool18.SharedPropsInternal.Caption = "Redo"
        ButtonTool18.SharedPropsInternal.CustomizerCaption = "Redo"
        Appearance16.Image = My.Resources.Resources.LeftAlign
        ButtonTool19.SharedPropsInternal.AppearancesSmall.Appearance = Appearance16
        ButtonTool19.SharedPropsInternal.Caption = "Left Align"
        ButtonTool19.SharedPropsInternal.CustomizerCaption = "Left Align"
        ButtonTool19.SharedPropsInternal.Shortcut = System.Windows.Forms.Shortcut.CtrlL
        Appearance17.Image = My.Resources.Resources.CenterAlign16x16
        ButtonTool20.SharedPropsInternal.AppearancesSmall.Appearance = Appearance17
        ButtonTool20.SharedPropsInternal.Caption = "Center Align"
        ButtonTool20.SharedPropsInternal.CustomizerCaption = "Center Align"
        ButtonTool20.SharedPropsInternal.Shortcut = System.Windows.Forms.Shortcut.CtrlE
        Appearance18.Image = My.Resources.Resources.RightAlign16x16
        ButtonTool21.SharedPropsInternal.AppearancesSmall.Appearance = Appearance18
        ButtonTool21.SharedPropsInternal.Caption = "Right Align"
        ButtonTool21.SharedPropsInternal.CustomizerCaption = "Right Align"
        ButtonTool21.SharedPropsInternal.Shortcut = System.Windows.Forms.Shortcut.CtrlR
        Appearance19.Image = My.Resources.Resources.Bullets16x16
        ButtonTool22.SharedPropsInternal.AppearancesSmall.Appearance = Appearance19
        ButtonTool22.SharedPropsInternal.Caption = "Bullet"
        ButtonTool22.SharedPropsInternal.CustomizerCaption = "Bullet"
        Appearance20.Image = My.Resources.Resources.Calendar16x16
        ButtonTool23.SharedPropsInternal.AppearancesSmall.Appearance = Appearance20
        ButtonTool23.SharedPropsInternal.Caption = "Date Time"
        Appearance21.Image = My.Resources.Resources.AutoComplete_16x16
        ButtonTool24.SharedPropsInternal.AppearancesSmall.Appearance = Appearance21
        ButtonTool24.SharedPropsInternal.Caption = "Add New Auto Complete"
        ButtonTool24.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.DefaultForToolType
        ButtonTool24.SharedPropsInternal.ToolTipText = "Add New Auto Complete"
        Me.TBSpell.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {StateButtonTool5, StateButtonTool6, StateButtonTool7, StateButtonTool8, FontListTool2, ComboBoxTool2, ButtonTool13, ButtonTool14, ButtonTool15, ButtonTool16, ButtonTool17, ButtonTool18, ButtonTool19, ButtonTool20, ButtonTool21, ButtonTool22, ButtonTool23, ButtonTool24})
        '
        '_frmPayment_Fill_Panel_Toolbars_Dock_Area_Right
        '
        Me._frmPayment_Fill_Panel_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmPayment_Fill_Panel_Toolbars_Dock_Area_Right.AlphaBlendMode = Infragistics.Win.AlphaBlendMode.Disabled
        Me._frmPayment_Fill_Panel_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmPayment_Fill_Panel_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frmPayment_Fill_Panel_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmPayment_Fill_Panel_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(704, 0)
        Me._frmPayment_Fill_Panel_Toolbars_Dock_Area_Right.Name = "_frmPayment_Fill_Panel_Toolbars_Dock_Area_Right"
        Me._frmPayment_Fill_Panel_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 564)
        Me._frmPayment_Fill_Panel_Toolbars_Dock_Area_Right.ToolbarsManager = Me.TBSpell
        '
        '_frmPayment_Fill_Panel_Toolbars_Dock_Area_Top
        '
        Me._frmPayment_Fill_Panel_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmPayment_Fill_Panel_Toolbars_Dock_Area_Top.AlphaBlendMode = Infragistics.Win.AlphaBlendMode.Disabled
        Me._frmPayment_Fill_Panel_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmPayment_Fill_Panel_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frmPayment_Fill_Panel_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmPayment_Fill_Panel_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frmPayment_Fill_Panel_Toolbars_Dock_Area_Top.Name = "_frmPayment_Fill_Panel_Toolbars_Dock_Area_Top"
        Me._frmPayment_Fill_Panel_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(704, 0)
        Me._frmPayment_Fill_Panel_Toolbars_Dock_Area_Top.ToolbarsManager = Me.TBSpell
        '
        '_frmPayment_Fill_Panel_Toolbars_Dock_Area_Bottom
        '
        Me._frmPayment_Fill_Panel_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmPayment_Fill_Panel_Toolbars_Dock_Area_Bottom.AlphaBlendMode = Infragistics.Win.AlphaBlendMode.Disabled
        Me._frmPayment_Fill_Panel_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmPayment_Fill_Panel_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frmPayment_Fill_Panel_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmPayment_Fill_Panel_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 564)
        Me._frmPayment_Fill_Panel_Toolbars_Dock_Area_Bottom.Name = "_frmPayment_Fill_Panel_Toolbars_Dock_Area_Bottom"
        Me._frmPayment_Fill_Panel_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(704, 0)
        Me._frmPayment_Fill_Panel_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.TBSpell
        '
        '_frmPayment_Toolbars_Dock_Area_Left
        '
        Me._frmPayment_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmPayment_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmPayment_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._frmPayment_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmPayment_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 52)
        Me._frmPayment_Toolbars_Dock_Area_Left.Name = "_frmPayment_Toolbars_Dock_Area_Left"
        Me._frmPayment_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 564)
        Me._frmPayment_Toolbars_Dock_Area_Left.ToolbarsManager = Me.TB
        '
        '_frmPayment_Toolbars_Dock_Area_Right
        '
        Me._frmPayment_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmPayment_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmPayment_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frmPayment_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmPayment_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(704, 52)
        Me._frmPayment_Toolbars_Dock_Area_Right.Name = "_frmPayment_Toolbars_Dock_Area_Right"
        Me._frmPayment_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 564)
        Me._frmPayment_Toolbars_Dock_Area_Right.ToolbarsManager = Me.TB
        '
        '_frmPayment_Toolbars_Dock_Area_Top
        '
        Me._frmPayment_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmPayment_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmPayment_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frmPayment_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmPayment_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frmPayment_Toolbars_Dock_Area_Top.Name = "_frmPayment_Toolbars_Dock_Area_Top"
        Me._frmPayment_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(704, 52)
        Me._frmPayment_Toolbars_Dock_Area_Top.ToolbarsManager = Me.TB
        '
        '_frmPayment_Toolbars_Dock_Area_Bottom
        '
        Me._frmPayment_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmPayment_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmPayment_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frmPayment_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmPayment_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 616)
        Me._frmPayment_Toolbars_Dock_Area_Bottom.Name = "_frmPayment_Toolbars_Dock_Area_Bottom"
        Me._frmPayment_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(704, 0)
        Me._frmPayment_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.TB
        '
        'cmHelp
        '
        Me.cmHelp.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem4, Me.MenuItem5, Me.MenuItem1, Me.MenuItem13, Me.MenuItem8, Me.MenuItem9})
        '
        'MenuItem4
        '
        Me.MenuItem4.Index = 0
        Me.MenuItem4.Text = "Record a Payment"
        '
        'MenuItem5
        '
        Me.MenuItem5.Index = 1
        Me.MenuItem5.Text = "Delete a Payment"
        Me.MenuItem5.Visible = False
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 2
        Me.MenuItem1.Text = "Calculate Late Fee"
        '
        'MenuItem13
        '
        Me.MenuItem13.Index = 3
        Me.MenuItem13.Text = "-"
        '
        'MenuItem8
        '
        Me.MenuItem8.Index = 4
        Me.MenuItem8.Text = "Use Grids"
        '
        'MenuItem9
        '
        Me.MenuItem9.Index = 5
        Me.MenuItem9.Text = "Use Calendars"
        '
        'TB
        '
        Me.TB.DesignerFlags = 1
        Me.TB.DockWithinContainer = Me
        Me.TB.DockWithinContainerBaseType = GetType(System.Windows.Forms.Form)
        Me.TB.ImageSizeSmall = New System.Drawing.Size(24, 24)
        Me.TB.MdiMergeable = False
        Me.TB.ShowFullMenusDelay = 500
        Me.TB.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Office2007
        UltraToolbar2.DockedColumn = 0
        UltraToolbar2.DockedRow = 0
        UltraToolbar2.FloatingSize = New System.Drawing.Size(948, 32)
        ButtonTool25.InstanceProps.IsFirstInGroup = True
        PopupMenuTool1.InstanceProps.IsFirstInGroup = True
        PopupMenuTool2.InstanceProps.IsFirstInGroup = True
        ButtonTool27.InstanceProps.IsFirstInGroup = True
        UltraToolbar2.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool25, ButtonTool26, PopupMenuTool1, PopupMenuTool2, ButtonTool27, ButtonTool52, ButtonTool28, ButtonTool29, ButtonTool30, ButtonTool31})
        UltraToolbar2.Settings.AllowDockLeft = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar2.Settings.AllowDockRight = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar2.Settings.AllowFloating = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar2.Settings.AllowHiding = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar2.Settings.CaptionPlacement = Infragistics.Win.TextPlacement.BelowImage
        UltraToolbar2.Settings.FillEntireRow = Infragistics.Win.DefaultableBoolean.[True]
        UltraToolbar2.Text = "TB"
        Me.TB.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar2})
        Me.TB.ToolbarSettings.ToolDisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance22.Image = My.Resources.Resources.Help
        ButtonTool32.SharedPropsInternal.AppearancesSmall.Appearance = Appearance22
        ButtonTool32.SharedPropsInternal.Caption = "&Help"
        ButtonTool32.SharedPropsInternal.Category = "Buttons"
        ButtonTool32.SharedPropsInternal.Shortcut = System.Windows.Forms.Shortcut.F1
        Appearance23.Image = My.Resources.Resources.PrintReport
        ButtonTool33.SharedPropsInternal.AppearancesSmall.Appearance = Appearance23
        ButtonTool33.SharedPropsInternal.Caption = "&Print"
        ButtonTool33.SharedPropsInternal.Category = "Buttons"
        Appearance24.Image = My.Resources.Resources.Save
        ButtonTool34.SharedPropsInternal.AppearancesSmall.Appearance = Appearance24
        ButtonTool34.SharedPropsInternal.Caption = "&Save"
        ButtonTool34.SharedPropsInternal.Category = "Buttons"
        ButtonTool34.SharedPropsInternal.Shortcut = System.Windows.Forms.Shortcut.CtrlS
        Appearance25.Image = My.Resources.Resources.Delete
        ButtonTool35.SharedPropsInternal.AppearancesSmall.Appearance = Appearance25
        ButtonTool35.SharedPropsInternal.Caption = "&Delete"
        ButtonTool35.SharedPropsInternal.Category = "Buttons"
        Appearance26.Image = My.Resources.Resources.AddNew
        ButtonTool36.SharedPropsInternal.AppearancesSmall.Appearance = Appearance26
        ButtonTool36.SharedPropsInternal.Caption = "&New"
        ButtonTool36.SharedPropsInternal.Category = "Buttons"
        Appearance27.Image = My.Resources.Resources.Close
        ButtonTool37.SharedPropsInternal.AppearancesSmall.Appearance = Appearance27
        ButtonTool37.SharedPropsInternal.Caption = "&Close"
        ButtonTool37.SharedPropsInternal.Category = "Buttons"
        Appearance28.Image = My.Resources.Resources.SendTo
        PopupMenuTool3.SharedPropsInternal.AppearancesSmall.Appearance = Appearance28
        PopupMenuTool3.SharedPropsInternal.Caption = "Send To"
        PopupMenuTool3.SharedPropsInternal.ToolTipText = "Send Selected Record to . . ."
        PopupMenuTool3.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool38, ButtonTool39})
        Appearance29.Image = My.Resources.Resources.SendToQB
        ButtonTool40.SharedPropsInternal.AppearancesSmall.Appearance = Appearance29
        ButtonTool40.SharedPropsInternal.Caption = "QuickBooks"
        Appearance30.Image = My.Resources.Resources.AutoFit
        StateButtonTool9.SharedPropsInternal.AppearancesSmall.Appearance = Appearance30
        StateButtonTool9.SharedPropsInternal.Caption = "Auto Fit"
        StateButtonTool9.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        StateButtonTool9.SharedPropsInternal.ToolTipText = "Auto Fit Columns"
        Appearance31.Image = My.Resources.Resources.Cancel
        ButtonTool41.SharedPropsInternal.AppearancesSmall.Appearance = Appearance31
        ButtonTool41.SharedPropsInternal.Caption = "Ca&ncel"
        Appearance32.Image = My.Resources.Resources.Refresh
        ButtonTool42.SharedPropsInternal.AppearancesSmall.Appearance = Appearance32
        ButtonTool42.SharedPropsInternal.Caption = "&Refresh"
        ButtonTool42.SharedPropsInternal.Shortcut = System.Windows.Forms.Shortcut.F5
        StateButtonTool10.SharedPropsInternal.Caption = "Memo"
        StateButtonTool10.SharedPropsInternal.ToolTipText = "Show Client Memo"
        Appearance33.Image = My.Resources.Resources.Layout
        PopupMenuTool4.SharedPropsInternal.AppearancesSmall.Appearance = Appearance33
        PopupMenuTool4.SharedPropsInternal.Caption = "Layout"
        PopupMenuTool4.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {StateButtonTool11, StateButtonTool12})
        Appearance34.Image = My.Resources.Resources.BestFit
        StateButtonTool13.SharedPropsInternal.AppearancesSmall.Appearance = Appearance34
        StateButtonTool13.SharedPropsInternal.Caption = "Best Fit"
        ButtonTool43.SharedPropsInternal.Caption = "MYOB"
        Appearance35.Image = My.Resources.Resources.Tools
        PopupMenuTool5.SharedPropsInternal.AppearancesSmall.Appearance = Appearance35
        PopupMenuTool5.SharedPropsInternal.Caption = "Tools"
        PopupMenuTool5.SharedPropsInternal.Category = "Tools"
        PopupMenuTool5.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {PopupMenuTool6, StateButtonTool14})
        PopupMenuTool7.SharedPropsInternal.Caption = "TBPopUp"
        PopupMenuTool7.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool44, ButtonTool45, ButtonTool46, ButtonTool47, ButtonTool48, ButtonTool49, ButtonTool50, ButtonTool51})
        Me.TB.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool32, ButtonTool33, ButtonTool34, ButtonTool35, ButtonTool36, ButtonTool37, PopupMenuTool3, ButtonTool40, StateButtonTool9, ButtonTool41, ButtonTool42, StateButtonTool10, PopupMenuTool4, StateButtonTool13, ButtonTool43, PopupMenuTool5, PopupMenuTool7})
        '
        'frmPayment
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(704, 616)
        Me.TB.SetContextMenuUltra(Me, "TBPopUp")
        Me.Controls.Add(Me.frmPayment_Fill_Panel)
        Me.Controls.Add(Me._frmPayment_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frmPayment_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frmPayment_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._frmPayment_Toolbars_Dock_Area_Bottom)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(712, 650)
        Me.Name = "frmPayment"
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Payment"
        CType(Me.cmbInv, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbProj, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbClient, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbMethod, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbPay, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gridP, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frmPayment_Fill_Panel.ResumeLayout(False)
        Me.frmPayment_Fill_Panel.PerformLayout()
        CType(Me.TBSpell, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TB, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
