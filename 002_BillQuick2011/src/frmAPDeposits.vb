' Holds the designer-declared controls of a deposits form and the form's data members. The
' controls are Infragistics grids, combos, a date editor, tab pages and a toolbar manager. The
' data members are an OleDb DataSet, four OleDbDataAdapters, a grid DataTable and permission
' flags. Dispose releases the designer components container only when called with Disposing True,
' and always passes on to the base form in its Finally block.
Imports System.Data.OleDb
<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmAPDeposits
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
    ''' <summary>
    ''' Managed components are released only on explicit disposal (Disposing True), because on the
    ''' finalizer path they may already be collected. The Finally block makes sure the base Form's
    ''' Dispose still runs if components.Dispose throws.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        Try
            If Disposing Then
                ' components stays Nothing when the designer added no container-based components,
                ' so the check avoids a NullReferenceException.
                If Not components Is Nothing Then
                    components.Dispose()
                End If
            End If
        Finally
            MyBase.Dispose(Disposing)
        End Try
    End Sub
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents cmbBankAccount As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents dtpDepositDate As Infragistics.Win.UltraWinEditors.UltraDateTimeEditor
    Friend WithEvents gridUnDepositedPayments As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents lblDepositTotal As System.Windows.Forms.Label
    Friend WithEvents lblDeposit As System.Windows.Forms.Label
    Friend WithEvents TB As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents frmDeposits_Fill_Panel As System.Windows.Forms.Panel
    ''' <summary>
    ''' These four dock areas, one for each form edge, are the regions where toolbars managed by TB
    ''' can dock.
    ''' </summary>
    Friend WithEvents _frmDeposits_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmDeposits_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmDeposits_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmDeposits_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents lblDate As System.Windows.Forms.Label
    Friend WithEvents lblDepositTo As System.Windows.Forms.Label
    Friend WithEvents lblMemo As System.Windows.Forms.Label
    Friend WithEvents txtMemo As System.Windows.Forms.RichTextBox
    Friend WithEvents pnlUnDepositedGrid As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtBankBalance As System.Windows.Forms.TextBox
    Friend WithEvents cmbGridAccounts As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents cmbGridDepositor As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents cmbGridPayMethod As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents utcDeposits As Infragistics.Win.UltraWinTabControl.UltraTabControl
    Friend WithEvents utcpDepositGeneral As Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
    Friend WithEvents utpcMakeDeposit As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents utcpPreviousDeposits As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents gridPreviousDeposits As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents txtMemoFake As System.Windows.Forms.TextBox
    Friend WithEvents llblHowDoI As System.Windows.Forms.LinkLabel
    Friend WithEvents cmnuHowDoI As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuHowDoI2 As System.Windows.Forms.MenuItem
#End Region

    ''' <summary>
    ''' Class-level Dim declarations are Private in Visual Basic, so these data members are
    ''' reachable only from within this class.
    ''' </summary>
    Dim fds_APDeposit As DataSet
    Dim fda_APTransactionTable As OleDb.OleDbDataAdapter
    Dim fda_APTransactionDetail As OleDb.OleDbDataAdapter
    Dim fda_Deposit As OleDb.OleDbDataAdapter
    Dim fda_DepositDetails As OleDb.OleDbDataAdapter
    Dim fdt_GridDepositsDataSource As System.Data.DataTable
    ''' <summary>
    ''' fbAllowRead is Friend, so other code in the same assembly can read or set it. The other
    ''' three permission flags are Private.
    ''' </summary>
    Friend fbAllowRead As Boolean
    Private fbAllowAddNew As Boolean
    Private fbAllowUpdate As Boolean
    Private fbAllowDelete As Boolean
    ''' <summary>
    ''' Like the other Boolean fields, this starts as False until code sets it.
    ''' </summary>
    Private fb_IsEdit As Boolean 'If Form is EditModeEnabled

End Class
