Imports System.Data.OleDb
Imports System.Windows.Forms.DragEventArgs
Imports System.Windows.Forms.MouseEventArgs
Imports System.Windows.Forms.KeyEventArgs
Imports System.Windows.Forms.KeyPressEventArgs
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports BQActivityWiz2011
Imports BQClientWiz2011
Imports BQEmployeeWiz2011
Imports BQExpenseWiz2011
Imports BQEFSWiz2011
Imports BQSFSWiz2011
Imports BQUserManagment2011
Imports BQPhasedInv2011
Imports BQProjectWiz2011
Imports BQCompanyWiz2011
Imports BQCCProcess2011
Imports BQInvoicesToLedesExportWiz2011
Imports BQQBWizard2011
Imports ZenbeVo
Imports BQPTSmartMatch2011
Imports BQMYOBSmartMatch2011
Imports BillingAgentWiz2011
Imports BQMYOBIntegration2011
Imports BQPTIntegration2011
Imports BQInitialSetupWizard2011

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmTasks
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents gridExistingTasks As Infragistics.Win.UltraWinGrid.UltraGrid
    ''' <summary>
    ''' This field has the same name as the ToolTip type. Within this class the bare name means the
    ''' field, so the type must be written fully qualified.
    ''' </summary>
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip

    ''' <summary>
    ''' Edits to rows in this DataSet stay in memory until a data adapter's Update writes them back.
    ''' Until then, closing the form without saving loses them.
    ''' </summary>
    Private f_dsToDo As System.Data.DataSet

    Private fb_isMouseDown As Boolean 'Distinct<Flag to indicate that the mouse down event has occured>

    ''' <summary>
    ''' A CurrencyManager keeps one current position for every control bound to the same data source
    ''' and member. Changing its Position moves all of those controls together.
    ''' </summary>
    Private cmToDoTasks As System.Windows.Forms.CurrencyManager

    Private feModuleID As mdlGDecl.enTables 'Distinct<A variable that stores the screen/table from which the current action was initiated>
    Private fsParticularLinkedRecordID As String 'Distinct<This stores a key that identifies the record linked to the parent screen from where a New record was initiated in this screen>

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes MyBase.Dispose run even if disposing a component throws. Without it,
        ' the form's own handle and base resources would stay unreleased.
        Try
            ' Components are touched only on an explicit Dispose call (disposing = True), because
            ' during finalization other managed objects may already be gone. The Nothing check
            ' covers forms whose designer never created the container.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
