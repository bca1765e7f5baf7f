Partial Class frmTasks
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim Appearance19 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance71 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance24 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance65 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance64 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance15 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance77 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance79 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance80 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraToolbar_Toolbar As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("UltraToolbar1")
        Dim TB_ButtonTool_Help1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kHelp")
        Dim TB_ButtonTool_Print1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kPrint")
        Dim TB_PopupMenuTool_Layout1 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("kLayout")
        Dim TB_ButtonTool_Up1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kUp")
        Dim TB_ButtonTool_Down1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kDown")
        Dim TB_ButtonTool_Delete1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kDelete")
        Dim TB_StateButtonTool_Copy1 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kCopyExistingTasks", "")
        Dim TB_ButtonTool_Cancel1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kCancel")
        Dim TB_ButtonTool_New1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kNew")
        Dim TB_ButtonTool_Save1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kSave")
        Dim TB_ButtonTool_Refresh1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kRefresh")
        Dim TB_ButtonTool_Close1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kClose")
        Dim TB_ButtonTool_Help As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kHelp")
        Dim Appearance84 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim TB_ButtonTool_Close As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kClose")
        Dim Appearance60 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim TB_ButtonTool_Save As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kSave")
        Dim Appearance102 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim TB_ButtonTool_Delete As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kDelete")
        Dim Appearance103 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim TB_PopupMenuTool_Layout As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("kLayout")
        Dim Appearance72 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim StateButtonTool_AutoFit1 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kAutoFit", "")
        Dim StateButtonTool_BestFit1 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kBestFit", "")
        Dim StateButtonTool_AutoFit As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kAutoFit", "")
        Dim Appearance76 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim StateButtonTool_BestFit As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kBestFit", "")
        Dim Appearance78 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim TB_PopupMenuTool_Select As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("kSelect")
        Dim Appearance90 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim TB_ButtonTool_SelectAll1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kSelectAll")
        Dim TB_ButtonTool_UnSelectAll1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kUnselectAll")
        Dim TB_ButtonTool_ReverseSelect1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kReverseSelect")
        Dim TB_ButtonTool_SelectAll As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kSelectAll")
        Dim Appearance91 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim TB_ButtonTool_UnSelectAll As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kUnselectAll")
        Dim Appearance92 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim TB_ButtonTool_ReverseSelect As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kReverseSelect")
        Dim Appearance93 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim TB_ButtonTool_Refresh As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kRefresh")
        Dim Appearance63 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim TB_ButtonTool_Print As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kPrint")
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim TB_ButtonTool_New As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kNew")
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim PopupMenuTool_TB_Tools As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("kTools")
        Dim Appearance33 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim TB_PopupMenuTool_Layout2 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("kLayout")
        Dim PopupMenuTool_RightClik As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("kRightClik")
        Dim TB_ButtonTool_Refresh2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kRefresh")
        Dim TB_PopupMenuTool_Layout3 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("kLayout")
        Dim TB_ButtonTool_New2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kNew")
        Dim TB_ButtonTool_Save2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kSave")
        Dim TB_ButtonTool_Print2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kPrint")
        Dim TB_ButtonTool_Help2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kHelp")
        Dim TB_ButtonTool_Cancel As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kCancel")
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim TB_StateButtonTool_Copy As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kCopyExistingTasks", "")
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim TB_ButtonTool_Up As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kUp")
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim TB_ButtonTool_Down As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kDown")
        Dim Appearance13 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim DropDownEditorButton1 As Infragistics.Win.UltraWinEditors.DropDownEditorButton = New Infragistics.Win.UltraWinEditors.DropDownEditorButton
        Dim EditorButton1 As Infragistics.Win.UltraWinEditors.EditorButton = New Infragistics.Win.UltraWinEditors.EditorButton("kCopy")
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance20 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance21 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance22 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance67 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance25 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance38 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance39 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance40 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance41 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance61 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance105 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance106 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("kTB")
        Dim SpellCheckTool_TB_Spell As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kSpell")
        Dim TB_ButtonTool_Cut As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kCut")
        Dim TB_ButtonTool_Copy As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kCopy")
        Dim TB_ButtonTool_Paste As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kPaste")
        Dim TB_ButtonTool_Undo As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kUndo")
        Dim TB_ButtonTool_Redo As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kRedo")
        Dim TB_StateButtonTool_Bold As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kBold", "")
        Dim StateButtonTool_TB_Italic As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kItalics", "")
        Dim TB_StateButtonTool_Underline As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kUnderline", "")
        Dim TB_StateButtonTool_Strikeout As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kStrikeout", "")
        Dim TB_ButtonTool_Left As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kLeft")
        Dim TB_ButtonTool_Center As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kCenter")
        Dim TB_ButtonTool_Right As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kRight")
        Dim TB_ButtonTool_Bullet As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kBullet")
        Dim TB_FontListTool_TBFont As Infragistics.Win.UltraWinToolbars.FontListTool = New Infragistics.Win.UltraWinToolbars.FontListTool("kFontList")
        Dim TB_ComboBoxTool_TBFontSize As Infragistics.Win.UltraWinToolbars.ComboBoxTool = New Infragistics.Win.UltraWinToolbars.ComboBoxTool("kFontSize")
        Dim TB_ButtonTool_DateTime As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kDateTime")
        Dim TB_ButtonTool_NewAC As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kNewAC")
        Dim StateButtonTool_TB_Spell_Bold As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kBold", "")
        Dim Appearance17 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTasks))
        Dim StateButtonTool_TB_Spell_Italic As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kItalics", "")
        Dim Appearance18 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim StateButtonTool_TB_Spell_Underline As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kUnderline", "")
        Dim Appearance23 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim StateButtonTool_TB_Spell_Strikeout As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kStrikeout", "")
        Dim Appearance70 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim TB_FontListTool_TBFont1 As Infragistics.Win.UltraWinToolbars.FontListTool = New Infragistics.Win.UltraWinToolbars.FontListTool("kFontList")
        Dim Appearance16 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim TB_ComboBoxTool_TBFontSize1 As Infragistics.Win.UltraWinToolbars.ComboBoxTool = New Infragistics.Win.UltraWinToolbars.ComboBoxTool("kFontSize")
        Dim ValueList19 As Infragistics.Win.ValueList = New Infragistics.Win.ValueList(0)
        Dim ValueListItem8 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem9 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem10 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem11 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem12 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem13 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem14 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem15 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem16 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem17 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem18 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem19 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim TB_ButtonTool_SpellCheck1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kSpell")
        Dim Appearance26 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim TB_ButtonTool_Cut1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kCut")
        Dim Appearance27 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim TB_ButtonTool_Copy1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kCopy")
        Dim Appearance28 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim TB_ButtonTool_Paste1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kPaste")
        Dim Appearance29 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim TB_ButtonTool_Undo1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kUndo")
        Dim Appearance30 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim TB_ButtonTool_Redo1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kRedo")
        Dim Appearance31 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim TB_ButtonTool_Left1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kLeft")
        Dim Appearance32 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim TB_ButtonTool_Center1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kCenter")
        Dim Appearance34 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim TB_ButtonTool_Right1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kRight")
        Dim Appearance35 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim TB_ButtonTool_Bullet1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kBullet")
        Dim Appearance36 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim TB_ButtonTool_DateTime1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kDateTime")
        Dim Appearance37 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim TB_ButtonTool_NewAC1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kNewAC")
        Dim Appearance29_2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance33_2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance30_2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance31_2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance32_2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Me.gridExistingTasks = New Infragistics.Win.UltraWinGrid.UltraGrid
        Me._frmRecurringSchedule_Fill_Panel_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.TB = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._frmRecurringSchedule_Fill_Panel_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmRecurringSchedule_Fill_Panel_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmRecurringSchedule_Fill_Panel_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.grpDetails = New Infragistics.Win.Misc.UltraGroupBox
        Me.pnlExistingTasks = New System.Windows.Forms.Panel
        Me.cmbExistingTasks = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.Label1 = New System.Windows.Forms.Label
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.chkActiveOnly = New System.Windows.Forms.CheckBox
        Me.gridToDo = New Infragistics.Win.UltraWinGrid.UltraGrid
        Me.grpbxMemo = New Infragistics.Win.Misc.UltraExpandableGroupBox
        Me.UltraExpandableGroupBoxPanel2 = New Infragistics.Win.Misc.UltraExpandableGroupBoxPanel
        Me.UltraExpandableGroupBoxPanel2_Fill_Panel = New Infragistics.Win.Misc.UltraPanel
        Me.txtMemo = New System.Windows.Forms.RichTextBox
        Me.txtMemoFake = New System.Windows.Forms.TextBox
        Me._UltraExpandableGroupBoxPanel2_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.TBSpell = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._UltraExpandableGroupBoxPanel2_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._UltraExpandableGroupBoxPanel2_Toolbars_Dock_Area_1_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._UltraExpandableGroupBoxPanel2_Toolbars_Dock_Area_1_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._UltraExpandableGroupBoxPanel2_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._UltraExpandableGroupBoxPanel2_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._UltraExpandableGroupBoxPanel2_Toolbars_Dock_Area_1_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._UltraExpandableGroupBoxPanel2_Toolbars_Dock_Area_1_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.pnlGenFields = New System.Windows.Forms.Panel
        Me.Label7 = New System.Windows.Forms.Label
        Me.lblState = New System.Windows.Forms.Label
        Me.dtpEndDate = New Infragistics.Win.UltraWinEditors.UltraDateTimeEditor
        Me.Label12 = New System.Windows.Forms.Label
        Me.dtpStardDate = New Infragistics.Win.UltraWinEditors.UltraDateTimeEditor
        Me.dtpRemindOn = New Infragistics.Win.UltraWinEditors.UltraDateTimeEditor
        Me.Label2 = New System.Windows.Forms.Label
        Me.dtpDateCompleted = New Infragistics.Win.UltraWinEditors.UltraDateTimeEditor
        Me.lblZip = New System.Windows.Forms.Label
        Me.cmbAssignedTo = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.cmbStatus = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.Label8 = New System.Windows.Forms.Label
        Me.cmbPriority = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtCompletePercent = New System.Windows.Forms.TextBox
        Me.txtSubject = New System.Windows.Forms.TextBox
        Me.f_daToDoTable = New System.Data.OleDb.OleDbDataAdapter
        Me.f_CmdTDDel = New System.Data.OleDb.OleDbCommand
        Me.f_CmdTDIns = New System.Data.OleDb.OleDbCommand
        Me.f_CmdTDSel = New System.Data.OleDb.OleDbCommand
        Me.f_CmdTDUpd = New System.Data.OleDb.OleDbCommand
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        CType(Me.gridExistingTasks, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grpDetails, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpDetails.SuspendLayout()
        Me.pnlExistingTasks.SuspendLayout()
        CType(Me.cmbExistingTasks, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.gridToDo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grpbxMemo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpbxMemo.SuspendLayout()
        Me.UltraExpandableGroupBoxPanel2.SuspendLayout()
        Me.UltraExpandableGroupBoxPanel2_Fill_Panel.ClientArea.SuspendLayout()
        Me.UltraExpandableGroupBoxPanel2_Fill_Panel.SuspendLayout()
        CType(Me.TBSpell, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlGenFields.SuspendLayout()
        CType(Me.dtpEndDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtpStardDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtpRemindOn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtpDateCompleted, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbAssignedTo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbStatus, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbPriority, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'gridExistingTasks
        '
        Appearance19.BackColor = System.Drawing.SystemColors.Window
        Appearance19.BorderColor = System.Drawing.SystemColors.InactiveCaption
        Me.gridExistingTasks.DisplayLayout.Appearance = Appearance19
        Me.gridExistingTasks.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.gridExistingTasks.DisplayLayout.CaptionVisible = Infragistics.Win.DefaultableBoolean.[False]
        Appearance71.BackColor = System.Drawing.SystemColors.ActiveBorder
        Appearance71.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance71.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance71.BorderColor = System.Drawing.SystemColors.Window
        Me.gridExistingTasks.DisplayLayout.GroupByBox.Appearance = Appearance71
        Appearance1.ForeColor = System.Drawing.SystemColors.GrayText
        Me.gridExistingTasks.DisplayLayout.GroupByBox.BandLabelAppearance = Appearance1
        Me.gridExistingTasks.DisplayLayout.GroupByBox.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.gridExistingTasks.DisplayLayout.GroupByBox.Hidden = True
        Appearance24.BackColor = System.Drawing.SystemColors.ControlLightLight
        Appearance24.BackColor2 = System.Drawing.SystemColors.Control
        Appearance24.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance24.ForeColor = System.Drawing.SystemColors.GrayText
        Me.gridExistingTasks.DisplayLayout.GroupByBox.PromptAppearance = Appearance24
        Me.gridExistingTasks.DisplayLayout.MaxColScrollRegions = 1
        Me.gridExistingTasks.DisplayLayout.MaxRowScrollRegions = 1
        Appearance65.BackColor = System.Drawing.SystemColors.Window
        Appearance65.ForeColor = System.Drawing.SystemColors.ControlText
        Me.gridExistingTasks.DisplayLayout.Override.ActiveCellAppearance = Appearance65
        Appearance64.BackColor = System.Drawing.SystemColors.Highlight
        Appearance64.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.gridExistingTasks.DisplayLayout.Override.ActiveRowAppearance = Appearance64
        Me.gridExistingTasks.DisplayLayout.Override.BorderStyleCell = Infragistics.Win.UIElementBorderStyle.Dotted
        Me.gridExistingTasks.DisplayLayout.Override.BorderStyleRow = Infragistics.Win.UIElementBorderStyle.Dotted
        Appearance15.BackColor = System.Drawing.SystemColors.Window
        Me.gridExistingTasks.DisplayLayout.Override.CardAreaAppearance = Appearance15
        Appearance2.BorderColor = System.Drawing.Color.Silver
        Appearance2.TextTrimming = Infragistics.Win.TextTrimming.EllipsisCharacter
        Me.gridExistingTasks.DisplayLayout.Override.CellAppearance = Appearance2
        Me.gridExistingTasks.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.EditAndSelectText
        Me.gridExistingTasks.DisplayLayout.Override.CellPadding = 0
        Appearance3.BackColor = System.Drawing.SystemColors.Control
        Appearance3.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance3.BackGradientAlignment = Infragistics.Win.GradientAlignment.Element
        Appearance3.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance3.BorderColor = System.Drawing.SystemColors.Window
        Me.gridExistingTasks.DisplayLayout.Override.GroupByRowAppearance = Appearance3
        Appearance77.TextHAlignAsString = "Left"
        Me.gridExistingTasks.DisplayLayout.Override.HeaderAppearance = Appearance77
        Me.gridExistingTasks.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        Me.gridExistingTasks.DisplayLayout.Override.HeaderStyle = Infragistics.Win.HeaderStyle.WindowsXPCommand
        Appearance79.BackColor = System.Drawing.SystemColors.Window
        Appearance79.BorderColor = System.Drawing.Color.Silver
        Me.gridExistingTasks.DisplayLayout.Override.RowAppearance = Appearance79
        Me.gridExistingTasks.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Appearance80.BackColor = System.Drawing.SystemColors.ControlLight
        Me.gridExistingTasks.DisplayLayout.Override.TemplateAddRowAppearance = Appearance80
        Me.gridExistingTasks.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToFill
        Me.gridExistingTasks.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate
        Me.gridExistingTasks.DisplayLayout.ViewStyleBand = Infragistics.Win.UltraWinGrid.ViewStyleBand.OutlookGroupBy
        Me.gridExistingTasks.Location = New System.Drawing.Point(60, 267)
        Me.gridExistingTasks.Name = "gridExistingTasks"
        Me.gridExistingTasks.Size = New System.Drawing.Size(498, 272)
        Me.gridExistingTasks.TabIndex = 901
        Me.gridExistingTasks.Text = "UltraGrid1"
        Me.gridExistingTasks.Visible = False
        '
        '_frmRecurringSchedule_Fill_Panel_Toolbars_Dock_Area_Top
        '
        Me._frmRecurringSchedule_Fill_Panel_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmRecurringSchedule_Fill_Panel_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmRecurringSchedule_Fill_Panel_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frmRecurringSchedule_Fill_Panel_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmRecurringSchedule_Fill_Panel_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frmRecurringSchedule_Fill_Panel_Toolbars_Dock_Area_Top.Name = "_frmRecurringSchedule_Fill_Panel_Toolbars_Dock_Area_Top"
        Me._frmRecurringSchedule_Fill_Panel_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(852, 77)
        Me._frmRecurringSchedule_Fill_Panel_Toolbars_Dock_Area_Top.ToolbarsManager = Me.TB
        '
        'TB
        '
        Me.TB.DesignerFlags = 1
        Me.TB.DockWithinContainer = Me
        Me.TB.DockWithinContainerBaseType = GetType(System.Windows.Forms.Form)
        Me.TB.ImageSizeSmall = New System.Drawing.Size(24, 24)
        Me.TB.MdiMergeable = False
        Me.TB.RuntimeCustomizationOptions = Infragistics.Win.UltraWinToolbars.RuntimeCustomizationOptions.None
        Me.TB.ShowFullMenusDelay = 500
        Me.TB.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Office2007
        UltraToolbar_Toolbar.DockedColumn = 0
        UltraToolbar_Toolbar.DockedRow = 0
        UltraToolbar_Toolbar.FloatingSize = New System.Drawing.Size(948, 32)
        TB_ButtonTool_Help1.InstanceProps.IsFirstInGroup = True
        TB_PopupMenuTool_Layout1.InstanceProps.IsFirstInGroup = True
        TB_ButtonTool_Up1.InstanceProps.IsFirstInGroup = True
        TB_ButtonTool_Delete1.InstanceProps.IsFirstInGroup = True
        TB_ButtonTool_Refresh1.InstanceProps.IsFirstInGroup = True
        UltraToolbar_Toolbar.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {TB_ButtonTool_Help1, TB_ButtonTool_Print1, TB_PopupMenuTool_Layout1, TB_ButtonTool_Up1, TB_ButtonTool_Down1, TB_ButtonTool_Delete1, TB_StateButtonTool_Copy1, TB_ButtonTool_Cancel1, TB_ButtonTool_New1, TB_ButtonTool_Save1, TB_ButtonTool_Refresh1, TB_ButtonTool_Close1})
        UltraToolbar_Toolbar.Settings.AllowDockLeft = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar_Toolbar.Settings.AllowDockRight = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar_Toolbar.Settings.AllowFloating = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar_Toolbar.Settings.AllowHiding = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar_Toolbar.Settings.CaptionPlacement = Infragistics.Win.TextPlacement.BelowImage
        UltraToolbar_Toolbar.Settings.FillEntireRow = Infragistics.Win.DefaultableBoolean.[True]
        UltraToolbar_Toolbar.Text = "TB"
        Me.TB.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar_Toolbar})
        Me.TB.ToolbarSettings.AllowCustomize = Infragistics.Win.DefaultableBoolean.[False]
        Me.TB.ToolbarSettings.ToolDisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance84.Image = My.Resources.Resources.Help
        TB_ButtonTool_Help.SharedPropsInternal.AppearancesSmall.Appearance = Appearance84
        TB_ButtonTool_Help.SharedPropsInternal.Caption = "&Help"
        TB_ButtonTool_Help.SharedPropsInternal.Category = "Buttons"
        TB_ButtonTool_Help.SharedPropsInternal.Shortcut = System.Windows.Forms.Shortcut.F1
        TB_ButtonTool_Help.SharedPropsInternal.ToolTipText = "Display Help"
        Appearance60.Image = My.Resources.Resources.Close
        TB_ButtonTool_Close.SharedPropsInternal.AppearancesSmall.Appearance = Appearance60
        TB_ButtonTool_Close.SharedPropsInternal.Caption = "&Close"
        TB_ButtonTool_Close.SharedPropsInternal.Category = "Buttons"
        TB_ButtonTool_Close.SharedPropsInternal.ToolTipText = "Close "
        Appearance102.Image = My.Resources.Resources.Save
        TB_ButtonTool_Save.SharedPropsInternal.AppearancesSmall.Appearance = Appearance102
        TB_ButtonTool_Save.SharedPropsInternal.Caption = "&Save"
        TB_ButtonTool_Save.SharedPropsInternal.Shortcut = System.Windows.Forms.Shortcut.CtrlS
        Appearance103.Image = My.Resources.Resources.Delete
        TB_ButtonTool_Delete.SharedPropsInternal.AppearancesSmall.Appearance = Appearance103
        TB_ButtonTool_Delete.SharedPropsInternal.Caption = "Delete"
        TB_ButtonTool_Delete.SharedPropsInternal.Category = "Buttons"
        TB_ButtonTool_Delete.SharedPropsInternal.Shortcut = System.Windows.Forms.Shortcut.CtrlD
        Appearance72.Image = My.Resources.Resources.Layout
        TB_PopupMenuTool_Layout.SharedPropsInternal.AppearancesSmall.Appearance = Appearance72
        TB_PopupMenuTool_Layout.SharedPropsInternal.Caption = "Layout"
        TB_PopupMenuTool_Layout.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {StateButtonTool_AutoFit1, StateButtonTool_BestFit1})
        Appearance76.Image = My.Resources.Resources.AutoFit
        StateButtonTool_AutoFit.SharedPropsInternal.AppearancesSmall.Appearance = Appearance76
        StateButtonTool_AutoFit.SharedPropsInternal.Caption = "Auto Fit"
        Appearance78.Image = My.Resources.Resources.BestFit
        StateButtonTool_BestFit.SharedPropsInternal.AppearancesSmall.Appearance = Appearance78
        StateButtonTool_BestFit.SharedPropsInternal.Caption = "Best Fit"
        Appearance90.Image = My.Resources.Resources.Select1
        TB_PopupMenuTool_Select.SharedPropsInternal.AppearancesSmall.Appearance = Appearance90
        TB_PopupMenuTool_Select.SharedPropsInternal.Caption = "Select"
        TB_PopupMenuTool_Select.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {TB_ButtonTool_SelectAll1, TB_ButtonTool_UnSelectAll1, TB_ButtonTool_ReverseSelect1})
        Appearance91.Image = My.Resources.Resources.SelectAll
        TB_ButtonTool_SelectAll.SharedPropsInternal.AppearancesSmall.Appearance = Appearance91
        TB_ButtonTool_SelectAll.SharedPropsInternal.Caption = "Select All"
        Appearance92.Image = My.Resources.Resources.UnSelectAll
        TB_ButtonTool_UnSelectAll.SharedPropsInternal.AppearancesSmall.Appearance = Appearance92
        TB_ButtonTool_UnSelectAll.SharedPropsInternal.Caption = "Un-Select All"
        Appearance93.Image = My.Resources.Resources.Reverseselect
        TB_ButtonTool_ReverseSelect.SharedPropsInternal.AppearancesSmall.Appearance = Appearance93
        TB_ButtonTool_ReverseSelect.SharedPropsInternal.Caption = "Reverse Select"
        Appearance63.Image = My.Resources.Resources.Refresh
        TB_ButtonTool_Refresh.SharedPropsInternal.AppearancesSmall.Appearance = Appearance63
        TB_ButtonTool_Refresh.SharedPropsInternal.Caption = "Refresh"
        Appearance4.Image = My.Resources.Resources.PrintReport
        TB_ButtonTool_Print.SharedPropsInternal.AppearancesSmall.Appearance = Appearance4
        TB_ButtonTool_Print.SharedPropsInternal.Caption = "Print"
        Appearance5.Image = My.Resources.Resources.AddNew
        TB_ButtonTool_New.SharedPropsInternal.AppearancesSmall.Appearance = Appearance5
        TB_ButtonTool_New.SharedPropsInternal.Caption = "New"
        Appearance33.Image = My.Resources.Resources.Tools
        PopupMenuTool_TB_Tools.SharedPropsInternal.AppearancesSmall.Appearance = Appearance33
        PopupMenuTool_TB_Tools.SharedPropsInternal.Caption = "Tools"
        PopupMenuTool_TB_Tools.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {TB_PopupMenuTool_Layout2})
        PopupMenuTool_RightClik.SharedPropsInternal.Caption = "RightClik"
        TB_ButtonTool_New2.InstanceProps.IsFirstInGroup = True
        PopupMenuTool_RightClik.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {TB_ButtonTool_Refresh2, TB_PopupMenuTool_Layout3, TB_ButtonTool_New2, TB_ButtonTool_Save2, TB_ButtonTool_Print2, TB_ButtonTool_Help2})
        Appearance9.Image = My.Resources.Resources.Cancel
        TB_ButtonTool_Cancel.SharedPropsInternal.AppearancesSmall.Appearance = Appearance9
        TB_ButtonTool_Cancel.SharedPropsInternal.Caption = "Cancel"
        Appearance10.Image = My.Resources.Resources.Clone
        TB_StateButtonTool_Copy.SharedPropsInternal.AppearancesSmall.Appearance = Appearance10
        TB_StateButtonTool_Copy.SharedPropsInternal.Caption = "Copy Existing"
        Appearance11.Image = My.Resources.Resources.MoveUp
        TB_ButtonTool_Up.SharedPropsInternal.AppearancesSmall.Appearance = Appearance11
        TB_ButtonTool_Up.SharedPropsInternal.Caption = "UP"
        Appearance13.Image = My.Resources.Resources.MoveDown
        TB_ButtonTool_Down.SharedPropsInternal.AppearancesSmall.Appearance = Appearance13
        TB_ButtonTool_Down.SharedPropsInternal.Caption = "Down"
        Me.TB.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {TB_ButtonTool_Help, TB_ButtonTool_Close, TB_ButtonTool_Save, TB_ButtonTool_Delete, TB_PopupMenuTool_Layout, StateButtonTool_AutoFit, StateButtonTool_BestFit, TB_PopupMenuTool_Select, TB_ButtonTool_SelectAll, TB_ButtonTool_UnSelectAll, TB_ButtonTool_ReverseSelect, TB_ButtonTool_Refresh, TB_ButtonTool_Print, TB_ButtonTool_New, PopupMenuTool_TB_Tools, PopupMenuTool_RightClik, TB_ButtonTool_Cancel, TB_StateButtonTool_Copy, TB_ButtonTool_Up, TB_ButtonTool_Down})
        '
        '_frmRecurringSchedule_Fill_Panel_Toolbars_Dock_Area_Bottom
        '
        Me._frmRecurringSchedule_Fill_Panel_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmRecurringSchedule_Fill_Panel_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmRecurringSchedule_Fill_Panel_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frmRecurringSchedule_Fill_Panel_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmRecurringSchedule_Fill_Panel_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 483)
        Me._frmRecurringSchedule_Fill_Panel_Toolbars_Dock_Area_Bottom.Name = "_frmRecurringSchedule_Fill_Panel_Toolbars_Dock_Area_Bottom"
        Me._frmRecurringSchedule_Fill_Panel_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(852, 0)
        Me._frmRecurringSchedule_Fill_Panel_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.TB
        '
        '_frmRecurringSchedule_Fill_Panel_Toolbars_Dock_Area_Left
        '
        Me._frmRecurringSchedule_Fill_Panel_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmRecurringSchedule_Fill_Panel_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmRecurringSchedule_Fill_Panel_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._frmRecurringSchedule_Fill_Panel_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmRecurringSchedule_Fill_Panel_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 77)
        Me._frmRecurringSchedule_Fill_Panel_Toolbars_Dock_Area_Left.Name = "_frmRecurringSchedule_Fill_Panel_Toolbars_Dock_Area_Left"
        Me._frmRecurringSchedule_Fill_Panel_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 406)
        Me._frmRecurringSchedule_Fill_Panel_Toolbars_Dock_Area_Left.ToolbarsManager = Me.TB
        '
        '_frmRecurringSchedule_Fill_Panel_Toolbars_Dock_Area_Right
        '
        Me._frmRecurringSchedule_Fill_Panel_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmRecurringSchedule_Fill_Panel_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmRecurringSchedule_Fill_Panel_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frmRecurringSchedule_Fill_Panel_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmRecurringSchedule_Fill_Panel_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(852, 77)
        Me._frmRecurringSchedule_Fill_Panel_Toolbars_Dock_Area_Right.Name = "_frmRecurringSchedule_Fill_Panel_Toolbars_Dock_Area_Right"
        Me._frmRecurringSchedule_Fill_Panel_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 406)
        Me._frmRecurringSchedule_Fill_Panel_Toolbars_Dock_Area_Right.ToolbarsManager = Me.TB
        '
        'grpDetails
        '
        Me.grpDetails.Controls.Add(Me.gridExistingTasks)
        Me.grpDetails.Controls.Add(Me.pnlExistingTasks)
        Me.grpDetails.Controls.Add(Me.Panel1)
        Me.grpDetails.Controls.Add(Me.gridToDo)
        Me.grpDetails.Controls.Add(Me.grpbxMemo)
        Me.grpDetails.Controls.Add(Me.pnlGenFields)
        Me.grpDetails.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpDetails.Location = New System.Drawing.Point(0, 77)
        Me.grpDetails.Name = "grpDetails"
        Me.grpDetails.Size = New System.Drawing.Size(852, 406)
        Me.grpDetails.TabIndex = 0
        Me.grpDetails.Text = "Details"
        Me.grpDetails.UseAppStyling = False
        '
        'pnlExistingTasks
        '
        Me.pnlExistingTasks.Controls.Add(Me.cmbExistingTasks)
        Me.pnlExistingTasks.Controls.Add(Me.Label1)
        Me.pnlExistingTasks.Location = New System.Drawing.Point(595, 14)
        Me.pnlExistingTasks.Name = "pnlExistingTasks"
        Me.pnlExistingTasks.Size = New System.Drawing.Size(251, 34)
        Me.pnlExistingTasks.TabIndex = 221
        Me.pnlExistingTasks.Visible = False
        '
        'cmbExistingTasks
        '
        DropDownEditorButton1.Control = Me.gridExistingTasks
        DropDownEditorButton1.PreferredDropDownSize = New System.Drawing.Size(0, 0)
        Appearance6.Image = My.Resources.Resources.Copy16x16
        EditorButton1.Appearance = Appearance6
        EditorButton1.Key = "kCopy"
        EditorButton1.Text = ""
        Me.cmbExistingTasks.ButtonsRight.Add(DropDownEditorButton1)
        Me.cmbExistingTasks.ButtonsRight.Add(EditorButton1)
        Me.cmbExistingTasks.CheckedListSettings.CheckStateMember = ""
        Appearance20.BackColor = System.Drawing.SystemColors.Window
        Appearance20.BorderColor = System.Drawing.SystemColors.InactiveCaption
        Me.cmbExistingTasks.DisplayLayout.Appearance = Appearance20
        Me.cmbExistingTasks.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.cmbExistingTasks.DisplayLayout.CaptionVisible = Infragistics.Win.DefaultableBoolean.[False]
        Appearance21.BackColor = System.Drawing.SystemColors.ActiveBorder
        Appearance21.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance21.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance21.BorderColor = System.Drawing.SystemColors.Window
        Me.cmbExistingTasks.DisplayLayout.GroupByBox.Appearance = Appearance21
        Appearance22.ForeColor = System.Drawing.SystemColors.GrayText
        Me.cmbExistingTasks.DisplayLayout.GroupByBox.BandLabelAppearance = Appearance22
        Me.cmbExistingTasks.DisplayLayout.GroupByBox.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Appearance67.BackColor = System.Drawing.SystemColors.ControlLightLight
        Appearance67.BackColor2 = System.Drawing.SystemColors.Control
        Appearance67.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance67.ForeColor = System.Drawing.SystemColors.GrayText
        Me.cmbExistingTasks.DisplayLayout.GroupByBox.PromptAppearance = Appearance67
        Me.cmbExistingTasks.DisplayLayout.MaxColScrollRegions = 1
        Me.cmbExistingTasks.DisplayLayout.MaxRowScrollRegions = 1
        Appearance25.BackColor = System.Drawing.SystemColors.Window
        Appearance25.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbExistingTasks.DisplayLayout.Override.ActiveCellAppearance = Appearance25
        Appearance38.BackColor = System.Drawing.SystemColors.Highlight
        Appearance38.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmbExistingTasks.DisplayLayout.Override.ActiveRowAppearance = Appearance38
        Me.cmbExistingTasks.DisplayLayout.Override.BorderStyleCell = Infragistics.Win.UIElementBorderStyle.Dotted
        Me.cmbExistingTasks.DisplayLayout.Override.BorderStyleRow = Infragistics.Win.UIElementBorderStyle.Dotted
        Appearance39.BackColor = System.Drawing.SystemColors.Window
        Me.cmbExistingTasks.DisplayLayout.Override.CardAreaAppearance = Appearance39
        Appearance40.BorderColor = System.Drawing.Color.Silver
        Appearance40.TextTrimming = Infragistics.Win.TextTrimming.EllipsisCharacter
        Me.cmbExistingTasks.DisplayLayout.Override.CellAppearance = Appearance40
        Me.cmbExistingTasks.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.EditAndSelectText
        Me.cmbExistingTasks.DisplayLayout.Override.CellPadding = 0
        Appearance41.BackColor = System.Drawing.SystemColors.Control
        Appearance41.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance41.BackGradientAlignment = Infragistics.Win.GradientAlignment.Element
        Appearance41.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance41.BorderColor = System.Drawing.SystemColors.Window
        Me.cmbExistingTasks.DisplayLayout.Override.GroupByRowAppearance = Appearance41
        Appearance61.TextHAlignAsString = "Left"
        Me.cmbExistingTasks.DisplayLayout.Override.HeaderAppearance = Appearance61
        Me.cmbExistingTasks.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        Me.cmbExistingTasks.DisplayLayout.Override.HeaderStyle = Infragistics.Win.HeaderStyle.WindowsXPCommand
        Appearance105.BackColor = System.Drawing.SystemColors.Window
        Appearance105.BorderColor = System.Drawing.Color.Silver
        Me.cmbExistingTasks.DisplayLayout.Override.RowAppearance = Appearance105
        Me.cmbExistingTasks.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Appearance106.BackColor = System.Drawing.SystemColors.ControlLight
        Me.cmbExistingTasks.DisplayLayout.Override.TemplateAddRowAppearance = Appearance106
        Me.cmbExistingTasks.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToFill
        Me.cmbExistingTasks.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate
        Me.cmbExistingTasks.DisplayLayout.ViewStyleBand = Infragistics.Win.UltraWinGrid.ViewStyleBand.OutlookGroupBy
        Me.cmbExistingTasks.DropDownButtonDisplayStyle = Infragistics.Win.ButtonDisplayStyle.Never
        Me.cmbExistingTasks.Location = New System.Drawing.Point(102, 6)
        Me.cmbExistingTasks.Name = "cmbExistingTasks"
        Me.cmbExistingTasks.PreferredDropDownSize = New System.Drawing.Size(0, 0)
        Me.cmbExistingTasks.ReadOnly = True
        Me.cmbExistingTasks.Size = New System.Drawing.Size(144, 22)
        Me.cmbExistingTasks.TabIndex = 12
        Me.ToolTip.SetToolTip(Me.cmbExistingTasks, "Select items to copy and click on the copy icon here.")
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(21, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(78, 13)
        Me.Label1.TabIndex = 898
        Me.Label1.Text = "Existing Tasks:"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.chkActiveOnly)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(3, 380)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(846, 23)
        Me.Panel1.TabIndex = 101
        '
        'chkActiveOnly
        '
        Me.chkActiveOnly.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkActiveOnly.AutoSize = True
        Me.chkActiveOnly.BackColor = System.Drawing.Color.Transparent
        Me.chkActiveOnly.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkActiveOnly.ForeColor = System.Drawing.Color.Black
        Me.chkActiveOnly.Location = New System.Drawing.Point(3, 6)
        Me.chkActiveOnly.Name = "chkActiveOnly"
        Me.chkActiveOnly.Size = New System.Drawing.Size(110, 17)
        Me.chkActiveOnly.TabIndex = 32
        Me.chkActiveOnly.Text = "Show Active Only"
        Me.chkActiveOnly.UseVisualStyleBackColor = False
        '
        'gridToDo
        '
        Me.gridToDo.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gridToDo.Cursor = System.Windows.Forms.Cursors.Default
        Me.gridToDo.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToFill
        Me.gridToDo.DisplayLayout.ViewStyle = Infragistics.Win.UltraWinGrid.ViewStyle.SingleBand
        Me.gridToDo.Location = New System.Drawing.Point(3, 215)
        Me.gridToDo.Name = "gridToDo"
        Me.gridToDo.Size = New System.Drawing.Size(846, 165)
        Me.gridToDo.TabIndex = 14
        '
        'grpbxMemo
        '
        Appearance7.BackColor = System.Drawing.Color.Transparent
        Me.grpbxMemo.Appearance = Appearance7
        Me.grpbxMemo.Controls.Add(Me.UltraExpandableGroupBoxPanel2)
        Me.grpbxMemo.Dock = System.Windows.Forms.DockStyle.Top
        Me.grpbxMemo.ExpandedSize = New System.Drawing.Size(846, 102)
        Me.grpbxMemo.Location = New System.Drawing.Point(3, 113)
        Me.grpbxMemo.Name = "grpbxMemo"
        Me.grpbxMemo.ShowFocus = False
        Me.grpbxMemo.Size = New System.Drawing.Size(846, 102)
        Me.grpbxMemo.TabIndex = 900
        Me.grpbxMemo.Text = "Memo"
        Me.grpbxMemo.UseAppStyling = False
        '
        'UltraExpandableGroupBoxPanel2
        '
        Me.UltraExpandableGroupBoxPanel2.Controls.Add(Me.UltraExpandableGroupBoxPanel2_Fill_Panel)
        Me.UltraExpandableGroupBoxPanel2.Controls.Add(Me._UltraExpandableGroupBoxPanel2_Toolbars_Dock_Area_Left)
        Me.UltraExpandableGroupBoxPanel2.Controls.Add(Me._UltraExpandableGroupBoxPanel2_Toolbars_Dock_Area_Right)
        Me.UltraExpandableGroupBoxPanel2.Controls.Add(Me._UltraExpandableGroupBoxPanel2_Toolbars_Dock_Area_1_Left)
        Me.UltraExpandableGroupBoxPanel2.Controls.Add(Me._UltraExpandableGroupBoxPanel2_Toolbars_Dock_Area_1_Right)
        Me.UltraExpandableGroupBoxPanel2.Controls.Add(Me._UltraExpandableGroupBoxPanel2_Toolbars_Dock_Area_Top)
        Me.UltraExpandableGroupBoxPanel2.Controls.Add(Me._UltraExpandableGroupBoxPanel2_Toolbars_Dock_Area_Bottom)
        Me.UltraExpandableGroupBoxPanel2.Controls.Add(Me._UltraExpandableGroupBoxPanel2_Toolbars_Dock_Area_1_Top)
        Me.UltraExpandableGroupBoxPanel2.Controls.Add(Me._UltraExpandableGroupBoxPanel2_Toolbars_Dock_Area_1_Bottom)
        Me.UltraExpandableGroupBoxPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UltraExpandableGroupBoxPanel2.Location = New System.Drawing.Point(3, 19)
        Me.UltraExpandableGroupBoxPanel2.Name = "UltraExpandableGroupBoxPanel2"
        Me.UltraExpandableGroupBoxPanel2.Size = New System.Drawing.Size(840, 80)
        Me.UltraExpandableGroupBoxPanel2.TabIndex = 0
        '
        'UltraExpandableGroupBoxPanel2_Fill_Panel
        '
        Me.UltraExpandableGroupBoxPanel2_Fill_Panel.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        '
        'UltraExpandableGroupBoxPanel2_Fill_Panel.ClientArea
        '
        Me.UltraExpandableGroupBoxPanel2_Fill_Panel.ClientArea.Controls.Add(Me.txtMemo)
        Me.UltraExpandableGroupBoxPanel2_Fill_Panel.ClientArea.Controls.Add(Me.txtMemoFake)
        Me.UltraExpandableGroupBoxPanel2_Fill_Panel.Cursor = System.Windows.Forms.Cursors.Default
        Me.UltraExpandableGroupBoxPanel2_Fill_Panel.Location = New System.Drawing.Point(4, 0)
        Me.UltraExpandableGroupBoxPanel2_Fill_Panel.Name = "UltraExpandableGroupBoxPanel2_Fill_Panel"
        Me.UltraExpandableGroupBoxPanel2_Fill_Panel.Size = New System.Drawing.Size(831, 74)
        Me.UltraExpandableGroupBoxPanel2_Fill_Panel.TabIndex = 55
        '
        'txtMemo
        '
        Me.txtMemo.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMemo.BackColor = System.Drawing.Color.White
        Me.txtMemo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtMemo.HideSelection = False
        Me.txtMemo.Location = New System.Drawing.Point(3, 3)
        Me.txtMemo.Name = "txtMemo"
        Me.txtMemo.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.ForcedVertical
        Me.txtMemo.Size = New System.Drawing.Size(826, 69)
        Me.txtMemo.TabIndex = 11
        Me.txtMemo.Text = ""
        '
        'txtMemoFake
        '
        Me.txtMemoFake.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMemoFake.Location = New System.Drawing.Point(0, 0)
        Me.txtMemoFake.Multiline = True
        Me.txtMemoFake.Name = "txtMemoFake"
        Me.txtMemoFake.Size = New System.Drawing.Size(831, 74)
        Me.txtMemoFake.TabIndex = 11
        '
        '_UltraExpandableGroupBoxPanel2_Toolbars_Dock_Area_Left
        '
        Me._UltraExpandableGroupBoxPanel2_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._UltraExpandableGroupBoxPanel2_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._UltraExpandableGroupBoxPanel2_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._UltraExpandableGroupBoxPanel2_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._UltraExpandableGroupBoxPanel2_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 0)
        Me._UltraExpandableGroupBoxPanel2_Toolbars_Dock_Area_Left.Name = "_UltraExpandableGroupBoxPanel2_Toolbars_Dock_Area_Left"
        Me._UltraExpandableGroupBoxPanel2_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 80)
        Me._UltraExpandableGroupBoxPanel2_Toolbars_Dock_Area_Left.ToolbarsManager = Me.TBSpell
        '
        'TBSpell
        '
        Me.TBSpell.DesignerFlags = 1
        Me.TBSpell.DockWithinContainer = Me.UltraExpandableGroupBoxPanel2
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
        SpellCheckTool_TB_Spell.InstanceProps.IsFirstInGroup = True
        TB_ButtonTool_Cut.InstanceProps.IsFirstInGroup = True
        TB_ButtonTool_Undo.InstanceProps.IsFirstInGroup = True
        TB_StateButtonTool_Bold.InstanceProps.IsFirstInGroup = True
        TB_ButtonTool_Left.InstanceProps.IsFirstInGroup = True
        TB_ButtonTool_Right.InstanceProps.IsFirstInGroup = True
        TB_ComboBoxTool_TBFontSize.InstanceProps.Width = 45
        UltraToolbar1.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {SpellCheckTool_TB_Spell, TB_ButtonTool_Cut, TB_ButtonTool_Copy, TB_ButtonTool_Paste, TB_ButtonTool_Undo, TB_ButtonTool_Redo, TB_StateButtonTool_Bold, StateButtonTool_TB_Italic, TB_StateButtonTool_Underline, TB_StateButtonTool_Strikeout, TB_ButtonTool_Left, TB_ButtonTool_Center, TB_ButtonTool_Right, TB_ButtonTool_Bullet, TB_FontListTool_TBFont, TB_ComboBoxTool_TBFontSize, TB_ButtonTool_DateTime, TB_ButtonTool_NewAC})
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
        Appearance17.Image = CType(resources.GetObject("Appearance29.Image"), Object)
        StateButtonTool_TB_Spell_Bold.SharedPropsInternal.AppearancesSmall.Appearance = Appearance17
        StateButtonTool_TB_Spell_Bold.SharedPropsInternal.Caption = "Bold"
        StateButtonTool_TB_Spell_Bold.SharedPropsInternal.CustomizerCaption = "Bold"
        StateButtonTool_TB_Spell_Bold.SharedPropsInternal.Shortcut = System.Windows.Forms.Shortcut.CtrlB
        Appearance18.Image = CType(resources.GetObject("Appearance31.Image"), Object)
        StateButtonTool_TB_Spell_Italic.SharedPropsInternal.AppearancesSmall.Appearance = Appearance18
        StateButtonTool_TB_Spell_Italic.SharedPropsInternal.Caption = "Italics"
        StateButtonTool_TB_Spell_Italic.SharedPropsInternal.CustomizerCaption = "Italics"
        StateButtonTool_TB_Spell_Italic.SharedPropsInternal.Shortcut = System.Windows.Forms.Shortcut.CtrlI
        Appearance23.Image = CType(resources.GetObject("Appearance32.Image"), Object)
        StateButtonTool_TB_Spell_Underline.SharedPropsInternal.AppearancesSmall.Appearance = Appearance23
        StateButtonTool_TB_Spell_Underline.SharedPropsInternal.Caption = "Underline"
        StateButtonTool_TB_Spell_Underline.SharedPropsInternal.CustomizerCaption = "Underline"
        StateButtonTool_TB_Spell_Underline.SharedPropsInternal.Shortcut = System.Windows.Forms.Shortcut.CtrlU
        Appearance70.Image = CType(resources.GetObject("Appearance33.Image"), Object)
        StateButtonTool_TB_Spell_Strikeout.SharedPropsInternal.AppearancesSmall.Appearance = Appearance70
        StateButtonTool_TB_Spell_Strikeout.SharedPropsInternal.Caption = "Strikeout"
        StateButtonTool_TB_Spell_Strikeout.SharedPropsInternal.CustomizerCaption = "Strikeout"
        Appearance16.FontData.Name = "Arial"
        TB_FontListTool_TBFont1.EditAppearance = Appearance16
        TB_FontListTool_TBFont1.SharedPropsInternal.Caption = "Font"
        TB_FontListTool_TBFont1.SharedPropsInternal.CustomizerCaption = "Font"
        TB_ComboBoxTool_TBFontSize1.SharedPropsInternal.Caption = "Size"
        TB_ComboBoxTool_TBFontSize1.SharedPropsInternal.CustomizerCaption = "Size"
        ValueList19.PreferredDropDownSize = New System.Drawing.Size(0, 0)
        ValueListItem8.DataValue = "8"
        ValueListItem8.DisplayText = ""
        ValueListItem9.DataValue = "10"
        ValueListItem9.DisplayText = ""
        ValueListItem10.DataValue = "12"
        ValueListItem10.DisplayText = ""
        ValueListItem11.DataValue = "14"
        ValueListItem11.DisplayText = ""
        ValueListItem12.DataValue = "16"
        ValueListItem12.DisplayText = ""
        ValueListItem13.DataValue = "18"
        ValueListItem13.DisplayText = ""
        ValueListItem14.DataValue = "20"
        ValueListItem14.DisplayText = ""
        ValueListItem15.DataValue = "22"
        ValueListItem15.DisplayText = ""
        ValueListItem16.DataValue = "24"
        ValueListItem16.DisplayText = ""
        ValueListItem17.DataValue = "26"
        ValueListItem17.DisplayText = ""
        ValueListItem18.DataValue = "28"
        ValueListItem18.DisplayText = ""
        ValueListItem19.DataValue = "30"
        ValueListItem19.DisplayText = ""
        ValueList19.ValueListItems.AddRange(New Infragistics.Win.ValueListItem() {ValueListItem8, ValueListItem9, ValueListItem10, ValueListItem11, ValueListItem12, ValueListItem13, ValueListItem14, ValueListItem15, ValueListItem16, ValueListItem17, ValueListItem18, ValueListItem19})
        TB_ComboBoxTool_TBFontSize1.ValueList = ValueList19
        Appearance26.Image = CType(resources.GetObject("Appearance35.Image"), Object)
        TB_ButtonTool_SpellCheck1.SharedPropsInternal.AppearancesSmall.Appearance = Appearance26
        TB_ButtonTool_SpellCheck1.SharedPropsInternal.Caption = "Spell Check"
        TB_ButtonTool_SpellCheck1.SharedPropsInternal.CustomizerCaption = "Spell Check"
        TB_ButtonTool_SpellCheck1.SharedPropsInternal.Shortcut = System.Windows.Forms.Shortcut.F7
        Appearance27.Image = CType(resources.GetObject("Appearance36.Image"), Object)
        TB_ButtonTool_Cut1.SharedPropsInternal.AppearancesSmall.Appearance = Appearance27
        TB_ButtonTool_Cut1.SharedPropsInternal.Caption = "Cut"
        TB_ButtonTool_Cut1.SharedPropsInternal.CustomizerCaption = "Cut"
        Appearance28.Image = CType(resources.GetObject("Appearance37.Image"), Object)
        TB_ButtonTool_Copy1.SharedPropsInternal.AppearancesSmall.Appearance = Appearance28
        TB_ButtonTool_Copy1.SharedPropsInternal.Caption = "Copy"
        TB_ButtonTool_Copy1.SharedPropsInternal.CustomizerCaption = "Copy"
        Appearance29.Image = CType(resources.GetObject("Appearance38.Image"), Object)
        TB_ButtonTool_Paste1.SharedPropsInternal.AppearancesSmall.Appearance = Appearance29
        TB_ButtonTool_Paste1.SharedPropsInternal.Caption = "Paste"
        TB_ButtonTool_Paste1.SharedPropsInternal.CustomizerCaption = "Paste"
        Appearance30.Image = CType(resources.GetObject("Appearance39.Image"), Object)
        TB_ButtonTool_Undo1.SharedPropsInternal.AppearancesSmall.Appearance = Appearance30
        TB_ButtonTool_Undo1.SharedPropsInternal.Caption = "Undo"
        TB_ButtonTool_Undo1.SharedPropsInternal.CustomizerCaption = "Undo"
        Appearance31.Image = CType(resources.GetObject("Appearance40.Image"), Object)
        TB_ButtonTool_Redo1.SharedPropsInternal.AppearancesSmall.Appearance = Appearance31
        TB_ButtonTool_Redo1.SharedPropsInternal.Caption = "Redo"
        TB_ButtonTool_Redo1.SharedPropsInternal.CustomizerCaption = "Redo"
        Appearance32.Image = CType(resources.GetObject("Appearance41.Image"), Object)
        TB_ButtonTool_Left1.SharedPropsInternal.AppearancesSmall.Appearance = Appearance32
        TB_ButtonTool_Left1.SharedPropsInternal.Caption = "Left Align"
        TB_ButtonTool_Left1.SharedPropsInternal.CustomizerCaption = "Left Align"
        TB_ButtonTool_Left1.SharedPropsInternal.Shortcut = System.Windows.Forms.Shortcut.CtrlL
        Appearance34.Image = CType(resources.GetObject("Appearance42.Image"), Object)
        TB_ButtonTool_Center1.SharedPropsInternal.AppearancesSmall.Appearance = Appearance34
        TB_ButtonTool_Center1.SharedPropsInternal.Caption = "Center Align"
        TB_ButtonTool_Center1.SharedPropsInternal.CustomizerCaption = "Center Align"
        TB_ButtonTool_Center1.SharedPropsInternal.Shortcut = System.Windows.Forms.Shortcut.CtrlE
        Appearance35.Image = CType(resources.GetObject("Appearance43.Image"), Object)
        TB_ButtonTool_Right1.SharedPropsInternal.AppearancesSmall.Appearance = Appearance35
        TB_ButtonTool_Right1.SharedPropsInternal.Caption = "Right Align"
        TB_ButtonTool_Right1.SharedPropsInternal.CustomizerCaption = "Right Align"
        TB_ButtonTool_Right1.SharedPropsInternal.Shortcut = System.Windows.Forms.Shortcut.CtrlR
        Appearance36.Image = CType(resources.GetObject("Appearance44.Image"), Object)
        TB_ButtonTool_Bullet1.SharedPropsInternal.AppearancesSmall.Appearance = Appearance36
        TB_ButtonTool_Bullet1.SharedPropsInternal.Caption = "Bullet"
        TB_ButtonTool_Bullet1.SharedPropsInternal.CustomizerCaption = "Bullet"
        Appearance37.Image = CType(resources.GetObject("Appearance45.Image"), Object)
        TB_ButtonTool_DateTime1.SharedPropsInternal.AppearancesSmall.Appearance = Appearance37
        TB_ButtonTool_DateTime1.SharedPropsInternal.Caption = "Date Time"
        Appearance29_2.Image = CType(resources.GetObject("Appearance46.Image"), Object)
        TB_ButtonTool_NewAC1.SharedPropsInternal.AppearancesSmall.Appearance = Appearance29_2
        TB_ButtonTool_NewAC1.SharedPropsInternal.Caption = "Add New Auto Complete"
        TB_ButtonTool_NewAC1.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.DefaultForToolType
        TB_ButtonTool_NewAC1.SharedPropsInternal.ToolTipText = "Add New Auto Complete"
        Me.TBSpell.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {StateButtonTool_TB_Spell_Bold, StateButtonTool_TB_Spell_Italic, StateButtonTool_TB_Spell_Underline, StateButtonTool_TB_Spell_Strikeout, TB_FontListTool_TBFont1, TB_ComboBoxTool_TBFontSize1, TB_ButtonTool_SpellCheck1, TB_ButtonTool_Cut1, TB_ButtonTool_Copy1, TB_ButtonTool_Paste1, TB_ButtonTool_Undo1, TB_ButtonTool_Redo1, TB_ButtonTool_Left1, TB_ButtonTool_Center1, TB_ButtonTool_Right1, TB_ButtonTool_Bullet1, TB_ButtonTool_DateTime1, TB_ButtonTool_NewAC1})
        '
        '_UltraExpandableGroupBoxPanel2_Toolbars_Dock_Area_Right
        '
        Me._UltraExpandableGroupBoxPanel2_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._UltraExpandableGroupBoxPanel2_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._UltraExpandableGroupBoxPanel2_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._UltraExpandableGroupBoxPanel2_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._UltraExpandableGroupBoxPanel2_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(840, 0)
        Me._UltraExpandableGroupBoxPanel2_Toolbars_Dock_Area_Right.Name = "_UltraExpandableGroupBoxPanel2_Toolbars_Dock_Area_Right"
        Me._UltraExpandableGroupBoxPanel2_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 80)
        Me._UltraExpandableGroupBoxPanel2_Toolbars_Dock_Area_Right.ToolbarsManager = Me.TBSpell
        '
        '_UltraExpandableGroupBoxPanel2_Toolbars_Dock_Area_1_Left
        '
        Me._UltraExpandableGroupBoxPanel2_Toolbars_Dock_Area_1_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._UltraExpandableGroupBoxPanel2_Toolbars_Dock_Area_1_Left.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._UltraExpandableGroupBoxPanel2_Toolbars_Dock_Area_1_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._UltraExpandableGroupBoxPanel2_Toolbars_Dock_Area_1_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._UltraExpandableGroupBoxPanel2_Toolbars_Dock_Area_1_Left.Location = New System.Drawing.Point(0, 0)
        Me._UltraExpandableGroupBoxPanel2_Toolbars_Dock_Area_1_Left.Name = "_UltraExpandableGroupBoxPanel2_Toolbars_Dock_Area_1_Left"
        Me._UltraExpandableGroupBoxPanel2_Toolbars_Dock_Area_1_Left.Size = New System.Drawing.Size(0, 80)
        Me._UltraExpandableGroupBoxPanel2_Toolbars_Dock_Area_1_Left.ToolbarsManager = Me.TBSpell
        '
        '_UltraExpandableGroupBoxPanel2_Toolbars_Dock_Area_1_Right
        '
        Me._UltraExpandableGroupBoxPanel2_Toolbars_Dock_Area_1_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._UltraExpandableGroupBoxPanel2_Toolbars_Dock_Area_1_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._UltraExpandableGroupBoxPanel2_Toolbars_Dock_Area_1_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._UltraExpandableGroupBoxPanel2_Toolbars_Dock_Area_1_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._UltraExpandableGroupBoxPanel2_Toolbars_Dock_Area_1_Right.Location = New System.Drawing.Point(840, 0)
        Me._UltraExpandableGroupBoxPanel2_Toolbars_Dock_Area_1_Right.Name = "_UltraExpandableGroupBoxPanel2_Toolbars_Dock_Area_1_Right"
        Me._UltraExpandableGroupBoxPanel2_Toolbars_Dock_Area_1_Right.Size = New System.Drawing.Size(0, 80)
        Me._UltraExpandableGroupBoxPanel2_Toolbars_Dock_Area_1_Right.ToolbarsManager = Me.TBSpell
        '
        '_UltraExpandableGroupBoxPanel2_Toolbars_Dock_Area_Top
        '
        Me._UltraExpandableGroupBoxPanel2_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._UltraExpandableGroupBoxPanel2_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._UltraExpandableGroupBoxPanel2_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._UltraExpandableGroupBoxPanel2_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._UltraExpandableGroupBoxPanel2_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._UltraExpandableGroupBoxPanel2_Toolbars_Dock_Area_Top.Name = "_UltraExpandableGroupBoxPanel2_Toolbars_Dock_Area_Top"
        Me._UltraExpandableGroupBoxPanel2_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(840, 0)
        Me._UltraExpandableGroupBoxPanel2_Toolbars_Dock_Area_Top.ToolbarsManager = Me.TBSpell
        '
        '_UltraExpandableGroupBoxPanel2_Toolbars_Dock_Area_Bottom
        '
        Me._UltraExpandableGroupBoxPanel2_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._UltraExpandableGroupBoxPanel2_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._UltraExpandableGroupBoxPanel2_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._UltraExpandableGroupBoxPanel2_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._UltraExpandableGroupBoxPanel2_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 80)
        Me._UltraExpandableGroupBoxPanel2_Toolbars_Dock_Area_Bottom.Name = "_UltraExpandableGroupBoxPanel2_Toolbars_Dock_Area_Bottom"
        Me._UltraExpandableGroupBoxPanel2_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(840, 0)
        Me._UltraExpandableGroupBoxPanel2_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.TBSpell
        '
        '_UltraExpandableGroupBoxPanel2_Toolbars_Dock_Area_1_Top
        '
        Me._UltraExpandableGroupBoxPanel2_Toolbars_Dock_Area_1_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._UltraExpandableGroupBoxPanel2_Toolbars_Dock_Area_1_Top.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._UltraExpandableGroupBoxPanel2_Toolbars_Dock_Area_1_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._UltraExpandableGroupBoxPanel2_Toolbars_Dock_Area_1_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._UltraExpandableGroupBoxPanel2_Toolbars_Dock_Area_1_Top.Location = New System.Drawing.Point(0, 0)
        Me._UltraExpandableGroupBoxPanel2_Toolbars_Dock_Area_1_Top.Name = "_UltraExpandableGroupBoxPanel2_Toolbars_Dock_Area_1_Top"
        Me._UltraExpandableGroupBoxPanel2_Toolbars_Dock_Area_1_Top.Size = New System.Drawing.Size(840, 0)
        Me._UltraExpandableGroupBoxPanel2_Toolbars_Dock_Area_1_Top.ToolbarsManager = Me.TBSpell
        '
        '_UltraExpandableGroupBoxPanel2_Toolbars_Dock_Area_1_Bottom
        '
        Me._UltraExpandableGroupBoxPanel2_Toolbars_Dock_Area_1_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._UltraExpandableGroupBoxPanel2_Toolbars_Dock_Area_1_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._UltraExpandableGroupBoxPanel2_Toolbars_Dock_Area_1_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._UltraExpandableGroupBoxPanel2_Toolbars_Dock_Area_1_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._UltraExpandableGroupBoxPanel2_Toolbars_Dock_Area_1_Bottom.Location = New System.Drawing.Point(0, 80)
        Me._UltraExpandableGroupBoxPanel2_Toolbars_Dock_Area_1_Bottom.Name = "_UltraExpandableGroupBoxPanel2_Toolbars_Dock_Area_1_Bottom"
        Me._UltraExpandableGroupBoxPanel2_Toolbars_Dock_Area_1_Bottom.Size = New System.Drawing.Size(840, 0)
        Me._UltraExpandableGroupBoxPanel2_Toolbars_Dock_Area_1_Bottom.ToolbarsManager = Me.TBSpell
        '
        'pnlGenFields
        '
        Me.pnlGenFields.BackColor = System.Drawing.Color.Transparent
        Me.pnlGenFields.Controls.Add(Me.Label7)
        Me.pnlGenFields.Controls.Add(Me.lblState)
        Me.pnlGenFields.Controls.Add(Me.dtpEndDate)
        Me.pnlGenFields.Controls.Add(Me.Label12)
        Me.pnlGenFields.Controls.Add(Me.dtpStardDate)
        Me.pnlGenFields.Controls.Add(Me.dtpRemindOn)
        Me.pnlGenFields.Controls.Add(Me.Label2)
        Me.pnlGenFields.Controls.Add(Me.dtpDateCompleted)
        Me.pnlGenFields.Controls.Add(Me.lblZip)
        Me.pnlGenFields.Controls.Add(Me.cmbAssignedTo)
        Me.pnlGenFields.Controls.Add(Me.Label3)
        Me.pnlGenFields.Controls.Add(Me.Label4)
        Me.pnlGenFields.Controls.Add(Me.cmbStatus)
        Me.pnlGenFields.Controls.Add(Me.Label8)
        Me.pnlGenFields.Controls.Add(Me.cmbPriority)
        Me.pnlGenFields.Controls.Add(Me.Label6)
        Me.pnlGenFields.Controls.Add(Me.txtCompletePercent)
        Me.pnlGenFields.Controls.Add(Me.txtSubject)
        Me.pnlGenFields.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlGenFields.Location = New System.Drawing.Point(3, 16)
        Me.pnlGenFields.Name = "pnlGenFields"
        Me.pnlGenFields.Size = New System.Drawing.Size(846, 97)
        Me.pnlGenFields.TabIndex = 1
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(652, 72)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(84, 15)
        Me.Label7.TabIndex = 58
        Me.Label7.Text = "Completed On:"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblState
        '
        Me.lblState.Location = New System.Drawing.Point(509, 72)
        Me.lblState.Name = "lblState"
        Me.lblState.Size = New System.Drawing.Size(40, 15)
        Me.lblState.TabIndex = 50
        Me.lblState.Text = "End:"
        Me.lblState.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'dtpEndDate
        '
        Appearance33_2.BackColor = System.Drawing.Color.White
        Me.dtpEndDate.Appearance = Appearance33_2
        Me.dtpEndDate.AutoSize = False
        Me.dtpEndDate.BackColor = System.Drawing.Color.White
        Me.dtpEndDate.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.dtpEndDate.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        Me.dtpEndDate.Location = New System.Drawing.Point(552, 69)
        Me.dtpEndDate.Name = "dtpEndDate"
        Me.dtpEndDate.Size = New System.Drawing.Size(97, 21)
        Me.dtpEndDate.TabIndex = 9
        Me.dtpEndDate.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(652, 42)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(84, 15)
        Me.Label12.TabIndex = 57
        Me.Label12.Text = "Remind On:"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'dtpStardDate
        '
        Appearance30_2.BackColor = System.Drawing.Color.White
        Me.dtpStardDate.Appearance = Appearance30_2
        Me.dtpStardDate.AutoSize = False
        Me.dtpStardDate.BackColor = System.Drawing.Color.White
        Me.dtpStardDate.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.dtpStardDate.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        Me.dtpStardDate.Location = New System.Drawing.Point(552, 39)
        Me.dtpStardDate.Name = "dtpStardDate"
        Me.dtpStardDate.Size = New System.Drawing.Size(97, 21)
        Me.dtpStardDate.TabIndex = 5
        Me.dtpStardDate.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'dtpRemindOn
        '
        Appearance31_2.BackColor = System.Drawing.Color.White
        Me.dtpRemindOn.Appearance = Appearance31_2
        Me.dtpRemindOn.AutoSize = False
        Me.dtpRemindOn.BackColor = System.Drawing.Color.White
        Me.dtpRemindOn.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.dtpRemindOn.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        Me.dtpRemindOn.Location = New System.Drawing.Point(740, 39)
        Me.dtpRemindOn.Name = "dtpRemindOn"
        Me.dtpRemindOn.Size = New System.Drawing.Size(97, 21)
        Me.dtpRemindOn.TabIndex = 6
        Me.dtpRemindOn.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(4, 15)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(72, 15)
        Me.Label2.TabIndex = 44
        Me.Label2.Text = "Description:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'dtpDateCompleted
        '
        Appearance32_2.BackColor = System.Drawing.Color.White
        Me.dtpDateCompleted.Appearance = Appearance32_2
        Me.dtpDateCompleted.AutoSize = False
        Me.dtpDateCompleted.BackColor = System.Drawing.Color.White
        Me.dtpDateCompleted.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.dtpDateCompleted.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        Me.dtpDateCompleted.Location = New System.Drawing.Point(740, 69)
        Me.dtpDateCompleted.Name = "dtpDateCompleted"
        Me.dtpDateCompleted.Size = New System.Drawing.Size(97, 21)
        Me.dtpDateCompleted.TabIndex = 10
        Me.dtpDateCompleted.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'lblZip
        '
        Me.lblZip.Location = New System.Drawing.Point(287, 43)
        Me.lblZip.Name = "lblZip"
        Me.lblZip.Size = New System.Drawing.Size(87, 15)
        Me.lblZip.TabIndex = 53
        Me.lblZip.Text = "Priority:"
        Me.lblZip.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbAssignedTo
        '
        Me.cmbAssignedTo.CheckedListSettings.CheckStateMember = ""
        Me.cmbAssignedTo.LimitToList = True
        Me.cmbAssignedTo.Location = New System.Drawing.Point(78, 39)
        Me.cmbAssignedTo.Name = "cmbAssignedTo"
        Me.cmbAssignedTo.PreferredDropDownSize = New System.Drawing.Size(0, 0)
        Me.cmbAssignedTo.Size = New System.Drawing.Size(206, 22)
        Me.cmbAssignedTo.TabIndex = 3
        Me.cmbAssignedTo.UseOsThemes = Infragistics.Win.DefaultableBoolean.[True]
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(4, 73)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(72, 15)
        Me.Label3.TabIndex = 55
        Me.Label3.Text = "Status:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(509, 42)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(40, 15)
        Me.Label4.TabIndex = 47
        Me.Label4.Text = "Start:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbStatus
        '
        Me.cmbStatus.CheckedListSettings.CheckStateMember = ""
        Me.cmbStatus.LimitToList = True
        Me.cmbStatus.Location = New System.Drawing.Point(78, 69)
        Me.cmbStatus.Name = "cmbStatus"
        Me.cmbStatus.PreferredDropDownSize = New System.Drawing.Size(0, 0)
        Me.cmbStatus.Size = New System.Drawing.Size(206, 22)
        Me.cmbStatus.TabIndex = 7
        Me.cmbStatus.UseOsThemes = Infragistics.Win.DefaultableBoolean.[True]
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(4, 43)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(72, 15)
        Me.Label8.TabIndex = 59
        Me.Label8.Text = "Assigned To:"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbPriority
        '
        Me.cmbPriority.CheckedListSettings.CheckStateMember = ""
        Me.cmbPriority.LimitToList = True
        Me.cmbPriority.Location = New System.Drawing.Point(374, 39)
        Me.cmbPriority.Name = "cmbPriority"
        Me.cmbPriority.PreferredDropDownSize = New System.Drawing.Size(0, 0)
        Me.cmbPriority.Size = New System.Drawing.Size(128, 22)
        Me.cmbPriority.TabIndex = 4
        Me.cmbPriority.UseOsThemes = Infragistics.Win.DefaultableBoolean.[True]
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(291, 72)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(83, 15)
        Me.Label6.TabIndex = 56
        Me.Label6.Text = "% Complete:"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtCompletePercent
        '
        Me.txtCompletePercent.Location = New System.Drawing.Point(374, 69)
        Me.txtCompletePercent.Name = "txtCompletePercent"
        Me.txtCompletePercent.Size = New System.Drawing.Size(128, 20)
        Me.txtCompletePercent.TabIndex = 8
        '
        'txtSubject
        '
        Me.txtSubject.Location = New System.Drawing.Point(78, 12)
        Me.txtSubject.Name = "txtSubject"
        Me.txtSubject.Size = New System.Drawing.Size(424, 20)
        Me.txtSubject.TabIndex = 2
        '
        'f_daToDoTable
        '
        Me.f_daToDoTable.DeleteCommand = Me.f_CmdTDDel
        Me.f_daToDoTable.InsertCommand = Me.f_CmdTDIns
        Me.f_daToDoTable.SelectCommand = Me.f_CmdTDSel
        Me.f_daToDoTable.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "ToDoTable", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ToDoID", "ToDoID"), New System.Data.Common.DataColumnMapping("EntryType", "EntryType"), New System.Data.Common.DataColumnMapping("LinkedRecordID", "LinkedRecordID"), New System.Data.Common.DataColumnMapping("Subject", "Subject"), New System.Data.Common.DataColumnMapping("StartDate", "StartDate"), New System.Data.Common.DataColumnMapping("EndDate", "EndDate"), New System.Data.Common.DataColumnMapping("Priority", "Priority"), New System.Data.Common.DataColumnMapping("Status", "Status"), New System.Data.Common.DataColumnMapping("PercentComplete", "PercentComplete"), New System.Data.Common.DataColumnMapping("RemindOn", "RemindOn"), New System.Data.Common.DataColumnMapping("OwnerID", "OwnerID"), New System.Data.Common.DataColumnMapping("Notes", "Notes"), New System.Data.Common.DataColumnMapping("DateCompleted", "DateCompleted"), New System.Data.Common.DataColumnMapping("AssignedTo", "AssignedTo"), New System.Data.Common.DataColumnMapping("LastUpdated", "LastUpdated"), New System.Data.Common.DataColumnMapping("TaskNumber", "TaskNumber")})})
        Me.f_daToDoTable.UpdateCommand = Me.f_CmdTDUpd
        '
        'f_CmdTDDel
        '
        Me.f_CmdTDDel.CommandText = "DELETE FROM ToDoTable WHERE ((ToDoID = ?))"
        Me.f_CmdTDDel.Parameters.AddRange(New System.Data.OleDb.OleDbParameter() {New System.Data.OleDb.OleDbParameter("Original_ToDoID", System.Data.OleDb.OleDbType.[Guid], 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ToDoID", System.Data.DataRowVersion.Original, Nothing)})
        '
        'f_CmdTDIns
        '
        Me.f_CmdTDIns.CommandText = resources.GetString("f_CmdTDIns.CommandText")
        Me.f_CmdTDIns.Parameters.AddRange(New System.Data.OleDb.OleDbParameter() {New System.Data.OleDb.OleDbParameter("ToDoID", System.Data.OleDb.OleDbType.[Guid], 0, "ToDoID"), New System.Data.OleDb.OleDbParameter("EntryType", System.Data.OleDb.OleDbType.SmallInt, 0, "EntryType"), New System.Data.OleDb.OleDbParameter("LinkedRecordID", System.Data.OleDb.OleDbType.VarWChar, 0, "LinkedRecordID"), New System.Data.OleDb.OleDbParameter("Subject", System.Data.OleDb.OleDbType.VarWChar, 0, "Subject"), New System.Data.OleDb.OleDbParameter("StartDate", System.Data.OleDb.OleDbType.[Date], 0, "StartDate"), New System.Data.OleDb.OleDbParameter("EndDate", System.Data.OleDb.OleDbType.[Date], 0, "EndDate"), New System.Data.OleDb.OleDbParameter("Priority", System.Data.OleDb.OleDbType.SmallInt, 0, "Priority"), New System.Data.OleDb.OleDbParameter("Status", System.Data.OleDb.OleDbType.VarWChar, 0, "Status"), New System.Data.OleDb.OleDbParameter("PercentComplete", System.Data.OleDb.OleDbType.[Single], 0, "PercentComplete"), New System.Data.OleDb.OleDbParameter("RemindOn", System.Data.OleDb.OleDbType.[Date], 0, "RemindOn"), New System.Data.OleDb.OleDbParameter("OwnerID", System.Data.OleDb.OleDbType.VarWChar, 0, "OwnerID"), New System.Data.OleDb.OleDbParameter("Notes", System.Data.OleDb.OleDbType.LongVarWChar, 0, "Notes"), New System.Data.OleDb.OleDbParameter("DateCompleted", System.Data.OleDb.OleDbType.[Date], 0, "DateCompleted"), New System.Data.OleDb.OleDbParameter("AssignedTo", System.Data.OleDb.OleDbType.VarWChar, 0, "AssignedTo"), New System.Data.OleDb.OleDbParameter("LastUpdated", System.Data.OleDb.OleDbType.[Date], 0, "LastUpdated"), New System.Data.OleDb.OleDbParameter("TaskNumber", System.Data.OleDb.OleDbType.SmallInt, 0, "TaskNumber")})
        '
        'f_CmdTDSel
        '
        Me.f_CmdTDSel.CommandText = "SELECT * FROM ToDoTable"
        '
        'f_CmdTDUpd
        '
        Me.f_CmdTDUpd.CommandText = resources.GetString("f_CmdTDUpd.CommandText")
        Me.f_CmdTDUpd.Parameters.AddRange(New System.Data.OleDb.OleDbParameter() {New System.Data.OleDb.OleDbParameter("ToDoID", System.Data.OleDb.OleDbType.[Guid], 0, "ToDoID"), New System.Data.OleDb.OleDbParameter("EntryType", System.Data.OleDb.OleDbType.SmallInt, 0, "EntryType"), New System.Data.OleDb.OleDbParameter("LinkedRecordID", System.Data.OleDb.OleDbType.VarWChar, 0, "LinkedRecordID"), New System.Data.OleDb.OleDbParameter("Subject", System.Data.OleDb.OleDbType.VarWChar, 0, "Subject"), New System.Data.OleDb.OleDbParameter("StartDate", System.Data.OleDb.OleDbType.[Date], 0, "StartDate"), New System.Data.OleDb.OleDbParameter("EndDate", System.Data.OleDb.OleDbType.[Date], 0, "EndDate"), New System.Data.OleDb.OleDbParameter("Priority", System.Data.OleDb.OleDbType.SmallInt, 0, "Priority"), New System.Data.OleDb.OleDbParameter("Status", System.Data.OleDb.OleDbType.VarWChar, 0, "Status"), New System.Data.OleDb.OleDbParameter("PercentComplete", System.Data.OleDb.OleDbType.[Single], 0, "PercentComplete"), New System.Data.OleDb.OleDbParameter("RemindOn", System.Data.OleDb.OleDbType.[Date], 0, "RemindOn"), New System.Data.OleDb.OleDbParameter("OwnerID", System.Data.OleDb.OleDbType.VarWChar, 0, "OwnerID"), New System.Data.OleDb.OleDbParameter("Notes", System.Data.OleDb.OleDbType.LongVarWChar, 0, "Notes"), New System.Data.OleDb.OleDbParameter("DateCompleted", System.Data.OleDb.OleDbType.[Date], 0, "DateCompleted"), New System.Data.OleDb.OleDbParameter("AssignedTo", System.Data.OleDb.OleDbType.VarWChar, 0, "AssignedTo"), New System.Data.OleDb.OleDbParameter("LastUpdated", System.Data.OleDb.OleDbType.[Date], 0, "LastUpdated"), New System.Data.OleDb.OleDbParameter("TaskNumber", System.Data.OleDb.OleDbType.SmallInt, 0, "TaskNumber"), New System.Data.OleDb.OleDbParameter("Original_ToDoID", System.Data.OleDb.OleDbType.[Guid], 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ToDoID", System.Data.DataRowVersion.Original, Nothing)})
        '
        'frmTasks
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(852, 483)
        Me.TB.SetContextMenuUltra(Me, "kRightClik")
        Me.Controls.Add(Me.grpDetails)
        Me.Controls.Add(Me._frmRecurringSchedule_Fill_Panel_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frmRecurringSchedule_Fill_Panel_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frmRecurringSchedule_Fill_Panel_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._frmRecurringSchedule_Fill_Panel_Toolbars_Dock_Area_Bottom)
        Me.MinimumSize = New System.Drawing.Size(860, 517)
        Me.Name = "frmTasks"
        Me.ShowIcon = False
        Me.Text = "To Do List"
        CType(Me.gridExistingTasks, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grpDetails, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpDetails.ResumeLayout(False)
        Me.pnlExistingTasks.ResumeLayout(False)
        Me.pnlExistingTasks.PerformLayout()
        CType(Me.cmbExistingTasks, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.gridToDo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grpbxMemo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpbxMemo.ResumeLayout(False)
        Me.UltraExpandableGroupBoxPanel2.ResumeLayout(False)
        Me.UltraExpandableGroupBoxPanel2_Fill_Panel.ClientArea.ResumeLayout(False)
        Me.UltraExpandableGroupBoxPanel2_Fill_Panel.ClientArea.PerformLayout()
        Me.UltraExpandableGroupBoxPanel2_Fill_Panel.ResumeLayout(False)
        CType(Me.TBSpell, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlGenFields.ResumeLayout(False)
        Me.pnlGenFields.PerformLayout()
        CType(Me.dtpEndDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtpStardDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtpRemindOn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtpDateCompleted, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbAssignedTo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbStatus, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbPriority, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
