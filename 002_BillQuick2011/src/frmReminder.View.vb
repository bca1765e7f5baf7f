' Handles the reminder list's View command: it reads a module name from the selected reminder row
' and opens or refreshes the matching form, pre-filled with the row's key. Column 2 of the row
' picks the branch, column 3 usually supplies the key, and column 0 supplies display text that
' some branches check for tags or prefixes. Most branches first test either the security arrays or
' whether the matching main-menu tool is enabled, and jump to the closing label when access is
' denied. The time-entry and expense-log branches build their own SQL, in Jet or SQL Server
' syntax, and fill the target form's dataset directly. Every other branch drives the target form
' through its public controls and methods.
Option Strict Off
Option Explicit On
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinToolbars
Partial Public Class frmReminder
#Region "Declarations EventsCommand To View"
    ''' <summary>
    ''' Chooses and opens the target for the current reminder; any exception thrown inside the
    ''' dispatch is caught and dropped, so a failing branch simply ends the handler with no message.
    ''' </summary>
    Private Sub cmdView_Click()
        Dim sFmla As String
        Dim oRow As UltraGridRow

        ' An empty reminder grid leaves nothing to open.
        If gridReminder.Rows.Count = 0 Then
            Exit Sub
        End If

        ' With nothing selected, the active row is promoted to the selection so that
        ' Selected.Rows(0) below can be read; with neither a selection nor an active row there is
        ' nothing to act on.
        If gridReminder.Selected.Rows.Count = 0 Then
            If Not gridReminder.ActiveRow Is Nothing Then
                gridReminder.ActiveRow.Selected = True
            Else
                Exit Sub
            End If
        End If

        ' Band 0 rows act as group headers: viewing one only expands its children, and only rows
        ' in deeper bands reach the module dispatch.
        If gridReminder.Selected.Rows(0).Band.Index = 0 Then
            gridReminder.Selected.Rows(0).ExpandAll()
            Exit Sub
        End If

        Dim lsModule As String
        If gridReminder.Selected.Rows.Count > 0 Then
            ' The module name is trimmed before the Select Case compares it in upper case, so
            ' "employee " and "EMPLOYEE" both take the employee branch.
            lsModule = Trim(CStr(gridReminder.Selected.Rows(0).Cells(2).Value()))
        Else
            MsgBox(" Please click on the item that you like to see ", MsgBoxStyle.Exclamation, "Warning")
            Exit Sub
        End If

        Try
            ' Cases are matched on the upper-cased module name; a name matching no case does
            ' nothing and the handler falls through to its end.
            Select Case UCase(lsModule)
                Case "EMPLOYEE"
                    ' With security on, access is refused when either the employee flag at index 0
                    ' or the listed main-menu flag is zero; both operands of And are evaluated.
                    If (gb_SecurityOn And ((gi_EmployeeSec(0) = 0) Or (gi_MainSec(9) = 0))) Then
                        MessageBox.Show(My.Resources.MsgPermissions, My.Resources.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        GoTo evl
                    End If
                    Cursor.Current = Cursors.WaitCursor
                    If Not gb_NonMdi Then frmEmp.DefInstance.MdiParent = frmMain.DefInstance
                    frmEmp.DefInstance.Show()
                    ' The reminder's key from column 3 goes into the employee form's toolbar
                    ' search box, and fp_FindRow(False) is then called to move to that record
                    ' before the Rate tab is shown.
                    CType(frmEmp.DefInstance.TB.Tools("kSearch"), Infragistics.Win.UltraWinToolbars.TextBoxTool).Text() = gridReminder.ActiveRow.Cells(3).Text
                    frmEmp.DefInstance.fp_FindRow(False)
                    frmEmp.DefInstance.ssTabEmployee.SelectedTab = frmEmp.DefInstance.ssTabEmployee.Tabs("Rate")
                    ' The two employee cases differ only here: a plain reminder focuses the memo
                    ' box, while the "-R" variant focuses the next date field.
                    frmEmp.DefInstance.txtReminderMemo.Focus()
                    Cursor.Current = Cursors.Default

                Case "EMPLOYEE-R"
                    If (gb_SecurityOn And ((gi_EmployeeSec(0) = 0) Or (gi_MainSec(9) = 0))) Then
                        MessageBox.Show(My.Resources.MsgPermissions, My.Resources.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        GoTo evl
                    End If
                    Cursor.Current = Cursors.WaitCursor
                    If Not gb_NonMdi Then frmEmp.DefInstance.MdiParent = frmMain.DefInstance
                    frmEmp.DefInstance.Show()
                    CType(frmEmp.DefInstance.TB.Tools("kSearch"), Infragistics.Win.UltraWinToolbars.TextBoxTool).Text() = gridReminder.ActiveRow.Cells(3).Text
                    frmEmp.DefInstance.fp_FindRow(False)
                    frmEmp.DefInstance.ssTabEmployee.SelectedTab = frmEmp.DefInstance.ssTabEmployee.Tabs("Rate")
                    frmEmp.DefInstance.ssdateNextImpDate.Focus()
                    Cursor.Current = Cursors.Default

                ' Same flow as the employee cases, using vendor security flags and the vendor
                ' form's Other tab; the "-R" variant focuses the date field rather than the memo.
                Case "VENDOR-R"
                    If (gb_SecurityOn And ((gi_VendorSec(0) = 0) Or (gi_MainSec(29) = 0))) Then
                        MessageBox.Show(My.Resources.MsgPermissions, My.Resources.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        GoTo evl
                    End If
                    Cursor.Current = Cursors.WaitCursor
                    If Not gb_NonMdi Then frmVendor.DefInstance.MdiParent = frmMain.DefInstance
                    frmVendor.DefInstance.Show()
                    CType(frmVendor.DefInstance.TB.Tools("kSearch"), Infragistics.Win.UltraWinToolbars.TextBoxTool).Text() = gridReminder.ActiveRow.Cells(3).Text
                    frmVendor.DefInstance.fp_FindRow(False)
                    frmVendor.DefInstance.tabVendor.SelectedTab = frmVendor.DefInstance.tabVendor.Tabs("Other")
                    frmVendor.DefInstance.ssDateNextImpDate.Focus()
                    Cursor.Current = Cursors.Default

                Case "VENDOR"
                    If (gb_SecurityOn And ((gi_VendorSec(0) = 0) Or (gi_MainSec(29) = 0))) Then
                        MessageBox.Show(My.Resources.MsgPermissions, My.Resources.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        GoTo evl
                    End If
                    Cursor.Current = Cursors.WaitCursor
                    If Not gb_NonMdi Then frmVendor.DefInstance.MdiParent = frmMain.DefInstance
                    frmVendor.DefInstance.Show()
                    CType(frmVendor.DefInstance.TB.Tools("kSearch"), Infragistics.Win.UltraWinToolbars.TextBoxTool).Text() = gridReminder.ActiveRow.Cells(3).Text
                    frmVendor.DefInstance.fp_FindRow(False)
                    frmVendor.DefInstance.tabVendor.SelectedTab = frmVendor.DefInstance.tabVendor.Tabs("Other")
                    frmVendor.DefInstance.txtReminderMemo.Focus()
                    Cursor.Current = Cursors.Default

                Case "BACKUP"
                    ' Access here follows the main menu: when the backup menu item is disabled for
                    ' this user, the reminder cannot start a backup either.
                    If Not frmMain.DefInstance.MainMenu.Tools("mnuFileBackup").SharedProps.Enabled Then
                        MessageBox.Show(My.Resources.MsgPermissions, My.Resources.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        GoTo evl
                    End If
                    gp_filebackup()
                    ' After gp_filebackup returns, a fixed grid action is run on the reminder
                    ' list.
                    gridReminder.PerformAction(CType(37, UltraGridAction))

                Case "INVOICE"
                    If (gb_SecurityOn And ((gi_InvRevSec(0) = 0) Or (gi_MainSec(13) = 0))) Then
                        MessageBox.Show(My.Resources.MsgPermissions, My.Resources.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        GoTo evl
                    End If
                    Cursor.Current = Cursors.WaitCursor
                    If Not gb_NonMdi Then frmInvRev.DefInstance.MdiParent = frmMain.DefInstance
                    ' The filter checkboxes are set before Show and cmdRefresh_Click, so the first
                    ' load lists unprinted invoices without the late-fee filter.
                    frmInvRev.DefInstance.chkUnprinted.Checked = True
                    frmInvRev.DefInstance.chkLateFee.Checked = False
                    frmInvRev.DefInstance.Show()
                    frmInvRev.DefInstance.cmdRefresh_Click()
                    Cursor.Current = Cursors.Default

                Case "BILLING"
                    If Not frmMain.DefInstance.MainMenu.Tools("mnuBillingReview").SharedProps.Enabled Then
                        MessageBox.Show(My.Resources.MsgPermissions, My.Resources.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        GoTo evl
                    End If

                    If Not gridReminder.ActiveRow Is Nothing Then
                        ' gf_LoadMenuItem opens Billing Review as its menu item would; the rest
                        ' runs only when IsLoaded reports the form is open, so the filters apply
                        ' to a live form.
                        gf_LoadMenuItem("Billing", "mnuBillingReview")
                        If (frmMain.DefInstance.IsLoaded("frmBillRev", False)) Then
                            With frmBillRev.DefInstance
                                ' View-by is switched to the project choice, and the period
                                ' widened to All so no project is hidden by a date range.
                                .cmbViewBy.Rows(2).Selected = True
                                .cmbViewBy.Text = gs_Project_CusLabels(0)
                                .cmbPeriod.Text = "All"
                                ' A row with children sends every child's key; otherwise every
                                ' selected row's key is sent. A key that cannot be read is skipped
                                ' by the inner Try.
                                If gridReminder.ActiveRow.HasChild Then
                                    For Each oRow In gridReminder.ActiveRow.ChildBands(0).Rows
                                        Try
                                            sFmla = sFmla & "'" & oRow.Cells(3).Text.Trim & "',"
                                        Catch excep As Exception
                                        End Try
                                    Next
                                Else
                                    For Each oRow In gridReminder.Selected.Rows
                                        Try
                                            sFmla = sFmla & "'" & oRow.Cells(3).Text.Trim & "',"
                                        Catch excep As Exception
                                        End Try
                                    Next
                                End If
                                ' Each key was appended as a quoted item plus a comma, so the
                                ' trailing comma is cut here; keys P1 and P2 give "'P1','P2',",
                                ' which becomes "'P1','P2'".
                                sFmla = sFmla.Remove(sFmla.Length - 1, 1)
                                ' The quoted list goes to ls_ProjectFromReminder; the combo boxes
                                ' get the active row's key before cmdBegin_Click starts the
                                ' review.
                                .ls_ProjectFromReminder = sFmla
                                .cmbProject.Text = gridReminder.ActiveRow.Cells(3).Text
                                .cmbProject2.Text = CStr(gridReminder.ActiveRow.Cells(3).Value())
                                .cmdBegin_Click()
                            End With
                        End If
                    End If
                ' Both time-entry reminders share this branch; the two differ only in the approval
                ' status used below.
                Case "TIMEENTRY", "UNSUBMITTEDTIMEENTRY"
                    If Not frmMain.DefInstance.MainMenu.Tools("mnuSheetView").SharedProps.Enabled Then
                        MessageBox.Show(My.Resources.MsgPermissions, My.Resources.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        GoTo evl
                    End If
                    Dim ls_EmpID As String
                    Dim li_ApprovalStatus As Integer
                    Dim ls_Where As String
                    Dim bIsViewByEmployee As Boolean
                    Dim ls_Fmla As String
                    Dim ls_GetSub As String

                    ls_EmpID = gridReminder.ActiveRow.Cells(3).Text
                    ' Approval status 1 selects entries through their latest workflow step; the
                    ' unsubmitted variant uses 0 and a plain query on TimeEntry.
                    li_ApprovalStatus = 1
                    If Trim(CStr(gridReminder.Selected.Rows(0).Cells("FromName").Value)).ToUpper = "UNSUBMITTEDTIMEENTRY" Then
                        li_ApprovalStatus = 0
                    End If

                    'Check for View By Project
                    bIsViewByEmployee = True
                    ' When the toolbar toggle's caption reads "View By" plus the employee label,
                    ' the key in column 3 is treated as a project ID; otherwise it is treated as
                    ' an employee ID.
                    If (TB.Tools("kViewByPrjEmp").SharedProps.Caption = "View By " & gs_Employee_CusLabels(0)) Then
                        bIsViewByEmployee = False
                    Else
                        bIsViewByEmployee = True
                    End If

                    If bIsViewByEmployee Then
                        ' Single quotes in the key are doubled so the value stays inside its SQL
                        ' string literal; ls_Where is used only by the status-0 query.
                        ls_Where = " Where EmployeeID='" & ls_EmpID.Replace("'", "''") & "' AND ApprovalStatus = " & li_ApprovalStatus
                    Else
                        ls_Where = " Where ProjectID='" & ls_EmpID.Replace("'", "''") & "' AND ApprovalStatus = " & li_ApprovalStatus
                    End If

                    ls_Fmla = "SELECT DISTINCT TimeEntry.TEDate, TimeEntry.ProjectID, TimeEntry.EmployeeID, TimeEntry.ActivityID, TimeEntry.StartTime, TimeEntry.StopTime, TimeEntry.TEHours, TimeEntry.aHours, TimeEntry.TEDescription, TimeEntry.ProjectName, TimeEntry.TEBill, TimeEntry.TEMemoExists, TimeEntry.TEPosted, TimeEntry.isSub, TimeEntry.LastUpdated, TimeEntry.QBLinkID, TimeEntry.TEBillRate, TimeEntry.TEBillStatus, TimeEntry.TECompTime, TimeEntry.TECostRate, TimeEntry.TEFlag1, TimeEntry.TEFlag2, TimeEntry.TEFlag3, TimeEntry.TEID,"
                    ' Jet reads the memo column as it is; for other providers it is converted to
                    ' VARCHAR(8000), which SQL Server requires before DISTINCT can apply to a text
                    ' column.
                    If gs_DataProvider.ToUpper = "JET" Then
                        ls_Fmla = ls_Fmla & " TimeEntry.TEMemo, "
                    Else
                        ls_Fmla = ls_Fmla & " CONVERT(VARCHAR(8000),TimeEntry.TEMemo) AS TEMemo, "
                    End If
                    ls_Fmla = ls_Fmla & " TimeEntry.TEOT, TimeEntry.TETax1, TimeEntry.TETax2, TimeEntry.TETax3, TimeEntry.TETaxFlag, TimeEntry.TEXtraWork, TimeEntry.TransactionID, TimeEntry.TransNumOld, TimeEntry.ApprovedBy, TimeEntry.ApprovalStatus, TimeEntry.WUD,TimeEntry.Classification "
                    If gs_DataProvider.ToUpper = "JET" Then
                        ' WUD2 turns the WUD factor into a percentage offset: WUD 1 gives 0, 1.15
                        ' gives 15 and 0.9 gives -10. For WUD 0, no Jet SWITCH condition matches,
                        ' giving Null, while the CASE form gives -100.
                        ls_Fmla = ls_Fmla & ",SWITCH(TimeEntry.WUD = 1,  0, TimeEntry.WUD <> 0,(TimeEntry.WUD * 100 - 100)) AS WUD2 "
                    Else
                        ls_Fmla = ls_Fmla & ",WUD2 = CASE WHEN TimeEntry.WUD = 1 THEN 0 ELSE (TimeEntry.WUD * 100 - 100) END "
                    End If

                    ls_Fmla = ls_Fmla & ",ShowMemoOnInvoice,ShowMemoOnJournal,VendorBillID,Other1,Other2,Other3,CreatedOn,LineNumber "
                    If gs_DataProvider.ToUpper = "JET" Then
                        ' IsVendorBill is 1 when the entry carries a vendor bill ID and 0 when
                        ' VendorBillID is null.
                        ls_Fmla = ls_Fmla & ",SWITCH(VendorBillID IS NULL,  0,VendorBillID IS  NOT NULL,1) AS IsVendorBill "
                    Else
                        ls_Fmla = ls_Fmla & ",IsVendorBill = CASE WHEN TimeEntry.VendorBillID IS NULL THEN 0 ELSE 1 END"
                    End If
                    If gs_DataProvider.ToUpper = "JET" Then
                        ' Linked is 1 when any of the four link IDs is set, and 0 only when all
                        ' four are null.
                        ls_Fmla = ls_Fmla & ",SWITCH(Not (QBLinkID Is Null AND ptlinkid Is Null AND  MYOBLinkID Is Null AND SBAlinkID Is Null),1, (QBLinkID Is Null AND ptlinkid Is Null AND  MYOBLinkID Is Null AND SBAlinkID Is Null),0) AS Linked "
                    Else
                        ls_Fmla = ls_Fmla & ",Linked = CASE WHEN TimeEntry.QBLinkID IS NULL AND ptlinkid Is Null AND  MYOBLinkID Is Null AND SBAlinkID Is Null THEN 0 ELSE 1 END "
                    End If
                    ls_Fmla = ls_Fmla & ",HasLinkedFiles "
                    If li_ApprovalStatus <> 0 Then
                        ls_Fmla = ls_Fmla & " FROM TimeEntry INNER JOIN "
                        ' The derived table finds the latest LastUpdated for each record and
                        ' workflow type, then joins back to keep only that workflow row, so older
                        ' steps of the same record are ignored.
                        ls_Fmla = ls_Fmla & " ( SELECT WorkFlow.LinkedRecordID, Workflow.WorkFlowType FROM WorkFlow INNER JOIN"
                        ls_Fmla = ls_Fmla & " (SELECT WorkFlow.LinkedRecordID, WorkFlow.WorkFlowType, Max(WorkFlow.LastUpdated) AS MaxOfLastUpdated"
                        ls_Fmla = ls_Fmla & " FROM WorkFlow GROUP BY WorkFlow.LinkedRecordID, WorkFlow.WorkFlowType) LastWFItems"
                        ls_Fmla = ls_Fmla & " ON (WorkFlow.LinkedRecordID = LastWFItems.LinkedRecordID AND WorkFlow.WorkFlowType = LastWFItems.WorkFlowType AND WorkFlow.LastUpdated ="
                        ls_Fmla = ls_Fmla & " LastWFItems.MaxofLastUpdated)"
                        ' Only latest steps whose entry type and action match the listed values
                        ' are kept; users other than SUPERVISOR see only steps sent to their own
                        ' user ID.
                        ls_Fmla = ls_Fmla & " WHERE (WorkFlow.EntryType = 8) AND (WorkFlow.WorkFlowAction=1 OR WorkFlow.WorkFlowAction=3) "
                        If gs_UserID.ToUpper <> "SUPERVISOR" Then
                            ls_Fmla = ls_Fmla & " AND (WorkFlow.SentTo='" & gs_UserID.Replace("'", "''") & "')"
                        End If
                        ls_Fmla = ls_Fmla & " ) WorkFlow "
                        ls_Fmla = ls_Fmla & " ON TimeEntry.TEID=WorkFlow.LinkedRecordID "
                        ls_Fmla = ls_Fmla & " WHERE "
                        If bIsViewByEmployee Then
                            ls_Fmla = ls_Fmla & " EmployeeID='" & ls_EmpID.Replace("'", "''") & "'"
                        Else
                            ls_Fmla = ls_Fmla & " ProjectID='" & ls_EmpID.Replace("'", "''") & "'"
                        End If
                        ' A workflow-type tag in column 0's text narrows the join to that type;
                        ' with no tag, all types are kept.
                        If gridReminder.ActiveRow.Cells(0).Text.Contains("[Billing and Payroll]") Then
                            ls_Fmla = ls_Fmla & " AND WorkFlowType='Billing and Payroll'"
                        ElseIf gridReminder.ActiveRow.Cells(0).Text.Contains("[Billing]") Then
                            ls_Fmla = ls_Fmla & " AND WorkFlowType='Billing'"
                        ElseIf gridReminder.ActiveRow.Cells(0).Text.Contains("[Payroll]") Then
                            ls_Fmla = ls_Fmla & " AND WorkFlowType='Payroll'"
                        End If
                        ls_Fmla = ls_Fmla & ";"

                    Else
                        ls_Fmla = ls_Fmla & " FROM TimeEntry" & ls_Where & ";"
                    End If
                    ' The time card form is shown before its filters are set, and its dataset is
                    ' then filled directly with the query built above.
                    With frmTimeCard.DefInstance
                        If Not gb_NonMdi Then .MdiParent = frmMain.DefInstance
                        .Show()
                        If bIsViewByEmployee Then
                            ls_GetSub = "SELECT isSub FROM Employee WHERE EmployeeID='" & ls_EmpID.Replace("'", "''") & "';"
                            ' The isSub lookup picks the view-by label: a result of "0" means the
                            ' employee label, and any other result means the vendor label.
                            If gf_ExecuteQueryScalar(ls_GetSub, cnGlobal, False) = "0" Then
                                .cmbViewBy.Text = gs_Employee_CusLabels(0)
                            Else
                                .cmbViewBy.Text = gs_Vendor_CusLabels(0)
                            End If
                            .cmbEmp.Text = ls_EmpID
                        Else
                            .cmbViewBy.Text = gs_Project_CusLabels(0)
                            .cmbProj.Text = ls_EmpID
                        End If
                        ' Old rows are cleared first, since Fill adds to an existing table.
                        If (Not (.dsTC.Tables("dataTE")) Is Nothing) Then .dsTC.Tables("dataTE").Clear()
                        .OleDbDataAdapter1.SelectCommand.CommandText = ls_Fmla
                        .OleDbDataAdapter1.SelectCommand.Connection = cnGlobal
                        .OleDbDataAdapter1.Fill(.dsTC, "dataTE")
                        ' The first loaded row is activated and selected; with no rows returned,
                        ' Rows(0) throws and the outer Catch ends the handler.
                        .gridTE.Rows(0).Activated = True
                        .gridTE.Rows(0).Selected = True

                    End With

                ' Mirrors the time-entry branch for expense logs: same status rule, view-by rule
                ' and workflow join, but with its own column list, a different entry-type value
                ' and ExpenseLog as the source.
                Case "EXPENSELOG", "UNSUBMITTEDEXPENSELOG"
                    If Not frmMain.DefInstance.MainMenu.Tools("mnuProjectsExpense").SharedProps.Enabled Then
                        MessageBox.Show(My.Resources.MsgPermissions, My.Resources.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        GoTo evl
                    End If

                    Dim ls_EmpID As String
                    Dim li_ApprovalStatus As Integer
                    Dim ls_Where As String
                    Dim bIsViewByEmployee As Boolean
                    Dim ls_GetSub As String

                    ls_EmpID = gridReminder.ActiveRow.Cells(3).Text
                    li_ApprovalStatus = 1
                    If Trim(CStr(gridReminder.Selected.Rows(0).Cells("FromName").Value)).ToUpper = "UNSUBMITTEDEXPENSELOG" Then

                        li_ApprovalStatus = 0
                    End If


                    'Check for View By Project
                    bIsViewByEmployee = True
                    ' Same caption test as the time-entry branch: the employee-label caption makes
                    ' the key a project ID.
                    If (TB.Tools("kViewByPrjEmp").SharedProps.Caption = "View By " & gs_Employee_CusLabels(0)) Then
                        bIsViewByEmployee = False
                    Else
                        bIsViewByEmployee = True
                    End If

                    If bIsViewByEmployee Then
                        ls_Where = " Where EmployeeID='" & ls_EmpID.Replace("'", "''") & "' AND ApprovalStatus = " & li_ApprovalStatus
                    Else
                        ls_Where = " Where ProjectID='" & ls_EmpID.Replace("'", "''") & "' AND ApprovalStatus = " & li_ApprovalStatus
                    End If

                    Dim ls_Fmla As String
                    If li_ApprovalStatus <> 0 Then

                        ls_Fmla = "SELECT DISTINCT ELID,EmployeeID,ProjectID,ExpID,ELDescription,ELCost,ELMarkup,ELBillable,ELChgAmt,"
                        If gs_DataProvider.ToUpper = "JET" Then
                            ls_Fmla = ls_Fmla & " Expenselog.ELMemo, "
                        Else
                            ' As in the time-entry query, the memo is converted for non-Jet
                            ' providers so the DISTINCT select can include it.
                            ls_Fmla = ls_Fmla & " CONVERT(VARCHAR(8000),Expenselog.ELMemo) AS ELMemo, "
                        End If
                        ls_Fmla = ls_Fmla & "ELBilled,ELDate,TransactionID,ELUnits,TransNumOld,ELMemoFlag"
                        ls_Fmla = ls_Fmla & ",ELPosted,ELFlag1,ELFlag2,ELFlag3,ELTax1,ELTax2,ELTax3,ELTaxFlag,Reimbursable"
                        ls_Fmla = ls_Fmla & ",ELPaid,isSub,IsProduct,Expenselog.LastUpdated,QBLinkID,ApprovedBy,ApprovalStatus,WUD"
                        ls_Fmla = ls_Fmla & ",SBALinkID,PTLinkID,MYOBLinkID,DatePaid,ShowMemoOnInvoice,ShowMemoOnJournal"
                        ls_Fmla = ls_Fmla & ",VendorBillID,ExpType,Other1,Other2,Other3,CreatedOn,LineNumber,ELXtra"
                        ls_Fmla = ls_Fmla & ",HasLinkedFiles,BRID,Classification,PurchaseTaxRate "
                        ' The join keeps only each expense's latest workflow step per type,
                        ' limited to the allowed actions and, for non-supervisors, to steps sent
                        ' to the current user.
                        ls_Fmla = ls_Fmla & " FROM Expenselog INNER JOIN "
                        ls_Fmla = ls_Fmla & " (SELECT WorkFlow.LinkedRecordID, Workflow.WorkFlowType FROM WorkFlow INNER JOIN"
                        ls_Fmla = ls_Fmla & " (SELECT WorkFlow.LinkedRecordID, WorkFlow.WorkFlowType, Max(WorkFlow.LastUpdated) AS MaxOfLastUpdated"
                        ls_Fmla = ls_Fmla & " FROM WorkFlow GROUP BY WorkFlow.LinkedRecordID, WorkFlow.WorkFlowType) LastWFItems"
                        ls_Fmla = ls_Fmla & " ON (WorkFlow.LinkedRecordID = LastWFItems.LinkedRecordID AND WorkFlow.WorkFlowType = LastWFItems.WorkFlowType AND WorkFlow.LastUpdated ="
                        ls_Fmla = ls_Fmla & " LastWFItems.MaxofLastUpdated)"
                        ls_Fmla = ls_Fmla & " WHERE (WorkFlow.EntryType = 7) AND (WorkFlow.WorkFlowAction=1 OR WorkFlow.WorkFlowAction=3) "
                        If gs_UserID.ToUpper <> "SUPERVISOR" Then
                            ls_Fmla = ls_Fmla & " AND (WorkFlow.SentTo='" & gs_UserID.Replace("'", "''") & "')"
                        End If
                        ls_Fmla = ls_Fmla & " ) WorkFlow "
                        ls_Fmla = ls_Fmla & " ON Expenselog.ELID=WorkFlow.LinkedRecordID "
                        ls_Fmla = ls_Fmla & " WHERE "
                        If bIsViewByEmployee Then
                            ls_Fmla = ls_Fmla & " EmployeeID='" & ls_EmpID.Replace("'", "''") & "'"
                        Else
                            ls_Fmla = ls_Fmla & " ProjectID='" & ls_EmpID.Replace("'", "''") & "'"
                        End If
                        If gridReminder.ActiveRow.Cells(0).Text.Contains("[Billing and Payroll]") Then
                            ls_Fmla = ls_Fmla & " AND WorkFlowType='Billing and Payroll'"
                        ElseIf gridReminder.ActiveRow.Cells(0).Text.Contains("[Billing]") Then
                            ls_Fmla = ls_Fmla & " AND WorkFlowType='Billing'"
                        ElseIf gridReminder.ActiveRow.Cells(0).Text.Contains("[Payroll]") Then
                            ls_Fmla = ls_Fmla & " AND WorkFlowType='Payroll'"
                        End If
                        ls_Fmla = ls_Fmla & ";"
                    Else
                        ' Unsubmitted reminders load every column of the matching ExpenseLog rows
                        ' using the status-0 filter built earlier.
                        ls_Fmla = "SELECT * FROM ExpenseLog"
                        ls_Fmla = ls_Fmla & ls_Where & ";"
                    End If
                    With frmExpLog.DefInstance
                        If Not gb_NonMdi Then .MdiParent = frmMain.DefInstance
                        .Show()

                        If bIsViewByEmployee Then
                            ls_GetSub = "SELECT isSub FROM Employee WHERE EmployeeID='" & ls_EmpID.Replace("'", "''") & "';"
                            If gf_ExecuteQueryScalar(ls_GetSub, cnGlobal, False) = "0" Then
                                .cmbViewBy.Text = gs_Employee_CusLabels(0)
                            Else
                                .cmbViewBy.Text = gs_Vendor_CusLabels(0)
                            End If
                            .cmbEmp.Text = ls_EmpID
                        Else
                            .cmbViewBy.Text = gs_Project_CusLabels(0)
                            .cmbProj.Text = ls_EmpID
                        End If
                        ' Clearing the DataEL table before Fill keeps the grid from showing rows
                        ' left over from the previous load.
                        If (Not (.f_dsExpenseLog.Tables("DataEL")) Is Nothing) Then .f_dsExpenseLog.Tables("DataEL").Clear()
                        .f_daExpenseLog.SelectCommand.CommandText = ls_Fmla
                        .f_daExpenseLog.SelectCommand.Connection = cnGlobal
                        .f_daExpenseLog.Fill(.f_dsExpenseLog, "DataEL")
                        ' As with time entries, the first row is activated, and an empty result
                        ' ends the handler through the outer Catch.
                        .gridEl.Rows(0).Activated = True
                        .gridEl.Rows(0).Selected = True
                    End With

                Case "PROJECT"
                    If Not frmMain.DefInstance.MainMenu.Tools("menuProject").SharedProps.Enabled Then
                        MessageBox.Show(My.Resources.MsgPermissions, My.Resources.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        GoTo evl
                    End If
                    Cursor.Current = Cursors.WaitCursor
                    If Not gb_NonMdi Then frmProject.DefInstance.MdiParent = frmMain.DefInstance
                    frmProject.DefInstance.Show()
                    ' The project key goes into the project form's search box, and
                    ' fp_FindRow(False) is then called to move to that record.
                    CType(frmProject.DefInstance.TB.Tools("kSearch"), Infragistics.Win.UltraWinToolbars.TextBoxTool).Text() = gridReminder.ActiveRow.Cells(3).Text
                    frmProject.DefInstance.fp_FindRow(False)
                    Cursor.Current = Cursors.Default
                    ' DoEvents lets pending window messages run after the project form opens.
                    Application.DoEvents()

                Case "IR"
                    If Not frmMain.DefInstance.MainMenu.Tools("mnuBillingInvoiceReview").SharedProps.Enabled Then
                        MessageBox.Show(My.Resources.MsgPermissions, My.Resources.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        GoTo evl
                    End If

                    With frmInvRev.DefInstance
                        If Not gb_NonMdi Then .MdiParent = frmMain.DefInstance
                        .Show()
                        ' fs_FromReminder receives the key from column 3 before the refresh that
                        ' loads the invoice list.
                        .fs_FromReminder = gridReminder.ActiveRow.Cells(3).Text
                        ' Column 0 text starting with "Draft" switches the review to drafts; the
                        ' change handler is called directly so its filter takes effect before
                        ' cmdRefresh_Click.
                        If gridReminder.ActiveRow.Cells(0).Text.StartsWith("Draft") Then
                            .chkDraftInv.Checked = True
                            .chkDraftInv_CheckedChanged(Nothing, Nothing)
                        End If
                        .cmdRefresh_Click()
                    End With

                Case "PO"
                    Cursor.Current = Cursors.WaitCursor
                    With frmMain.DefInstance
                        Dim lo_Tool As ToolBase 'kPurchaseOrder
                        ' The purchase-order form is opened by calling the main menu's accounting
                        ' handler with a built ToolClickEventArgs, the same path as clicking the
                        ' menu tool.
                        lo_Tool = .MainMenu.Tools("kPurchaseOrder")
                        If Not lo_Tool Is Nothing Then
                            .mnuAccounting(.MainMenu, New Infragistics.Win.UltraWinToolbars.ToolClickEventArgs(lo_Tool, Nothing))
                        End If
                    End With

                    'open PO form and search the PO project selected
                    If Not My.Forms.m_frmPO Is Nothing Then
                        ' Closing the default instance and then touching frmPO again yields a
                        ' fresh My.Forms instance, which is set to create role, given the global
                        ' connection and shown.
                        frmPO.Close()
                        frmPO.frmRole = frmPO.FormRole.CREATE
                        frmPO.myConn = cnGlobal
                        If Not gb_NonMdi Then
                            frmPO.MdiParent = frmMain.DefInstance
                        Else
                            frmPO.ShowInTaskbar = True
                        End If
                        frmPO.BackColor = gc_FormColor
                        frmPO.Show()
                    End If
                    ' The previous-POs list is opened, the PO key is typed into the combo, and
                    ' fp_CmbPOValueChanged is called to load it.
                    frmPO.lblPrevPOs_Click(Nothing, Nothing)
                    frmPO.cmbPO.Text = gridReminder.ActiveRow.Cells(3).Text
                    frmPO.fp_CmbPOValueChanged()

                    If Not My.Forms.m_frmPO Is Nothing Then
                        ' A minimized PO form is restored; a visible one is brought in front of
                        ' the other windows.
                        If frmPO.WindowState = FormWindowState.Minimized Then
                            frmPO.WindowState = FormWindowState.Normal
                        ElseIf frmPO.Visible Then
                            frmPO.BringToFront()
                        End If
                        Me.Refresh()
                    End If
                Case "PTO"

                    Cursor.Current = Cursors.WaitCursor
                    With frmMain.DefInstance
                        Dim lo_Tool As ToolBase
                        ' Opens time off through the main menu's time and expense handler, as a
                        ' click on that tool would.
                        lo_Tool = .MainMenu.Tools("kPTO")
                        If Not lo_Tool Is Nothing Then
                            .mnuTimeExp(.MainMenu, New Infragistics.Win.UltraWinToolbars.ToolClickEventArgs(lo_Tool, Nothing))
                        End If
                    End With
                    ' As in the PO branch, a loaded form is closed and a fresh default instance is
                    ' shown in the MDI parent or in the taskbar.
                    If Not My.Forms.m_frmPTO Is Nothing Then
                        frmPTO.Close()
                        If Not gb_NonMdi Then
                            frmPTO.MdiParent = frmMain.DefInstance
                        Else
                            frmPTO.ShowInTaskbar = True
                        End If
                        frmPTO.Show()
                        frmPTO.BackColor = gc_FormColor
                    End If
                    ' Setting the same key as both the from and the to employee limits the grid to
                    ' one employee before GetDetailsInGrid loads it.
                    frmPTO.cmbEmpFrom.Text = gridReminder.ActiveRow.Cells(3).Text
                    frmPTO.cmbEmpTo.Text = gridReminder.ActiveRow.Cells(3).Text
                    frmPTO.GetDetailsInGrid()

                Case "VB"
                    Cursor.Current = Cursors.WaitCursor
                    With frmMain.DefInstance
                        Dim lo_Tool As ToolBase
                        ' Opens vendor bills through the accounting menu handler, then, when a
                        ' default instance already exists, reopens it as in the PO branch.
                        lo_Tool = .MainMenu.Tools("kVendorBills")
                        If Not lo_Tool Is Nothing Then
                            .mnuAccounting(.MainMenu, New Infragistics.Win.UltraWinToolbars.ToolClickEventArgs(lo_Tool, Nothing))
                        End If
                    End With

                    If Not My.Forms.m_frmVendorBills Is Nothing Then
                        frmVendorBills.Close()
                        If Not gb_NonMdi Then
                            frmVendorBills.MdiParent = frmMain.DefInstance
                        Else
                            frmVendorBills.ShowInTaskbar = True
                        End If
                        frmVendorBills.Show()
                        frmVendorBills.BackColor = gc_FormColor
                    End If
                    ' The bill lookup runs only when the vendor-bill flag at index 0 is non-zero;
                    ' the list is toggled to previous bills if the label still offers that view.
                    If gi_VendorBillSec(0) <> 0 Then
                        If frmVendorBills.lblPrevInv.Text = "View Previous Bills" Then
                            frmVendorBills.lblPrevInv_Click(Nothing, Nothing)
                        End If
                        Dim sSql As String
                        ' The bill number is looked up in VendorBill, and whatever the scalar
                        ' query returns is placed in the bill combo.
                        sSql = "SELECT BillNumber FROM VendorBill WHERE BillNumber='" & gridReminder.ActiveRow.Cells(3).Text.Replace("'", "''") & "'"
                        frmVendorBills.cmbBillNo.Text = gf_ExecuteQueryScalar(sSql, cnGlobal, False)
                    End If
                Case "TIMER"
                    ' When the timer opens, its reminder is removed: a parent with only this child
                    ' is deleted as a whole group, and otherwise only this row is deleted.
                    If gf_OpenNewTimer(True, gridReminder.ActiveRow.Cells(3).Text) Then
                        If gridReminder.ActiveRow.ParentRow.ChildBands(0).Rows.Count = 1 Then
                            gridReminder.ActiveRow.ParentRow.Delete()
                        Else
                            gridReminder.ActiveRow.Delete()
                        End If
                    End If
                Case "TODOTASKS"
                    'Restriction code
                    If gs_ProdFlavor = "ENT" Or gs_ProdFlavor = "PRO" Or gb_InEvalMode Then
                    Else
                        If gs_ProdFlavor = "BAS" Then
                            MsgBox(My.Resources.BasicMessage, MsgBoxStyle.Information, My.Resources.ApplicationName)
                            Exit Sub
                        Else
                            MsgBox(My.Resources.LiteMessage, MsgBoxStyle.Information, My.Resources.ApplicationName)
                            Exit Sub
                        End If
                    End If
                    'End Security code 
                    If frmTasks.fbAllowRead Then frmTasks.fp_ReadRecords(13, "", gridReminder.ActiveRow.Cells(3).Text)
                Case "PASTDUEVENDORBILLS"
                    ' A refusal from gf_SecurityAllowOpenForm ends the handler before any form is
                    ' opened.
                    If gf_SecurityAllowOpenForm("frmAPPayVendorBill") = False Then Exit Sub

                    Dim lo_Tool As ToolBase

                    lo_Tool = frmMain.DefInstance.MainMenu.Tools("kPayVendorBills")
                    If Not lo_Tool Is Nothing Then
                        frmMain.DefInstance.mnuAccounting(frmMain.DefInstance.MainMenu, New Infragistics.Win.UltraWinToolbars.ToolClickEventArgs(lo_Tool, Nothing))
                    End If

                    ' This branch takes the bill number from column 0, not column 3, selects the
                    ' first tab and the bill-number option, then refreshes and brings the form to
                    ' the front.
                    frmAPPayVendorBill.utcPayBills.Tabs.Item(0).Selected = True
                    frmAPPayVendorBill.optBillNo.Checked = True
                    frmAPPayVendorBill.cmbBillNo.Text = gridReminder.ActiveRow.Cells(0).Text
                    frmAPPayVendorBill.fp_Refresh()
                    frmAPPayVendorBill.BringToFront()
            End Select
        Catch ex As Exception
        End Try

' Permission refusals jump here with GoTo, skipping the rest of their branch.
evl:
    End Sub
#End Region

End Class
