Imports System.Data.OleDb
Imports System.Text.RegularExpressions

''' <summary>
''' Assign check numbers (M16, Pay Bills with "assign check numbers"): the new checks of the
''' payment get their numbers, counted up from the first number. OK saves them (the check and its
''' transaction's Ref); Cancel tells Pay Bills to drop the payment.
''' </summary>
Public Class frmAPAssignCheckNumbers
    Inherits System.Windows.Forms.Form

    ''' <summary>The new checks, as Pay Bills lists them for IN (...): " {guid {...}}, ..." or " '{...}', ...".</summary>
    Friend gs_CheckIDS As String = ""
    Friend WithEvents lblBankAccount As New Label
    Private WithEvents gridChecks As New DataGridView
    Private WithEvents txtFirstNumber As New TextBox
    Private WithEvents cmdNumber As New Button
    Private WithEvents cmdOK As New Button
    Private WithEvents cmdCancel As New Button
    ''' <summary>
    ''' Holds one row per check read on load; the grid is bound to it, so numbering and typed edits
    ''' both land in its "Check Number" column, which OK then saves.
    ''' </summary>
    Private fdt_Checks As DataTable

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Dim lo_Top As New FlowLayoutPanel With {.Dock = DockStyle.Top, .Height = 32}
        lblBankAccount.AutoSize = True
        cmdNumber.Text = "&Number"
        lo_Top.Controls.AddRange(New Control() {New Label With {.Text = "Bank account:", .AutoSize = True}, lblBankAccount, _
                                                New Label With {.Text = "First check number:", .AutoSize = True}, txtFirstNumber, cmdNumber})
        gridChecks.Dock = DockStyle.Fill
        gridChecks.AllowUserToAddRows = False
        gridChecks.AllowUserToDeleteRows = False
        Dim lo_Buttons As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .Height = 35, .FlowDirection = FlowDirection.RightToLeft}
        cmdCancel.Text = "Cancel"
        cmdCancel.DialogResult = DialogResult.Cancel
        cmdOK.Text = "OK"
        lo_Buttons.Controls.AddRange(New Control() {cmdCancel, cmdOK})
        Me.Controls.Add(gridChecks)
        Me.Controls.Add(lo_Top)
        Me.Controls.Add(lo_Buttons)
        Me.CancelButton = cmdCancel
        Me.ClientSize = New Size(520, 300)
        Me.StartPosition = FormStartPosition.CenterParent
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.Name = "frmAPAssignCheckNumbers"
        Me.Text = "Assign Check Numbers"
    End Sub

    ''' <summary>The GUIDs of a list that Pay Bills wrote for IN (...).</summary>
    Private Shared Function fp_Guids(ByVal psList As String) As List(Of Guid)
        Dim ll_Guids As New List(Of Guid)
        ' The pattern matches the bare hyphenated GUID, so both the Jet {guid {...}} form and the
        ' quoted '{...}' form give the same GUIDs; a Nothing list becomes empty text and yields no
        ' GUIDs.
        For Each lo_Match As Match In Regex.Matches(psList & "", "[0-9a-fA-F]{8}(-[0-9a-fA-F]{4}){3}-[0-9a-fA-F]{12}")
            ll_Guids.Add(New Guid(lo_Match.Value))
        Next
        Return ll_Guids
    End Function

    ''' <summary>Lists the checks, numbered from the number after the highest check number in use.</summary>
    Private Sub frmAPAssignCheckNumbers_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim ll_IDs As List(Of Guid) = fp_Guids(gs_CheckIDS)
        fdt_Checks = New DataTable
        ' With no GUIDs the table stays empty and has no columns, so the grid shows nothing and
        ' numbering has no rows to change.
        If ll_IDs.Count > 0 Then
            ' OleDb parameters are positional, so there is one ? per GUID (three IDs give "?, ?,
            ' ?") and they are added in the same order below.
            Using lda As New OleDbDataAdapter("SELECT CheckID, PayeeFullName AS Payee, Amount, CheckNumber AS [Check Number] FROM CheckDetails " & _
                                              "WHERE CheckID IN (" & String.Join(", ", Enumerable.Repeat("?", ll_IDs.Count)) & ");", cnGlobal)
                For Each lg_ID As Guid In ll_IDs
                    lda.SelectCommand.Parameters.AddWithValue("CheckID", lg_ID)
                Next
                lda.Fill(fdt_Checks)
            End Using
        End If
        gridChecks.DataSource = fdt_Checks
        ' The guard is needed because an empty table has no CheckID column.
        If gridChecks.Columns.Contains("CheckID") Then gridChecks.Columns("CheckID").Visible = False
        For Each lo_Column As DataGridViewColumn In gridChecks.Columns
            ' Only the number column can be edited; payee, amount and the hidden ID stay
            ' read-only.
            lo_Column.ReadOnly = (lo_Column.Name <> "Check Number")
        Next
        Dim ll_Highest As Long = 0, ll_Number As Long
        ' Every check number in CheckDetails is read, whatever its account; TryParse skips values
        ' that are not whole numbers, so "1001", "A7" and "1005" give a highest of 1005 and a
        ' first number of 1006.
        Dim ldt_Numbers As DataTable = gf_GetDataTable("SELECT CheckNumber FROM CheckDetails WHERE CheckNumber IS NOT NULL;", cnGlobal)
        If ldt_Numbers IsNot Nothing Then
            For Each ldr As DataRow In ldt_Numbers.Rows
                If Long.TryParse(ldr(0).ToString, ll_Number) AndAlso ll_Number > ll_Highest Then ll_Highest = ll_Number
            Next
        End If
        txtFirstNumber.Text = CStr(ll_Highest + 1)
        ' Calling the click handler directly fills in the numbers before the dialog first shows.
        cmdNumber_Click(cmdNumber, EventArgs.Empty)
    End Sub

    ''' <summary>Numbers the checks in order from the first check number.</summary>
    Private Sub cmdNumber_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdNumber.Click
        Dim ll_Number As Long
        ' On invalid text the rows keep the numbers they already had.
        If Not Long.TryParse(txtFirstNumber.Text.Trim, ll_Number) Then
            MessageBox.Show("The first check number must be a whole number.", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        For Each ldr As DataRow In fdt_Checks.Rows
            ' With 1006 and three checks the rows get "1006", "1007" and "1008", stored as text.
            ldr("Check Number") = CStr(ll_Number)
            ll_Number += 1
        Next
    End Sub

    ''' <summary>Saves each check's number, on the check and as its payment's Ref.</summary>
    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        ' EndEdit commits a cell still being typed, so the checks below see its value.
        gridChecks.EndEdit()
        For Each ldr As DataRow In fdt_Checks.Rows
            ' Every row is checked before anything is written, so one blank number stops the save
            ' with no updates.
            If ldr("Check Number").ToString.Trim = "" Then
                MessageBox.Show("Every check needs a number.", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
        Next
        Try
            gp_cnGlobal(True)
            For Each ldr As DataRow In fdt_Checks.Rows
                For Each ls_SQL As String In New String() {"UPDATE CheckDetails SET CheckNumber = ? WHERE CheckID = ?;", _
                                                           "UPDATE APTransactionTable SET Ref = ? WHERE CheckID = ?;"}
                    Using cmd As New OleDbCommand(ls_SQL, cnGlobal)
                        ' The number goes first and the ID second, matching the two ? in both
                        ' statements.
                        cmd.Parameters.AddWithValue("CheckNumber", ldr("Check Number").ToString.Trim)
                        cmd.Parameters.AddWithValue("CheckID", New Guid(ldr("CheckID").ToString))
                        cmd.ExecuteNonQuery()
                    End Using
                Next
            Next
            ' The result is only set after every update runs; on an error the dialog stays open.
            Me.DialogResult = DialogResult.OK
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, False)
        End Try
    End Sub

End Class
