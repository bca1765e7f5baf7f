Imports System.Data.OleDb
Imports Infragistics.Win.UltraWinGrid

''' <summary>
''' Bill payments by credit card, as Pay Bills reaches it (M16, previous payments: a card
''' payment): the bill payments made without a check are listed in cmbPreviousCCPayments, and the
''' one picked is shown with its lines. Making a new card payment is not designed here.
''' </summary>
Public Class frmAPBillCCPayment
    Inherits System.Windows.Forms.Form

    Friend WithEvents cmbPreviousCCPayments As New UltraCombo
    Private WithEvents lblPayment As New Label
    Private WithEvents gridLines As New DataGridView

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        fp_ReadPayments()
    End Sub

    Private Sub InitializeComponent()
        Dim lo_Top As New FlowLayoutPanel With {.Dock = DockStyle.Top, .Height = 32}
        cmbPreviousCCPayments.Width = 200
        lo_Top.Controls.AddRange(New Control() {New Label With {.Text = "Previous card payments:", .AutoSize = True}, cmbPreviousCCPayments})
        lblPayment.Dock = DockStyle.Top
        lblPayment.Height = 60
        gridLines.Dock = DockStyle.Fill
        gridLines.ReadOnly = True
        gridLines.AllowUserToAddRows = False
        Me.Controls.Add(gridLines)
        Me.Controls.Add(lblPayment)
        Me.Controls.Add(lo_Top)
        Me.ClientSize = New Size(600, 350)
        Me.Name = "frmAPBillCCPayment"
        Me.Text = "Credit Card Bill Payments"
    End Sub

    ''' <summary>Lists the bill payments (TransactionType 4) made without a check.</summary>
    Private Sub fp_ReadPayments()
        cmbPreviousCCPayments.DataSource = gf_GetDataTable("SELECT APTransactionID, TransactionDate AS [Date], PayeeID AS Payee, " & _
            "TransactionAmount AS Amount, ParentAccountID AS Account FROM APTransactionTable WHERE TransactionType = 4 AND CheckID IS NULL " & _
            "ORDER BY TransactionDate DESC;", cnGlobal)
        cmbPreviousCCPayments.ValueMember = "APTransactionID"
        cmbPreviousCCPayments.DisplayMember = "Date"
        If cmbPreviousCCPayments.DisplayLayout.Bands(0).Columns.Exists("APTransactionID") Then
            cmbPreviousCCPayments.DisplayLayout.Bands(0).Columns("APTransactionID").Hidden = True
        End If
    End Sub

    ''' <summary>Shows the picked payment: payee, date, amount, memo, and its lines.</summary>
    Friend Sub cmbPreviousCCPayments_AfterCloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbPreviousCCPayments.AfterCloseUp
        If cmbPreviousCCPayments.SelectedRow Is Nothing Then Exit Sub
        Dim lg_ID As New Guid(cmbPreviousCCPayments.SelectedRow.Cells("APTransactionID").Value.ToString)
        Dim ldt_Check As New DataTable, ldt_Lines As New DataTable
        frmAPWriteChecks.fp_ReadPayment(lg_ID, ldt_Check, ldt_Lines)
        If ldt_Check.Rows.Count > 0 Then
            With ldt_Check.Rows(0)
                lblPayment.Text = "Card payment to " & .Item("PayeeID").ToString & _
                    ControlChars.NewLine & "Date: " & .Item("TransactionDate").ToString & "   Amount: " & .Item("TransactionAmount").ToString & _
                    ControlChars.NewLine & .Item("TransactionMemo").ToString
            End With
        End If
        gridLines.DataSource = ldt_Lines
    End Sub

End Class
