Partial Class frmTasks
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Friend WithEvents TB As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents _frmRecurringSchedule_Fill_Panel_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmRecurringSchedule_Fill_Panel_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmRecurringSchedule_Fill_Panel_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmRecurringSchedule_Fill_Panel_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents cmbAssignedTo As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents cmbStatus As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents cmbPriority As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents txtCompletePercent As System.Windows.Forms.TextBox
    Friend WithEvents dtpDateCompleted As Infragistics.Win.UltraWinEditors.UltraDateTimeEditor
    Friend WithEvents dtpRemindOn As Infragistics.Win.UltraWinEditors.UltraDateTimeEditor
    Friend WithEvents dtpEndDate As Infragistics.Win.UltraWinEditors.UltraDateTimeEditor
    Friend WithEvents dtpStardDate As Infragistics.Win.UltraWinEditors.UltraDateTimeEditor
    Friend WithEvents grpbxMemo As Infragistics.Win.Misc.UltraExpandableGroupBox
    Friend WithEvents UltraExpandableGroupBoxPanel2 As Infragistics.Win.Misc.UltraExpandableGroupBoxPanel
    Friend WithEvents txtMemoFake As System.Windows.Forms.TextBox
    Friend WithEvents _UltraExpandableGroupBoxPanel2_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _UltraExpandableGroupBoxPanel2_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _UltraExpandableGroupBoxPanel2_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _UltraExpandableGroupBoxPanel2_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents txtSubject As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblState As System.Windows.Forms.Label
    Friend WithEvents lblZip As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents f_daToDoTable As System.Data.OleDb.OleDbDataAdapter
    Friend WithEvents f_CmdTDDel As System.Data.OleDb.OleDbCommand
    Friend WithEvents f_CmdTDIns As System.Data.OleDb.OleDbCommand
    Friend WithEvents f_CmdTDSel As System.Data.OleDb.OleDbCommand
    Friend WithEvents f_CmdTDUpd As System.Data.OleDb.OleDbCommand
    Friend WithEvents gridToDo As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents txtMemo As System.Windows.Forms.RichTextBox

    Friend WithEvents pnlGenFields As System.Windows.Forms.Panel
    Friend WithEvents TBSpell As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents UltraExpandableGroupBoxPanel2_Fill_Panel As Infragistics.Win.Misc.UltraPanel
    Friend WithEvents _UltraExpandableGroupBoxPanel2_Toolbars_Dock_Area_1_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _UltraExpandableGroupBoxPanel2_Toolbars_Dock_Area_1_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _UltraExpandableGroupBoxPanel2_Toolbars_Dock_Area_1_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _UltraExpandableGroupBoxPanel2_Toolbars_Dock_Area_1_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents chkActiveOnly As System.Windows.Forms.CheckBox
    Friend WithEvents grpDetails As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents pnlExistingTasks As System.Windows.Forms.Panel
    Friend WithEvents cmbExistingTasks As Infragistics.Win.UltraWinGrid.UltraCombo
#End Region

End Class
