Option Strict Off
Option Explicit On

Imports System.Data.OleDb
Imports System.IO
Imports Infragistics.Win.UltraWinGrid

''' <summary>
''' The members of the paid time off screen that its pieces call and none declares: its rights, the
''' employee range lists, and the request actions on PTORequests. ApprovalStatus is 1 submitted, 2
''' approved, 3 forwarded, 4 rejected (the status pictures); each action also leaves a WorkFlow step
''' (EntryType 16, type "Payroll", WorkFlowAction = the status, SentTo = who acts next), which the
''' reminders read for the requests waiting for someone's approval.
''' </summary>
Partial Public Class frmPTO
    Inherits System.Windows.Forms.Form

    Private Const C_PTOEntryType As Integer = 16
    Private Const C_WorkFlowType As String = "Payroll"

    ''' <summary>
    ''' The user's rights on paid time off (gi_PTOSec): 0 open, 1 add and edit, 2 delete, 3 print,
    ''' 4 approve, reject and forward, 5 see everyone's requests, 6 see the requests of the staff one
    ''' manages. A right the array does not hold follows right 0.
    ''' </summary>
    Private Sub SetPTOSecurity()
        Dim lb_All As Boolean = Not gb_SecurityOn OrElse gs_UserID.Trim.ToUpper = "SUPERVISOR"
        blnAllowRead = lb_All OrElse ff_PTORight(0)
        blnAllowUpdate = lb_All OrElse ff_PTORight(1)
        blnAllowDelete = lb_All OrElse ff_PTORight(2)
        blnAllowPrint = lb_All OrElse ff_PTORight(3)
        blnAllowApprove = lb_All OrElse ff_PTORight(4)
        blnAllowReadAllEmpData = lb_All OrElse ff_PTORight(5)
        blnAllowReadEmpMgrData = lb_All OrElse ff_PTORight(6)
        ' Without the right to open the screen only one's own requests are shown, read only.
        If Not blnAllowRead Then
            blnAllowUpdate = False : blnAllowDelete = False : blnAllowApprove = False
            blnAllowReadAllEmpData = False : blnAllowReadEmpMgrData = False
        End If
        ' Employee control (projects assigned in EmployeeControl) as in the main window's lists.
        Try
            fb_SkipEmployeeControl = lb_All OrElse gvi_NumOfPaidUsers < 5 OrElse gi_ReportsMenuStandardSec(12) = 1
        Catch
            fb_SkipEmployeeControl = True
        End Try

        TB.Tools("kAddNew").SharedProps.Enabled = blnAllowUpdate
        TB.Tools("kDelete").SharedProps.Enabled = blnAllowDelete
        TB.Tools("kPrint").SharedProps.Enabled = blnAllowPrint
        TB.Tools("kApprove").SharedProps.Enabled = blnAllowApprove
        TB.Tools("kReject").SharedProps.Enabled = blnAllowApprove
        TB.Tools("kForward").SharedProps.Enabled = blnAllowApprove
        TB.Tools("kAttachFile").SharedProps.Enabled = blnAllowUpdate
    End Sub

    Private Function ff_PTORight(ByVal piItem As Integer) As Boolean
        If piItem >= gi_PTOSec.Count Then piItem = 0
        Return gi_PTOSec.Count > 0 AndAlso gi_PTOSec(piItem) = 1
    End Function

    ''' <summary>
    ''' Fills the From and To range lists for the chosen view: employees, vendors or both, or the
    ''' employee or vendor groups. Row 0 is the "All ..." entry that selects the whole list; a range
    ''' bound that is not in the new list is cleared (a blank range means everyone).
    ''' </summary>
    Friend Sub FillEmployeeCombos()
        Dim ls_Mode As String = cmbViewBy.Text
        Dim ls_SQL As String
        Dim ls_All As String
        Dim ls_From As String = cmbEmpFrom.Text.Trim
        Dim ls_To As String = cmbEmpTo.Text.Trim
        Dim lo_Table As DataTable
        Dim lo_Row As DataRow
        Try
            Select Case ls_Mode
                Case gs_Employee_CusLabels(0) & "s Only"
                    ls_SQL = "SELECT EmployeeID, EmpLName, EmpFName, EmpMI FROM Employee WHERE IsSub = 0 ORDER BY EmployeeID;"
                Case gs_Vendor_CusLabels(0) & "s Only"
                    ls_SQL = "SELECT EmployeeID, EmpLName, EmpFName, EmpMI FROM Employee WHERE IsSub = -1 ORDER BY EmployeeID;"
                Case gs_Employee_CusLabels(0) & " Groups"
                    ls_SQL = "SELECT DISTINCT EmployeeGroupDetail.EGID, EmployeeGroupDetail.EGID AS EGName FROM EmployeeGroupDetail INNER JOIN Employee ON EmployeeGroupDetail.EmployeeID = Employee.EmployeeID WHERE Employee.IsSub = 0 ORDER BY EmployeeGroupDetail.EGID;"
                Case gs_Vendor_CusLabels(0) & " Groups"
                    ls_SQL = "SELECT DISTINCT EmployeeGroupDetail.EGID, EmployeeGroupDetail.EGID AS EGName FROM EmployeeGroupDetail INNER JOIN Employee ON EmployeeGroupDetail.EmployeeID = Employee.EmployeeID WHERE Employee.IsSub <> 0 ORDER BY EmployeeGroupDetail.EGID;"
                Case Else
                    ls_SQL = "SELECT EmployeeID, EmpLName, EmpFName, EmpMI FROM Employee ORDER BY EmployeeID;"
            End Select
            lo_Table = gf_GetDataTable(ls_SQL, cnGlobal)
            If lo_Table Is Nothing Then Exit Sub

            ls_All = If(ls_Mode.StartsWith("All "), ls_Mode, "All " & ls_Mode.Replace(" Only", ""))
            lo_Row = lo_Table.NewRow
            lo_Row(0) = ls_All
            lo_Table.Rows.InsertAt(lo_Row, 0)

            For Each lo_Combo As UltraCombo In New UltraCombo() {cmbEmpFrom, cmbEmpTo}
                lo_Combo.DisplayMember = lo_Table.Columns(0).ColumnName
                lo_Combo.ValueMember = lo_Table.Columns(0).ColumnName
                lo_Combo.DataSource = If(lo_Combo Is cmbEmpFrom, lo_Table, lo_Table.Copy())
            Next
            cmbEmpFrom.Text = If(ls_From <> "" AndAlso ls_From <> ls_All AndAlso cmbEmpFrom.IsItemInList(ls_From), ls_From, "")
            cmbEmpTo.Text = If(ls_To <> "" AndAlso ls_To <> ls_All AndAlso cmbEmpTo.IsItemInList(ls_To), ls_To, "")
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, False)
        End Try
    End Sub

    ''' <summary>
    ''' Adds a request, submitted for approval, dated today, for the employee chosen as the range (From
    ''' = To), else for the user; its dates and hours are then typed in the grid.
    ''' </summary>
    Private Sub NewPTORequest()
        Dim ls_Emp As String = gs_UserID
        Dim lo_New As DataRow
        Try
            If Not blnAllowUpdate Then
                MessageBox.Show(My.Resources.MsgPermissions, My.Resources.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            If ff_IsClosed(Today) Then
                MessageBox.Show("A request cannot be dated on or before the closing date.", My.Resources.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            If Not cmbViewBy.Text.EndsWith(" Groups") AndAlso cmbEmpFrom.Text.Trim <> "" AndAlso String.Equals(cmbEmpFrom.Text.Trim, cmbEmpTo.Text.Trim, StringComparison.OrdinalIgnoreCase) Then
                Dim ls_Found As String = ff_Scalar("SELECT EmployeeID FROM Employee WHERE EmployeeID = ?;", cmbEmpFrom.Text.Trim) & ""
                If ls_Found <> "" Then ls_Emp = ls_Found
            End If
            If Not String.Equals(ls_Emp, gs_UserID, StringComparison.OrdinalIgnoreCase) AndAlso Not blnAllowReadAllEmpData AndAlso
               Not (blnAllowReadEmpMgrData AndAlso String.Equals(ff_Manager(ls_Emp), gs_UserID, StringComparison.OrdinalIgnoreCase)) Then
                MessageBox.Show("You can add requests only for yourself" & If(blnAllowReadEmpMgrData, " and the staff you manage.", "."), My.Resources.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            If daPTO Is Nothing OrElse dsPTO.Tables("PTO") Is Nothing Then GetDetailsInGrid()
            If daPTO Is Nothing OrElse dsPTO.Tables("PTO") Is Nothing Then Exit Sub

            lo_New = dsPTO.Tables("PTO").NewRow
            lo_New("PTOID") = Guid.NewGuid
            lo_New("EmployeeID") = ls_Emp
            lo_New("DateRequested") = Today
            lo_New("StartDate") = Today
            lo_New("EndDate") = Today
            For Each ls_Col As String In New String() {"TotalHours", "PaidHours", "UnPaidHours", "CompTimeHours"}
                lo_New(ls_Col) = 0
            Next
            lo_New("ApprovalStatus") = 1
            lo_New("HasLinkedFiles") = 0
            lo_New("LastUpdated") = Now
            dsPTO.Tables("PTO").Rows.Add(lo_New)
            daPTO.Update(dsPTO, "PTO")
            fp_AddWorkFlow(lo_New("PTOID"), 1, ff_Manager(ls_Emp))
            fp_PTOChanged("New", ls_Emp)
            gp_ShowConfirmMessage("PTO request added", True, True)

            For Each lo_GridRow As UltraGridRow In gridPTO.Rows
                If TypeOf lo_GridRow.ListObject Is DataRowView AndAlso CType(lo_GridRow.ListObject, DataRowView).Row Is lo_New Then
                    gridPTO.ActiveRow = lo_GridRow
                    Exit For
                End If
            Next
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, False)
        End Try
    End Sub

    ''' <summary>Approves the selected requests (ApprovedBy is the user); the employee is told.</summary>
    Private Sub ApprovePTORequest()
        If fb_MayApprove() Then fp_SetPTOStatus(2, "Approve", Nothing)
    End Sub

    ''' <summary>Rejects the selected requests; the employee is told.</summary>
    Private Sub RejectPTORequest()
        If fb_MayApprove() Then fp_SetPTOStatus(4, "Reject", Nothing)
    End Sub

    ''' <summary>Forwards the selected requests to another approver, by default the employee's manager.</summary>
    Private Sub ForwardPTORequest()
        Dim lo_Rows As List(Of DataRow) = ff_PTORows()
        Dim ls_To As String
        If Not fb_MayApprove() OrElse lo_Rows.Count = 0 Then
            If lo_Rows.Count = 0 Then MessageBox.Show("Please select the PTO request(s) first.", My.Resources.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        ls_To = InputBox("Forward the selected request(s) to (" & gs_Employee_CusLabels(0) & " ID):", "Forward PTO Request", ff_Manager(lo_Rows(0)("EmployeeID") & "")).Trim
        If ls_To = "" Then Exit Sub
        If ls_To.ToUpper <> "SUPERVISOR" Then
            ls_To = ff_Scalar("SELECT EmployeeID FROM Employee WHERE EmployeeID = ?;", ls_To) & ""
            If ls_To = "" Then
                MessageBox.Show("There is no such " & gs_Employee_CusLabels(0) & ".", My.Resources.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
        End If
        fp_SetPTOStatus(3, "Forward", ls_To)
    End Sub

    ''' <summary>
    ''' Submits the selected requests again (also un-approves them): back to status 1, waiting for the
    ''' employee's manager. Taking back an approval or rejection needs the approval right.
    ''' </summary>
    Private Sub SubmitPTORequest()
        If Not blnAllowUpdate Then
            MessageBox.Show(My.Resources.MsgPermissions, My.Resources.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        fp_SetPTOStatus(1, "Submit", Nothing)
    End Sub

    ''' <summary>Deletes the selected requests and their workflow steps, after a confirmation.</summary>
    Private Sub DeletePTORequest()
        Dim lo_Rows As List(Of DataRow)
        Dim li_Locked, li_Done As Integer
        Try
            If Not blnAllowDelete Then
                MessageBox.Show(My.Resources.MsgPermissions, My.Resources.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            lo_Rows = ff_PTORows()
            If lo_Rows.Count = 0 Then
                MessageBox.Show("Please select the PTO request(s) to delete.", My.Resources.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            If MessageBox.Show("Are you sure you want to delete the selected PTO request(s)?", My.Resources.ApplicationName, MessageBoxButtons.YesNo,
                               MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No Then Exit Sub
            For Each lo_Row As DataRow In lo_Rows
                If ff_IsClosed(lo_Row("DateRequested")) Then li_Locked += 1 : Continue For
                Dim lo_ID As Object = lo_Row("PTOID")
                Dim ls_Emp As String = lo_Row("EmployeeID") & ""
                lo_Row.Delete()
                daPTO.Update(New DataRow() {lo_Row})
                ff_Execute("DELETE FROM WorkFlow WHERE EntryType = " & C_PTOEntryType & " AND LinkedRecordID = ?;", lo_ID)
                fp_PTOChanged("Delete", ls_Emp)
                li_Done += 1
            Next
            If li_Done > 0 Then gp_ShowConfirmMessage(li_Done & " PTO request(s) deleted", True, True)
            If li_Locked > 0 Then fp_ShowLocked(li_Locked)
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, False)
            GetDetailsInGrid()
        End Try
    End Sub

    ''' <summary>
    ''' Prints the requests shown (or, with more than one selected, the selected ones) through the
    ''' PTO requests report.
    ''' </summary>
    Private Sub cmdPrint_Click()
        Dim lo_IDs As New List(Of String)
        Dim ls_Names(0), ls_Values(0) As String
        If Not blnAllowPrint Then
            MessageBox.Show(My.Resources.MsgPermissions, My.Resources.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        For Each lo_Row As DataRow In If(gridPTO.Selected.Rows.Count > 1, ff_PTORows(), ff_ShownRows())
            lo_IDs.Add("'{" & UCase(CType(lo_Row("PTOID"), Guid).ToString) & "}'")
        Next
        If lo_IDs.Count = 0 Then
            MessageBox.Show("There are no PTO requests to print.", My.Resources.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Cursor.Current = Cursors.WaitCursor
        gp_PrintReport("PV", gs_ReportDir & "Employee\PTO Requests.rpt", "{PTORequests.PTOID} IN [" & String.Join(",", lo_IDs.ToArray()) & "]", 0,
                       ls_Names, ls_Values, "", False, "Paid Time Off Requests", False, Nothing, False, False, "")
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Links files to the active request: they are copied to the request's folder beside the data
    ''' file, and HasLinkedFiles shows the link picture.
    ''' </summary>
    Private Sub fp_AttachFiles()
        Dim lo_Row As DataRow = ff_ActiveRequest()
        Dim ls_Folder As String
        Try
            If lo_Row Is Nothing Then Exit Sub
            If Not blnAllowUpdate OrElse ff_IsClosed(lo_Row("DateRequested")) Then
                MessageBox.Show(If(blnAllowUpdate, "Requests dated on or before the closing date cannot be changed.", My.Resources.MsgPermissions),
                                My.Resources.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            Using lo_Dialog As New OpenFileDialog With {.Multiselect = True, .Title = "Link Files"}
                If lo_Dialog.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Exit Sub
                ls_Folder = ff_PTOFilesFolder(lo_Row("PTOID"))
                Directory.CreateDirectory(ls_Folder)
                For Each ls_File As String In lo_Dialog.FileNames
                    File.Copy(ls_File, Path.Combine(ls_Folder, Path.GetFileName(ls_File)), True)
                Next
            End Using
            lo_Row("HasLinkedFiles") = -1
            lo_Row("LastUpdated") = Now
            daPTO.Update(dsPTO, "PTO")
            fp_PTOChanged("Link Files", lo_Row("EmployeeID") & "")
            gp_ShowConfirmMessage("Files linked", True, True)
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, False)
        End Try
    End Sub

    ''' <summary>
    ''' The picture cells: the status picture shows the request's workflow (as the Workflow tool);
    ''' the link picture opens the folder of the files linked to the request.
    ''' </summary>
    Private Sub gridPTO_ClickCell(ByVal sender As Object, ByVal e As ClickCellEventArgs) Handles gridPTO.ClickCell
        Try
            Select Case e.Cell.Column.Key.ToUpper
                Case "APPROVALSTATUS"
                    TB_ToolClick(TB, New Infragistics.Win.UltraWinToolbars.ToolClickEventArgs(TB.Tools("kWorkflow"), Nothing))
                Case "HASLINKEDFILES"
                    Dim ls_Folder As String = ff_PTOFilesFolder(e.Cell.Row.Cells("PTOID").Value)
                    If Directory.Exists(ls_Folder) Then Process.Start(ls_Folder)
            End Select
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, False)
        End Try
    End Sub

    ''' <summary>The folder that holds the files linked to a request.</summary>
    Friend Function ff_PTOFilesFolder(ByVal pPTOID As Object) As String
        Dim ls_Base As String = If(gs_DBDir <> "", Path.GetDirectoryName(gs_DBDir.Replace("\", Path.DirectorySeparatorChar)), Application.StartupPath)
        Return Path.Combine(Path.Combine(Path.Combine(ls_Base, "LinkedFiles"), "PTO"), CType(pPTOID, Guid).ToString("D"))
    End Function

    ''' <summary>Opens the time entries of the active request's employee over the request's dates.</summary>
    Private Sub fp_TEScreen()
        Dim lo_Row As DataRow = ff_ActiveRequest()
        If lo_Row Is Nothing Then Exit Sub
        Dim lo_TC As frmTimeCard = frmTimeCard.DefInstance
        If lo_TC IsNot Nothing Then fp_ShowEntries(lo_TC, lo_TC.cmbTimeFrame, lo_Row)
    End Sub

    ''' <summary>Opens the expense log of the active request's employee over the request's dates.</summary>
    Private Sub fp_ElScreen()
        Dim lo_Row As DataRow = ff_ActiveRequest()
        If lo_Row Is Nothing Then Exit Sub
        Dim lo_EL As frmExpLog = frmExpLog.DefInstance
        If lo_EL IsNot Nothing Then fp_ShowEntries(lo_EL, lo_EL.cmbTimeFrame1, lo_Row)
    End Sub

    ''' <summary>Shows the entry list on the request's employee over the request's dates (a Custom time frame).</summary>
    Private Sub fp_ShowEntries(ByVal po_List As frmEntryList, ByVal po_TimeFrame As ComboBox, ByVal po_Row As DataRow)
        Dim lo_Form As Form = po_List
        frmMain.DefInstance.fp_AssignParent(lo_Form)
        po_List.Show()
        po_List.BringToFront()
        po_List.cmbViewBy.Text = ff_EmpLabel(po_Row("EmployeeID") & "")
        po_List.cmbEmp.Value = po_Row("EmployeeID") & ""
        po_TimeFrame.Text = "Custom"
        po_List.dateFrom.Text = FormatDateTime(CDate(po_Row("StartDate")), DateFormat.ShortDate)
        po_List.dateTo.Text = FormatDateTime(CDate(po_Row("EndDate")), DateFormat.ShortDate)
        po_List.dateTo.Visible = True
        po_List.cmdRefresh_Click()
    End Sub

#Region " Helpers of the request actions "

    ' Approve, reject and forward need the approval right.
    Private Function fb_MayApprove() As Boolean
        If blnAllowApprove Then Return True
        MessageBox.Show(My.Resources.MsgPermissions, My.Resources.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Return False
    End Function

    ''' <summary>
    ''' Sets the status of the selected requests and records the workflow step; psSentTo Nothing sends
    ''' a submitted request to the employee's manager and an answered one to the employee. Requests
    ''' on or before the closing date are left as they are.
    ''' </summary>
    Private Sub fp_SetPTOStatus(ByVal piStatus As Integer, ByVal psAction As String, ByVal psSentTo As String)
        Dim lo_Rows As List(Of DataRow) = ff_PTORows()
        Dim li_Done, li_Locked As Integer
        Dim ls_Emp As String
        Try
            If lo_Rows.Count = 0 Then
                MessageBox.Show("Please select the PTO request(s) first.", My.Resources.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            For Each lo_Row As DataRow In lo_Rows
                If ff_IsClosed(lo_Row("DateRequested")) Then li_Locked += 1 : Continue For
                If piStatus = 1 AndAlso Not blnAllowApprove AndAlso (CStr(lo_Row("ApprovalStatus") & "") = "2" OrElse CStr(lo_Row("ApprovalStatus") & "") = "4") Then Continue For
                ls_Emp = lo_Row("EmployeeID") & ""
                lo_Row("ApprovalStatus") = piStatus
                lo_Row("ApprovedBy") = If(piStatus = 2, CObj(gs_UserID), DBNull.Value)
                lo_Row("LastUpdated") = Now
                daPTO.Update(New DataRow() {lo_Row})
                fp_AddWorkFlow(lo_Row("PTOID"), piStatus, If(psSentTo, If(piStatus = 1, ff_Manager(ls_Emp), ls_Emp)))
                fp_PTOChanged(psAction, ls_Emp)
                li_Done += 1
            Next
            If li_Done > 0 Then gp_ShowConfirmMessage(li_Done & " PTO request(s): " & psAction & " done", True, True)
            If li_Locked > 0 Then fp_ShowLocked(li_Locked)
            gridPTO.Refresh()
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, False)
            GetDetailsInGrid()
        End Try
    End Sub

    ' The requests an action works on: the selected rows, else the active row.
    Private Function ff_PTORows() As List(Of DataRow)
        Dim lo_List As New List(Of DataRow)
        For Each lo_GridRow As UltraGridRow In gridPTO.Selected.Rows
            If TypeOf lo_GridRow.ListObject Is DataRowView Then lo_List.Add(CType(lo_GridRow.ListObject, DataRowView).Row)
        Next
        If lo_List.Count = 0 AndAlso gridPTO.ActiveRow IsNot Nothing AndAlso TypeOf gridPTO.ActiveRow.ListObject Is DataRowView Then
            lo_List.Add(CType(gridPTO.ActiveRow.ListObject, DataRowView).Row)
        End If
        Return lo_List
    End Function

    ' The requests the grid shows (its filters applied).
    Private Function ff_ShownRows() As List(Of DataRow)
        Dim lo_List As New List(Of DataRow)
        For Each lo_GridRow As UltraGridRow In gridPTO.Rows
            If Not lo_GridRow.HiddenResolved AndAlso TypeOf lo_GridRow.ListObject Is DataRowView Then lo_List.Add(CType(lo_GridRow.ListObject, DataRowView).Row)
        Next
        Return lo_List
    End Function

    Private Function ff_ActiveRequest() As DataRow
        If gridPTO.ActiveRow IsNot Nothing AndAlso TypeOf gridPTO.ActiveRow.ListObject Is DataRowView Then Return CType(gridPTO.ActiveRow.ListObject, DataRowView).Row
        MessageBox.Show("Please select a PTO request first.", My.Resources.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Return Nothing
    End Function

    ' A request dated on or before the closing date is locked.
    Private Function ff_IsClosed(ByVal pDate As Object) As Boolean
        Return gs_ClosingDate <> "" AndAlso IsDate(gs_ClosingDate) AndAlso IsDate(pDate) AndAlso CDate(pDate) <= CDate(gs_ClosingDate)
    End Function

    Private Sub fp_ShowLocked(ByVal piCount As Integer)
        MessageBox.Show(piCount & " request(s) dated on or before the closing date were left unchanged.", My.Resources.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ' The employee's manager, who approves his requests; SUPERVISOR when he has none.
    Private Function ff_Manager(ByVal psEmployeeID As String) As String
        Dim ls_Manager As String = (ff_Scalar("SELECT EmpManager FROM Employee WHERE EmployeeID = ?;", psEmployeeID) & "").Trim
        Return If(ls_Manager = "", "SUPERVISOR", ls_Manager)
    End Function

    ' The time and expense screens' view for an ID: the employee label, or the vendor label for a vendor.
    Private Function ff_EmpLabel(ByVal psEmployeeID As String) As String
        Dim lo_IsSub As Object = ff_Scalar("SELECT IsSub FROM Employee WHERE EmployeeID = ?;", psEmployeeID)
        If lo_IsSub IsNot Nothing AndAlso Not IsDBNull(lo_IsSub) AndAlso CBool(lo_IsSub) Then Return gs_Vendor_CusLabels(0)
        Return gs_Employee_CusLabels(0)
    End Function

    Private Sub fp_AddWorkFlow(ByVal pPTOID As Object, ByVal piAction As Integer, ByVal psSentTo As String)
        ff_Execute("INSERT INTO WorkFlow (LinkedRecordID, EntryType, WorkFlowType, WorkFlowAction, SentTo, LastUpdated) VALUES (?, " & C_PTOEntryType & ", '" & C_WorkFlowType & "', ?, ?, ?);",
                   pPTOID, piAction, psSentTo, Now)
    End Sub

    ' After a change: the log, and the PTO stamp (other screens reload; this one is current).
    Private Sub fp_PTOChanged(ByVal psAction As String, ByVal psEmployeeID As String)
        WriteToEventLogFile(gs_UserID & "~" & Chr(246) & "~PTO ~" & Chr(246) & "~" & psAction & "~" & Chr(246) & "~" & psEmployeeID)
        g_dtPTO = Now
        f_dtLastRefreshed = g_dtPTO
    End Sub

    Private Function ff_Scalar(ByVal psSQL As String, ByVal ParamArray pValues() As Object) As Object
        Using lo_Cmd As OleDbCommand = ff_Command(psSQL, pValues)
            Return lo_Cmd.ExecuteScalar()
        End Using
    End Function

    Private Sub ff_Execute(ByVal psSQL As String, ByVal ParamArray pValues() As Object)
        Using lo_Cmd As OleDbCommand = ff_Command(psSQL, pValues)
            lo_Cmd.ExecuteNonQuery()
        End Using
    End Sub

    Private Function ff_Command(ByVal psSQL As String, ByVal pValues() As Object) As OleDbCommand
        gp_cnGlobal(True)
        Dim lo_Cmd As New OleDbCommand(psSQL, cnGlobal)
        For Each lo_Value As Object In pValues
            lo_Cmd.Parameters.AddWithValue("?", If(lo_Value, DBNull.Value))
        Next
        Return lo_Cmd
    End Function

#End Region

End Class
