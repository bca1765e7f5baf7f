Imports System.Data.OleDb
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.UltraWinEditors

''' <summary>
''' What the time card and the expense log (frmExpLog) share: the filters (view by employee or
''' project, time frame, dates) over a grid of entries, with refresh, select all and submit. Each
''' form hands its own grid, toolbar, time frame box, data set and adapter to fp_InitList, with its
''' table.
''' </summary>
Public MustInherit Class frmEntryList
    Inherits System.Windows.Forms.Form

    Friend WithEvents TB As New UltraToolbarsManager
    Friend WithEvents cmbViewBy As New ComboBox
    Friend WithEvents cmbEmp As New UltraCombo
    Friend WithEvents cmbProj As New UltraCombo
    Friend WithEvents dateFrom As New UltraDateTimeEditor
    Friend WithEvents dateTo As New UltraDateTimeEditor
    Private WithEvents pnlFilter As New FlowLayoutPanel
    Private WithEvents cmdRefresh As New Button
    Private WithEvents cmdSelAll As New Button
    Private WithEvents cmdSubmit As New Button
    Private mo_Grid As UltraGrid, mo_TimeFrame As ComboBox, mo_DS As DataSet, mo_DA As OleDbDataAdapter
    ' The entries' table, the start of its ID and date columns ("TE": TEID, TEDate), the grid's
    ' table in mo_DS, and the workflow EntryType of a submitted entry.
    Private ms_Table, ms_Prefix, ms_DataTable As String, mi_EntryType As Integer

    Protected Sub fp_InitList(ByVal pGrid As UltraGrid, ByVal pTbr As UltraToolbarsManager, ByVal pTimeFrame As ComboBox, ByVal pDS As DataSet, ByVal pDA As OleDbDataAdapter, _
                              ByVal psTable As String, ByVal psPrefix As String, ByVal psDataTable As String, ByVal piEntryType As Integer)
        mo_Grid = pGrid : mo_TimeFrame = pTimeFrame : mo_DS = pDS : mo_DA = pDA
        ms_Table = psTable : ms_Prefix = psPrefix : ms_DataTable = psDataTable : mi_EntryType = piEntryType
        Me.TB.Tools.Add(New StateButtonTool("kAutoRefresh"))
        pTbr.Tools.Add(New ButtonTool("Excel"))
        Me.cmbViewBy.Items.AddRange(New Object() {gs_Employee_CusLabels(0), gs_Vendor_CusLabels(0), gs_Project_CusLabels(0)})
        Me.cmbViewBy.Text = gs_Employee_CusLabels(0)
        Me.cmbEmp.DataSource = gf_GetDataTable("SELECT EmployeeID, EmpFName, EmpLName FROM Employee ORDER BY EmployeeID;", cnGlobal)
        Me.cmbEmp.ValueMember = "EmployeeID"
        Me.cmbEmp.DisplayMember = "EmployeeID"
        Me.cmbProj.DataSource = gf_GetDataTable("SELECT ProjectID, ProjectName FROM Project ORDER BY ProjectID;", cnGlobal)
        Me.cmbProj.ValueMember = "ProjectID"
        Me.cmbProj.DisplayMember = "ProjectID"
        ' "All" drops the date range; "Custom" uses dateFrom to dateTo.
        pTimeFrame.Items.AddRange(New Object() {"Custom", "All"})
        pTimeFrame.Text = "Custom"
        Me.dateFrom.Value = Today.AddMonths(-1)
        Me.dateTo.Value = Today
        Me.cmdRefresh.Text = "&Refresh"
        Me.cmdSelAll.Text = "Select &All"
        Me.cmdSubmit.Text = "&Submit"
        Me.pnlFilter.Controls.AddRange(New Control() {Me.cmbViewBy, Me.cmbEmp, Me.cmbProj, pTimeFrame, Me.dateFrom, Me.dateTo, _
                                                      Me.cmdRefresh, Me.cmdSelAll, Me.cmdSubmit})
        Me.pnlFilter.Dock = DockStyle.Top
        Me.pnlFilter.AutoSize = True
        pDS.Tables.Add(psDataTable)
        pGrid.DataSource = pDS.Tables(psDataTable)
        pGrid.Dock = DockStyle.Fill
        Me.Controls.Add(pGrid)
        Me.Controls.Add(Me.pnlFilter)
    End Sub

    ''' <summary>
    ''' Reads the entries of the employee in cmbEmp (or, viewed by project, of the project in
    ''' cmbProj) dated dateFrom to dateTo, or of any date when the time frame is "All".
    ''' </summary>
    Friend Sub cmdRefresh_Click()
        Dim lb_ByProject As Boolean = (cmbViewBy.Text = gs_Project_CusLabels(0))
        Dim ls_SQL As String = "SELECT * FROM " & ms_Table & " WHERE " & If(lb_ByProject, "ProjectID", "EmployeeID") & " = ?"
        With mo_DA.SelectCommand
            .Parameters.Clear()
            .Parameters.AddWithValue("ID", If(lb_ByProject, cmbProj.Text, cmbEmp.Text).Trim)
            If mo_TimeFrame.Text <> "All" AndAlso dateFrom.Value IsNot Nothing AndAlso dateTo.Value IsNot Nothing Then
                ls_SQL &= " AND " & ms_Prefix & "Date >= ? AND " & ms_Prefix & "Date < ?"
                .Parameters.AddWithValue("FromDate", dateFrom.DateTime.Date)
                .Parameters.AddWithValue("ToDate", dateTo.DateTime.Date.AddDays(1))
            End If
            .CommandText = ls_SQL & " ORDER BY " & ms_Prefix & "Date;"
            .Connection = cnGlobal
        End With
        mo_DS.Tables(ms_DataTable).Clear()
        mo_DA.Fill(mo_DS, ms_DataTable)
        mo_DA.SelectCommand.Parameters.Clear()
    End Sub

    ''' <summary>Selects every row that the grid's filters leave in.</summary>
    Friend Sub cmdSelAll_Click()
        For li_Row As Integer = 0 To mo_Grid.Rows.FilteredInRowCount - 1
            mo_Grid.Rows.GetRowAtVisibleIndex(li_Row).Selected = True
        Next
    End Sub

    ''' <summary>
    ''' Submits the selected entries that are not submitted yet (ApprovalStatus 0 or empty): each
    ''' becomes ApprovalStatus 1 and gets a workflow row (the form's EntryType, action 1) sent to
    ''' the employee's manager, which is what the approver's reminders list. The list is then read
    ''' again.
    ''' </summary>
    Friend Sub cmdSubmit_Click()
        gp_cnGlobal(True)
        For Each lRow As UltraGridRow In mo_Grid.Selected.Rows
            If CInt("0" & lRow.Cells("ApprovalStatus").Text) <> 0 Then Continue For
            Dim lg_ID As Guid = New Guid(lRow.Cells(ms_Prefix & "ID").Value.ToString)
            Using cmd As New OleDbCommand("UPDATE " & ms_Table & " SET ApprovalStatus = 1 WHERE " & ms_Prefix & "ID = ?;", cnGlobal)
                cmd.Parameters.AddWithValue(ms_Prefix & "ID", lg_ID)
                cmd.ExecuteNonQuery()
            End Using
            Using cmd As New OleDbCommand("INSERT INTO WorkFlow (LinkedRecordID, EntryType, WorkFlowType, WorkFlowAction, SentTo, LastUpdated) " & _
                                          "SELECT ?, " & mi_EntryType & ", 'Billing and Payroll', 1, EmpManager, ? FROM Employee WHERE EmployeeID = ?;", cnGlobal)
                cmd.Parameters.AddWithValue("LinkedRecordID", lg_ID.ToString)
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

''' <summary>
''' The time card: the time entries of one employee (or project) over a date range. The navigator
''' links (M4: submit or view time) set the filters, refresh, select all and submit; the
''' reminders (M12) fill dsTC through OleDbDataAdapter1 with their own query. The rest of the
''' screen is not designed here.
''' </summary>
Public Class frmTimeCard
    Inherits frmEntryList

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

    Friend WithEvents tbrTC As New UltraToolbarsManager
    Friend WithEvents gridTE As New UltraGrid
    Friend WithEvents cmbTimeFrame As New ComboBox
    ''' <summary>The entries the grid shows, in the table "dataTE".</summary>
    Friend dsTC As New DataSet
    Friend OleDbDataAdapter1 As New OleDbDataAdapter(New OleDbCommand())

    Public Sub New()
        MyBase.New()
        fp_InitList(Me.gridTE, Me.tbrTC, Me.cmbTimeFrame, Me.dsTC, Me.OleDbDataAdapter1, "TimeEntry", "TE", "dataTE", 8)
        Me.Name = "frmTimeCard"
        Me.Text = "Time Card"
    End Sub

    ''' <summary>
    ''' The time card toolbar's clicks; frmMain also hands it Edit, Copy and Paste while this is the
    ''' active screen. Copying and pasting time entries is not designed here.
    ''' </summary>
    Friend Sub tbrTC_ToolClick(ByVal sender As Object, ByVal e As ToolClickEventArgs) Handles tbrTC.ToolClick
    End Sub

End Class
