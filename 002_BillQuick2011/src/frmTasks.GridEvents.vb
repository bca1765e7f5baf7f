' Restores the task form's window and toolbar state from stored per-form settings, and handles
' events for three lookup dropdowns and the task grid. The dropdowns blank any text that matches
' no row, refuse quote keystrokes, and act as value lists that turn stored AssignedTo, Status and
' Priority values into display text in the grid. Grid handlers prompt to save pending edits before
' another row activates, confirm and log deletions, and then send the deleted rows to the database
' through the form's data adapter. When the form is not opened from another form, tasks are
' grouped by EntryType and then LinkedRecordID, and each group row's caption is rewritten from its
' linked-record kind.
Imports System.Data.OleDb
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinToolbars
Partial Public Class frmTasks
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Applies the saved settings in order: bounds or maximized state, toolbar dock side, fit
    ''' toggles, memo panel state, then date-picker ranges. Any exception ends the method silently,
    ''' so one bad stored value skips every setting after it.
    ''' </summary>
    Private Sub fp_GetRegSettings()
        Try
            'set the bounds from the registry.
            If gf_GetRegSetting("BQ2011", Me.Name, "State", "0") <> "2" Then
                Me.SetBounds(CInt(gf_GetRegSetting("BQ2011", Me.Name, "Left", "0")), CInt(gf_GetRegSetting("BQ2011", Me.Name, "Top", "0")), CInt(gf_GetRegSetting("BQ2011", Me.Name, "Width", "710")), CInt(gf_GetRegSetting("BQ2011", Me.Name, "height", "550")))
                ' DoEvents processes pending window messages so the new bounds take effect before
                ' gp_SetFormPosition runs.
                Application.DoEvents()
            Else
                Me.WindowState = FormWindowState.Maximized
            End If
            gp_SetFormPosition(Me, 0, 0, False, False)
            ' Only a stored "1" docks the first toolbar on the left; any other value leaves its
            ' designer position.
            If gf_GetRegSetting("BQ2011", Me.Name, "DockedPosition", "0") = "1" Then
                Me.TB.Toolbars(0).DockedPosition = DockedPosition.Left
            End If
            ' CBool converts the stored text, so "0" gives False and "1" gives True. Best fit
            ' defaults to off and auto fit defaults to on.
            CType(Me.TB.Tools.Item("kBestFit"), StateButtonTool).Checked = CBool(gf_GetRegSetting("BQ2011", Me.Name, "kBestFit", "0"))
            CType(Me.TB.Tools.Item("kAutoFit"), StateButtonTool).Checked = CBool(gf_GetRegSetting("BQ2011", Me.Name, "kAutoFit", "1"))
            RememberCPanelState(Me.Name, Me.grpbxMemo, True)
            Me.dtpStardDate.Value = Now.Date
            Me.dtpStardDate.MinDate = gd_IntialDate
            ' Both pickers start at today and accept dates from gd_IntialDate up to ten years
            ' after today.
            Me.dtpStardDate.MaxDate = DateAdd(DateInterval.Year, 10, Today)
            Me.dtpEndDate.Value = Now.Date
            Me.dtpEndDate.MinDate = gd_IntialDate
            Me.dtpEndDate.MaxDate = DateAdd(DateInterval.Year, 10, Today)
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Closing the dropdown without a selected row clears the typed text, so the box never shows
    ''' text that matches no list row. The Status and AssignedTo handlers below do the same.
    ''' </summary>
    Private Sub cmbPriority_AfterCloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbPriority.AfterCloseUp
        If Me.cmbPriority.SelectedRow Is Nothing Then
            Me.cmbPriority.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Hides the headers and stretches the first column to the control's width, so the dropdown
    ''' looks like a plain list. The "value" column is hidden so that only the display text is
    ''' shown.
    ''' </summary>
    Private Sub cmbPriority_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbPriority.InitializeLayout

        gp_SetColorScheme(sender, False, False, True, True, 10, 0)
        e.Layout.Bands(0).ColHeadersVisible = False
        Me.cmbPriority.DisplayLayout.Bands(0).Columns.Item(0).Width = Me.cmbPriority.Width
        e.Layout.Bands(0).Columns("value").Hidden = True
    End Sub
    Private Sub cmbStatus_AfterCloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbStatus.AfterCloseUp
        If Me.cmbStatus.SelectedRow Is Nothing Then
            Me.cmbStatus.Text = ""
        End If
    End Sub
    Private Sub cmbStatus_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbStatus.InitializeLayout

        gp_SetColorScheme(sender, False, False, True, True, 10, 0)
        e.Layout.Bands(0).ColHeadersVisible = False
        Me.cmbStatus.DisplayLayout.Bands(0).Columns.Item(0).Width = Me.cmbStatus.Width
    End Sub

    Private Sub cmbAssignedTo_AfterCloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbAssignedTo.AfterCloseUp
        If Me.cmbAssignedTo.SelectedRow Is Nothing Then
            Me.cmbAssignedTo.Text = ""
        End If
    End Sub
    Private Sub cmbAssignedTo_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbAssignedTo.InitializeLayout
        ' Builds the AssignedTo dropdown columns and an isSub picture list, so subcontractor rows
        ' show an icon instead of a value.
        Dim vl As ValueList
        Dim vle As ValueListItem
        With e.Layout
            .ScrollBounds = ScrollBounds.ScrollToLastItem
            With .Bands(0)
                .Columns("EmployeeID").Header.Caption = "ID"
                .Columns("EmployeeID").Width = 80
                .Columns("EmpFName").Header.Caption = "First Name"
                .Columns("EmpLName").Header.Caption = "Last Name"
                .Columns("EmpMI").Header.Caption = "MI"
                .Columns("EmpMI").Hidden = True
                .Columns("isSub").Header.Caption = "Sub"
                .Columns("isSub").Width = 25
                ' Each removal shifts the next list down to index 0, so removing index 0 twice
                ' drops the first two lists before isSub is added again.
                If e.Layout.ValueLists.Count > 0 Then
                    e.Layout.ValueLists.Remove(0)
                    e.Layout.ValueLists.Remove(0)
                End If
                vl = e.Layout.ValueLists.Add("isSub")
                vl.DisplayStyle = ValueListDisplayStyle.Picture
                ' An isSub value of 0 shows no image, while -1 (True as a VB integer) shows the
                ' vendor icon, centred.
                vle = vl.ValueListItems.Add(0)
                vle.Appearance.Image = Nothing
                vle.Appearance.ImageHAlign = HAlign.Center
                vle = vl.ValueListItems.Add(-1)
                vle.Appearance.Image = My.Resources.vendor
                vle.Appearance.ImageHAlign = HAlign.Center
                .Columns("isSub").ValueList = vl
            End With
        End With
        gp_SetGridlayout(e, False)
        gp_SetColorScheme(sender, False, False, True, True, 10, 0)
    End Sub

    ''' <summary>
    ''' The three KeyDown handlers pass the key event and their own control to gp_ddkeyup.
    ''' </summary>
    Private Sub cmbPriority_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbPriority.KeyDown
        gp_ddkeyup(e, cmbPriority, True)
    End Sub
    Private Sub cmbStatus_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbStatus.KeyDown
        gp_ddkeyup(e, cmbStatus, True)
    End Sub
    Private Sub cmbAssignedTo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbAssignedTo.KeyDown
        gp_ddkeyup(e, cmbAssignedTo, True)
    End Sub
    ''' <summary>
    ''' Asc 39 is the apostrophe and 34 is the double quote. Either one is mapped to 0, and code 0
    ''' marks the key as handled, so the character never reaches the box. For example, typing '
    ''' gives 39, then 0, then Handled = True. A typed NUL character is discarded the same way. The
    ''' two handlers below follow the same logic.
    ''' </summary>
    Private Sub cmbPriority_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbPriority.KeyPress
        Dim d As Short = Asc(e.KeyChar)
        If d = 39 Or d = 34 Then
            d = 0
        End If
        If d = 0 Then
            e.Handled = True
        End If
    End Sub
    Private Sub cmbStatus_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbStatus.KeyPress
        Dim d As Short = Asc(e.KeyChar)
        If d = 39 Or d = 34 Then
            d = 0
        End If
        If d = 0 Then
            e.Handled = True
        End If
    End Sub
    Private Sub cmbAssignedTo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbAssignedTo.KeyPress
        Dim d As Short = Asc(e.KeyChar)
        If d = 39 Or d = 34 Then
            d = 0
        End If
        If d = 0 Then
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Nothing runs after activation; the save prompt runs before activation in
    ''' gridToDo_BeforeRowActivate.
    ''' </summary>
    Private Sub gridToDo_AfterRowActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridToDo.AfterRowActivate

    End Sub
    ''' <summary>
    ''' Runs after the user confirms a deletion in gridToDo_BeforeRowsDeleted. It persists the
    ''' removal, repositions the grid, and then deals with an empty grid.
    ''' </summary>
    Private Sub gridToDo_AfterRowsDeleted(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridToDo.AfterRowsDeleted
        Try
            If f_dsToDo.HasChanges(DataRowState.Deleted) Then
                f_daToDoTable.Update(f_dsToDo.Tables("ToDoTable").Select(Nothing, Nothing, DataViewRowState.Deleted))
                ' Grouping exists only when the form is not opened from another form. The sort is
                ' refreshed, every group is expanded, and the row at the currency manager's
                ' position among the non-group rows is activated. Errors here are ignored, for
                ' example when that position is past the remaining rows.
                If Not fb_IsFromForm Then
                    Try
                        Me.gridToDo.DisplayLayout.Bands(0).SortedColumns.RefreshSort(True)
                        Me.gridToDo.Rows.ExpandAll(True)
                        Me.gridToDo.Rows.GetAllNonGroupByRows()(cmToDoTasks.Position).Activate()
                    Catch ex As Exception
                    End Try
                End If
                gp_ShowConfirmMessage(My.Resources.MsgDataDeleted, True, True)
            End If
            ' Once the last task is gone, a new blank task is started if adding is allowed.
            ' Otherwise Save is disabled, because there is no row to save.
            If Me.gridToDo.Rows.Count = 0 Then
                If fbAllowAddNew Then
                    fp_AddNew()
                Else
                    Me.TB.Tools.Item("kSave").SharedProps.Enabled = False
                End If
            End If
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, False)
        End Try
    End Sub
    ''' <summary>
    ''' Runs fp_AskForSave before the grid moves to another row, so edits to the row being left are
    ''' resolved first.
    ''' </summary>
    Private Sub gridToDo_BeforeRowActivate(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.RowEventArgs) Handles gridToDo.BeforeRowActivate
        Try
            fp_AskForSave()
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, False)
        End Try
    End Sub

    ''' <summary>
    ''' Public so that other code can also settle unsaved edits. It does nothing until the currency
    ''' manager exists.
    ''' </summary>
    Public Sub fp_AskForSave()
        If cmToDoTasks Is Nothing Then
            Exit Sub
        End If
        ' EndCurrentEdit pushes pending edits from the bound controls into the DataRow. Without
        ' it, HasChanges would not see them.
        cmToDoTasks.EndCurrentEdit()
        ' Only Modified rows trigger the prompt, and No is the default button. Added rows alone do
        ' not trigger it.
        If Me.f_dsToDo.HasChanges(DataRowState.Modified) Then
            If MessageBox.Show(My.Resources.MsgSaveChangesPrevious, My.Resources.ApplicationName, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
                If Not fp_SaveTask() Then
                    Me.f_dsToDo.Tables("ToDoTable").RejectChanges()
                End If
            Else
                Me.f_dsToDo.Tables("ToDoTable").RejectChanges()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Cancels the deletion outright when the user lacks delete permission. Otherwise the grid's
    ''' built-in prompt is replaced with a message box that defaults to No.
    ''' </summary>
    Private Sub gridToDo_BeforeRowsDeleted(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.BeforeRowsDeletedEventArgs) Handles gridToDo.BeforeRowsDeleted
        If Not fbAllowDelete Then
            e.Cancel = True
            Exit Sub
        End If
        e.DisplayPromptMsg = False
        If MessageBox.Show("Are you sure you want to delete the selected Task?", My.Resources.ApplicationName, MessageBoxButtons.YesNo, MessageBoxIcon.Information, MessageBoxDefaultButton.Button2) <> Windows.Forms.DialogResult.Yes Then
            e.Cancel = True
        Else
            ' Writes one event-log line built from the user ID, Chr(246) and "~" separators, the
            ' "To Do List" area, the "Delete" action, and the OwnerID and subject of the row at
            ' the current position.
            WriteToEventLogFile(gs_UserID & "~" & Chr(246) & "~To Do List~" & Chr(246) & "~" & "Delete" & "~" & Chr(246) & "~" & Me.f_dsToDo.Tables("ToDoTable").Rows(Me.cmToDoTasks.Position).Item("OwnerID") & ":" & Me.txtSubject.Text)
        End If
    End Sub
    ''' <summary>
    ''' Top-level group rows are the EntryType groups. The kind is read from the first data row two
    ''' levels down (the first LinkedRecordID group's first task). That kind sets the caption, and
    ''' the stored per-kind setting decides whether the group expands, defaulting to expanded.
    ''' </summary>
    Private Sub gridToDo_InitializeGroupByRow(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeGroupByRowEventArgs) Handles gridToDo.InitializeGroupByRow
        Try
            If e.Row.ParentRow Is Nothing Then ''when grp by box is enabled.
                ' A null EntryType leaves the grid's default caption for that group.
                If e.Row.ChildBands(0).Rows(0).ChildBands(0).Rows(0).Cells("EntryType").Value IsNot DBNull.Value Then
                    If e.Row.ChildBands(0).Rows(0).ChildBands(0).Rows(0).Cells("EntryType").Value = enTables.Clients Then
                        e.Row.Description = gs_Client_CusLabels(0)
                        If gf_GetRegSetting("BQ2011", Me.Name, "ClientExpanded", "True") = "True" Then
                            e.Row.ExpandAll()
                        End If
                    ElseIf e.Row.ChildBands(0).Rows(0).ChildBands(0).Rows(0).Cells("EntryType").Value = enTables.Projects Then
                        e.Row.Description = gs_Project_CusLabels(0)
                        If gf_GetRegSetting("BQ2011", Me.Name, "ProjectExpanded", "True") = "True" Then
                            e.Row.ExpandAll()
                        End If
                    ElseIf e.Row.ChildBands(0).Rows(0).ChildBands(0).Rows(0).Cells("EntryType").Value = enTables.Employees Then
                        e.Row.Description = gs_Employee_CusLabels(0)
                        If gf_GetRegSetting("BQ2011", Me.Name, "EmployeeExpanded", "True") = "True" Then
                            e.Row.ExpandAll()
                        End If
                    ElseIf e.Row.ChildBands(0).Rows(0).ChildBands(0).Rows(0).Cells("EntryType").Value = enTables.Vendors Then
                        e.Row.Description = gs_Vendor_CusLabels(0)
                        If gf_GetRegSetting("BQ2011", Me.Name, "VendorExpanded", "True") = "True" Then
                            e.Row.ExpandAll()
                        End If
                    Else
                        e.Row.Description = "General Task"
                        If gf_GetRegSetting("BQ2011", Me.Name, "GeneralExpanded", "True") = "True" Then
                            e.Row.ExpandAll()
                        End If
                    End If
                End If
            Else
                ' Nested LinkedRecordID group rows drop the first character of the trimmed caption
                ' and say "Task" instead of "item". For a caption such as "X (2 items)", this
                ' gives "(2 Tasks)", which the next step reduces to "2 Tasks".
                e.Row.Description = e.Row.Description.ToString.Trim.Substring(1).Replace("item", "Task").Trim
            End If
            ' Parentheses are stripped from both levels of group caption. Any exception while
            ' labelling is ignored and leaves the current caption.
            e.Row.Description = e.Row.Description.ToString.Replace("(", "").Replace(")", "")

        Catch ex As Exception
        End Try
    End Sub
    Private Sub gridToDo_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles gridToDo.InitializeLayout

        e.Layout.Override.CellClickAction = CellClickAction.EditAndSelectText
        ' ExtendedAutoDrag allows several rows to be selected at once, so a single delete can
        ' remove more than one task.
        e.Layout.Override.SelectTypeRow = SelectType.ExtendedAutoDrag
        Dim vl As ValueList
        Dim vle As ValueListItem
        ' Every column is hidden first, so only the columns set to Hidden = False below appear. A
        ' column later added to the data stays hidden unless it is handled here.
        For intcount As Integer = 0 To e.Layout.Bands(0).Columns.Count - 1
            e.Layout.Bands(0).Columns(intcount).Hidden = True
        Next
        With e.Layout.Bands(0)
            'Visible Columns
            .Columns("ToDoID").Hidden = True
            .Columns("LinkedRecordId").Header.Caption = ""
            .Columns("LinkedRecordId").Hidden = True
            ' The EntryType icon column is shown only when the form is not opened from another
            ' form, which is also the only case where it is grouped.
            If fb_IsFromForm Then
                .Columns("EntryType").Hidden = True
            Else
                .Columns("EntryType").Hidden = False
            End If

            .Columns("EntryType").Header.Caption = ""
            .Columns("EntryType").Header.VisiblePosition = 1
            .Columns("EntryType").CellActivation = Activation.NoEdit
            Try
                ' All existing value lists are cleared before adding EntryType. EntryType codes 0,
                ' 1, 2, 3 and 17 map to the employee, vendor, client, project and general icons. A
                ' failure here leaves the column without its picture list.
                If e.Layout.ValueLists.Count > 0 Then
                    e.Layout.ValueLists.Clear()
                End If
                vl = e.Layout.ValueLists.Add("EntryType")
                vl.DisplayStyle = ValueListDisplayStyle.Picture
                vle = vl.ValueListItems.Add(0)
                vle.Appearance.Image = My.Resources.Employee
                vle.Appearance.ImageHAlign = HAlign.Center

                vle = vl.ValueListItems.Add(1)
                vle.Appearance.Image = My.Resources.vendor
                vle.Appearance.ImageHAlign = HAlign.Center

                vle = vl.ValueListItems.Add(2)
                vle.Appearance.Image = My.Resources.Client
                vle.Appearance.ImageHAlign = HAlign.Center

                vle = vl.ValueListItems.Add(3)
                vle.Appearance.Image = My.Resources.Project
                vle.Appearance.ImageHAlign = HAlign.Center

                vle = vl.ValueListItems.Add(17)
                vle.Appearance.Image = My.Resources.General
                vle.Appearance.ImageHAlign = HAlign.Center

                e.Layout.Bands(0).Columns("EntryType").ValueList = vl
            Catch ex As Exception
            End Try


            .Columns("Subject").Hidden = False
            .Columns("Subject").Width = 100
            .Columns("Subject").Header.Caption = "Description"
            .Columns("Subject").Header.Appearance.TextHAlign = HAlign.Left
            .Columns("Subject").Header.VisiblePosition = 2
            .Columns("Subject").CellActivation = Activation.NoEdit

            ' The creator column is visible only when fbAllowRUDForAllEmpData is set.
            If Not fbAllowRUDForAllEmpData Then
                .Columns("OwnerID").Hidden = True
            Else
                .Columns("OwnerID").Hidden = False
            End If
            .Columns("OwnerID").Header.Caption = "Created By"
            .Columns("OwnerID").Header.Appearance.TextHAlign = HAlign.Left
            .Columns("OwnerID").Header.VisiblePosition = 3
            .Columns("OwnerID").CellActivation = Activation.NoEdit

            .Columns("AssignedTo").Hidden = False
            .Columns("AssignedTo").Header.Caption = "Assigned To"
            .Columns("AssignedTo").Header.Appearance.TextHAlign = HAlign.Left
            .Columns("AssignedTo").Header.VisiblePosition = 4
            ' Binding the column to the dropdown control makes the grid show the dropdown's
            ' display text for the stored AssignedTo value. Status and Priority use their own
            ' dropdowns in the same way.
            .Columns("AssignedTo").ValueList = cmbAssignedTo
            .Columns("AssignedTo").CellActivation = Activation.NoEdit

            .Columns("StartDate").Width = 70
            .Columns("StartDate").Hidden = False
            .Columns("StartDate").Header.Caption = "Start Date"
            .Columns("StartDate").Header.Appearance.TextHAlign = HAlign.Left
            .Columns("StartDate").Header.VisiblePosition = 5
            .Columns("StartDate").CellActivation = Activation.NoEdit


            .Columns("EndDate").Width = 70
            .Columns("EndDate").Hidden = False
            .Columns("EndDate").Header.Caption = "End Date"
            .Columns("EndDate").Header.Appearance.TextHAlign = HAlign.Left
            .Columns("EndDate").Header.VisiblePosition = 6
            .Columns("EndDate").CellActivation = Activation.NoEdit

            .Columns("Status").Width = 70
            .Columns("Status").Hidden = False
            .Columns("Status").Header.Caption = "Status"
            .Columns("Status").Header.Appearance.TextHAlign = HAlign.Left
            .Columns("Status").Header.VisiblePosition = 7
            .Columns("Status").ValueList = cmbStatus
            .Columns("Status").CellActivation = Activation.NoEdit

            .Columns("PercentComplete").Hidden = False
            .Columns("PercentComplete").Header.Caption = "% Complete"
            .Columns("PercentComplete").Header.Appearance.TextHAlign = HAlign.Left
            .Columns("PercentComplete").Header.VisiblePosition = 8
            .Columns("PercentComplete").CellActivation = Activation.NoEdit

            .Columns("Priority").Width = 70
            .Columns("Priority").Hidden = True
            .Columns("Priority").Header.Caption = "Priority"
            .Columns("Priority").Header.VisiblePosition = 14
            .Columns("Priority").ValueList = cmbPriority
            .Columns("Priority").CellActivation = Activation.NoEdit

            .Columns("RemindOn").Hidden = True
            .Columns("RemindOn").Header.Caption = "Remind On"
            .Columns("RemindOn").Header.VisiblePosition = 8
            .Columns("RemindOn").CellActivation = Activation.NoEdit

            .Columns("DateCompleted").Hidden = True
            .Columns("DateCompleted").Header.Caption = "Date Completed"
            .Columns("DateCompleted").Header.VisiblePosition = 11
            .Columns("DateCompleted").CellActivation = Activation.NoEdit

            .Columns("Notes").Hidden = True
            .Columns("Notes").Header.Caption = "Notes"
            .Columns("Notes").Header.VisiblePosition = 12
            .Columns("Notes").CellActivation = Activation.NoEdit
            .Columns("LastUpdated").Hidden = True
            .Columns("LastUpdated").Header.Caption = "LastUpdated"
            .Columns("LastUpdated").Header.VisiblePosition = 13
            .Columns("LastUpdated").CellActivation = Activation.NoEdit

            .Columns("TaskNumber").Hidden = False
            .Columns("TaskNumber").Header.Caption = "Task Number"
            .Columns("TaskNumber").Header.VisiblePosition = 14
            .Columns("TaskNumber").CellActivation = Activation.NoEdit


        End With


        'Other Props
        gp_GetPreferences(Me.Name, gridToDo, CShort(gridToDo.DisplayLayout.Bands(0).Columns.Count), False, False)
        gp_SetColorScheme(sender, False, False, True, True, 10, 0)
        ' The group-by box is hidden, so users cannot change the grouping, while the
        ' OutlookGroupBy view still groups the rows by the sorted columns.
        Me.gridToDo.DisplayLayout.GroupByBox.Hidden = True
        gridToDo.DisplayLayout.ViewStyleBand = ViewStyleBand.OutlookGroupBy
        gridToDo.DisplayLayout.GroupByBox.Style = GroupByBoxStyle.Compact
        ' SortedColumns.Add takes the column, a descending flag and a group-by flag. EntryType is
        ' added first, descending and grouped, and LinkedRecordID second, ascending and grouped.
        ' This gives the two group levels that gridToDo_InitializeGroupByRow expects.
        If Not fb_IsFromForm Then
            gridToDo.DisplayLayout.Bands(0).SortedColumns.Add(gridToDo.DisplayLayout.Bands(0).Columns("EntryType"), True, True)
        End If
        If Not fb_IsFromForm Then
            gridToDo.DisplayLayout.Bands(0).SortedColumns.Add(gridToDo.DisplayLayout.Bands(0).Columns("LinkedRecordID"), False, True)
        End If
        gridToDo.DisplayLayout.ViewStyle = Infragistics.Win.UltraWinGrid.ViewStyle.SingleBand


        ' Sets the EntryType sort indicator to ascending after the sorted columns are added. It
        ' runs whether or not EntryType was grouped above.
        gridToDo.DisplayLayout.Bands(0).Columns("EntryType").SortIndicator = SortIndicator.Ascending

    End Sub
End Class
