' Declares part of a form: designer-managed disposal of its component container, plus per-form
' state for discount and credit tables, a bank balance, permission flags and an accounts refresh
' time.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmAPPayVendorBill
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Inside Finally so the base form is disposed even if releasing the components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Private ldt_Discount As DataTable
    Friend dt_Credits As DataTable

    Private fBankBalance As Double

    Friend fbAllowRead As Boolean
    Private fbAllowPayBills As Boolean
    Private fbAllowDiscount As Boolean

    Private f_dtLastRefreshedAccounts As DateTime

End Class
