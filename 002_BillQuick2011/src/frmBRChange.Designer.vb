<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmBRChange
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("kTB")
        Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kSpell")
        Dim ButtonTool7 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kCut")
        Dim ButtonTool11 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kCopy")
        Dim ButtonTool13 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kPaste")
        Dim ButtonTool14 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kUndo")
        Dim ButtonTool19 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kRedo")
        Dim StateButtonTool22 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kBold", "")
        Dim StateButtonTool23 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kItalics", "")
        Dim StateButtonTool24 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kUnderline", "")
        Dim StateButtonTool25 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kStrikeout", "")
        Dim ButtonTool28 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kLeft")
        Dim ButtonTool29 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kCenter")
        Dim ButtonTool30 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kRight")
        Dim ButtonTool31 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kBullet")
        Dim FontListTool32 As Infragistics.Win.UltraWinToolbars.FontListTool = New Infragistics.Win.UltraWinToolbars.FontListTool("kFontList")
        Dim ComboBoxTool33 As Infragistics.Win.UltraWinToolbars.ComboBoxTool = New Infragistics.Win.UltraWinToolbars.ComboBoxTool("kFontSize")
        Dim ButtonTool34 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kDateTime")
        Dim ButtonTool35 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kNewAC")
        Dim StateButtonTool2 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kBold", "")
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmBRChange))
        Dim StateButtonTool3 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kItalics", "")
        Dim Appearance12 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim StateButtonTool4 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kUnderline", "")
        Dim Appearance13 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim StateButtonTool5 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kStrikeout", "")
        Dim Appearance14 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim FontListTool1 As Infragistics.Win.UltraWinToolbars.FontListTool = New Infragistics.Win.UltraWinToolbars.FontListTool("kFontList")
        Dim Appearance15 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ComboBoxTool4 As Infragistics.Win.UltraWinToolbars.ComboBoxTool = New Infragistics.Win.UltraWinToolbars.ComboBoxTool("kFontSize")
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
        Dim ValueListItem16 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem17 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem18 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ButtonTool10 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kSpell")
        Dim Appearance21 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool15 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kCut")
        Dim Appearance22 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool16 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kCopy")
        Dim Appearance23 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool17 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kPaste")
        Dim Appearance24 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool18 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kUndo")
        Dim Appearance25 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool20 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kRedo")
        Dim Appearance26 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool22 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kLeft")
        Dim Appearance27 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool23 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kCenter")
        Dim Appearance28 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool24 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kRight")
        Dim Appearance29 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool25 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kBullet")
        Dim Appearance30 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool26 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kDateTime")
        Dim Appearance31 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool27 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kNewAC")
        Dim Appearance49 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraToolbar2 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("UltraToolbar1")
        Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kHelp")
        Dim ButtonTool3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kSelectAll")
        Dim ButtonTool4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kClearAll")
        Dim ButtonTool5 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kApply")
        Dim ButtonTool6 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kClose")
        Dim ButtonTool8 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kHelp")
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool9 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kApply")
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool12 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kSelectAll")
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool21 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kClearAll")
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool32 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kClose")
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Me.txtJValue = New System.Windows.Forms.TextBox
        Me.chkJValue = New System.Windows.Forms.CheckBox
        Me.pnlMemoTbr = New System.Windows.Forms.Panel
        Me.TBMemo = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me.frmBRChange_Fill_Panel_Fill_Panel = New System.Windows.Forms.Panel
        Me.txtMemo2 = New System.Windows.Forms.RichTextBox
        Me.txtMemo2Fake = New System.Windows.Forms.TextBox
        Me.txtMemo = New System.Windows.Forms.RichTextBox
        Me.txtMemofake = New System.Windows.Forms.TextBox
        Me.chkInvNum = New System.Windows.Forms.CheckBox
        Me.chkSecondMemo = New System.Windows.Forms.CheckBox
        Me.chkFirstMemo = New System.Windows.Forms.CheckBox
        Me.txtPercent = New System.Windows.Forms.TextBox
        Me.chkInvDate = New System.Windows.Forms.CheckBox
        Me.dtInv = New Infragistics.Win.UltraWinEditors.UltraDateTimeEditor
        Me.txtInvNum = New System.Windows.Forms.TextBox
        Me.chkPercent = New System.Windows.Forms.CheckBox
        Me.txtDiscount = New System.Windows.Forms.TextBox
        Me.chkDiscount = New System.Windows.Forms.CheckBox
        Me.TB = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me.frmBRChange_Fill_Panel = New System.Windows.Forms.Panel
        Me._frmBRChange_Fill_Panel_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmBRChange_Fill_Panel_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmBRChange_Fill_Panel_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmBRChange_Fill_Panel_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._UltraTabPageControl1_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.UltraToolbarsDockArea6 = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.UltraToolbarsDockArea7 = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.UltraToolbarsDockArea8 = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmBRChange_Fill_Panel_Fill_Panel_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmBRChange_Fill_Panel_Fill_Panel_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmBRChange_Fill_Panel_Fill_Panel_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmBRChange_Fill_Panel_Fill_Panel_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        CType(Me.TBMemo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frmBRChange_Fill_Panel_Fill_Panel.SuspendLayout()
        CType(Me.dtInv, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TB, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frmBRChange_Fill_Panel.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtJValue
        '
        Me.txtJValue.Location = New System.Drawing.Point(579, 9)
        Me.txtJValue.Name = "txtJValue"
        Me.txtJValue.Size = New System.Drawing.Size(57, 20)
        Me.txtJValue.TabIndex = 2
        '
        'chkJValue
        '
        Me.chkJValue.BackColor = System.Drawing.Color.Transparent
        Me.chkJValue.Location = New System.Drawing.Point(543, 11)
        Me.chkJValue.Name = "chkJValue"
        Me.chkJValue.Size = New System.Drawing.Size(33, 16)
        Me.chkJValue.TabIndex = 18
        Me.chkJValue.TabStop = False
        Me.chkJValue.Text = "J:"
        Me.chkJValue.UseVisualStyleBackColor = False
        '
        'pnlMemoTbr
        '
        Me.pnlMemoTbr.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlMemoTbr.Location = New System.Drawing.Point(116, 69)
        Me.pnlMemoTbr.Name = "pnlMemoTbr"
        Me.pnlMemoTbr.Size = New System.Drawing.Size(520, 30)
        Me.pnlMemoTbr.TabIndex = 8
        '
        'TBMemo
        '
        Me.TBMemo.DesignerFlags = 1
        Me.TBMemo.DockWithinContainer = Me.frmBRChange_Fill_Panel_Fill_Panel
        Me.TBMemo.FloatingToolbarFadeDelay = 10
        Me.TBMemo.MdiMergeable = False
        Me.TBMemo.RuntimeCustomizationOptions = Infragistics.Win.UltraWinToolbars.RuntimeCustomizationOptions.None
        Me.TBMemo.ShowFullMenusDelay = 500
        Me.TBMemo.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Office2007
        UltraToolbar1.DockedColumn = 0
        UltraToolbar1.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Floating
        UltraToolbar1.DockedRow = 0
        UltraToolbar1.FloatingLocation = New System.Drawing.Point(106, 474)
        UltraToolbar1.FloatingSize = New System.Drawing.Size(312, 70)
        ButtonTool1.InstanceProps.IsFirstInGroup = True
        ButtonTool7.InstanceProps.IsFirstInGroup = True
        ButtonTool14.InstanceProps.IsFirstInGroup = True
        StateButtonTool22.InstanceProps.IsFirstInGroup = True
        ButtonTool28.InstanceProps.IsFirstInGroup = True
        ButtonTool30.InstanceProps.IsFirstInGroup = True
        ComboBoxTool33.InstanceProps.Width = 45
        UltraToolbar1.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool1, ButtonTool7, ButtonTool11, ButtonTool13, ButtonTool14, ButtonTool19, StateButtonTool22, StateButtonTool23, StateButtonTool24, StateButtonTool25, ButtonTool28, ButtonTool29, ButtonTool30, ButtonTool31, FontListTool32, ComboBoxTool33, ButtonTool34, ButtonTool35})
        UltraToolbar1.Settings.AllowCustomize = Infragistics.Win.DefaultableBoolean.False
        UltraToolbar1.Settings.AllowDockBottom = Infragistics.Win.DefaultableBoolean.False
        UltraToolbar1.Settings.AllowDockLeft = Infragistics.Win.DefaultableBoolean.False
        UltraToolbar1.Settings.AllowDockRight = Infragistics.Win.DefaultableBoolean.False
        UltraToolbar1.Settings.AllowDockTop = Infragistics.Win.DefaultableBoolean.False
        UltraToolbar1.Settings.AllowFloating = Infragistics.Win.DefaultableBoolean.False
        UltraToolbar1.Settings.AllowHiding = Infragistics.Win.DefaultableBoolean.False
        UltraToolbar1.Settings.CaptionPlacement = Infragistics.Win.TextPlacement.Left
        UltraToolbar1.Settings.FillEntireRow = Infragistics.Win.DefaultableBoolean.True
        UltraToolbar1.Visible = False
        Me.TBMemo.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1})
        Me.TBMemo.ToolbarSettings.AllowCustomize = Infragistics.Win.DefaultableBoolean.False
        Me.TBMemo.ToolbarSettings.AllowHiding = Infragistics.Win.DefaultableBoolean.True
        Appearance11.Image = CType(resources.GetObject("Appearance11.Image"), Object)
        StateButtonTool2.SharedPropsInternal.AppearancesSmall.Appearance = Appearance11
        StateButtonTool2.SharedPropsInternal.Caption = "Bold"
        StateButtonTool2.SharedPropsInternal.CustomizerCaption = "Bold"
        StateButtonTool2.SharedPropsInternal.Shortcut = System.Windows.Forms.Shortcut.CtrlB
        Appearance12.Image = CType(resources.GetObject("Appearance12.Image"), Object)
        StateButtonTool3.SharedPropsInternal.AppearancesSmall.Appearance = Appearance12
        StateButtonTool3.SharedPropsInternal.Caption = "Italics"
        StateButtonTool3.SharedPropsInternal.CustomizerCaption = "Italics"
        StateButtonTool3.SharedPropsInternal.Shortcut = System.Windows.Forms.Shortcut.CtrlI
        Appearance13.Image = CType(resources.GetObject("Appearance13.Image"), Object)
        StateButtonTool4.SharedPropsInternal.AppearancesSmall.Appearance = Appearance13
        StateButtonTool4.SharedPropsInternal.Caption = "Underline"
        StateButtonTool4.SharedPropsInternal.CustomizerCaption = "Underline"
        StateButtonTool4.SharedPropsInternal.Shortcut = System.Windows.Forms.Shortcut.CtrlU
        Appearance14.Image = CType(resources.GetObject("Appearance14.Image"), Object)
        StateButtonTool5.SharedPropsInternal.AppearancesSmall.Appearance = Appearance14
        StateButtonTool5.SharedPropsInternal.Caption = "Strikeout"
        StateButtonTool5.SharedPropsInternal.CustomizerCaption = "Strikeout"
        Appearance15.FontData.Name = "Arial"
        FontListTool1.EditAppearance = Appearance15
        FontListTool1.SharedPropsInternal.Caption = "Font"
        FontListTool1.SharedPropsInternal.CustomizerCaption = "Font"
        ComboBoxTool4.SharedPropsInternal.Caption = "Size"
        ComboBoxTool4.SharedPropsInternal.CustomizerCaption = "Size"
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
        ValueListItem16.DataValue = "26"
        ValueListItem16.DisplayText = ""
        ValueListItem17.DataValue = "28"
        ValueListItem17.DisplayText = ""
        ValueListItem18.DataValue = "30"
        ValueListItem18.DisplayText = ""
        ValueList1.ValueListItems.AddRange(New Infragistics.Win.ValueListItem() {ValueListItem1, ValueListItem2, ValueListItem3, ValueListItem4, ValueListItem5, ValueListItem6, ValueListItem7, ValueListItem8, ValueListItem9, ValueListItem16, ValueListItem17, ValueListItem18})
        ComboBoxTool4.ValueList = ValueList1
        Appearance21.Image = CType(resources.GetObject("Appearance21.Image"), Object)
        ButtonTool10.SharedPropsInternal.AppearancesSmall.Appearance = Appearance21
        ButtonTool10.SharedPropsInternal.Caption = "Spell Check"
        ButtonTool10.SharedPropsInternal.CustomizerCaption = "Spell Check"
        ButtonTool10.SharedPropsInternal.Shortcut = System.Windows.Forms.Shortcut.F7
        Appearance22.Image = CType(resources.GetObject("Appearance22.Image"), Object)
        ButtonTool15.SharedPropsInternal.AppearancesSmall.Appearance = Appearance22
        ButtonTool15.SharedPropsInternal.Caption = "Cut"
        ButtonTool15.SharedPropsInternal.CustomizerCaption = "Cut"
        Appearance23.Image = CType(resources.GetObject("Appearance23.Image"), Object)
        ButtonTool16.SharedPropsInternal.AppearancesSmall.Appearance = Appearance23
        ButtonTool16.SharedPropsInternal.Caption = "Copy"
        ButtonTool16.SharedPropsInternal.CustomizerCaption = "Copy"
        Appearance24.Image = CType(resources.GetObject("Appearance24.Image"), Object)
        ButtonTool17.SharedPropsInternal.AppearancesSmall.Appearance = Appearance24
        ButtonTool17.SharedPropsInternal.Caption = "Paste"
        ButtonTool17.SharedPropsInternal.CustomizerCaption = "Paste"
        Appearance25.Image = CType(resources.GetObject("Appearance25.Image"), Object)
        ButtonTool18.SharedPropsInternal.AppearancesSmall.Appearance = Appearance25
        ButtonTool18.SharedPropsInternal.Caption = "Undo"
        ButtonTool18.SharedPropsInternal.CustomizerCaption = "Undo"
        Appearance26.Image = CType(resources.GetObject("Appearance26.Image"), Object)
        ButtonTool20.SharedPropsInternal.AppearancesSmall.Appearance = Appearance26
        ButtonTool20.SharedPropsInternal.Caption = "Redo"
        ButtonTool20.SharedPropsInternal.CustomizerCaption = "Redo"
        Appearance27.Image = CType(resources.GetObject("Appearance27.Image"), Object)
        ButtonTool22.SharedPropsInternal.AppearancesSmall.Appearance = Appearance27
        ButtonTool22.SharedPropsInternal.Caption = "Left Align"
        ButtonTool22.SharedPropsInternal.CustomizerCaption = "Left Align"
        ButtonTool22.SharedPropsInternal.Shortcut = System.Windows.Forms.Shortcut.CtrlL
        Appearance28.Image = CType(resources.GetObject("Appearance28.Image"), Object)
        ButtonTool23.SharedPropsInternal.AppearancesSmall.Appearance = Appearance28
        ButtonTool23.SharedPropsInternal.Caption = "Center Align"
        ButtonTool23.SharedPropsInternal.CustomizerCaption = "Center Align"
        ButtonTool23.SharedPropsInternal.Shortcut = System.Windows.Forms.Shortcut.CtrlE
        Appearance29.Image = CType(resources.GetObject("Appearance29.Image"), Object)
        ButtonTool24.SharedPropsInternal.AppearancesSmall.Appearance = Appearance29
        ButtonTool24.SharedPropsInternal.Caption = "Right Align"
        ButtonTool24.SharedPropsInternal.CustomizerCaption = "Right Align"
        ButtonTool24.SharedPropsInternal.Shortcut = System.Windows.Forms.Shortcut.CtrlR
        Appearance30.Image = CType(resources.GetObject("Appearance30.Image"), Object)
        ButtonTool25.SharedPropsInternal.AppearancesSmall.Appearance = Appearance30
        ButtonTool25.SharedPropsInternal.Caption = "Bullet"
        ButtonTool25.SharedPropsInternal.CustomizerCaption = "Bullet"
        Appearance31.Image = CType(resources.GetObject("Appearance31.Image"), Object)
        ButtonTool26.SharedPropsInternal.AppearancesSmall.Appearance = Appearance31
        ButtonTool26.SharedPropsInternal.Caption = "Date Time"
        Appearance49.Image = CType(resources.GetObject("Appearance49.Image"), Object)
        ButtonTool27.SharedPropsInternal.AppearancesSmall.Appearance = Appearance49
        ButtonTool27.SharedPropsInternal.Caption = "Add New Auto Complete"
        ButtonTool27.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        ButtonTool27.SharedPropsInternal.ToolTipText = "Add New Auto Complete"
        Me.TBMemo.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {StateButtonTool2, StateButtonTool3, StateButtonTool4, StateButtonTool5, FontListTool1, ComboBoxTool4, ButtonTool10, ButtonTool15, ButtonTool16, ButtonTool17, ButtonTool18, ButtonTool20, ButtonTool22, ButtonTool23, ButtonTool24, ButtonTool25, ButtonTool26, ButtonTool27})
        '
        'frmBRChange_Fill_Panel_Fill_Panel
        '
        Me.frmBRChange_Fill_Panel_Fill_Panel.BackColor = System.Drawing.Color.Transparent
        Me.frmBRChange_Fill_Panel_Fill_Panel.Controls.Add(Me.txtMemo2)
        Me.frmBRChange_Fill_Panel_Fill_Panel.Controls.Add(Me.txtMemo2Fake)
        Me.frmBRChange_Fill_Panel_Fill_Panel.Controls.Add(Me.txtMemo)
        Me.frmBRChange_Fill_Panel_Fill_Panel.Controls.Add(Me.txtMemofake)
        Me.frmBRChange_Fill_Panel_Fill_Panel.Controls.Add(Me.txtJValue)
        Me.frmBRChange_Fill_Panel_Fill_Panel.Controls.Add(Me.chkJValue)
        Me.frmBRChange_Fill_Panel_Fill_Panel.Controls.Add(Me.chkInvNum)
        Me.frmBRChange_Fill_Panel_Fill_Panel.Controls.Add(Me.pnlMemoTbr)
        Me.frmBRChange_Fill_Panel_Fill_Panel.Controls.Add(Me.chkSecondMemo)
        Me.frmBRChange_Fill_Panel_Fill_Panel.Controls.Add(Me.chkFirstMemo)
        Me.frmBRChange_Fill_Panel_Fill_Panel.Controls.Add(Me.txtPercent)
        Me.frmBRChange_Fill_Panel_Fill_Panel.Controls.Add(Me.chkInvDate)
        Me.frmBRChange_Fill_Panel_Fill_Panel.Controls.Add(Me.dtInv)
        Me.frmBRChange_Fill_Panel_Fill_Panel.Controls.Add(Me.txtInvNum)
        Me.frmBRChange_Fill_Panel_Fill_Panel.Controls.Add(Me.chkPercent)
        Me.frmBRChange_Fill_Panel_Fill_Panel.Controls.Add(Me.txtDiscount)
        Me.frmBRChange_Fill_Panel_Fill_Panel.Controls.Add(Me.chkDiscount)
        Me.frmBRChange_Fill_Panel_Fill_Panel.Controls.Add(Me._frmBRChange_Fill_Panel_Fill_Panel_Toolbars_Dock_Area_Left)
        Me.frmBRChange_Fill_Panel_Fill_Panel.Controls.Add(Me._frmBRChange_Fill_Panel_Fill_Panel_Toolbars_Dock_Area_Right)
        Me.frmBRChange_Fill_Panel_Fill_Panel.Controls.Add(Me._frmBRChange_Fill_Panel_Fill_Panel_Toolbars_Dock_Area_Top)
        Me.frmBRChange_Fill_Panel_Fill_Panel.Controls.Add(Me._frmBRChange_Fill_Panel_Fill_Panel_Toolbars_Dock_Area_Bottom)
        Me.frmBRChange_Fill_Panel_Fill_Panel.Cursor = System.Windows.Forms.Cursors.Default
        Me.frmBRChange_Fill_Panel_Fill_Panel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.frmBRChange_Fill_Panel_Fill_Panel.Location = New System.Drawing.Point(0, 52)
        Me.frmBRChange_Fill_Panel_Fill_Panel.Name = "frmBRChange_Fill_Panel_Fill_Panel"
        Me.frmBRChange_Fill_Panel_Fill_Panel.Size = New System.Drawing.Size(654, 241)
        Me.frmBRChange_Fill_Panel_Fill_Panel.TabIndex = 0
        '
        'txtMemo2
        '
        Me.txtMemo2.AcceptsTab = True
        Me.txtMemo2.AutoWordSelection = True
        Me.txtMemo2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtMemo2.DetectUrls = False
        Me.txtMemo2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMemo2.HideSelection = False
        Me.txtMemo2.Location = New System.Drawing.Point(118, 164)
        Me.txtMemo2.Name = "txtMemo2"
        Me.txtMemo2.Size = New System.Drawing.Size(516, 60)
        Me.txtMemo2.TabIndex = 6
        Me.txtMemo2.Text = ""
        '
        'txtMemo2Fake
        '
        Me.txtMemo2Fake.Location = New System.Drawing.Point(117, 163)
        Me.txtMemo2Fake.Multiline = True
        Me.txtMemo2Fake.Name = "txtMemo2Fake"
        Me.txtMemo2Fake.Size = New System.Drawing.Size(519, 64)
        Me.txtMemo2Fake.TabIndex = 20
        Me.txtMemo2Fake.TabStop = False
        '
        'txtMemo
        '
        Me.txtMemo.AcceptsTab = True
        Me.txtMemo.AutoWordSelection = True
        Me.txtMemo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtMemo.DetectUrls = False
        Me.txtMemo.HideSelection = False
        Me.txtMemo.Location = New System.Drawing.Point(118, 103)
        Me.txtMemo.Name = "txtMemo"
        Me.txtMemo.Size = New System.Drawing.Size(517, 53)
        Me.txtMemo.TabIndex = 5
        Me.txtMemo.Text = ""
        '
        'txtMemofake
        '
        Me.txtMemofake.Location = New System.Drawing.Point(117, 101)
        Me.txtMemofake.Multiline = True
        Me.txtMemofake.Name = "txtMemofake"
        Me.txtMemofake.Size = New System.Drawing.Size(519, 57)
        Me.txtMemofake.TabIndex = 19
        Me.txtMemofake.TabStop = False
        '
        'chkInvNum
        '
        Me.chkInvNum.BackColor = System.Drawing.Color.Transparent
        Me.chkInvNum.Location = New System.Drawing.Point(12, 6)
        Me.chkInvNum.Name = "chkInvNum"
        Me.chkInvNum.Size = New System.Drawing.Size(96, 26)
        Me.chkInvNum.TabIndex = 7
        Me.chkInvNum.TabStop = False
        Me.chkInvNum.Text = "Starting Inv #:"
        Me.chkInvNum.UseVisualStyleBackColor = False
        '
        'chkSecondMemo
        '
        Me.chkSecondMemo.BackColor = System.Drawing.Color.Transparent
        Me.chkSecondMemo.Location = New System.Drawing.Point(12, 166)
        Me.chkSecondMemo.Name = "chkSecondMemo"
        Me.chkSecondMemo.Size = New System.Drawing.Size(104, 16)
        Me.chkSecondMemo.TabIndex = 12
        Me.chkSecondMemo.TabStop = False
        Me.chkSecondMemo.Text = "Second Memo:"
        Me.chkSecondMemo.UseVisualStyleBackColor = False
        '
        'chkFirstMemo
        '
        Me.chkFirstMemo.BackColor = System.Drawing.Color.Transparent
        Me.chkFirstMemo.Location = New System.Drawing.Point(12, 103)
        Me.chkFirstMemo.Name = "chkFirstMemo"
        Me.chkFirstMemo.Size = New System.Drawing.Size(88, 16)
        Me.chkFirstMemo.TabIndex = 11
        Me.chkFirstMemo.TabStop = False
        Me.chkFirstMemo.Text = "First Memo:"
        Me.chkFirstMemo.UseVisualStyleBackColor = False
        '
        'txtPercent
        '
        Me.txtPercent.Location = New System.Drawing.Point(410, 42)
        Me.txtPercent.Name = "txtPercent"
        Me.txtPercent.Size = New System.Drawing.Size(96, 20)
        Me.txtPercent.TabIndex = 4
        '
        'chkInvDate
        '
        Me.chkInvDate.BackColor = System.Drawing.Color.Transparent
        Me.chkInvDate.Location = New System.Drawing.Point(314, 13)
        Me.chkInvDate.Name = "chkInvDate"
        Me.chkInvDate.Size = New System.Drawing.Size(90, 16)
        Me.chkInvDate.TabIndex = 8
        Me.chkInvDate.TabStop = False
        Me.chkInvDate.Text = "Invoice Date:"
        Me.chkInvDate.UseVisualStyleBackColor = False
        '
        'dtInv
        '
        Me.dtInv.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        Me.dtInv.Location = New System.Drawing.Point(410, 10)
        Me.dtInv.Name = "dtInv"
        Me.dtInv.Size = New System.Drawing.Size(96, 21)
        Me.dtInv.TabIndex = 1
        Me.dtInv.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'txtInvNum
        '
        Me.txtInvNum.Location = New System.Drawing.Point(116, 9)
        Me.txtInvNum.MaxLength = 20
        Me.txtInvNum.Name = "txtInvNum"
        Me.txtInvNum.Size = New System.Drawing.Size(113, 20)
        Me.txtInvNum.TabIndex = 0
        '
        'chkPercent
        '
        Me.chkPercent.BackColor = System.Drawing.Color.Transparent
        Me.chkPercent.Location = New System.Drawing.Point(314, 44)
        Me.chkPercent.Name = "chkPercent"
        Me.chkPercent.Size = New System.Drawing.Size(90, 16)
        Me.chkPercent.TabIndex = 10
        Me.chkPercent.TabStop = False
        Me.chkPercent.Text = "% Complete:"
        Me.chkPercent.UseVisualStyleBackColor = False
        '
        'txtDiscount
        '
        Me.txtDiscount.Location = New System.Drawing.Point(116, 43)
        Me.txtDiscount.MaxLength = 28
        Me.txtDiscount.Name = "txtDiscount"
        Me.txtDiscount.Size = New System.Drawing.Size(113, 20)
        Me.txtDiscount.TabIndex = 3
        '
        'chkDiscount
        '
        Me.chkDiscount.BackColor = System.Drawing.Color.Transparent
        Me.chkDiscount.Location = New System.Drawing.Point(12, 45)
        Me.chkDiscount.Name = "chkDiscount"
        Me.chkDiscount.Size = New System.Drawing.Size(96, 16)
        Me.chkDiscount.TabIndex = 9
        Me.chkDiscount.TabStop = False
        Me.chkDiscount.Text = "Discount:"
        Me.chkDiscount.UseVisualStyleBackColor = False
        '
        'TB
        '
        Me.TB.DesignerFlags = 1
        Me.TB.DockWithinContainer = Me.frmBRChange_Fill_Panel
        Me.TB.ImageSizeSmall = New System.Drawing.Size(24, 24)
        Me.TB.MdiMergeable = False
        Me.TB.ShowFullMenusDelay = 500
        Me.TB.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Office2007
        UltraToolbar2.DockedColumn = 0
        UltraToolbar2.DockedRow = 0
        UltraToolbar2.FloatingSize = New System.Drawing.Size(948, 32)
        ButtonTool2.InstanceProps.IsFirstInGroup = True
        ButtonTool3.InstanceProps.IsFirstInGroup = True
        ButtonTool5.InstanceProps.IsFirstInGroup = True
        UltraToolbar2.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool2, ButtonTool3, ButtonTool4, ButtonTool5, ButtonTool6})
        UltraToolbar2.Settings.AllowDockLeft = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar2.Settings.AllowDockRight = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar2.Settings.AllowFloating = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar2.Settings.AllowHiding = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar2.Settings.CaptionPlacement = Infragistics.Win.TextPlacement.Left
        UltraToolbar2.Settings.FillEntireRow = Infragistics.Win.DefaultableBoolean.True
        UltraToolbar2.Text = "TB"
        Me.TB.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar2})
        Me.TB.ToolbarSettings.ToolDisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageOnlyAlways
        Appearance1.Image = My.Resources.Help
        ButtonTool8.SharedPropsInternal.AppearancesSmall.Appearance = Appearance1
        ButtonTool8.SharedPropsInternal.Caption = "&Help"
        ButtonTool8.SharedPropsInternal.Category = "Buttons"
        ButtonTool8.SharedPropsInternal.Shortcut = System.Windows.Forms.Shortcut.F1
        ButtonTool8.SharedPropsInternal.ToolTipText = "Display Help"
        Appearance2.Image = My.Resources.Apply
        ButtonTool9.SharedPropsInternal.AppearancesSmall.Appearance = Appearance2
        ButtonTool9.SharedPropsInternal.Caption = "&Apply"
        ButtonTool9.SharedPropsInternal.Category = "Buttons"
        ButtonTool9.SharedPropsInternal.ToolTipText = "Apply changes"
        Appearance3.Image = My.Resources.SelectAll
        ButtonTool12.SharedPropsInternal.AppearancesSmall.Appearance = Appearance3
        ButtonTool12.SharedPropsInternal.Caption = "&Select All"
        ButtonTool12.SharedPropsInternal.Category = "Buttons"
        ButtonTool12.SharedPropsInternal.ToolTipText = "Selects all the options."
        Appearance4.Image = My.Resources.ClearAll
        ButtonTool21.SharedPropsInternal.AppearancesSmall.Appearance = Appearance4
        ButtonTool21.SharedPropsInternal.Caption = "Clea&r All"
        ButtonTool21.SharedPropsInternal.Category = "Buttons"
        ButtonTool21.SharedPropsInternal.ToolTipText = "Clears all the selected options."
        Appearance5.Image = My.Resources.Close
        ButtonTool32.SharedPropsInternal.AppearancesSmall.Appearance = Appearance5
        ButtonTool32.SharedPropsInternal.Caption = "&Close"
        ButtonTool32.SharedPropsInternal.Category = "Buttons"
        ButtonTool32.SharedPropsInternal.ToolTipText = "Closes the screen."
        Me.TB.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool8, ButtonTool9, ButtonTool12, ButtonTool21, ButtonTool32})
        '
        'frmBRChange_Fill_Panel
        '
        Me.frmBRChange_Fill_Panel.Controls.Add(Me.frmBRChange_Fill_Panel_Fill_Panel)
        Me.frmBRChange_Fill_Panel.Controls.Add(Me._frmBRChange_Fill_Panel_Toolbars_Dock_Area_Left)
        Me.frmBRChange_Fill_Panel.Controls.Add(Me._frmBRChange_Fill_Panel_Toolbars_Dock_Area_Right)
        Me.frmBRChange_Fill_Panel.Controls.Add(Me._frmBRChange_Fill_Panel_Toolbars_Dock_Area_Top)
        Me.frmBRChange_Fill_Panel.Controls.Add(Me._frmBRChange_Fill_Panel_Toolbars_Dock_Area_Bottom)
        Me.frmBRChange_Fill_Panel.Cursor = System.Windows.Forms.Cursors.Default
        Me.frmBRChange_Fill_Panel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.frmBRChange_Fill_Panel.Location = New System.Drawing.Point(0, 0)
        Me.frmBRChange_Fill_Panel.Name = "frmBRChange_Fill_Panel"
        Me.frmBRChange_Fill_Panel.Size = New System.Drawing.Size(654, 293)
        Me.frmBRChange_Fill_Panel.TabIndex = 511
        '
        '_frmBRChange_Fill_Panel_Toolbars_Dock_Area_Left
        '
        Me._frmBRChange_Fill_Panel_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmBRChange_Fill_Panel_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmBRChange_Fill_Panel_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._frmBRChange_Fill_Panel_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmBRChange_Fill_Panel_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 52)
        Me._frmBRChange_Fill_Panel_Toolbars_Dock_Area_Left.Name = "_frmBRChange_Fill_Panel_Toolbars_Dock_Area_Left"
        Me._frmBRChange_Fill_Panel_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 241)
        Me._frmBRChange_Fill_Panel_Toolbars_Dock_Area_Left.ToolbarsManager = Me.TB
        '
        '_frmBRChange_Fill_Panel_Toolbars_Dock_Area_Right
        '
        Me._frmBRChange_Fill_Panel_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmBRChange_Fill_Panel_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmBRChange_Fill_Panel_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frmBRChange_Fill_Panel_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmBRChange_Fill_Panel_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(654, 52)
        Me._frmBRChange_Fill_Panel_Toolbars_Dock_Area_Right.Name = "_frmBRChange_Fill_Panel_Toolbars_Dock_Area_Right"
        Me._frmBRChange_Fill_Panel_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 241)
        Me._frmBRChange_Fill_Panel_Toolbars_Dock_Area_Right.ToolbarsManager = Me.TB
        '
        '_frmBRChange_Fill_Panel_Toolbars_Dock_Area_Top
        '
        Me._frmBRChange_Fill_Panel_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmBRChange_Fill_Panel_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmBRChange_Fill_Panel_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frmBRChange_Fill_Panel_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmBRChange_Fill_Panel_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frmBRChange_Fill_Panel_Toolbars_Dock_Area_Top.Name = "_frmBRChange_Fill_Panel_Toolbars_Dock_Area_Top"
        Me._frmBRChange_Fill_Panel_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(654, 52)
        Me._frmBRChange_Fill_Panel_Toolbars_Dock_Area_Top.ToolbarsManager = Me.TB
        '
        '_frmBRChange_Fill_Panel_Toolbars_Dock_Area_Bottom
        '
        Me._frmBRChange_Fill_Panel_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmBRChange_Fill_Panel_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmBRChange_Fill_Panel_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frmBRChange_Fill_Panel_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmBRChange_Fill_Panel_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 293)
        Me._frmBRChange_Fill_Panel_Toolbars_Dock_Area_Bottom.Name = "_frmBRChange_Fill_Panel_Toolbars_Dock_Area_Bottom"
        Me._frmBRChange_Fill_Panel_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(654, 0)
        Me._frmBRChange_Fill_Panel_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.TB
        '
        '_UltraTabPageControl1_Toolbars_Dock_Area_Bottom
        '
        Me._UltraTabPageControl1_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._UltraTabPageControl1_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(158, Byte), Integer), CType(CType(190, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._UltraTabPageControl1_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._UltraTabPageControl1_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._UltraTabPageControl1_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 0)
        Me._UltraTabPageControl1_Toolbars_Dock_Area_Bottom.Name = "_UltraTabPageControl1_Toolbars_Dock_Area_Bottom"
        Me._UltraTabPageControl1_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(0, 0)
        '
        'UltraToolbarsDockArea6
        '
        Me.UltraToolbarsDockArea6.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me.UltraToolbarsDockArea6.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.UltraToolbarsDockArea6.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me.UltraToolbarsDockArea6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.UltraToolbarsDockArea6.Location = New System.Drawing.Point(0, 293)
        Me.UltraToolbarsDockArea6.Name = "UltraToolbarsDockArea6"
        Me.UltraToolbarsDockArea6.Size = New System.Drawing.Size(654, 0)
        Me.UltraToolbarsDockArea6.ToolbarsManager = Me.TB
        '
        'UltraToolbarsDockArea7
        '
        Me.UltraToolbarsDockArea7.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me.UltraToolbarsDockArea7.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.UltraToolbarsDockArea7.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me.UltraToolbarsDockArea7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.UltraToolbarsDockArea7.Location = New System.Drawing.Point(0, 0)
        Me.UltraToolbarsDockArea7.Name = "UltraToolbarsDockArea7"
        Me.UltraToolbarsDockArea7.Size = New System.Drawing.Size(0, 293)
        Me.UltraToolbarsDockArea7.ToolbarsManager = Me.TB
        '
        'UltraToolbarsDockArea8
        '
        Me.UltraToolbarsDockArea8.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me.UltraToolbarsDockArea8.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.UltraToolbarsDockArea8.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me.UltraToolbarsDockArea8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.UltraToolbarsDockArea8.Location = New System.Drawing.Point(654, 0)
        Me.UltraToolbarsDockArea8.Name = "UltraToolbarsDockArea8"
        Me.UltraToolbarsDockArea8.Size = New System.Drawing.Size(0, 293)
        Me.UltraToolbarsDockArea8.ToolbarsManager = Me.TB
        '
        '_frmBRChange_Fill_Panel_Fill_Panel_Toolbars_Dock_Area_Left
        '
        Me._frmBRChange_Fill_Panel_Fill_Panel_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmBRChange_Fill_Panel_Fill_Panel_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmBRChange_Fill_Panel_Fill_Panel_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._frmBRChange_Fill_Panel_Fill_Panel_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmBRChange_Fill_Panel_Fill_Panel_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 25)
        Me._frmBRChange_Fill_Panel_Fill_Panel_Toolbars_Dock_Area_Left.Name = "_frmBRChange_Fill_Panel_Fill_Panel_Toolbars_Dock_Area_Left"
        Me._frmBRChange_Fill_Panel_Fill_Panel_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 216)
        Me._frmBRChange_Fill_Panel_Fill_Panel_Toolbars_Dock_Area_Left.ToolbarsManager = Me.TBMemo
        '
        '_frmBRChange_Fill_Panel_Fill_Panel_Toolbars_Dock_Area_Right
        '
        Me._frmBRChange_Fill_Panel_Fill_Panel_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmBRChange_Fill_Panel_Fill_Panel_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmBRChange_Fill_Panel_Fill_Panel_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frmBRChange_Fill_Panel_Fill_Panel_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmBRChange_Fill_Panel_Fill_Panel_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(654, 25)
        Me._frmBRChange_Fill_Panel_Fill_Panel_Toolbars_Dock_Area_Right.Name = "_frmBRChange_Fill_Panel_Fill_Panel_Toolbars_Dock_Area_Right"
        Me._frmBRChange_Fill_Panel_Fill_Panel_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 216)
        Me._frmBRChange_Fill_Panel_Fill_Panel_Toolbars_Dock_Area_Right.ToolbarsManager = Me.TBMemo
        '
        '_frmBRChange_Fill_Panel_Fill_Panel_Toolbars_Dock_Area_Top
        '
        Me._frmBRChange_Fill_Panel_Fill_Panel_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmBRChange_Fill_Panel_Fill_Panel_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmBRChange_Fill_Panel_Fill_Panel_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frmBRChange_Fill_Panel_Fill_Panel_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmBRChange_Fill_Panel_Fill_Panel_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frmBRChange_Fill_Panel_Fill_Panel_Toolbars_Dock_Area_Top.Name = "_frmBRChange_Fill_Panel_Fill_Panel_Toolbars_Dock_Area_Top"
        Me._frmBRChange_Fill_Panel_Fill_Panel_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(654, 25)
        Me._frmBRChange_Fill_Panel_Fill_Panel_Toolbars_Dock_Area_Top.ToolbarsManager = Me.TBMemo
        '
        '_frmBRChange_Fill_Panel_Fill_Panel_Toolbars_Dock_Area_Bottom
        '
        Me._frmBRChange_Fill_Panel_Fill_Panel_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmBRChange_Fill_Panel_Fill_Panel_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmBRChange_Fill_Panel_Fill_Panel_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frmBRChange_Fill_Panel_Fill_Panel_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmBRChange_Fill_Panel_Fill_Panel_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 241)
        Me._frmBRChange_Fill_Panel_Fill_Panel_Toolbars_Dock_Area_Bottom.Name = "_frmBRChange_Fill_Panel_Fill_Panel_Toolbars_Dock_Area_Bottom"
        Me._frmBRChange_Fill_Panel_Fill_Panel_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(654, 0)
        Me._frmBRChange_Fill_Panel_Fill_Panel_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.TBMemo
        '
        'frmBRChange
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(654, 293)
        Me.Controls.Add(Me.frmBRChange_Fill_Panel)
        Me.Controls.Add(Me.UltraToolbarsDockArea8)
        Me.Controls.Add(Me.UltraToolbarsDockArea7)
        Me.Controls.Add(Me.UltraToolbarsDockArea6)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(662, 320)
        Me.Name = "frmBRChange"
        Me.ShowInTaskbar = False
        Me.Text = "Billing Review Change"
        CType(Me.TBMemo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frmBRChange_Fill_Panel_Fill_Panel.ResumeLayout(False)
        Me.frmBRChange_Fill_Panel_Fill_Panel.PerformLayout()
        CType(Me.dtInv, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TB, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frmBRChange_Fill_Panel.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlMemoTbr As System.Windows.Forms.Panel
    Friend WithEvents txtMemo As System.Windows.Forms.RichTextBox
    Friend WithEvents txtMemo2 As System.Windows.Forms.RichTextBox
    Friend WithEvents _UltraTabPageControl1_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents UltraToolbarsDockArea6 As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents UltraToolbarsDockArea7 As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents UltraToolbarsDockArea8 As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents chkInvNum As System.Windows.Forms.CheckBox
    Friend WithEvents chkInvDate As System.Windows.Forms.CheckBox
    Friend WithEvents chkDiscount As System.Windows.Forms.CheckBox
    Friend WithEvents chkPercent As System.Windows.Forms.CheckBox
    Friend WithEvents chkFirstMemo As System.Windows.Forms.CheckBox
    Friend WithEvents TBMemo As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents TB As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents txtInvNum As System.Windows.Forms.TextBox
    Friend WithEvents txtDiscount As System.Windows.Forms.TextBox
    Friend WithEvents txtPercent As System.Windows.Forms.TextBox
    Friend WithEvents dtInv As Infragistics.Win.UltraWinEditors.UltraDateTimeEditor
    Friend WithEvents txtJValue As System.Windows.Forms.TextBox
    Friend WithEvents chkJValue As System.Windows.Forms.CheckBox
    Friend WithEvents frmBRChange_Fill_Panel As System.Windows.Forms.Panel
    Friend WithEvents frmBRChange_Fill_Panel_Fill_Panel As System.Windows.Forms.Panel
    Friend WithEvents _frmBRChange_Fill_Panel_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmBRChange_Fill_Panel_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmBRChange_Fill_Panel_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmBRChange_Fill_Panel_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents txtMemofake As System.Windows.Forms.TextBox
    Friend WithEvents txtMemo2Fake As System.Windows.Forms.TextBox
    Friend WithEvents _frmBRChange_Fill_Panel_Fill_Panel_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmBRChange_Fill_Panel_Fill_Panel_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmBRChange_Fill_Panel_Fill_Panel_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmBRChange_Fill_Panel_Fill_Panel_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents chkSecondMemo As System.Windows.Forms.CheckBox
End Class
