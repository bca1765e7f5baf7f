Partial Class frmPTO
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
        Dim UltraListViewItem9 As Infragistics.Win.UltraWinListView.UltraListViewItem = New Infragistics.Win.UltraWinListView.UltraListViewItem("Approved Only", Nothing, Nothing)
        Dim UltraListViewItem10 As Infragistics.Win.UltraWinListView.UltraListViewItem = New Infragistics.Win.UltraWinListView.UltraListViewItem("Un-Approved Only", Nothing, Nothing)
        Dim UltraListViewItem11 As Infragistics.Win.UltraWinListView.UltraListViewItem = New Infragistics.Win.UltraWinListView.UltraListViewItem("Submitted Only", Nothing, Nothing)
        Dim UltraListViewItem12 As Infragistics.Win.UltraWinListView.UltraListViewItem = New Infragistics.Win.UltraWinListView.UltraListViewItem("Rejected Only", Nothing, Nothing)
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraToolbar3 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("kTB")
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
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim StateButtonTool6 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kItalics", "")
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim StateButtonTool7 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kUnderline", "")
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim StateButtonTool8 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kStrikeout", "")
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim FontListTool2 As Infragistics.Win.UltraWinToolbars.FontListTool = New Infragistics.Win.UltraWinToolbars.FontListTool("kFontList")
        Dim Appearance12 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ComboBoxTool2 As Infragistics.Win.UltraWinToolbars.ComboBoxTool = New Infragistics.Win.UltraWinToolbars.ComboBoxTool("kFontSize")
        Dim UltraToolbar2 As Infragistics.Win.UltraWinToolbars.UltraToolbar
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
        Dim Appearance13 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool14 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kCut")
        Dim Appearance14 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool15 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kCopy")
        Dim Appearance15 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool16 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kPaste")
        Dim Appearance16 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool17 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kUndo")
        Dim Appearance17 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool18 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kRedo")
        Dim Appearance18 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool19 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kLeft")
        Dim Appearance19 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool20 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kCenter")
        Dim Appearance20 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool21 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kRight")
        Dim Appearance21 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool22 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kBullet")
        Dim Appearance22 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool23 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kDateTime")
        Dim Appearance23 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool24 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kNewAC")
        Dim Appearance24 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        UltraToolbar2 = New Infragistics.Win.UltraWinToolbars.UltraToolbar("UltraToolbar1")
        Dim ButtonTool25 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kHelp")
        Dim ButtonTool26 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kPrint")
        Dim ButtonTool27 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kCancel")
        Dim PopupMenuTool1 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("kTools")
        Dim StateButtonTool9 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kAutoRefresh", "")
        Dim PopupMenuTool2 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("kAction")
        Dim ButtonTool28 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kDelete")
        Dim ButtonTool29 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kAddNew")
        Dim ButtonTool30 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kRefresh")
        Dim ButtonTool31 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kClose")
        Dim ButtonTool32 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kHelp")
        Dim Appearance25 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool33 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kPrint")
        Dim Appearance26 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool34 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kDelete")
        Dim Appearance27 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool35 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kClose")
        Dim Appearance28 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool36 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kCancel")
        Dim Appearance29 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool37 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kRefresh")
        Dim Appearance30 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool38 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kApprove")
        Dim Appearance31 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim PopupMenuTool3 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Grid Fit")
        Dim Appearance32 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim StateButtonTool10 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kBestFit", "")
        Dim StateButtonTool11 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kAutofit", "")
        Dim StateButtonTool12 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kAutofit", "")
        Dim Appearance33 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim StateButtonTool13 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kBestFit", "")
        Dim Appearance34 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim PopupMenuTool4 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("PopUpTB")
        Dim StateButtonTool14 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kFilterbySelection", "")
        Dim ButtonTool39 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kRefresh")
        Dim ButtonTool40 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kAddNew")
        Dim ButtonTool41 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kDelete")
        Dim PopupMenuTool5 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Grid Fit")
        Dim PopupMenuTool6 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Select")
        Dim PopupMenuTool7 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("kAction")
        Dim ButtonTool42 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kAttachFile")
        Dim ButtonTool43 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kSV")
        Dim ButtonTool44 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kPrint")
        Dim ButtonTool45 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kHelp")
        Dim StateButtonTool15 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kFilterbySelection", "")
        Dim Appearance35 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool46 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kSelectAll")
        Dim Appearance36 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim StateButtonTool16 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kAutoRefresh", "")
        Dim Appearance37 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim PopupMenuTool8 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Select")
        Dim Appearance38 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool47 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kSelectAll")
        Dim ButtonTool48 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kunSelectAll")
        Dim ButtonTool49 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kReverseSelect")
        Dim ButtonTool50 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kunSelectAll")
        Dim Appearance39 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool51 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kReverseSelect")
        Dim Appearance40 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool52 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kSV")
        Dim Appearance41 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool53 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kAttachFile")
        Dim Appearance42 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool54 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kAddNew")
        Dim Appearance43 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool55 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kReject")
        Dim Appearance44 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim PopupMenuTool9 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("kAction")
        Dim Appearance45 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool56 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kApprove")
        Dim ButtonTool57 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kReject")
        Dim ButtonTool58 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kForward")
        Dim Appearance46 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim PopupMenuTool10 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("kTools")
        Dim Appearance47 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim PopupMenuTool11 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Grid Fit")
        Dim PopupMenuTool12 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Select")
        Dim ButtonTool59 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kWorkflow")
        Dim ButtonTool60 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kWorkflow")
        Dim ButtonTool61 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kUnapprove")
        Dim ButtonTool62 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kUnapprove")
        Dim ButtonTool63 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kForward")
        Dim Appearance48 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Me.frmPTO_Fill_Panel = New System.Windows.Forms.Panel
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.gridPTO = New Infragistics.Win.UltraWinGrid.UltraGrid
        Me.egbTimeoffReason = New Infragistics.Win.Misc.UltraExpandableGroupBox
        Me.UltraExpandableGroupBoxPanel3 = New Infragistics.Win.Misc.UltraExpandableGroupBoxPanel
        Me.txtRequestMemo = New System.Windows.Forms.RichTextBox
        Me.txtMemoFake = New System.Windows.Forms.TextBox
        Me.grpbxMemo = New Infragistics.Win.Misc.UltraExpandableGroupBox
        Me.UltraExpandableGroupBoxPanel2 = New Infragistics.Win.Misc.UltraExpandableGroupBoxPanel
        Me.txtAdminMemo = New System.Windows.Forms.RichTextBox
        Me._UltraExpandableGroupBoxPanel2_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._UltraExpandableGroupBoxPanel2_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._UltraExpandableGroupBoxPanel2_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._UltraExpandableGroupBoxPanel2_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.txtMemoFake2 = New System.Windows.Forms.TextBox
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.cmbViewBy = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.ddFilters = New Infragistics.Win.Misc.UltraDropDownButton
        Me.UltraPopupControlContainer1 = New Infragistics.Win.Misc.UltraPopupControlContainer(Me.components)
        Me.lstFilters = New Infragistics.Win.UltraWinListView.UltraListView
        Me.cmbEmpTo = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.lblEmpFrom = New System.Windows.Forms.Label
        Me.cmbEmpFrom = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.cmbPeriod = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.lblTo = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.lblFrom = New System.Windows.Forms.Label
        Me.dateTo = New Infragistics.Win.UltraWinEditors.UltraDateTimeEditor
        Me.dateFrom = New Infragistics.Win.UltraWinEditors.UltraDateTimeEditor
        Me._frmPTO_Fill_Panel_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.TBSpell = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._frmPTO_Fill_Panel_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmPTO_Fill_Panel_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmPTO_Fill_Panel_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.UltraExpandableGroupBoxPanel1 = New Infragistics.Win.Misc.UltraExpandableGroupBoxPanel
        Me.RichTextBox1 = New System.Windows.Forms.RichTextBox
        Me.UltraToolbarsDockArea1 = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.UltraToolbarsDockArea2 = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.UltraToolbarsDockArea3 = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.UltraToolbarsDockArea4 = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmPTO_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.TB = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._frmPTO_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmPTO_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmPTO_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.frmPTO_Fill_Panel.SuspendLayout()
        Me.Panel3.SuspendLayout()
        CType(Me.gridPTO, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.egbTimeoffReason, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.egbTimeoffReason.SuspendLayout()
        Me.UltraExpandableGroupBoxPanel3.SuspendLayout()
        CType(Me.grpbxMemo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpbxMemo.SuspendLayout()
        Me.UltraExpandableGroupBoxPanel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.cmbViewBy, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lstFilters, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbEmpTo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbEmpFrom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbPeriod, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dateTo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dateFrom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TBSpell, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraExpandableGroupBoxPanel1.SuspendLayout()
        CType(Me.TB, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'frmPTO_Fill_Panel
        '
        Me.frmPTO_Fill_Panel.Controls.Add(Me.Panel3)
        Me.frmPTO_Fill_Panel.Controls.Add(Me.Panel1)
        Me.frmPTO_Fill_Panel.Controls.Add(Me.lstFilters)
        Me.frmPTO_Fill_Panel.Controls.Add(Me._frmPTO_Fill_Panel_Toolbars_Dock_Area_Left)
        Me.frmPTO_Fill_Panel.Controls.Add(Me._frmPTO_Fill_Panel_Toolbars_Dock_Area_Right)
        Me.frmPTO_Fill_Panel.Controls.Add(Me._frmPTO_Fill_Panel_Toolbars_Dock_Area_Top)
        Me.frmPTO_Fill_Panel.Controls.Add(Me._frmPTO_Fill_Panel_Toolbars_Dock_Area_Bottom)
        Me.frmPTO_Fill_Panel.Cursor = System.Windows.Forms.Cursors.Default
        Me.frmPTO_Fill_Panel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.frmPTO_Fill_Panel.Location = New System.Drawing.Point(0, 52)
        Me.frmPTO_Fill_Panel.Name = "frmPTO_Fill_Panel"
        Me.frmPTO_Fill_Panel.Size = New System.Drawing.Size(800, 503)
        Me.frmPTO_Fill_Panel.TabIndex = 0
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.Transparent
        Me.Panel3.Controls.Add(Me.gridPTO)
        Me.Panel3.Controls.Add(Me.egbTimeoffReason)
        Me.Panel3.Controls.Add(Me.grpbxMemo)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(0, 108)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(800, 395)
        Me.Panel3.TabIndex = 34
        '
        'gridPTO
        '
        Me.gridPTO.Cursor = System.Windows.Forms.Cursors.Default
        Me.gridPTO.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToFill
        Me.gridPTO.DisplayLayout.ViewStyle = Infragistics.Win.UltraWinGrid.ViewStyle.SingleBand
        Me.gridPTO.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gridPTO.Location = New System.Drawing.Point(0, 0)
        Me.gridPTO.Name = "gridPTO"
        Me.gridPTO.Size = New System.Drawing.Size(800, 111)
        Me.gridPTO.TabIndex = 30
        Me.gridPTO.UpdateMode = Infragistics.Win.UltraWinGrid.UpdateMode.OnCellChange
        '
        'egbTimeoffReason
        '
        Appearance1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.egbTimeoffReason.Appearance = Appearance1
        Me.egbTimeoffReason.Controls.Add(Me.UltraExpandableGroupBoxPanel3)
        Me.egbTimeoffReason.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.egbTimeoffReason.ExpandedSize = New System.Drawing.Size(800, 142)
        Me.egbTimeoffReason.ForeColor = System.Drawing.SystemColors.ControlText
        Appearance2.ForeColor = System.Drawing.Color.RoyalBlue
        Me.egbTimeoffReason.HeaderAppearance = Appearance2
        Me.egbTimeoffReason.Location = New System.Drawing.Point(0, 111)
        Me.egbTimeoffReason.Name = "egbTimeoffReason"
        Me.egbTimeoffReason.Size = New System.Drawing.Size(800, 142)
        Me.egbTimeoffReason.TabIndex = 31
        Me.egbTimeoffReason.Text = "Time off Reason:"
        Me.egbTimeoffReason.UseAppStyling = False
        '
        'UltraExpandableGroupBoxPanel3
        '
        Me.UltraExpandableGroupBoxPanel3.Controls.Add(Me.txtRequestMemo)
        Me.UltraExpandableGroupBoxPanel3.Controls.Add(Me.txtMemoFake)
        Me.UltraExpandableGroupBoxPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UltraExpandableGroupBoxPanel3.Location = New System.Drawing.Point(3, 19)
        Me.UltraExpandableGroupBoxPanel3.Name = "UltraExpandableGroupBoxPanel3"
        Me.UltraExpandableGroupBoxPanel3.Size = New System.Drawing.Size(794, 120)
        Me.UltraExpandableGroupBoxPanel3.TabIndex = 0
        '
        'txtRequestMemo
        '
        Me.txtRequestMemo.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtRequestMemo.BackColor = System.Drawing.Color.White
        Me.txtRequestMemo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtRequestMemo.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRequestMemo.HideSelection = False
        Me.txtRequestMemo.Location = New System.Drawing.Point(10, 3)
        Me.txtRequestMemo.Name = "txtRequestMemo"
        Me.txtRequestMemo.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.ForcedVertical
        Me.txtRequestMemo.Size = New System.Drawing.Size(775, 108)
        Me.txtRequestMemo.TabIndex = 24
        Me.txtRequestMemo.Text = ""
        '
        'txtMemoFake
        '
        Me.txtMemoFake.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMemoFake.BackColor = System.Drawing.Color.White
        Me.txtMemoFake.Location = New System.Drawing.Point(8, 1)
        Me.txtMemoFake.Multiline = True
        Me.txtMemoFake.Name = "txtMemoFake"
        Me.txtMemoFake.ReadOnly = True
        Me.txtMemoFake.Size = New System.Drawing.Size(779, 112)
        Me.txtMemoFake.TabIndex = 520
        Me.txtMemoFake.TabStop = False
        '
        'grpbxMemo
        '
        Me.grpbxMemo.Controls.Add(Me.UltraExpandableGroupBoxPanel2)
        Me.grpbxMemo.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.grpbxMemo.ExpandedSize = New System.Drawing.Size(800, 142)
        Appearance3.ForeColor = System.Drawing.Color.RoyalBlue
        Me.grpbxMemo.HeaderAppearance = Appearance3
        Me.grpbxMemo.Location = New System.Drawing.Point(0, 253)
        Me.grpbxMemo.Name = "grpbxMemo"
        Me.grpbxMemo.ShowFocus = False
        Me.grpbxMemo.Size = New System.Drawing.Size(800, 142)
        Me.grpbxMemo.TabIndex = 31
        Me.grpbxMemo.Text = "Reviewer Notes:"
        Me.grpbxMemo.UseAppStyling = False
        '
        'UltraExpandableGroupBoxPanel2
        '
        Me.UltraExpandableGroupBoxPanel2.Controls.Add(Me.txtAdminMemo)
        Me.UltraExpandableGroupBoxPanel2.Controls.Add(Me._UltraExpandableGroupBoxPanel2_Toolbars_Dock_Area_Left)
        Me.UltraExpandableGroupBoxPanel2.Controls.Add(Me._UltraExpandableGroupBoxPanel2_Toolbars_Dock_Area_Right)
        Me.UltraExpandableGroupBoxPanel2.Controls.Add(Me._UltraExpandableGroupBoxPanel2_Toolbars_Dock_Area_Top)
        Me.UltraExpandableGroupBoxPanel2.Controls.Add(Me._UltraExpandableGroupBoxPanel2_Toolbars_Dock_Area_Bottom)
        Me.UltraExpandableGroupBoxPanel2.Controls.Add(Me.txtMemoFake2)
        Me.UltraExpandableGroupBoxPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UltraExpandableGroupBoxPanel2.Location = New System.Drawing.Point(3, 19)
        Me.UltraExpandableGroupBoxPanel2.Name = "UltraExpandableGroupBoxPanel2"
        Me.UltraExpandableGroupBoxPanel2.Size = New System.Drawing.Size(794, 120)
        Me.UltraExpandableGroupBoxPanel2.TabIndex = 0
        '
        'txtAdminMemo
        '
        Me.txtAdminMemo.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtAdminMemo.BackColor = System.Drawing.Color.White
        Me.txtAdminMemo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtAdminMemo.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAdminMemo.HideSelection = False
        Me.txtAdminMemo.Location = New System.Drawing.Point(11, 5)
        Me.txtAdminMemo.Name = "txtAdminMemo"
        Me.txtAdminMemo.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.ForcedVertical
        Me.txtAdminMemo.Size = New System.Drawing.Size(774, 108)
        Me.txtAdminMemo.TabIndex = 29
        Me.txtAdminMemo.Text = ""
        '
        '_UltraExpandableGroupBoxPanel2_Toolbars_Dock_Area_Left
        '
        Me._UltraExpandableGroupBoxPanel2_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._UltraExpandableGroupBoxPanel2_Toolbars_Dock_Area_Left.AlphaBlendMode = Infragistics.Win.AlphaBlendMode.Optimized
        Me._UltraExpandableGroupBoxPanel2_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._UltraExpandableGroupBoxPanel2_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._UltraExpandableGroupBoxPanel2_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._UltraExpandableGroupBoxPanel2_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 0)
        Me._UltraExpandableGroupBoxPanel2_Toolbars_Dock_Area_Left.Name = "_UltraExpandableGroupBoxPanel2_Toolbars_Dock_Area_Left"
        Me._UltraExpandableGroupBoxPanel2_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 120)
        '
        '_UltraExpandableGroupBoxPanel2_Toolbars_Dock_Area_Right
        '
        Me._UltraExpandableGroupBoxPanel2_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._UltraExpandableGroupBoxPanel2_Toolbars_Dock_Area_Right.AlphaBlendMode = Infragistics.Win.AlphaBlendMode.Optimized
        Me._UltraExpandableGroupBoxPanel2_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._UltraExpandableGroupBoxPanel2_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._UltraExpandableGroupBoxPanel2_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._UltraExpandableGroupBoxPanel2_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(794, 0)
        Me._UltraExpandableGroupBoxPanel2_Toolbars_Dock_Area_Right.Name = "_UltraExpandableGroupBoxPanel2_Toolbars_Dock_Area_Right"
        Me._UltraExpandableGroupBoxPanel2_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 120)
        '
        '_UltraExpandableGroupBoxPanel2_Toolbars_Dock_Area_Top
        '
        Me._UltraExpandableGroupBoxPanel2_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._UltraExpandableGroupBoxPanel2_Toolbars_Dock_Area_Top.AlphaBlendMode = Infragistics.Win.AlphaBlendMode.Optimized
        Me._UltraExpandableGroupBoxPanel2_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._UltraExpandableGroupBoxPanel2_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._UltraExpandableGroupBoxPanel2_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._UltraExpandableGroupBoxPanel2_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._UltraExpandableGroupBoxPanel2_Toolbars_Dock_Area_Top.Name = "_UltraExpandableGroupBoxPanel2_Toolbars_Dock_Area_Top"
        Me._UltraExpandableGroupBoxPanel2_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(794, 0)
        '
        '_UltraExpandableGroupBoxPanel2_Toolbars_Dock_Area_Bottom
        '
        Me._UltraExpandableGroupBoxPanel2_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._UltraExpandableGroupBoxPanel2_Toolbars_Dock_Area_Bottom.AlphaBlendMode = Infragistics.Win.AlphaBlendMode.Optimized
        Me._UltraExpandableGroupBoxPanel2_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._UltraExpandableGroupBoxPanel2_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._UltraExpandableGroupBoxPanel2_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._UltraExpandableGroupBoxPanel2_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 120)
        Me._UltraExpandableGroupBoxPanel2_Toolbars_Dock_Area_Bottom.Name = "_UltraExpandableGroupBoxPanel2_Toolbars_Dock_Area_Bottom"
        Me._UltraExpandableGroupBoxPanel2_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(794, 0)
        '
        'txtMemoFake2
        '
        Me.txtMemoFake2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMemoFake2.BackColor = System.Drawing.Color.White
        Me.txtMemoFake2.Location = New System.Drawing.Point(8, 3)
        Me.txtMemoFake2.Multiline = True
        Me.txtMemoFake2.Name = "txtMemoFake2"
        Me.txtMemoFake2.ReadOnly = True
        Me.txtMemoFake2.Size = New System.Drawing.Size(779, 112)
        Me.txtMemoFake2.TabIndex = 521
        Me.txtMemoFake2.TabStop = False
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.GroupBox1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(800, 108)
        Me.Panel1.TabIndex = 1
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.cmbViewBy)
        Me.GroupBox1.Controls.Add(Me.ddFilters)
        Me.GroupBox1.Controls.Add(Me.cmbEmpTo)
        Me.GroupBox1.Controls.Add(Me.lblEmpFrom)
        Me.GroupBox1.Controls.Add(Me.cmbEmpFrom)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.cmbPeriod)
        Me.GroupBox1.Controls.Add(Me.lblTo)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.lblFrom)
        Me.GroupBox1.Controls.Add(Me.dateTo)
        Me.GroupBox1.Controls.Add(Me.dateFrom)
        Me.GroupBox1.Location = New System.Drawing.Point(3, 6)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(792, 96)
        Me.GroupBox1.TabIndex = 552
        Me.GroupBox1.TabStop = False
        '
        'cmbViewBy
        '
        Me.cmbViewBy.AutoSize = False
        Me.cmbViewBy.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.cmbViewBy.CheckedListSettings.CheckStateMember = ""
        Me.cmbViewBy.LimitToList = True
        Me.cmbViewBy.Location = New System.Drawing.Point(6, 34)
        Me.cmbViewBy.Name = "cmbViewBy"
        Me.cmbViewBy.PreferredDropDownSize = New System.Drawing.Size(0, 0)
        Me.cmbViewBy.Size = New System.Drawing.Size(179, 21)
        Me.cmbViewBy.TabIndex = 11
        Me.cmbViewBy.UseOsThemes = Infragistics.Win.DefaultableBoolean.[True]
        '
        'ddFilters
        '
        Appearance4.TextHAlignAsString = "Left"
        Me.ddFilters.Appearance = Appearance4
        Me.ddFilters.Location = New System.Drawing.Point(6, 63)
        Me.ddFilters.Name = "ddFilters"
        Me.ddFilters.PopupItemKey = "lblFrom"
        Me.ddFilters.PopupItemProvider = Me.UltraPopupControlContainer1
        Me.ddFilters.RightAlignPopup = Infragistics.Win.DefaultableBoolean.[True]
        Me.ddFilters.ShowFocusRect = False
        Me.ddFilters.Size = New System.Drawing.Size(179, 22)
        Me.ddFilters.TabIndex = 551
        Me.ddFilters.Text = "More Filters"
        '
        'UltraPopupControlContainer1
        '
        Me.UltraPopupControlContainer1.PopupControl = Me.lstFilters
        Me.UltraPopupControlContainer1.PreferredDropDownSize = New System.Drawing.Size(0, 0)
        '
        'lstFilters
        '
        Me.lstFilters.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        UltraListViewItem9.Key = "Approved"
        UltraListViewItem10.Key = "UnApproved"
        UltraListViewItem11.Key = "Submitted"
        UltraListViewItem12.Key = "Rejected"
        Me.lstFilters.Items.AddRange(New Infragistics.Win.UltraWinListView.UltraListViewItem() {UltraListViewItem9, UltraListViewItem10, UltraListViewItem11, UltraListViewItem12})
        Me.lstFilters.Location = New System.Drawing.Point(9, 87)
        Me.lstFilters.Name = "lstFilters"
        Me.lstFilters.ShowGroups = False
        Me.lstFilters.Size = New System.Drawing.Size(179, 115)
        Me.lstFilters.TabIndex = 552
        Me.lstFilters.UseFlatMode = Infragistics.Win.DefaultableBoolean.[True]
        Me.lstFilters.View = Infragistics.Win.UltraWinListView.UltraListViewStyle.List
        Me.lstFilters.ViewSettingsList.CheckBoxStyle = Infragistics.Win.UltraWinListView.CheckBoxStyle.CheckBox
        Me.lstFilters.ViewSettingsList.ImageSize = New System.Drawing.Size(0, 0)
        Me.lstFilters.ViewSettingsList.MultiColumn = False
        Me.lstFilters.Visible = False
        '
        'cmbEmpTo
        '
        Me.cmbEmpTo.AutoSize = False
        Me.cmbEmpTo.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.cmbEmpTo.CheckedListSettings.CheckStateMember = ""
        Me.cmbEmpTo.Location = New System.Drawing.Point(333, 34)
        Me.cmbEmpTo.Name = "cmbEmpTo"
        Me.cmbEmpTo.PreferredDropDownSize = New System.Drawing.Size(0, 0)
        Me.cmbEmpTo.Size = New System.Drawing.Size(136, 21)
        Me.cmbEmpTo.TabIndex = 530
        Me.cmbEmpTo.UseOsThemes = Infragistics.Win.DefaultableBoolean.[True]
        '
        'lblEmpFrom
        '
        Me.lblEmpFrom.BackColor = System.Drawing.Color.Transparent
        Me.lblEmpFrom.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEmpFrom.ForeColor = System.Drawing.SystemColors.Highlight
        Me.lblEmpFrom.Location = New System.Drawing.Point(191, 16)
        Me.lblEmpFrom.Name = "lblEmpFrom"
        Me.lblEmpFrom.Size = New System.Drawing.Size(120, 14)
        Me.lblEmpFrom.TabIndex = 547
        Me.lblEmpFrom.Text = "From:"
        Me.lblEmpFrom.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbEmpFrom
        '
        Me.cmbEmpFrom.AutoSize = False
        Me.cmbEmpFrom.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.cmbEmpFrom.CheckedListSettings.CheckStateMember = ""
        Me.cmbEmpFrom.Location = New System.Drawing.Point(191, 34)
        Me.cmbEmpFrom.Name = "cmbEmpFrom"
        Me.cmbEmpFrom.PreferredDropDownSize = New System.Drawing.Size(0, 0)
        Me.cmbEmpFrom.Size = New System.Drawing.Size(136, 21)
        Me.cmbEmpFrom.TabIndex = 525
        Me.cmbEmpFrom.UseOsThemes = Infragistics.Win.DefaultableBoolean.[True]
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.Highlight
        Me.Label1.Location = New System.Drawing.Point(6, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(112, 14)
        Me.Label1.TabIndex = 546
        Me.Label1.Text = "View by:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.Highlight
        Me.Label3.Location = New System.Drawing.Point(333, 16)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(120, 14)
        Me.Label3.TabIndex = 523
        Me.Label3.Text = "To:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbPeriod
        '
        Me.cmbPeriod.AutoSize = False
        Me.cmbPeriod.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.cmbPeriod.CheckedListSettings.CheckStateMember = ""
        Appearance5.BackColor2 = System.Drawing.Color.PowderBlue
        Appearance5.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Me.cmbPeriod.DisplayLayout.Override.RowAlternateAppearance = Appearance5
        Me.cmbPeriod.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        Me.cmbPeriod.Location = New System.Drawing.Point(476, 34)
        Me.cmbPeriod.Name = "cmbPeriod"
        Me.cmbPeriod.PreferredDropDownSize = New System.Drawing.Size(0, 0)
        Me.cmbPeriod.Size = New System.Drawing.Size(111, 21)
        Me.cmbPeriod.TabIndex = 545
        Me.cmbPeriod.UseOsThemes = Infragistics.Win.DefaultableBoolean.[True]
        '
        'lblTo
        '
        Me.lblTo.BackColor = System.Drawing.Color.Transparent
        Me.lblTo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTo.ForeColor = System.Drawing.SystemColors.Highlight
        Me.lblTo.Location = New System.Drawing.Point(688, 16)
        Me.lblTo.Name = "lblTo"
        Me.lblTo.Size = New System.Drawing.Size(65, 14)
        Me.lblTo.TabIndex = 541
        Me.lblTo.Text = "To:"
        Me.lblTo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.SystemColors.Highlight
        Me.Label7.Location = New System.Drawing.Point(476, 16)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(82, 16)
        Me.Label7.TabIndex = 544
        Me.Label7.Text = "Period:"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblFrom
        '
        Me.lblFrom.BackColor = System.Drawing.Color.Transparent
        Me.lblFrom.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFrom.ForeColor = System.Drawing.SystemColors.Highlight
        Me.lblFrom.Location = New System.Drawing.Point(597, 16)
        Me.lblFrom.Name = "lblFrom"
        Me.lblFrom.Size = New System.Drawing.Size(86, 14)
        Me.lblFrom.TabIndex = 540
        Me.lblFrom.Text = "Period From:"
        Me.lblFrom.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'dateTo
        '
        Appearance6.BackColor = System.Drawing.Color.White
        Me.dateTo.Appearance = Appearance6
        Me.dateTo.AutoSize = False
        Me.dateTo.BackColor = System.Drawing.Color.White
        Me.dateTo.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        Me.dateTo.Location = New System.Drawing.Point(692, 34)
        Me.dateTo.Name = "dateTo"
        Me.dateTo.Size = New System.Drawing.Size(88, 21)
        Me.dateTo.TabIndex = 543
        Me.dateTo.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'dateFrom
        '
        Appearance7.BackColor = System.Drawing.Color.White
        Me.dateFrom.Appearance = Appearance7
        Me.dateFrom.AutoSize = False
        Me.dateFrom.BackColor = System.Drawing.Color.White
        Me.dateFrom.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        Me.dateFrom.Location = New System.Drawing.Point(597, 34)
        Me.dateFrom.Name = "dateFrom"
        Me.dateFrom.Size = New System.Drawing.Size(87, 21)
        Me.dateFrom.TabIndex = 542
        Me.dateFrom.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        '_frmPTO_Fill_Panel_Toolbars_Dock_Area_Left
        '
        Me._frmPTO_Fill_Panel_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmPTO_Fill_Panel_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmPTO_Fill_Panel_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._frmPTO_Fill_Panel_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmPTO_Fill_Panel_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 0)
        Me._frmPTO_Fill_Panel_Toolbars_Dock_Area_Left.Name = "_frmPTO_Fill_Panel_Toolbars_Dock_Area_Left"
        Me._frmPTO_Fill_Panel_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 503)
        Me._frmPTO_Fill_Panel_Toolbars_Dock_Area_Left.ToolbarsManager = Me.TBSpell
        '
        'TBSpell
        '
        Me.TBSpell.DesignerFlags = 1
        Me.TBSpell.DockWithinContainer = Me.frmPTO_Fill_Panel
        Me.TBSpell.FloatingToolbarFadeDelay = 10
        Me.TBSpell.MdiMergeable = False
        Me.TBSpell.RuntimeCustomizationOptions = Infragistics.Win.UltraWinToolbars.RuntimeCustomizationOptions.None
        Me.TBSpell.ShowFullMenusDelay = 500
        Me.TBSpell.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Office2007
        UltraToolbar3.DockedColumn = 0
        UltraToolbar3.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Floating
        UltraToolbar3.DockedRow = 0
        UltraToolbar3.FloatingLocation = New System.Drawing.Point(106, 474)
        UltraToolbar3.FloatingSize = New System.Drawing.Size(312, 70)
        ButtonTool1.InstanceProps.IsFirstInGroup = True
        ButtonTool2.InstanceProps.IsFirstInGroup = True
        ButtonTool5.InstanceProps.IsFirstInGroup = True
        StateButtonTool1.InstanceProps.IsFirstInGroup = True
        ButtonTool7.InstanceProps.IsFirstInGroup = True
        ButtonTool9.InstanceProps.IsFirstInGroup = True
        ComboBoxTool1.InstanceProps.Width = 45
        UltraToolbar3.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool1, ButtonTool2, ButtonTool3, ButtonTool4, ButtonTool5, ButtonTool6, StateButtonTool1, StateButtonTool2, StateButtonTool3, StateButtonTool4, ButtonTool7, ButtonTool8, ButtonTool9, ButtonTool10, FontListTool1, ComboBoxTool1, ButtonTool11, ButtonTool12})
        UltraToolbar3.Settings.AllowCustomize = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar3.Settings.AllowDockBottom = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar3.Settings.AllowDockLeft = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar3.Settings.AllowDockRight = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar3.Settings.AllowDockTop = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar3.Settings.AllowFloating = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar3.Settings.AllowHiding = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar3.Settings.CaptionPlacement = Infragistics.Win.TextPlacement.LeftOfImage
        UltraToolbar3.Settings.FillEntireRow = Infragistics.Win.DefaultableBoolean.[True]
        UltraToolbar3.Visible = False
        Me.TBSpell.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar3})
        Me.TBSpell.ToolbarSettings.AllowCustomize = Infragistics.Win.DefaultableBoolean.[False]
        Me.TBSpell.ToolbarSettings.AllowHiding = Infragistics.Win.DefaultableBoolean.[True]
        Appearance8.Image = My.Resources.Resources.Bold16x16
        StateButtonTool5.SharedPropsInternal.AppearancesSmall.Appearance = Appearance8
        StateButtonTool5.SharedPropsInternal.Caption = "Bold"
        StateButtonTool5.SharedPropsInternal.CustomizerCaption = "Bold"
        StateButtonTool5.SharedPropsInternal.Shortcut = System.Windows.Forms.Shortcut.CtrlB
        Appearance9.Image = My.Resources.Resources.Italics16x16
        StateButtonTool6.SharedPropsInternal.AppearancesSmall.Appearance = Appearance9
        StateButtonTool6.SharedPropsInternal.Caption = "Italics"
        StateButtonTool6.SharedPropsInternal.CustomizerCaption = "Italics"
        StateButtonTool6.SharedPropsInternal.Shortcut = System.Windows.Forms.Shortcut.CtrlI
        Appearance10.Image = My.Resources.Resources.Underline16x16
        StateButtonTool7.SharedPropsInternal.AppearancesSmall.Appearance = Appearance10
        StateButtonTool7.SharedPropsInternal.Caption = "Underline"
        StateButtonTool7.SharedPropsInternal.CustomizerCaption = "Underline"
        StateButtonTool7.SharedPropsInternal.Shortcut = System.Windows.Forms.Shortcut.CtrlU
        Appearance11.Image = My.Resources.Resources.StrikeOut16x16
        StateButtonTool8.SharedPropsInternal.AppearancesSmall.Appearance = Appearance11
        StateButtonTool8.SharedPropsInternal.Caption = "Strikeout"
        StateButtonTool8.SharedPropsInternal.CustomizerCaption = "Strikeout"
        Appearance12.FontData.Name = "Arial"
        FontListTool2.EditAppearance = Appearance12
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
        Appearance13.Image = My.Resources.Resources.SpellCheck16x16
        ButtonTool13.SharedPropsInternal.AppearancesSmall.Appearance = Appearance13
        ButtonTool13.SharedPropsInternal.Caption = "Spell Check"
        ButtonTool13.SharedPropsInternal.CustomizerCaption = "Spell Check"
        ButtonTool13.SharedPropsInternal.Shortcut = System.Windows.Forms.Shortcut.F7
        Appearance14.Image = My.Resources.Resources.Cut16x16
        ButtonTool14.SharedPropsInternal.AppearancesSmall.Appearance = Appearance14
        ButtonTool14.SharedPropsInternal.Caption = "Cut"
        ButtonTool14.SharedPropsInternal.CustomizerCaption = "Cut"
        Appearance15.Image = My.Resources.Resources.Copy16x16
        ButtonTool15.SharedPropsInternal.AppearancesSmall.Appearance = Appearance15
        ButtonTool15.SharedPropsInternal.Caption = "Copy"
        ButtonTool15.SharedPropsInternal.CustomizerCaption = "Copy"
        Appearance16.Image = My.Resources.Resources.Paste16x16
        ButtonTool16.SharedPropsInternal.AppearancesSmall.Appearance = Appearance16
        ButtonTool16.SharedPropsInternal.Caption = "Paste"
        ButtonTool16.SharedPropsInternal.CustomizerCaption = "Paste"
        Appearance17.Image = My.Resources.Resources.Undo16x16
        ButtonTool17.SharedPropsInternal.AppearancesSmall.Appearance = Appearance17
        ButtonTool17.SharedPropsInternal.Caption = "Undo"
        ButtonTool17.SharedPropsInternal.CustomizerCaption = "Undo"
        Appearance18.Image = My.Resources.Resources.Redo_16x16
        ButtonTool18.SharedPropsInternal.AppearancesSmall.Appearance = Appearance18
        ButtonTool18.SharedPropsInternal.Caption = "Redo"
        ButtonTool18.SharedPropsInternal.CustomizerCaption = "Redo"
        Appearance19.Image = My.Resources.Resources.LeftAlign
        ButtonTool19.SharedPropsInternal.AppearancesSmall.Appearance = Appearance19
        ButtonTool19.SharedPropsInternal.Caption = "Left Align"
        ButtonTool19.SharedPropsInternal.CustomizerCaption = "Left Align"
        ButtonTool19.SharedPropsInternal.Shortcut = System.Windows.Forms.Shortcut.CtrlL
        Appearance20.Image = My.Resources.Resources.CenterAlign16x16
        ButtonTool20.SharedPropsInternal.AppearancesSmall.Appearance = Appearance20
        ButtonTool20.SharedPropsInternal.Caption = "Center Align"
        ButtonTool20.SharedPropsInternal.CustomizerCaption = "Center Align"
        ButtonTool20.SharedPropsInternal.Shortcut = System.Windows.Forms.Shortcut.CtrlE
        Appearance21.Image = My.Resources.Resources.RightAlign16x16
        ButtonTool21.SharedPropsInternal.AppearancesSmall.Appearance = Appearance21
        ButtonTool21.SharedPropsInternal.Caption = "Right Align"
        ButtonTool21.SharedPropsInternal.CustomizerCaption = "Right Align"
        ButtonTool21.SharedPropsInternal.Shortcut = System.Windows.Forms.Shortcut.CtrlR
        Appearance22.Image = My.Resources.Resources.Bullets16x16
        ButtonTool22.SharedPropsInternal.AppearancesSmall.Appearance = Appearance22
        ButtonTool22.SharedPropsInternal.Caption = "Bullet"
        ButtonTool22.SharedPropsInternal.CustomizerCaption = "Bullet"
        Appearance23.Image = My.Resources.Resources.Calendar16x16
        ButtonTool23.SharedPropsInternal.AppearancesSmall.Appearance = Appearance23
        ButtonTool23.SharedPropsInternal.Caption = "Date Time"
        Appearance24.Image = My.Resources.Resources.AutoComplete_16x16
        ButtonTool24.SharedPropsInternal.AppearancesSmall.Appearance = Appearance24
        ButtonTool24.SharedPropsInternal.Caption = "Add New Auto Complete"
        ButtonTool24.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageOnlyOnToolbars
        ButtonTool24.SharedPropsInternal.ToolTipText = "Add New Auto Complete"
        Me.TBSpell.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {StateButtonTool5, StateButtonTool6, StateButtonTool7, StateButtonTool8, FontListTool2, ComboBoxTool2, ButtonTool13, ButtonTool14, ButtonTool15, ButtonTool16, ButtonTool17, ButtonTool18, ButtonTool19, ButtonTool20, ButtonTool21, ButtonTool22, ButtonTool23, ButtonTool24})
        '
        '_frmPTO_Fill_Panel_Toolbars_Dock_Area_Right
        '
        Me._frmPTO_Fill_Panel_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmPTO_Fill_Panel_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmPTO_Fill_Panel_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frmPTO_Fill_Panel_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmPTO_Fill_Panel_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(800, 0)
        Me._frmPTO_Fill_Panel_Toolbars_Dock_Area_Right.Name = "_frmPTO_Fill_Panel_Toolbars_Dock_Area_Right"
        Me._frmPTO_Fill_Panel_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 503)
        Me._frmPTO_Fill_Panel_Toolbars_Dock_Area_Right.ToolbarsManager = Me.TBSpell
        '
        '_frmPTO_Fill_Panel_Toolbars_Dock_Area_Top
        '
        Me._frmPTO_Fill_Panel_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmPTO_Fill_Panel_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmPTO_Fill_Panel_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frmPTO_Fill_Panel_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmPTO_Fill_Panel_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frmPTO_Fill_Panel_Toolbars_Dock_Area_Top.Name = "_frmPTO_Fill_Panel_Toolbars_Dock_Area_Top"
        Me._frmPTO_Fill_Panel_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(800, 0)
        Me._frmPTO_Fill_Panel_Toolbars_Dock_Area_Top.ToolbarsManager = Me.TBSpell
        '
        '_frmPTO_Fill_Panel_Toolbars_Dock_Area_Bottom
        '
        Me._frmPTO_Fill_Panel_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmPTO_Fill_Panel_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmPTO_Fill_Panel_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frmPTO_Fill_Panel_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmPTO_Fill_Panel_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 503)
        Me._frmPTO_Fill_Panel_Toolbars_Dock_Area_Bottom.Name = "_frmPTO_Fill_Panel_Toolbars_Dock_Area_Bottom"
        Me._frmPTO_Fill_Panel_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(800, 0)
        Me._frmPTO_Fill_Panel_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.TBSpell
        '
        'UltraExpandableGroupBoxPanel1
        '
        Me.UltraExpandableGroupBoxPanel1.Controls.Add(Me.RichTextBox1)
        Me.UltraExpandableGroupBoxPanel1.Controls.Add(Me.UltraToolbarsDockArea1)
        Me.UltraExpandableGroupBoxPanel1.Controls.Add(Me.UltraToolbarsDockArea2)
        Me.UltraExpandableGroupBoxPanel1.Controls.Add(Me.UltraToolbarsDockArea3)
        Me.UltraExpandableGroupBoxPanel1.Controls.Add(Me.UltraToolbarsDockArea4)
        Me.UltraExpandableGroupBoxPanel1.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraExpandableGroupBoxPanel1.Name = "UltraExpandableGroupBoxPanel1"
        Me.UltraExpandableGroupBoxPanel1.Size = New System.Drawing.Size(778, 65)
        Me.UltraExpandableGroupBoxPanel1.TabIndex = 0
        Me.UltraExpandableGroupBoxPanel1.Visible = False
        '
        'RichTextBox1
        '
        Me.RichTextBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RichTextBox1.BackColor = System.Drawing.Color.White
        Me.RichTextBox1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.RichTextBox1.HideSelection = False
        Me.RichTextBox1.Location = New System.Drawing.Point(5, 2)
        Me.RichTextBox1.Name = "RichTextBox1"
        Me.RichTextBox1.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.ForcedVertical
        Me.RichTextBox1.Size = New System.Drawing.Size(763, 60)
        Me.RichTextBox1.TabIndex = 24
        Me.RichTextBox1.Text = ""
        '
        'UltraToolbarsDockArea1
        '
        Me.UltraToolbarsDockArea1.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me.UltraToolbarsDockArea1.AlphaBlendMode = Infragistics.Win.AlphaBlendMode.Optimized
        Me.UltraToolbarsDockArea1.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.UltraToolbarsDockArea1.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me.UltraToolbarsDockArea1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.UltraToolbarsDockArea1.Location = New System.Drawing.Point(0, 0)
        Me.UltraToolbarsDockArea1.Name = "UltraToolbarsDockArea1"
        Me.UltraToolbarsDockArea1.Size = New System.Drawing.Size(0, 65)
        '
        'UltraToolbarsDockArea2
        '
        Me.UltraToolbarsDockArea2.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me.UltraToolbarsDockArea2.AlphaBlendMode = Infragistics.Win.AlphaBlendMode.Optimized
        Me.UltraToolbarsDockArea2.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.UltraToolbarsDockArea2.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me.UltraToolbarsDockArea2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.UltraToolbarsDockArea2.Location = New System.Drawing.Point(778, 0)
        Me.UltraToolbarsDockArea2.Name = "UltraToolbarsDockArea2"
        Me.UltraToolbarsDockArea2.Size = New System.Drawing.Size(0, 65)
        '
        'UltraToolbarsDockArea3
        '
        Me.UltraToolbarsDockArea3.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me.UltraToolbarsDockArea3.AlphaBlendMode = Infragistics.Win.AlphaBlendMode.Optimized
        Me.UltraToolbarsDockArea3.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.UltraToolbarsDockArea3.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me.UltraToolbarsDockArea3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.UltraToolbarsDockArea3.Location = New System.Drawing.Point(0, 0)
        Me.UltraToolbarsDockArea3.Name = "UltraToolbarsDockArea3"
        Me.UltraToolbarsDockArea3.Size = New System.Drawing.Size(778, 0)
        '
        'UltraToolbarsDockArea4
        '
        Me.UltraToolbarsDockArea4.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me.UltraToolbarsDockArea4.AlphaBlendMode = Infragistics.Win.AlphaBlendMode.Optimized
        Me.UltraToolbarsDockArea4.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.UltraToolbarsDockArea4.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me.UltraToolbarsDockArea4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.UltraToolbarsDockArea4.Location = New System.Drawing.Point(0, 65)
        Me.UltraToolbarsDockArea4.Name = "UltraToolbarsDockArea4"
        Me.UltraToolbarsDockArea4.Size = New System.Drawing.Size(778, 0)
        '
        '_frmPTO_Toolbars_Dock_Area_Right
        '
        Me._frmPTO_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmPTO_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmPTO_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frmPTO_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmPTO_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(800, 52)
        Me._frmPTO_Toolbars_Dock_Area_Right.Name = "_frmPTO_Toolbars_Dock_Area_Right"
        Me._frmPTO_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 503)
        Me._frmPTO_Toolbars_Dock_Area_Right.ToolbarsManager = Me.TB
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
        ButtonTool29.InstanceProps.IsFirstInGroup = True
        UltraToolbar2.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool25, ButtonTool26, ButtonTool27, PopupMenuTool1, StateButtonTool9, PopupMenuTool2, ButtonTool28, ButtonTool29, ButtonTool30, ButtonTool31})
        UltraToolbar2.Settings.AllowCustomize = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar2.Settings.AllowDockLeft = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar2.Settings.AllowDockRight = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar2.Settings.AllowFloating = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar2.Settings.AllowHiding = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar2.Settings.CaptionPlacement = Infragistics.Win.TextPlacement.LeftOfImage
        UltraToolbar2.Settings.FillEntireRow = Infragistics.Win.DefaultableBoolean.[True]
        UltraToolbar2.Text = "TB"
        Me.TB.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar2})
        Me.TB.ToolbarSettings.AllowCustomize = Infragistics.Win.DefaultableBoolean.[False]
        Me.TB.ToolbarSettings.ToolDisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance25.Image = My.Resources.Resources.Help
        ButtonTool32.SharedPropsInternal.AppearancesSmall.Appearance = Appearance25
        ButtonTool32.SharedPropsInternal.Caption = "&Help"
        ButtonTool32.SharedPropsInternal.Category = "Buttons"
        ButtonTool32.SharedPropsInternal.Shortcut = System.Windows.Forms.Shortcut.F1
        Appearance26.Image = My.Resources.Resources.PrintReport
        ButtonTool33.SharedPropsInternal.AppearancesSmall.Appearance = Appearance26
        ButtonTool33.SharedPropsInternal.Caption = "&Print"
        ButtonTool33.SharedPropsInternal.Category = "Buttons"
        Appearance27.Image = My.Resources.Resources.Delete
        ButtonTool34.SharedPropsInternal.AppearancesSmall.Appearance = Appearance27
        ButtonTool34.SharedPropsInternal.Caption = "&Delete"
        ButtonTool34.SharedPropsInternal.Category = "Buttons"
        Appearance28.Image = My.Resources.Resources.Close
        ButtonTool35.SharedPropsInternal.AppearancesSmall.Appearance = Appearance28
        ButtonTool35.SharedPropsInternal.Caption = "&Close"
        ButtonTool35.SharedPropsInternal.Category = "Buttons"
        Appearance29.Image = My.Resources.Resources.Cancel
        ButtonTool36.SharedPropsInternal.AppearancesSmall.Appearance = Appearance29
        ButtonTool36.SharedPropsInternal.Caption = "Canc&el"
        ButtonTool36.SharedPropsInternal.Enabled = False
        ButtonTool36.SharedPropsInternal.Visible = False
        Appearance30.Image = My.Resources.Resources.Refresh
        ButtonTool37.SharedPropsInternal.AppearancesSmall.Appearance = Appearance30
        ButtonTool37.SharedPropsInternal.Caption = "&Refresh"
        ButtonTool37.SharedPropsInternal.Category = "Buttons"
        Appearance31.Image = My.Resources.Resources.Approve
        ButtonTool38.SharedPropsInternal.AppearancesSmall.Appearance = Appearance31
        ButtonTool38.SharedPropsInternal.Caption = "&Approve"
        ButtonTool38.SharedPropsInternal.Category = "Buttons"
        Appearance32.Image = My.Resources.Resources.Layout
        PopupMenuTool3.SharedPropsInternal.AppearancesSmall.Appearance = Appearance32
        PopupMenuTool3.SharedPropsInternal.Caption = "&Layout"
        PopupMenuTool3.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {StateButtonTool10, StateButtonTool11})
        Appearance33.Image = My.Resources.Resources.AutoFit
        StateButtonTool12.SharedPropsInternal.AppearancesSmall.Appearance = Appearance33
        StateButtonTool12.SharedPropsInternal.Caption = "Auto Fit"
        Appearance34.Image = My.Resources.Resources.BestFit
        StateButtonTool13.SharedPropsInternal.AppearancesSmall.Appearance = Appearance34
        StateButtonTool13.SharedPropsInternal.Caption = "Best Fit"
        PopupMenuTool4.SharedPropsInternal.Caption = "PopUpTB"
        StateButtonTool14.MenuDisplayStyle = Infragistics.Win.UltraWinToolbars.StateButtonMenuDisplayStyle.DisplayToolImage
        StateButtonTool14.ToolbarDisplayStyle = Infragistics.Win.UltraWinToolbars.StateButtonToolbarDisplayStyle.Glyph
        ButtonTool39.InstanceProps.IsFirstInGroup = True
        PopupMenuTool5.InstanceProps.IsFirstInGroup = True
        ButtonTool42.InstanceProps.IsFirstInGroup = True
        ButtonTool43.InstanceProps.IsFirstInGroup = True
        ButtonTool44.InstanceProps.IsFirstInGroup = True
        PopupMenuTool4.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {StateButtonTool14, ButtonTool39, ButtonTool40, ButtonTool41, PopupMenuTool5, PopupMenuTool6, PopupMenuTool7, ButtonTool42, ButtonTool43, ButtonTool44, ButtonTool45})
        StateButtonTool15.MenuDisplayStyle = Infragistics.Win.UltraWinToolbars.StateButtonMenuDisplayStyle.DisplayToolImage
        Appearance35.Image = My.Resources.Resources.FilterbySelection
        StateButtonTool15.SharedPropsInternal.AppearancesSmall.Appearance = Appearance35
        StateButtonTool15.SharedPropsInternal.Caption = "Filter by Selection"
        StateButtonTool15.ToolbarDisplayStyle = Infragistics.Win.UltraWinToolbars.StateButtonToolbarDisplayStyle.Glyph
        Appearance36.Image = My.Resources.Resources.SelectAll
        ButtonTool46.SharedPropsInternal.AppearancesSmall.Appearance = Appearance36
        ButtonTool46.SharedPropsInternal.Caption = "Select All"
        ButtonTool46.SharedPropsInternal.Shortcut = System.Windows.Forms.Shortcut.CtrlA
        Appearance37.Image = My.Resources.Resources.AutoRefresh
        StateButtonTool16.SharedPropsInternal.AppearancesSmall.Appearance = Appearance37
        StateButtonTool16.SharedPropsInternal.Caption = "Auto"
        Appearance38.Image = My.Resources.Resources.Select1
        PopupMenuTool8.SharedPropsInternal.AppearancesSmall.Appearance = Appearance38
        PopupMenuTool8.SharedPropsInternal.Caption = "Select"
        PopupMenuTool8.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool47, ButtonTool48, ButtonTool49})
        Appearance39.Image = My.Resources.Resources.UnSelectAll
        ButtonTool50.SharedPropsInternal.AppearancesSmall.Appearance = Appearance39
        ButtonTool50.SharedPropsInternal.Caption = "Un-Select All"
        Appearance40.Image = My.Resources.Resources.Reverseselect
        ButtonTool51.SharedPropsInternal.AppearancesSmall.Appearance = Appearance40
        ButtonTool51.SharedPropsInternal.Caption = "Reverse Select"
        Appearance41.Image = My.Resources.Resources.Timecard
        ButtonTool52.SharedPropsInternal.AppearancesSmall.Appearance = Appearance41
        ButtonTool52.SharedPropsInternal.Caption = "Time Entry"
        Appearance42.Image = My.Resources.Resources.LinkFiles
        ButtonTool53.SharedPropsInternal.AppearancesSmall.Appearance = Appearance42
        ButtonTool53.SharedPropsInternal.Caption = "Link Files"
        ButtonTool53.SharedPropsInternal.CustomizerCaption = "Link Files"
        Appearance43.Image = My.Resources.Resources.AddNew
        ButtonTool54.SharedPropsInternal.AppearancesSmall.Appearance = Appearance43
        ButtonTool54.SharedPropsInternal.Caption = "&New"
        Appearance44.Image = My.Resources.Resources.Reject_16x16
        ButtonTool55.SharedPropsInternal.AppearancesSmall.Appearance = Appearance44
        ButtonTool55.SharedPropsInternal.Caption = "Reject"
        Appearance45.Image = My.Resources.Resources.oK
        PopupMenuTool9.SharedPropsInternal.AppearancesSmall.Appearance = Appearance45
        PopupMenuTool9.SharedPropsInternal.Caption = "Action"
        PopupMenuTool9.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool56, ButtonTool61, ButtonTool57, ButtonTool63})
        Appearance46.Image = My.Resources.Resources.ForwardMsg
        ButtonTool58.SharedPropsInternal.AppearancesSmall.Appearance = Appearance46
        ButtonTool58.SharedPropsInternal.Caption = "Forward"
        Appearance47.Image = My.Resources.Resources.Tools
        PopupMenuTool10.SharedPropsInternal.AppearancesSmall.Appearance = Appearance47
        PopupMenuTool10.SharedPropsInternal.Caption = "Tools"
        PopupMenuTool10.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {PopupMenuTool11, PopupMenuTool12, ButtonTool59})
        Appearance48.Image = My.Resources.Resources.WorkFlow
        ButtonTool60.SharedPropsInternal.AppearancesSmall.Appearance = Appearance48
        ButtonTool60.SharedPropsInternal.Caption = "Workflow"
        ButtonTool62.SharedPropsInternal.Caption = "&Unapprove"
        Me.TB.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool32, ButtonTool33, ButtonTool34, ButtonTool35, ButtonTool36, ButtonTool37, ButtonTool38, PopupMenuTool3, StateButtonTool12, StateButtonTool13, PopupMenuTool4, StateButtonTool15, ButtonTool46, StateButtonTool16, PopupMenuTool8, ButtonTool50, ButtonTool51, ButtonTool52, ButtonTool53, ButtonTool54, ButtonTool55, PopupMenuTool9, ButtonTool58, PopupMenuTool10, ButtonTool60, ButtonTool62})
        '
        '_frmPTO_Toolbars_Dock_Area_Left
        '
        Me._frmPTO_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmPTO_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmPTO_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._frmPTO_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmPTO_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 52)
        Me._frmPTO_Toolbars_Dock_Area_Left.Name = "_frmPTO_Toolbars_Dock_Area_Left"
        Me._frmPTO_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 503)
        Me._frmPTO_Toolbars_Dock_Area_Left.ToolbarsManager = Me.TB
        '
        '_frmPTO_Toolbars_Dock_Area_Bottom
        '
        Me._frmPTO_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmPTO_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmPTO_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frmPTO_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmPTO_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 555)
        Me._frmPTO_Toolbars_Dock_Area_Bottom.Name = "_frmPTO_Toolbars_Dock_Area_Bottom"
        Me._frmPTO_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(800, 0)
        Me._frmPTO_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.TB
        '
        '_frmPTO_Toolbars_Dock_Area_Top
        '
        Me._frmPTO_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmPTO_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmPTO_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frmPTO_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmPTO_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frmPTO_Toolbars_Dock_Area_Top.Name = "_frmPTO_Toolbars_Dock_Area_Top"
        Me._frmPTO_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(800, 52)
        Me._frmPTO_Toolbars_Dock_Area_Top.ToolbarsManager = Me.TB
        '
        'frmPTO
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(800, 555)
        Me.TB.SetContextMenuUltra(Me, "PopUpTB")
        Me.Controls.Add(Me.frmPTO_Fill_Panel)
        Me.Controls.Add(Me._frmPTO_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frmPTO_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frmPTO_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._frmPTO_Toolbars_Dock_Area_Bottom)
        Me.MinimumSize = New System.Drawing.Size(808, 582)
        Me.Name = "frmPTO"
        Me.ShowIcon = False
        Me.Text = "Personal Time Off Review"
        Me.frmPTO_Fill_Panel.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        CType(Me.gridPTO, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.egbTimeoffReason, System.ComponentModel.ISupportInitialize).EndInit()
        Me.egbTimeoffReason.ResumeLayout(False)
        Me.UltraExpandableGroupBoxPanel3.ResumeLayout(False)
        Me.UltraExpandableGroupBoxPanel3.PerformLayout()
        CType(Me.grpbxMemo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpbxMemo.ResumeLayout(False)
        Me.UltraExpandableGroupBoxPanel2.ResumeLayout(False)
        Me.UltraExpandableGroupBoxPanel2.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.cmbViewBy, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lstFilters, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbEmpTo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbEmpFrom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbPeriod, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dateTo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dateFrom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TBSpell, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraExpandableGroupBoxPanel1.ResumeLayout(False)
        CType(Me.TB, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
