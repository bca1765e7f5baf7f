Imports System.Data.OleDb
Imports Infragistics.Win.UltraWinGrid

''' <summary>
''' Print checks (M16): the checks of a bank account that are waiting to be printed. Pay Bills
''' opens it with the account set and calls cmbBankAccount_AfterCloseUp. Print numbers the ticked
''' checks from the first number, marks them printed and prints them with the check report.
''' </summary>
Public Class frmAPPrintChecks
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Pay Bills sets this combo's account before it calls cmbBankAccount_AfterCloseUp. Its value
    ''' is the ParentAccountID that picks which waiting checks are listed.
    ''' </summary>
    Friend WithEvents cmbBankAccount As New UltraCombo
    Private WithEvents gridChecks As New DataGridView
    Private WithEvents txtFirstNumber As New TextBox
    Private WithEvents cmdPrint As New Button
    ''' <summary>
    ''' The rows behind gridChecks. cmdPrint_Click reads their Print ticks, so the table stays empty
    ''' and Print prints nothing until an account has been loaded.
    ''' </summary>
    Private fdt_Checks As New DataTable

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        gp_fillBankAccountCombo(cmbBankAccount, False, 1)
    End Sub

    Private Sub InitializeComponent()
        Dim lo_Top As New FlowLayoutPanel With {.Dock = DockStyle.Top, .Height = 32}
        cmbBankAccount.Width = 200
        cmdPrint.Text = "&Print"
        lo_Top.Controls.AddRange(New Control() {New Label With {.Text = "Bank account:", .AutoSize = True}, cmbBankAccount, _
                                                New Label With {.Text = "First check number:", .AutoSize = True}, txtFirstNumber, cmdPrint})
        gridChecks.Dock = DockStyle.Fill
        gridChecks.AllowUserToAddRows = False
        gridChecks.AllowUserToDeleteRows = False
        Me.Controls.Add(gridChecks)
        Me.Controls.Add(lo_Top)
        Me.ClientSize = New Size(600, 350)
        Me.Name = "frmAPPrintChecks"
        Me.Text = "Print Checks"
    End Sub

    ''' <summary>
    ''' Lists the account's checks that wait to be printed (PrintStatus 1), all ticked, and puts the
    ''' number after the highest check number in use as the first number.
    ''' </summary>
    Friend Sub cmbBankAccount_AfterCloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbBankAccount.AfterCloseUp
        ' A new table is built on each load. Print is added before Fill, so it is the first
        ' column, and as a Boolean the grid shows it as a check box.
        fdt_Checks = New DataTable
        fdt_Checks.Columns.Add("Print", GetType(Boolean))
        Using lda As New OleDbDataAdapter("SELECT CheckDetails.CheckID, CheckDetails.APTransactionID, CheckDetails.PayeeFullName AS Payee, " & _
            "CheckDetails.Amount, CheckDetails.TransactionDate AS [Date] FROM CheckDetails INNER JOIN APTransactionTable " & _
            "ON APTransactionTable.CheckID = CheckDetails.CheckID WHERE CheckDetails.PrintStatus = 1 AND APTransactionTable.ParentAccountID = ? " & _
            "ORDER BY CheckDetails.TransactionDate;", cnGlobal)
            ' Appending "" turns an empty combo value into an empty string, so the parameter is
            ' never Nothing.
            lda.SelectCommand.Parameters.AddWithValue("AccountID", (cmbBankAccount.Value & "").ToString)
            lda.Fill(fdt_Checks)
        End Using
        ' Every waiting check starts ticked, so Print takes all of them unless the user unticks
        ' some.
        For Each ldr As DataRow In fdt_Checks.Rows
            ldr("Print") = True
        Next
        gridChecks.DataSource = fdt_Checks
        For Each ls_Hidden As String In New String() {"CheckID", "APTransactionID"}
            If gridChecks.Columns.Contains(ls_Hidden) Then gridChecks.Columns(ls_Hidden).Visible = False
        Next
        ' Only the Print tick can be edited; the check data shown stays read-only.
        For Each lo_Column As DataGridViewColumn In gridChecks.Columns
            lo_Column.ReadOnly = (lo_Column.Name <> "Print")
        Next
        ' The highest number is taken over the checks of every account, not just this one. Numbers
        ' that are not whole numbers are skipped. With "1001", "1005" and "ABC" the first number
        ' is 1006; with no numbered checks it is 1.
        Dim ll_Highest As Long = 0, ll_Number As Long
        Dim ldt_Numbers As DataTable = gf_GetDataTable("SELECT CheckNumber FROM CheckDetails WHERE CheckNumber IS NOT NULL;", cnGlobal)
        If ldt_Numbers IsNot Nothing Then
            For Each ldr As DataRow In ldt_Numbers.Rows
                If Long.TryParse(ldr(0).ToString, ll_Number) AndAlso ll_Number > ll_Highest Then ll_Highest = ll_Number
            Next
        End If
        txtFirstNumber.Text = CStr(ll_Highest + 1)
    End Sub

    ''' <summary>
    ''' Gives the ticked checks their numbers (on the check, dated today, and as the payment's
    ''' Ref), marks them printed and prints them: the check report for those checks.
    ''' </summary>
    Private Sub cmdPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdPrint.Click
        Dim ll_Number As Long
        ' Commits a tick still being edited in the grid, so its row holds the value before the
        ' loop reads it.
        gridChecks.EndEdit()
        If Not Long.TryParse(txtFirstNumber.Text.Trim, ll_Number) Then
            MessageBox.Show("The first check number must be a whole number.", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Dim ll_Printed As New List(Of String)
        Try
            gp_cnGlobal(True)
            For Each ldr As DataRow In fdt_Checks.Rows
                ' Unticked checks keep PrintStatus 1 and stay waiting for a later print.
                If Not CBool(ldr("Print")) Then Continue For
                Dim lg_CheckID As New Guid(ldr("CheckID").ToString)
                ' Numbers are handed out in table order, which is by transaction date. From 1006
                ' with three ticked checks, they get 1006, 1007 and 1008. PrintStatus 0 takes each
                ' check off this list.
                Using cmd As New OleDbCommand("UPDATE CheckDetails SET CheckNumber = ?, CheckDate = ?, PrintStatus = 0 WHERE CheckID = ?;", cnGlobal)
                    cmd.Parameters.AddWithValue("CheckNumber", CStr(ll_Number))
                    cmd.Parameters.AddWithValue("CheckDate", Today)
                    cmd.Parameters.AddWithValue("CheckID", lg_CheckID)
                    cmd.ExecuteNonQuery()
                End Using
                ' The payment's Ref gets the same number as its check.
                Using cmd As New OleDbCommand("UPDATE APTransactionTable SET Ref = ? WHERE CheckID = ?;", cnGlobal)
                    cmd.Parameters.AddWithValue("Ref", CStr(ll_Number))
                    cmd.Parameters.AddWithValue("CheckID", lg_CheckID)
                    cmd.ExecuteNonQuery()
                End Using
                ' Each GUID is upper-cased in braces and quotes to build the report's CheckID
                ' filter.
                ll_Printed.Add("'{" & lg_CheckID.ToString.ToUpper & "}'")
                ll_Number += 1
            Next
            If ll_Printed.Count = 0 Then Exit Sub
            Dim ls_Names(0) As String, ls_Values(0) As String
            gp_PrintReport("PV", gs_ReportDir & "Accounts Payable\Check Details.rpt", "{CheckDetails.CheckID} IN [" & String.Join(", ", ll_Printed) & "]", _
                           0, ls_Names, ls_Values, "", False, "", False, Nothing, False, False, "")
            ' Reloading drops the checks just printed and moves the first number past the ones
            ' used.
            cmbBankAccount_AfterCloseUp(cmbBankAccount, EventArgs.Empty)
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, False)
        End Try
    End Sub

End Class
