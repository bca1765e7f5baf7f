Imports System.Data.OleDb
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinToolbars

''' <summary>
''' Billing review: the projects to bill, with their unbilled time and expense, and the invoice
''' settings that frmBRChange applies to them (M14: Change, then subApplyChanges). Begin lists
''' the projects of the range in cmbProject to cmbProject2 (clients, managers or projects, as
''' cmbViewBy says), or those a reminder names (M12). Making the invoices is not designed here.
''' </summary>
Public Class frmBillRev
    Inherits System.Windows.Forms.Form

    Private Shared m_vb6FormDefInstance As frmBillRev

    ''' <summary>
    ''' The form's one instance. It is the default instance (My.Forms.frmBillRev), so frmBillRev
    ''' and frmBillRev.DefInstance are the same form; a closed form is replaced by a new one.
    ''' </summary>
    Public Shared ReadOnly Property DefInstance() As frmBillRev
        Get
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_vb6FormDefInstance = My.Forms.frmBillRev
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
    End Property

    Friend WithEvents tbrBR As New UltraToolbarsManager
    Friend WithEvents gridBR As New UltraGrid
    Friend WithEvents cmbViewBy As New UltraCombo
    Friend WithEvents cmbPeriod As New ComboBox
    Friend WithEvents cmbProject As New ComboBox
    Friend WithEvents cmbProject2 As New ComboBox
    ''' <summary>
    ''' Set by the reminders: the projects to list, as a quoted list ('P1','P2'). The next Begin
    ''' lists them instead of the range, once.
    ''' </summary>
    Friend ls_ProjectFromReminder As String = ""
    Private WithEvents pnlFilter As New FlowLayoutPanel
    Private WithEvents cmdBegin As New Button
    Private WithEvents cmdChange As New Button
    ' The columns cmbViewBy's rows filter on, in the rows' order.
    Private Shared ReadOnly fs_ViewByColumn() As String = {"ClientID", "EmployeeID", "ProjectID"}

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        subFillCombos(False, "ALL")
    End Sub

    Private Sub InitializeComponent()
        Me.tbrBR.Tools.Add(New ButtonTool("Send to Excel"))
        ' Rows(2) is the project view; the reminders pick it and set its text.
        Dim ldt_ViewBy As New DataTable
        ldt_ViewBy.Columns.Add("ViewBy")
        ldt_ViewBy.Rows.Add(gs_Client_CusLabels(0))
        ldt_ViewBy.Rows.Add(gs_Employee_CusLabels(0))
        ldt_ViewBy.Rows.Add(gs_Project_CusLabels(0))
        Me.cmbViewBy.DataSource = ldt_ViewBy
        Me.cmbViewBy.SelectedRow = Me.cmbViewBy.Rows(2)
        ' Billing periods are not designed here: All takes every unbilled entry.
        Me.cmbPeriod.Items.Add("All")
        Me.cmbPeriod.Text = "All"
        Me.cmdBegin.Text = "&Begin"
        Me.cmdChange.Text = "&Change..."
        Me.pnlFilter.Controls.AddRange(New Control() {Me.cmbViewBy, Me.cmbProject, Me.cmbProject2, Me.cmbPeriod, Me.cmdBegin, Me.cmdChange})
        Me.pnlFilter.Dock = DockStyle.Top
        Me.pnlFilter.Height = 32
        Me.gridBR.Dock = DockStyle.Fill
        Me.Controls.Add(Me.gridBR)
        Me.Controls.Add(Me.pnlFilter)
        Me.Name = "frmBillRev"
        Me.Text = "Billing Review"
    End Sub

    ''' <summary>The column the range filters on: client, manager or project.</summary>
    Private ReadOnly Property fs_RangeColumn() As String
        Get
            If cmbViewBy.SelectedRow Is Nothing Then Return "ProjectID"
            Return fs_ViewByColumn(cmbViewBy.SelectedRow.Index)
        End Get
    End Property

    ''' <summary>
    ''' Fills the range combos with the IDs of the view (psCombos "ALL": both combos); with
    ''' pbActiveOnly only active projects count. The typed text is kept. frmMain's refresh timer
    ''' calls it with (False, "ALL").
    ''' </summary>
    Friend Sub subFillCombos(ByVal pbActiveOnly As Boolean, ByVal psCombos As String)
        Dim ls_Column As String = fs_RangeColumn
        Dim ls_SQL As String = "SELECT DISTINCT " & ls_Column & " FROM Project WHERE " & ls_Column & " IS NOT NULL"
        If pbActiveOnly Then ls_SQL &= " AND ProjectStatus = 'Active'"
        Dim ldt_IDs As DataTable = gf_GetDataTable(ls_SQL & " ORDER BY " & ls_Column & ";", cnGlobal)
        If ldt_IDs Is Nothing Then Exit Sub
        For Each lo_Combo As ComboBox In New ComboBox() {cmbProject, cmbProject2}
            If psCombos.ToUpper <> "ALL" AndAlso lo_Combo IsNot cmbProject Then Continue For
            Dim ls_Text As String = lo_Combo.Text
            lo_Combo.Items.Clear()
            For Each ldr As DataRow In ldt_IDs.Rows
                lo_Combo.Items.Add(ldr(0).ToString)
            Next
            lo_Combo.Text = ls_Text
        Next
    End Sub

    Private Sub cmbViewBy_RowSelected(ByVal sender As Object, ByVal e As RowSelectedEventArgs) Handles cmbViewBy.RowSelected
        subFillCombos(False, "ALL")
    End Sub

    ''' <summary>
    ''' Lists the projects to bill with their unbilled billable time (hours times bill rate) and
    ''' expense, and empty invoice settings: the reminder's projects, or those whose client,
    ''' manager or ID is in the range (one end alone means that one ID; none means all).
    ''' </summary>
    Friend Sub cmdBegin_Click()
        Dim ls_SQL As String = "SELECT ProjectID, ProjectName, ClientID, EmployeeID, " & _
            "(SELECT SUM(TEHours * TEBillRate) FROM TimeEntry WHERE TimeEntry.ProjectID = Project.ProjectID AND TEBill <> 0 " & _
            "AND (TEBillStatus IS NULL OR TEBillStatus <> 'P')) AS UnbilledTime, " & _
            "(SELECT SUM(ELChgAmt) FROM ExpenseLog WHERE ExpenseLog.ProjectID = Project.ProjectID AND ELBillable <> 0 " & _
            "AND (ELBilled IS NULL OR ELBilled <> 'P')) AS UnbilledExpense FROM Project"
        Dim ls_From As String = cmbProject.Text.Trim, ls_To As String = cmbProject2.Text.Trim
        Dim ldt_Rows As New DataTable
        Using lda As New OleDbDataAdapter(New OleDbCommand("", cnGlobal))
            If ls_ProjectFromReminder <> "" Then
                ' The quoted list is taken apart, so each project ID goes in as a parameter.
                Dim ls_IDs() As String = Split(ls_ProjectFromReminder.Trim.Trim("'"c), "','")
                ls_SQL &= " WHERE ProjectID IN (" & String.Join(", ", Enumerable.Repeat("?", ls_IDs.Length)) & ")"
                For Each ls_ID As String In ls_IDs
                    lda.SelectCommand.Parameters.AddWithValue("ProjectID", ls_ID)
                Next
                ls_ProjectFromReminder = ""
            ElseIf ls_From <> "" OrElse ls_To <> "" Then
                ls_SQL &= " WHERE " & fs_RangeColumn & " >= ? AND " & fs_RangeColumn & " <= ?"
                lda.SelectCommand.Parameters.AddWithValue("From", If(ls_From = "", ls_To, ls_From))
                lda.SelectCommand.Parameters.AddWithValue("To", If(ls_To = "", ls_From, ls_To))
            End If
            lda.SelectCommand.CommandText = ls_SQL & " ORDER BY ProjectID;"
            lda.Fill(ldt_Rows)
        End Using
        For Each ls_Column As String In New String() {"Invoice No", "Invoice Date", "Discount", "% Complete", "Memo", "Second Memo", "J", "MemoRtf", "SecondMemoRtf"}
            ldt_Rows.Columns.Add(ls_Column, GetType(String))
        Next
        gridBR.DataSource = ldt_Rows
        gridBR.DisplayLayout.Bands(0).Columns("MemoRtf").Hidden = True
        gridBR.DisplayLayout.Bands(0).Columns("SecondMemoRtf").Hidden = True
    End Sub

    ''' <summary>
    ''' Applies frmBRChange's changes to the selected projects (the active one when none is
    ''' selected): each ticked setting gets its value. A starting invoice number in braces,
    ''' "{1050}", numbers the projects 1050, 1051, ...; other text is given to each as it is. The
    ''' memos come as RTF; the grid shows their text and keeps the RTF.
    ''' </summary>
    Friend Sub subApplyChanges(ByVal pbInvNum As Boolean, ByVal pbInvDate As Boolean, ByVal pbDiscount As Boolean, _
            ByVal pbPercent As Boolean, ByVal pbFirstMemo As Boolean, ByVal pbSecondMemo As Boolean, ByVal pbJValue As Boolean, _
            ByVal psInvNum As String, ByVal psInvDate As String, ByVal psDiscount As String, ByVal psPercent As String, _
            ByVal psMemoRtf As String, ByVal psMemo2Rtf As String, ByVal psJValue As String)
        Dim lo_Rows As New List(Of UltraGridRow)(gridBR.Selected.Rows)
        If lo_Rows.Count = 0 AndAlso gridBR.ActiveRow IsNot Nothing Then lo_Rows.Add(gridBR.ActiveRow)
        Dim ll_Next As Long
        Dim lb_Sequence As Boolean = psInvNum.StartsWith("{") AndAlso psInvNum.EndsWith("}") AndAlso _
                                     Long.TryParse(psInvNum.Trim("{"c, "}"c), ll_Next)
        Dim lo_Rtf As New RichTextBox
        For Each lRow As UltraGridRow In lo_Rows
            If pbInvNum Then
                lRow.Cells("Invoice No").Value = If(lb_Sequence, CStr(ll_Next), psInvNum)
                ll_Next += 1
            End If
            If pbInvDate Then lRow.Cells("Invoice Date").Value = psInvDate
            If pbDiscount Then lRow.Cells("Discount").Value = psDiscount
            If pbPercent Then lRow.Cells("% Complete").Value = psPercent
            If pbFirstMemo Then
                lo_Rtf.Rtf = psMemoRtf
                lRow.Cells("Memo").Value = lo_Rtf.Text.TrimEnd()
                lRow.Cells("MemoRtf").Value = psMemoRtf
            End If
            If pbSecondMemo Then
                lo_Rtf.Rtf = psMemo2Rtf
                lRow.Cells("Second Memo").Value = lo_Rtf.Text.TrimEnd()
                lRow.Cells("SecondMemoRtf").Value = psMemo2Rtf
            End If
            If pbJValue Then lRow.Cells("J").Value = psJValue
        Next
        lo_Rtf.Dispose()
    End Sub

    Private Sub cmdBegin_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdBegin.Click
        cmdBegin_Click()
    End Sub

    ''' <summary>Opens the billing review change dialog, which applies its settings here.</summary>
    Private Sub cmdChange_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdChange.Click
        If gridBR.Rows.Count = 0 Then Exit Sub
        Using lfrm_Change As New frmBRChange
            lfrm_Change.ShowDialog(Me)
        End Using
    End Sub

End Class
