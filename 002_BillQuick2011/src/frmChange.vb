Imports System.Data.OleDb

''' <summary>
''' The change-ID screen (Utilities, Change ID, M7): pick the kind of record, the ID it has now
''' and the new ID; the record and every column of the data file that refers to it get the new
''' ID. frmMain enables the options by the user's rights, ticks one and shows the dialog.
''' </summary>
Public Class frmChange
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Backing field for DefInstance. It holds the form last handed out and is replaced once that
    ''' form is disposed.
    ''' </summary>
    Private Shared m_vb6FormDefInstance As frmChange

    ''' <summary>
    ''' The form's one instance. It is the default instance (My.Forms.frmChange), so frmChange and
    ''' frmChange.DefInstance are the same form; a closed form is replaced by a new one.
    ''' </summary>
    Public Shared ReadOnly Property DefInstance() As frmChange
        Get
            ' A closed form is disposed, so the next call fetches My.Forms.frmChange again. That
            ' keeps DefInstance and the default instance the same object.
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_vb6FormDefInstance = My.Forms.frmChange
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
    End Property

    ''' <summary>
    ''' The ticked option decides everything that follows: fp_Columns tests the options in this
    ''' order and stops at the first that is checked. optBudgetID and optEstimateID match no branch
    ''' there.
    ''' </summary>
    Friend WithEvents optEmp As New RadioButton
    Friend WithEvents optVendor As New RadioButton
    Friend WithEvents optProj As New RadioButton
    Friend WithEvents optActivity As New RadioButton
    Friend WithEvents optExpense As New RadioButton
    Friend WithEvents optClient As New RadioButton
    Friend WithEvents optSFS As New RadioButton
    Friend WithEvents optEFS As New RadioButton
    Friend WithEvents optBudgetID As New RadioButton
    Friend WithEvents optEstimateID As New RadioButton
    ''' <summary>
    ''' As a DropDownList, cmbOldID only accepts an ID that fp_FillOldIDs listed. An empty Text
    ''' therefore means nothing was picked.
    ''' </summary>
    Friend WithEvents cmbOldID As New ComboBox
    Private WithEvents txtNewID As New TextBox
    Private WithEvents cmdChange As New Button
    Private WithEvents cmdClose As New Button

    ' The columns that hold each kind of ID, as "Table.Column" or "Table.Column|condition"; the
    ' first one is the record's own column. Payees are told apart by PayeeType (0 vendor,
    ' 1 employee, 2 client).
    Private Shared ReadOnly fs_EmployeeColumns() As String = {"Employee.EmployeeID", "Employee.EmpManager", "BQUsers.EmployeeID", _
        "EmployeeControl.EmployeeID", "EmployeeGroupDetail.EmployeeID", "ExpenseLog.EmployeeID", "ExpenseLog.ApprovedBy", _
        "MyReports.EmployeeID", "Project.EmployeeID", "PTORequests.EmployeeID", "PTORequests.ApprovedBy", "RecurringSchedules.EmployeeID", _
        "SecurityTable.EmployeeID", "TimeEntry.EmployeeID", "TimeEntry.ApprovedBy", "TransactionArchive.EmployeeID", _
        "TransactionArchive.ApprovedBy", "TransactionTable.EmployeeID", "TransactionTable.ApprovedBy", "WebUsers.EmployeeID", _
        "WorkFlow.SentTo", "ToDoTable.OwnerID", "ToDoTable.AssignedTo"}
    ''' <summary>
    ''' For optVendor these columns are appended after the employee columns. The record's own column
    ''' is still Employee.EmployeeID, so the in-use check looks in Employee.
    ''' </summary>
    Private Shared ReadOnly fs_VendorColumns() As String = {"VendorBill.VendorID", "PurchaseOrder.VendorID", "APCreditUsed.VendorID", _
        "APTransactionTable.PayeeID|PayeeType = 0", "APTransactionDetails.PayeeID|PayeeType = 0"}
    Private Shared ReadOnly fs_ProjectColumns() As String = {"Project.ProjectID", "Project.ParentProjectID", "BillingScheduleDetail.ProjectID", _
        "ExpenseLog.ProjectID", "ProjectGroupDetail.ProjectID", "RecurringSchedules.ProjectID", "RetainerHistory.ProjectID", _
        "TimeEntry.ProjectID", "TransactionArchive.ProjectID", "TransactionTable.ProjectID"}
    Private Shared ReadOnly fs_ClientColumns() As String = {"Client.ClientID", "Payment.ClientID", "PaymentArchive.ClientID", "Project.ClientID", _
        "TransactionArchive.ClientID", "TransactionTable.ClientID", "APTransactionTable.PayeeID|PayeeType = 2", _
        "APTransactionDetails.PayeeID|PayeeType = 2"}

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Dim lo_Options As New FlowLayoutPanel With {.Dock = DockStyle.Top, .Height = 110, .FlowDirection = FlowDirection.TopDown}
        Dim li_Top As Integer
        optEmp.Text = "Employee" : optVendor.Text = "Vendor" : optProj.Text = "Project" : optActivity.Text = "Activity"
        optExpense.Text = "Expense" : optClient.Text = "Client" : optSFS.Text = "Service Fee Schedule"
        optEFS.Text = "Expense Fee Schedule" : optBudgetID.Text = "Budget" : optEstimateID.Text = "Estimate"
        lo_Options.Controls.AddRange(New Control() {optEmp, optVendor, optProj, optActivity, optExpense, optClient, optSFS, optEFS, optBudgetID, optEstimateID})
        li_Top = lo_Options.Height + 10
        Dim lblOld As New Label With {.Text = "Old ID:", .Left = 10, .Top = li_Top + 3, .Width = 70}
        cmbOldID.SetBounds(85, li_Top, 200, 21)
        cmbOldID.DropDownStyle = ComboBoxStyle.DropDownList
        Dim lblNew As New Label With {.Text = "New ID:", .Left = 10, .Top = li_Top + 33, .Width = 70}
        txtNewID.SetBounds(85, li_Top + 30, 200, 21)
        cmdChange.Text = "&Change ID"
        cmdChange.SetBounds(85, li_Top + 65, 95, 25)
        cmdClose.Text = "Close"
        cmdClose.SetBounds(190, li_Top + 65, 95, 25)
        cmdClose.DialogResult = DialogResult.Cancel
        Me.Controls.AddRange(New Control() {lo_Options, lblOld, cmbOldID, lblNew, txtNewID, cmdChange, cmdClose})
        Me.AcceptButton = cmdChange
        Me.CancelButton = cmdClose
        Me.ClientSize = New Size(420, li_Top + 100)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.StartPosition = FormStartPosition.CenterParent
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmChange"
        Me.Text = "Change ID"
    End Sub

    ''' <summary>
    ''' The columns the ticked option changes and the query that lists its IDs. Budgets and
    ''' estimates have no table in the data file, so they give no columns.
    ''' </summary>
    Private Function fp_Columns(ByRef psListSQL As String) As String()
        ' Cleared first, so that with no matching option the caller gets an empty query.
        ' fp_FillOldIDs treats that as nothing to list.
        psListSQL = ""
        If optEmp.Checked Then
            psListSQL = "SELECT EmployeeID FROM Employee WHERE IsSub = 0 OR IsSub IS NULL ORDER BY EmployeeID;"
            ' Concat builds a new array, so the shared fs_EmployeeColumns is never changed. Only
            ' an employee also gets the payee columns with PayeeType = 1.
            Return fs_EmployeeColumns.Concat({"APTransactionTable.PayeeID|PayeeType = 1", "APTransactionDetails.PayeeID|PayeeType = 1"}).ToArray
        ElseIf optVendor.Checked Then
            psListSQL = "SELECT EmployeeID FROM Employee WHERE IsSub <> 0 ORDER BY EmployeeID;"
            Return fs_EmployeeColumns.Concat(fs_VendorColumns).ToArray
        ElseIf optProj.Checked Then
            psListSQL = "SELECT ProjectID FROM Project ORDER BY ProjectID;"
            ' Returns the shared array itself. Callers only read it, so it stays as declared.
            Return fs_ProjectColumns
        ElseIf optActivity.Checked Then
            psListSQL = "SELECT ActivityID FROM Activity ORDER BY ActivityID;"
            Return New String() {"Activity.ActivityID", "TimeEntry.ActivityID"}
        ElseIf optExpense.Checked Then
            psListSQL = "SELECT ExpID FROM Expense ORDER BY ExpID;"
            Return New String() {"Expense.ExpID", "ExpenseLog.ExpID"}
        ElseIf optClient.Checked Then
            psListSQL = "SELECT ClientID FROM Client ORDER BY ClientID;"
            Return fs_ClientColumns
        ElseIf optSFS.Checked Then
            psListSQL = "SELECT FSID FROM FeeSchedule ORDER BY FSID;"
            Return New String() {"FeeSchedule.FSID", "Project.FSID"}
        ElseIf optEFS.Checked Then
            psListSQL = "SELECT FSExpID FROM FeeScheduleExp ORDER BY FSExpID;"
            Return New String() {"FeeScheduleExp.FSExpID"}
        End If
        ' Reached for Budget, for Estimate, or with no option ticked. cmdChange_Click reads the
        ' empty array as "no records of this kind".
        Return New String() {}
    End Function

    ''' <summary>Lists the IDs of the ticked kind in cmbOldID.</summary>
    Private Sub fp_FillOldIDs()
        Dim ls_SQL As String = ""
        ' Called only to get the list query through ByRef; the returned columns are not needed
        ' here.
        fp_Columns(ls_SQL)
        cmbOldID.Items.Clear()
        ' The new ID is cleared on every switch, so text typed for one kind is not applied to
        ' another.
        txtNewID.Text = ""
        If ls_SQL = "" Then Exit Sub
        Dim ldt_IDs As DataTable = gf_GetDataTable(ls_SQL, cnGlobal)
        ' With no table back the list stays empty, and cmdChange_Click then refuses the empty old
        ' ID.
        If ldt_IDs Is Nothing Then Exit Sub
        For Each ldr As DataRow In ldt_IDs.Rows
            cmbOldID.Items.Add(ldr(0).ToString)
        Next
    End Sub

    Private Sub opt_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optEmp.CheckedChanged, _
            optVendor.CheckedChanged, optProj.CheckedChanged, optActivity.CheckedChanged, optExpense.CheckedChanged, _
            optClient.CheckedChanged, optSFS.CheckedChanged, optEFS.CheckedChanged, optBudgetID.CheckedChanged, optEstimateID.CheckedChanged
        ' CheckedChanged fires for the option turned off and for the one turned on. Testing
        ' Checked reloads the list once per switch.
        If CType(sender, RadioButton).Checked Then fp_FillOldIDs()
    End Sub

    ''' <summary>
    ''' Gives the record in cmbOldID the ID in txtNewID, in its own table and in every column that
    ''' refers to it. A new ID that another record of the table already has is refused.
    ''' </summary>
    Private Sub cmdChange_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdChange.Click
        Dim ls_List As String = ""
        Dim ls_Columns() As String = fp_Columns(ls_List)
        Dim ls_Old As String = cmbOldID.Text
        Dim ls_New As String = txtNewID.Text.Trim
        If ls_Columns.Length = 0 Then
            MessageBox.Show("The data file holds no records of this kind.", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        ' The comparison ignores case: old "E01" and new "e01" are refused as the same ID.
        If ls_Old = "" OrElse ls_New = "" OrElse String.Equals(ls_Old, ls_New, StringComparison.OrdinalIgnoreCase) Then
            MessageBox.Show("Pick the old ID and type a new, different ID.", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Try
            gp_cnGlobal(True)
            ' The first entry never carries a condition, so splitting on "." alone works. For
            ' example, "Project.ProjectID" gives table Project and column ProjectID.
            Dim ls_Own() As String = ls_Columns(0).Split("."c)
            Using cmd As New OleDbCommand("SELECT COUNT(*) FROM " & ls_Own(0) & " WHERE " & ls_Own(1) & " = ?;", cnGlobal)
                cmd.Parameters.AddWithValue("NewID", ls_New)
                ' Only the record's own table is searched for the new ID; the referring columns
                ' are not checked.
                If CInt(cmd.ExecuteScalar()) > 0 Then
                    MessageBox.Show("The ID " & ls_New & " is already in use.", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            End Using
            Cursor.Current = Cursors.WaitCursor
            For Each ls_Target As String In ls_Columns
                ' "APTransactionTable.PayeeID|PayeeType = 0" splits into the column part and the
                ' condition. That becomes UPDATE APTransactionTable SET PayeeID = ? WHERE PayeeID
                ' = ? AND PayeeType = 0.
                Dim ls_Part() As String = ls_Target.Split("|"c)
                Dim ls_Column() As String = ls_Part(0).Split("."c)
                Dim ls_SQL As String = "UPDATE " & ls_Column(0) & " SET " & ls_Column(1) & " = ? WHERE " & ls_Column(1) & " = ?"
                If ls_Part.Length > 1 Then ls_SQL &= " AND " & ls_Part(1)
                ' OleDb parameters are positional, so NewID must be added before OldID to match
                ' the order of the two ? marks. Each column is its own statement, run in array
                ' order with the record's own table first.
                Using cmd As New OleDbCommand(ls_SQL & ";", cnGlobal)
                    cmd.Parameters.AddWithValue("NewID", ls_New)
                    cmd.Parameters.AddWithValue("OldID", ls_Old)
                    cmd.ExecuteNonQuery()
                End Using
            Next
            Cursor.Current = Cursors.Default
            MessageBox.Show("The ID " & ls_Old & " is now " & ls_New & ".", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
            ' Reloading lists the new ID in place of the old one and clears txtNewID for the next
            ' change.
            fp_FillOldIDs()
        Catch ex As Exception
            ' An exception skips the reset after the loop, so the cursor is restored here before
            ' the shared handler runs.
            Cursor.Current = Cursors.Default
            gp_ExceptionHandler(ex, False, False)
        End Try
    End Sub

End Class
