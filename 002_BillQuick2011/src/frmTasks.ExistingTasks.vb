' Sets up the existing-tasks grid on the task form, copies checked tasks into new to-do records,
' and keeps two separate controls consistent. The grid layout handler hides every column, then
' shows and orders a chosen few, attaching an image list for entry type and the form's combos for
' priority, status and assignee. The copy button filters the grid's bound table to checked rows
' and numbers each copy after the current highest task number for the module and linked record. It
' then saves through the form's adapter and refills the grid. The start-date and active-only
' handlers act on other controls and share no state with the grid code.
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win
Partial Public Class frmTasks
    Inherits System.Windows.Forms.Form

#Region "Global Variables"


#End Region

    ''' <summary>
    ''' Runs when the grid's layout is initialized, so each rebinding rebuilds columns, value lists,
    ''' grouping and sorting from scratch.
    ''' </summary>
    Private Sub gridExistingTasks_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles gridExistingTasks.InitializeLayout

        e.Layout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.RowSelect
        e.Layout.Override.SelectTypeRow = Infragistics.Win.UltraWinGrid.SelectType.ExtendedAutoDrag

        Dim liIndex As Integer
        ' Every column is hidden first, so any column not named below stays hidden; only the ones
        ' explicitly set to Hidden = False appear.
        For liIndex = 0 To e.Layout.Bands(0).Columns.Count - 1
            e.Layout.Bands(0).Columns(liIndex).Hidden = True
        Next liIndex

        With e.Layout.Bands(0)
            .Columns("ToDoID").Hidden = True
            .Columns("LinkedRecordId").Hidden = True
            .Columns("LinkedRecordId").Header.Caption = ""

            ' The Selected column is the only editable one; it is the check box the copy button
            ' reads through its "Selected <> 0" filter.
            .Columns("Selected").Hidden = False
            .Columns("Selected").Width = 20
            .Columns("Selected").Header.Caption = ""
            .Columns("Selected").Header.VisiblePosition = 0
            .Columns("Selected").Style = ColumnStyle.CheckBox
            .Columns("Selected").CellActivation = Activation.AllowEdit
            .Columns("Selected").CellClickAction = CellClickAction.Edit

            .Columns("EntryType").Hidden = False
            .Columns("EntryType").Header.Caption = ""
            .Columns("EntryType").Header.VisiblePosition = 1
            .Columns("EntryType").CellActivation = Activation.Disabled
            ' Any failure while building the entry-type image list is swallowed, leaving the
            ' column with plain values and the rest of the layout still applied.
            Try
                Dim lvlistEntryType As Infragistics.Win.ValueList
                Dim lVListItem As Infragistics.Win.ValueListItem
                ' Removing the list at index 0 before adding one keyed "EntryType" keeps a repeat
                ' initialization from finding that key already present, provided that list is the
                ' only one.
                If e.Layout.ValueLists.Count > 0 Then e.Layout.ValueLists.Remove(0)

                lvlistEntryType = e.Layout.ValueLists.Add("EntryType")

                ' Each item maps a stored EntryType value (0, 1, 2, 3 or 17) to a centred picture;
                ' a value outside those five gets no picture.
                lvlistEntryType.DisplayStyle = Infragistics.Win.ValueListDisplayStyle.DataValueAndPicture
                lVListItem = lvlistEntryType.ValueListItems.Add(0)
                lVListItem.Appearance.Image = My.Resources.Employee
                lVListItem.Appearance.ImageHAlign = Infragistics.Win.HAlign.Center

                lVListItem = lvlistEntryType.ValueListItems.Add(1)
                lVListItem.Appearance.Image = My.Resources.vendor
                lVListItem.Appearance.ImageHAlign = Infragistics.Win.HAlign.Center

                lVListItem = lvlistEntryType.ValueListItems.Add(2)
                lVListItem.Appearance.Image = My.Resources.Client
                lVListItem.Appearance.ImageHAlign = Infragistics.Win.HAlign.Center

                lVListItem = lvlistEntryType.ValueListItems.Add(3)
                lVListItem.Appearance.Image = My.Resources.Project
                lVListItem.Appearance.ImageHAlign = Infragistics.Win.HAlign.Center

                lVListItem = lvlistEntryType.ValueListItems.Add(17)
                lVListItem.Appearance.Image = My.Resources.General
                lVListItem.Appearance.ImageHAlign = Infragistics.Win.HAlign.Center

                e.Layout.Bands(0).Columns("EntryType").ValueList = lvlistEntryType
            Catch ex As Exception

            End Try

            .Columns("Subject").Hidden = False
            .Columns("Subject").Header.Caption = "Description"
            .Columns("Subject").Header.VisiblePosition = 2
            .Columns("Subject").CellActivation = Activation.Disabled

            .Columns("StartDate").Width = 70
            .Columns("StartDate").Hidden = True
            .Columns("StartDate").Header.Caption = "Start Date"
            .Columns("StartDate").Header.VisiblePosition = 3
            .Columns("StartDate").CellActivation = Activation.Disabled

            .Columns("EndDate").Width = 70
            .Columns("EndDate").Hidden = True
            .Columns("EndDate").Header.Caption = "End Date"
            .Columns("EndDate").Header.VisiblePosition = 4
            .Columns("EndDate").CellActivation = Activation.Disabled

            .Columns("Priority").Width = 70
            .Columns("Priority").Hidden = False
            .Columns("Priority").Header.Caption = "Priority"
            .Columns("Priority").Header.VisiblePosition = 5
            ' Using the form's combo as the value list makes the cell show the combo's display
            ' text for the stored value rather than the raw value.
            .Columns("Priority").ValueList = cmbPriority
            .Columns("Priority").CellActivation = Activation.Disabled

            .Columns("Status").Width = 70
            .Columns("Status").Hidden = True
            .Columns("Status").Header.Caption = "Status"
            .Columns("Status").Header.VisiblePosition = 6
            .Columns("Status").ValueList = cmbStatus
            .Columns("Status").CellActivation = Activation.Disabled

            .Columns("PercentComplete").Hidden = True
            .Columns("PercentComplete").Header.Caption = "% (Complete)"
            .Columns("PercentComplete").Header.VisiblePosition = 7
            .Columns("PercentComplete").CellActivation = Activation.Disabled

            .Columns("RemindOn").Hidden = True
            .Columns("RemindOn").Header.Caption = "Remind On"
            .Columns("RemindOn").Header.VisiblePosition = 8
            .Columns("RemindOn").CellActivation = Activation.Disabled

            ' Task owners are shown only when fbAllowRUDForAllEmpData is True.
            If fbAllowRUDForAllEmpData = False Then
                .Columns("OwnerID").Hidden = True
            Else
                .Columns("OwnerID").Hidden = False
            End If

            .Columns("OwnerID").Header.Caption = "Created By"
            .Columns("OwnerID").Header.VisiblePosition = 9
            .Columns("OwnerID").CellActivation = Activation.Disabled

            .Columns("AssignedTo").Hidden = False
            .Columns("AssignedTo").Header.Caption = "Assigned To"
            .Columns("AssignedTo").Header.VisiblePosition = 10
            .Columns("AssignedTo").ValueList = cmbAssignedTo
            .Columns("AssignedTo").CellActivation = Activation.Disabled

            .Columns("DateCompleted").Hidden = True
            .Columns("DateCompleted").Header.Caption = "Date Completed"
            .Columns("DateCompleted").Header.VisiblePosition = 11
            .Columns("DateCompleted").CellActivation = Activation.Disabled

            .Columns("Notes").Hidden = True
            .Columns("Notes").Header.Caption = "Notes"
            .Columns("Notes").Header.VisiblePosition = 12
            .Columns("Notes").CellActivation = Activation.Disabled

            .Columns("LastUpdated").Hidden = True
            .Columns("LastUpdated").Header.Caption = "LastUpdated"
            .Columns("LastUpdated").Header.VisiblePosition = 13
            .Columns("LastUpdated").CellActivation = Activation.Disabled
        End With
        ' Both sorted columns are added with group-by set, so rows are grouped by entry type and
        ' then by linked record, ascending. The group-by box itself stays hidden so the grouping
        ' can't be changed by dragging.
        gridExistingTasks.DisplayLayout.GroupByBox.Hidden = True
        gridExistingTasks.DisplayLayout.ViewStyleBand = Infragistics.Win.UltraWinGrid.ViewStyleBand.OutlookGroupBy
        gridExistingTasks.DisplayLayout.GroupByBox.Style = GroupByBoxStyle.Compact
        gridExistingTasks.DisplayLayout.Bands(0).SortedColumns.Add(gridExistingTasks.DisplayLayout.Bands(0).Columns("EntryType"), False, True)
        gridExistingTasks.DisplayLayout.Bands(0).SortedColumns.Add(gridExistingTasks.DisplayLayout.Bands(0).Columns("LinkedRecordID"), False, True)
        ' Groups are expanded, including nested ones, so tasks are visible without clicking open
        ' each group.
        gridExistingTasks.Rows.ExpandAll(True)
        gridExistingTasks.DisplayLayout.ViewStyle = ViewStyle.SingleBand
        ' Applies the application's shared colour scheme to this grid, passed as sender.
        mdlGProc.gp_SetColorScheme(sender, False, False, True, True, 10, 0)
    End Sub

    Private Sub cmbExistingTasks_EditorButtonClick(ByVal sender As Object, _
                                              ByVal e As Infragistics.Win.UltraWinEditors.EditorButtonEventArgs) _
                                                            Handles cmbExistingTasks.EditorButtonClick
        ' Only the "kCopy" editor button is handled; any other button key does nothing.
        If e.Button.Key = "kCopy" Then
            Dim lobjCopy As DataTable = DirectCast(gridExistingTasks.DataSource, DataTable)
            Dim lobjGridDataView As DataView
            Dim lobjRow As DataRow
            Dim lnItemCount As Integer
            Dim lsMaxNum As String

            lobjGridDataView = lobjCopy.DefaultView
            ' The filter is set on the table's DefaultView, the view the grid shows, so unchecked
            ' rows briefly drop out of it. The Finally block clears it whether the user declines,
            ' nothing is checked, or the save throws.
            lobjGridDataView.RowFilter = "Selected <> 0"
            Try

                If lobjGridDataView.Count > 0 Then
                    If (MessageBox.Show("Are you sure you want to copy the selected task(s)?", My.Resources.ApplicationName, _
                           MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes) Then
                        ' The highest existing task number is scoped to the current module, and
                        ' for non-General modules also to the current linked record. Single quotes
                        ' are doubled, so O'Neil becomes O''Neil inside the literal.
                        lsMaxNum = "SELECT MAX(TaskNumber) FROM ToDoTable WHERE EntryType = " & CInt(feModuleID)
                        If feModuleID <> enTables.General Then
                            lsMaxNum = lsMaxNum & " AND LinkedRecordId = '" & Replace(fsParticularLinkedRecordID, "'", "''") & "'"
                        End If
                        lsMaxNum = lsMaxNum & " ;"
                        lsMaxNum = gf_ExecuteQueryScalar(lsMaxNum, cnGlobal, False)
                        ' An empty scalar result means no tasks exist in that scope yet; treating
                        ' it as "0" makes the first copy number 1.
                        If lsMaxNum.Trim = "" Then
                            lsMaxNum = "0"
                        End If
                        ' Copies are numbered consecutively after the maximum. With a maximum of 7
                        ' and three checked rows, the copies get 8, 9 and 10.
                        For lnItemCount = 0 To lobjGridDataView.Count - 1
                            lobjRow = f_dsToDo.Tables("ToDoTable").NewRow
                            lobjRow("ToDoID") = System.Guid.NewGuid
                            lobjRow("Subject") = lobjGridDataView(lnItemCount)("Subject")
                            lobjRow("Priority") = lobjGridDataView(lnItemCount)("Priority")
                            lobjRow("Status") = lobjGridDataView(lnItemCount)("Status")
                            lobjRow("AssignedTo") = lobjGridDataView(lnItemCount)("AssignedTo")
                            lobjRow("PercentComplete") = 0
                            lobjRow("Notes") = lobjGridDataView(lnItemCount)("Notes")
                            lobjRow("OwnerID") = gs_UserID
                            lobjRow("EntryType") = feModuleID
                            lobjRow("LinkedRecordId") = fsParticularLinkedRecordID
                            ' LastUpdated is stored as the current UTC time in ISO text form.
                            lobjRow("LastUpdated") = (gf_ConvertDateToISOFormat(System.TimeZone.CurrentTimeZone.ToUniversalTime(Now)))
                            ' lsMaxNum holds text, so each step converts it to an integer, adds
                            ' one and stores the result back as text.
                            lsMaxNum = CInt(lsMaxNum) + 1
                            lobjRow("TaskNumber") = lsMaxNum
                            f_dsToDo.Tables("ToDoTable").Rows.Add(lobjRow)
                        Next lnItemCount
                        f_daToDoTable.Update(f_dsToDo.Tables("ToDoTable"))
                        fp_FillExistingTasksGrid()
                    End If
                Else
                    MessageBox.Show("Please select the items you want to copy and then click this button.", My.Resources.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            Finally
                lobjGridDataView.RowFilter = Nothing
            End Try
        End If
    End Sub

    Private Sub dtpStardDate_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpStardDate.ValueChanged
        ' Keeps the end date from falling before the start date. Moving the start past the end
        ' drags the end forward, while moving the start earlier leaves the end unchanged.
        If dtpEndDate.Value < dtpStardDate.Value Then
            dtpEndDate.Value = dtpStardDate.Value
        End If
    End Sub

    Private Sub chkActiveOnly_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkActiveOnly.CheckedChanged
        Try
            ' Acts on gridToDo, not the existing-tasks grid. Clearing the Status conditions before
            ' adding the "Active" match keeps conditions from piling up on repeated checks.
            ' Unchecking just clears them, and any error is ignored.
            If chkActiveOnly.Checked Then
                gridToDo.Rows.ColumnFilters("Status").FilterConditions.Clear()
                gridToDo.Rows.ColumnFilters("Status").FilterConditions.Add(FilterComparisionOperator.Like, "Active")
            Else
                gridToDo.Rows.ColumnFilters("Status").FilterConditions.Clear()
            End If
        Catch ex As Exception
        End Try
    End Sub

End Class
