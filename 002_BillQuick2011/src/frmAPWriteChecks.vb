Imports System.Data.OleDb
Imports Infragistics.Win.UltraWinGrid

''' <summary>
''' Write checks, as Pay Bills reaches it (M16, previous payments: a check): the checks written
''' from the bank account in cmbBankAccount are listed in cmbPreviousChecks, and the one picked is
''' shown with its lines. Writing a new check is not designed here.
''' </summary>
Public Class frmAPWriteChecks
    Inherits System.Windows.Forms.Form

    Friend WithEvents cmbBankAccount As New UltraCombo
    Friend WithEvents cmbPreviousChecks As New UltraCombo
    Private WithEvents lblCheck As New Label
    Private WithEvents gridLines As New DataGridView

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        gp_fillBankAccountCombo(cmbBankAccount, False, 1)
    End Sub

    Private Sub InitializeComponent()
        Dim lo_Top As New FlowLayoutPanel With {.Dock = DockStyle.Top, .Height = 32}
        cmbBankAccount.Width = 200
        cmbPreviousChecks.Width = 200
        lo_Top.Controls.AddRange(New Control() {New Label With {.Text = "Bank account:", .AutoSize = True}, cmbBankAccount, _
                                                New Label With {.Text = "Previous checks:", .AutoSize = True}, cmbPreviousChecks})
        lblCheck.Dock = DockStyle.Top
        lblCheck.Height = 60
        gridLines.Dock = DockStyle.Fill
        gridLines.ReadOnly = True
        gridLines.AllowUserToAddRows = False
        Me.Controls.Add(gridLines)
        Me.Controls.Add(lblCheck)
        Me.Controls.Add(lo_Top)
        Me.ClientSize = New Size(700, 350)
        Me.Name = "frmAPWriteChecks"
        Me.Text = "Write Checks"
    End Sub

    ''' <summary>
    ''' Drops the check on the screen and lists the account's checks again. Pay Bills passes True
    ''' when the screen was already open; either way the list follows the account just set.
    ''' </summary>
    Friend Sub fp_Cancel(ByVal pbWasOpen As Boolean)
        lblCheck.Text = ""
        gridLines.DataSource = Nothing
        Using lda As New OleDbDataAdapter("SELECT APTransactionTable.APTransactionID, CheckDetails.CheckNumber AS [Check Number], " & _
            "CheckDetails.CheckDate AS [Check Date], APTransactionTable.PayeeID AS Payee, APTransactionTable.TransactionAmount AS Amount " & _
            "FROM APTransactionTable INNER JOIN CheckDetails ON CheckDetails.CheckID = APTransactionTable.CheckID " & _
            "WHERE APTransactionTable.ParentAccountID = ? ORDER BY CheckDetails.CheckDate DESC;", cnGlobal)
            lda.SelectCommand.Parameters.AddWithValue("AccountID", (cmbBankAccount.Value & "").ToString)
            Dim ldt_Checks As New DataTable
            lda.Fill(ldt_Checks)
            cmbPreviousChecks.DataSource = ldt_Checks
        End Using
        cmbPreviousChecks.ValueMember = "APTransactionID"
        cmbPreviousChecks.DisplayMember = "Check Number"
        cmbPreviousChecks.DisplayLayout.Bands(0).Columns("APTransactionID").Hidden = True
    End Sub

    Private Sub cmbBankAccount_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbBankAccount.ValueChanged
        fp_Cancel(True)
    End Sub

    ''' <summary>Shows the picked check: payee, date, amount, number, memo, and its lines.</summary>
    Friend Sub cmbPreviousChecks_AfterCloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbPreviousChecks.AfterCloseUp
        If cmbPreviousChecks.SelectedRow Is Nothing Then Exit Sub
        Dim lg_ID As New Guid(cmbPreviousChecks.SelectedRow.Cells("APTransactionID").Value.ToString)
        Dim ldt_Check As New DataTable, ldt_Lines As New DataTable
        fp_ReadPayment(lg_ID, ldt_Check, ldt_Lines)
        If ldt_Check.Rows.Count > 0 Then
            With ldt_Check.Rows(0)
                lblCheck.Text = "Check " & .Item("CheckNumber").ToString & " to " & .Item("PayeeID").ToString & " " & .Item("PayeeFullName").ToString & _
                    ControlChars.NewLine & "Date: " & .Item("TransactionDate").ToString & "   Amount: " & .Item("TransactionAmount").ToString & _
                    ControlChars.NewLine & .Item("TransactionMemo").ToString
            End With
        End If
        gridLines.DataSource = ldt_Lines
    End Sub

    ''' <summary>Reads a payment (payee, date, amount, memo, check) and its lines; the card payments' screen shows them too.</summary>
    Friend Shared Sub fp_ReadPayment(ByVal lg_ID As Guid, ByVal ldt_Check As DataTable, ByVal ldt_Lines As DataTable)
        Using lda As New OleDbDataAdapter("SELECT APTransactionTable.PayeeID, APTransactionTable.TransactionDate, APTransactionTable.TransactionAmount, " & _
            "APTransactionTable.TransactionMemo, CheckDetails.CheckNumber, CheckDetails.PayeeFullName FROM APTransactionTable " & _
            "LEFT JOIN CheckDetails ON CheckDetails.CheckID = APTransactionTable.CheckID WHERE APTransactionTable.APTransactionID = ?;", cnGlobal)
            lda.SelectCommand.Parameters.AddWithValue("ID", lg_ID)
            lda.Fill(ldt_Check)
        End Using
        Using lda As New OleDbDataAdapter("SELECT VendorBill.BillNumber AS [Bill Number], APTransactionDetails.ThisAccountID AS Account, " & _
            "APTransactionDetails.DebitAmount AS Debit, APTransactionDetails.CreditAmount AS Credit, APTransactionDetails.TransactionMemo AS Memo " & _
            "FROM APTransactionDetails LEFT JOIN VendorBill ON VendorBill.VendorBillID = APTransactionDetails.VendorBillID " & _
            "WHERE APTransactionDetails.APTransactionID = ?;", cnGlobal)
            lda.SelectCommand.Parameters.AddWithValue("ID", lg_ID)
            lda.Fill(ldt_Lines)
        End Using
    End Sub

End Class
