' Declares part of a Windows form for account reconciliation: labels for the balance and
' difference figures, a ledger-balance button, and separate credit and debit data adapters that
' share one dataset. Fields hold permissions and the current reconciliation's state. Dispose
' releases designer components before the base form.
Imports BQMessageBox2011
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win
Imports CrystalDecisions.CrystalReports.Engine
Imports Infragistics.Win.UltraWinToolbars

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmAPAccountReconciliation
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lblDifference As System.Windows.Forms.Label
    Friend WithEvents lblClearedBalance As System.Windows.Forms.Label
    Friend WithEvents lblEndingBalance As System.Windows.Forms.Label
    Friend WithEvents lblIntEarned As System.Windows.Forms.Label
    Friend WithEvents lblServChg As System.Windows.Forms.Label
    Friend WithEvents lblCreditGrid As System.Windows.Forms.Label
    Friend WithEvents lblDebitGrid As System.Windows.Forms.Label
    Friend WithEvents btnGetLegerBalance As System.Windows.Forms.Button

    ''' <summary>
    ''' Credit and debit rows are kept in separate adapters, paired with their own grid labels and
    ''' grid text fields.
    ''' </summary>
    Private daCreditRenconcile As OleDb.OleDbDataAdapter
    Private daDebitRenconcile As OleDb.OleDbDataAdapter
    Private dsAP As Data.DataSet

    ''' <summary>
    ''' These permission flags start False, as Boolean fields do in Visual Basic, until code sets
    ''' them.
    ''' </summary>
    Private fbAllowRead As Boolean
    Private fbAllowNew As Boolean
    Private fbAllowPrint As Boolean
    Private f_dtLastRefreshedAccounts As DateTime
    Private fCurrentReconNumber As Integer
    Private fsGridCreditText As String
    Private fsGridDebitText As String
    Private fsCurrentReconAccountID As String
    Private fbIsDebitAccount As Boolean
    Private fReconSaved As Boolean

    Private fbIsDraftRecon As Boolean
    Private fReconID As Guid

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Components are freed only on an explicit dispose and only if the designer container
            ' was created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Running in Finally means the base form is still disposed even if disposing the
            ' components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
