Imports System.Data.OleDb
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.UltraWinEditors

''' <summary>
''' The time card: the time entries of one employee (or project) over a date range. The navigator
''' links (M4: submit or view time) set the filters, refresh, select all and submit; the
''' reminders (M12) fill dsTC through OleDbDataAdapter1 with their own query. The rest of the
''' screen is not designed here.
''' </summary>
Public Class frmTimeCard
    Inherits System.Windows.Forms.Form

    Private Shared m_vb6FormDefInstance As frmTimeCard

    ''' <summary>
    ''' The form's one instance. It is the default instance (My.Forms.frmTimeCard), so frmTimeCard
    ''' and frmTimeCard.DefInstance are the same form; a closed form is replaced by a new one.
    ''' </summary>
    Public Shared ReadOnly Property DefInstance() As frmTimeCard
        Get
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_vb6FormDefInstance = My.Forms.frmTimeCard
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
    End Property

    Friend WithEvents TB As New UltraToolbarsManager
    Friend WithEvents tbrTC As New UltraToolbarsManager
    Friend WithEvents gridTE As New UltraGrid
    Friend WithEvents cmbViewBy As New ComboBox
    Friend WithEvents cmbEmp As New UltraCombo
    Friend WithEvents cmbProj As New UltraCombo
    Friend WithEvents cmbTimeFrame As New ComboBox
    Friend WithEvents dateFrom As New UltraDateTimeEditor
    Friend WithEvents dateTo As New UltraDateTimeEditor
    ''' <summary>The entries the grid shows, in the table "dataTE".</summary>
    Friend dsTC As New DataSet
    Friend OleDbDataAdapter1 As New OleDbDataAdapter(New OleDbCommand())
    Private WithEvents pnlFilter As New FlowLayoutPanel
    Private WithEvents cmdRefresh As New Button
    Private WithEvents cmdSelAll As New Button
    Private WithEvents cmdSubmit As New Button

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.TB.Tools.Add(New StateButtonTool("kAutoRefresh"))
        Me.tbrTC.Tools.Add(New ButtonTool("Excel"))
        Me.cmbViewBy.Items.AddRange(New Object() {gs_Employee_CusLabels(0), gs_Vendor_CusLabels(0), gs_Project_CusLabels(0)})
        Me.cmbViewBy.Text = gs_Employee_CusLabels(0)
        Me.cmbEmp.DataSource = gf_GetDataTable("SELECT EmployeeID, EmpFName, EmpLName FROM Employee ORDER BY EmployeeID;", cnGlobal)
        Me.cmbEmp.ValueMember = "EmployeeID"
        Me.cmbEmp.DisplayMember = "EmployeeID"
        Me.cmbProj.DataSource = gf_GetDataTable("SELECT ProjectID, ProjectName FROM Project ORDER BY ProjectID;", cnGlobal)
        Me.cmbProj.ValueMember = "ProjectID"
        Me.cmbProj.DisplayMember = "ProjectID"
        ' "All" drops the date range; "Custom" uses dateFrom to dateTo.
        Me.cmbTimeFrame.Items.AddRange(New Object() {"Custom", "All"})
        Me.cmbTimeFrame.Text = "Custom"
        Me.dateFrom.Value = Today.AddMonths(-1)
        Me.dateTo.Value = Today
        Me.cmdRefresh.Text = "&Refresh"
        Me.cmdSelAll.Text = "Select &All"
        Me.cmdSubmit.Text = "&Submit"
        Me.pnlFilter.Controls.AddRange(New Control() {Me.cmbViewBy, Me.cmbEmp, Me.cmbProj, Me.cmbTimeFrame, Me.dateFrom, Me.dateTo, _
                                                      Me.cmdRefresh, Me.cmdSelAll, Me.cmdSubmit})
        Me.pnlFilter.Dock = DockStyle.Top
        Me.pnlFilter.Height = 32
        Me.dsTC.Tables.Add("dataTE")
        Me.gridTE.DataSource = Me.dsTC.Tables("dataTE")
        Me.gridTE.Dock = DockStyle.Fill
        Me.Controls.Add(Me.gridTE)
        Me.Controls.Add(Me.pnlFilter)
        Me.Name = "frmTimeCard"
        Me.Text = "Time Card"
    End Sub

    ''' <summary>
    ''' Reads the time entries of the employee in cmbEmp (or, viewed by project, of the project in
    ''' cmbProj) dated dateFrom to dateTo, or of any date when the time frame is "All".
    ''' </summary>
    Friend Sub cmdRefresh_Click()
        Dim lb_ByProject As Boolean = (cmbViewBy.Text = gs_Project_CusLabels(0))
        Dim ls_SQL As String = "SELECT * FROM TimeEntry WHERE " & If(lb_ByProject, "ProjectID", "EmployeeID") & " = ?"
        With OleDbDataAdapter1.SelectCommand
            .Parameters.Clear()
            .Parameters.AddWithValue("ID", If(lb_ByProject, cmbProj.Text, cmbEmp.Text).Trim)
            If cmbTimeFrame.Text <> "All" AndAlso dateFrom.Value IsNot Nothing AndAlso dateTo.Value IsNot Nothing Then
                ls_SQL &= " AND TEDate >= ? AND TEDate < ?"
                .Parameters.AddWithValue("FromDate", dateFrom.DateTime.Date)
                .Parameters.AddWithValue("ToDate", dateTo.DateTime.Date.AddDays(1))
            End If
            .CommandText = ls_SQL & " ORDER BY TEDate;"
            .Connection = cnGlobal
        End With
        dsTC.Tables("dataTE").Clear()
        OleDbDataAdapter1.Fill(dsTC, "dataTE")
        OleDbDataAdapter1.SelectCommand.Parameters.Clear()
    End Sub

    ''' <summary>Selects every row that the grid's filters leave in.</summary>
    Friend Sub cmdSelAll_Click()
        For li_Row As Integer = 0 To gridTE.Rows.FilteredInRowCount - 1
            gridTE.Rows.GetRowAtVisibleIndex(li_Row).Selected = True
        Next
    End Sub

    ''' <summary>
    ''' Submits the selected entries that are not submitted yet (ApprovalStatus 0 or empty): each
    ''' becomes ApprovalStatus 1 and gets a workflow row (EntryType 8, action 1) sent to the
    ''' employee's manager, which is what the approver's reminders list. The list is then read
    ''' again.
    ''' </summary>
    Friend Sub cmdSubmit_Click()
        gp_cnGlobal(True)
        For Each lRow As UltraGridRow In gridTE.Selected.Rows
            If CInt("0" & lRow.Cells("ApprovalStatus").Text) <> 0 Then Continue For
            Dim lg_TEID As Guid = New Guid(lRow.Cells("TEID").Value.ToString)
            Using cmd As New OleDbCommand("UPDATE TimeEntry SET ApprovalStatus = 1 WHERE TEID = ?;", cnGlobal)
                cmd.Parameters.AddWithValue("TEID", lg_TEID)
                cmd.ExecuteNonQuery()
            End Using
            Using cmd As New OleDbCommand("INSERT INTO WorkFlow (LinkedRecordID, EntryType, WorkFlowType, WorkFlowAction, SentTo, LastUpdated) " & _
                                          "SELECT ?, 8, 'Billing and Payroll', 1, EmpManager, ? FROM Employee WHERE EmployeeID = ?;", cnGlobal)
                cmd.Parameters.AddWithValue("LinkedRecordID", lg_TEID.ToString)
                cmd.Parameters.AddWithValue("LastUpdated", Now)
                cmd.Parameters.AddWithValue("EmployeeID", lRow.Cells("EmployeeID").Text)
                cmd.ExecuteNonQuery()
            End Using
        Next
        cmdRefresh_Click()
    End Sub

    ''' <summary>
    ''' Called by frmMain's refresh timer while this is the active screen: the list is read again
    ''' when the toolbar's auto refresh (kAutoRefresh) is on.
    ''' </summary>
    Friend Sub fp_RefreshData()
        If CType(TB.Tools("kAutoRefresh"), StateButtonTool).Checked Then cmdRefresh_Click()
    End Sub

    ''' <summary>
    ''' The time card toolbar's clicks; frmMain also hands it Edit, Copy and Paste while this is the
    ''' active screen. Copying and pasting time entries is not designed here.
    ''' </summary>
    Friend Sub tbrTC_ToolClick(ByVal sender As Object, ByVal e As ToolClickEventArgs) Handles tbrTC.ToolClick
    End Sub

    Private Sub cmdRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdRefresh.Click
        cmdRefresh_Click()
    End Sub

    Private Sub cmdSelAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSelAll.Click
        cmdSelAll_Click()
    End Sub

    Private Sub cmdSubmit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSubmit.Click
        cmdSubmit_Click()
    End Sub

End Class
