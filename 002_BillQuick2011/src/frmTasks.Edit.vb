Imports Infragistics.Win
Imports Microsoft.VisualBasic.PowerPacks
Imports Infragistics.Win.UltraWinGrid

Partial Public Class frmTasks
    Inherits System.Windows.Forms.Form

#Region "ToDo "
    ''' <summary>
    ''' Reorders tasks by swapping the TaskNumber of each selected row with its neighbour, moving
    ''' the grid row, saving, and reloading. Example: moving up a row numbered 4 that sits below a
    ''' row numbered 3 gives the selected row 3 and the neighbour 4. Any ls_UpDown other than "KUP"
    ''' (in any case) is treated as a move down.
    ''' </summary>
    Private Sub fp_MoveRowsUpAndDown(ByRef gGrid As UltraWinGrid.UltraGrid, ByVal ls_UpDown As String)
        Try

            ' With every row selected there is no neighbour to swap with, so it returns without a
            ' message.
            If gGrid.Selected.Rows.Count = gGrid.Rows.Count Then Return
            If gGrid.Rows.Count <= 1 Or gGrid.Selected.Rows.Count <= 0 Then
                MessageBox.Show("Please select a row", My.Resources.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            Dim bFlag As Boolean = False
            Dim inumaux As Integer = 0

            ' Moving up walks the selection from first to last. When the selection is in grid
            ' order, the upper of two adjacent selected rows moves first and stays ahead of the
            ' other.
            If ls_UpDown.ToUpper = "KUP" Then
                For i As Integer = 0 To gGrid.Selected.Rows.Count - 1
                    ' Selecting the first row ends the move at once, before UpdateData and the
                    ' adapter write below.
                    If gGrid.Selected.Rows(i).Equals(gGrid.Rows(0)) Then Return
                    ' A row leaving index 1 becomes the top row, so the view scrolls one line up
                    ' after the move to keep it visible.
                    If gGrid.Selected.Rows(i).Equals(gGrid.Rows(1)) Then bFlag = True

                    ' The Text of the cell is converted to Integer implicitly, so a non-numeric
                    ' TaskNumber throws and ends up in the Catch below.
                    inumaux = gGrid.Selected.Rows(i).Cells("TaskNumber").Text
                    gGrid.Selected.Rows(i).Cells("TaskNumber").Value = gGrid.Rows(gGrid.Selected.Rows(i).Index - 1).Cells("TaskNumber").Text
                    gGrid.Rows(gGrid.Selected.Rows(i).Index - 1).Cells("TaskNumber").Value = inumaux
                    inumaux = 0

                    gGrid.Rows.Move(gGrid.Selected.Rows(i), gGrid.Selected.Rows(i).Index - 1)
                    ' Lets the grid repaint between moves.
                    System.Windows.Forms.Application.DoEvents()

                    If bFlag Then
                        gGrid.ActiveRowScrollRegion.Scroll(RowScrollAction.LineUp)
                        bFlag = False
                    End If

                Next
            Else
                ' Moving down walks the selection from last to first, so the lower of two adjacent
                ' selected rows moves first.
                For i As Integer = gGrid.Selected.Rows.Count - 1 To 0 Step -1
                    If gGrid.Selected.Rows(i).Equals(gGrid.Rows(gGrid.Rows.Count - 1)) Then Return
                    If gGrid.Selected.Rows(i).Equals(gGrid.Rows(0)) Then bFlag = True

                    inumaux = gGrid.Selected.Rows(i).Cells("TaskNumber").Text

                    If (gGrid.Rows(gGrid.Selected.Rows(i).Index + 1).Cells("ToDoID").Value).ToString = "" Then
                        Continue For
                    Else
                        gGrid.Selected.Rows(i).Cells("TaskNumber").Value = gGrid.Rows(gGrid.Selected.Rows(i).Index + 1).Cells("TaskNumber").Text
                        gGrid.Rows(gGrid.Selected.Rows(i).Index + 1).Cells("TaskNumber").Value = inumaux
                    End If

                    inumaux = 0

                    gGrid.Rows.Move(gGrid.Selected.Rows(i), gGrid.Selected.Rows(i).Index + 1)
                    System.Windows.Forms.Application.DoEvents()

                    If bFlag Then
                        gGrid.ActiveRowScrollRegion.Scroll(RowScrollAction.LineUp)
                        bFlag = False
                    End If
                Next
            End If

            ' UpdateData commits the grid's pending cell edits to the bound table before the
            ' adapter writes the swapped TaskNumbers to the database.
            gGrid.UpdateData()
            f_daToDoTable.Update(f_dsToDo.Tables("ToDoTable"))

            ' Read again in TaskNumber order (a grid on a DataView keeps the view's order when a row
            ' is moved), the moved rows still selected.
            Dim lo_IDs As New List(Of String)
            For Each lo_Row As UltraGridRow In gGrid.Selected.Rows
                lo_IDs.Add(lo_Row.Cells("ToDoID").Value.ToString)
            Next
            fp_getDetailsInGrid(False, feModuleID, fsParticularLinkedRecordID, "")
            For Each lo_Row As UltraGridRow In gGrid.Rows
                lo_Row.Selected = lo_IDs.Contains(lo_Row.Cells("ToDoID").Value.ToString)
            Next
        Catch Ex As Exception
            MessageBox.Show(Ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Starts a new record. It first offers to save or discard edits on the current one. If the
    ''' user cancels, or the save fails, nothing is added.
    ''' </summary>
    Private Sub fp_AddNew()

        txtSubject.Focus()
        ' Ends the pending edit so that values still in the controls reach the row before
        ' HasChanges checks it.
        Me.cmToDoTasks.EndCurrentEdit()

        ' Only rows in the Modified state trigger the prompt. Added rows are not checked here.
        If Me.f_dsToDo.HasChanges(DataRowState.Modified) Then
            Dim ldr As DialogResult = MessageBox.Show(My.Resources.MsgSaveChanges, My.Resources.ApplicationName, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
            If ldr = DialogResult.Yes Then 'Save it
                If Not fp_SaveTask() Then Exit Sub
            ElseIf ldr = DialogResult.No Then
                f_dsToDo.Tables("ToDoTable").RejectChanges()
            Else
                Exit Sub
            End If
        End If
        ' Edit mode: only Cancel and Save stay usable until fp_Cancel restores the tools from the
        ' permission flags.
        Me.gridToDo.Enabled = False                  'Disable movement between gridmain and the form
        Me.TB.Tools("kCancel").SharedProps.Enabled = True
        Me.TB.Tools("kRefresh").SharedProps.Enabled = False
        Me.TB.Tools("kDelete").SharedProps.Enabled = False
        Me.TB.Tools("kNew").SharedProps.Enabled = False
        Me.TB.Tools("kCopyExistingTasks").SharedProps.Enabled = False
        Me.cmbExistingTasks.Enabled = False
        Me.TB.Tools("kSave").SharedProps.Enabled = True
        Me.TB.Tools("kUp").SharedProps.Enabled = False
        Me.TB.Tools("kDown").SharedProps.Enabled = False

        fp_SetControlsReadOnly(False)            'Enable all of the fields
        Me.cmToDoTasks.AddNew()                'Enter a new record

        ' Priority 1 is "Medium" in the list built by fp_FillCombos. The status "Active" is one of
        ' its status strings.
        Me.cmbPriority.Value = 1
        Me.cmbStatus.Value = "Active"
        Me.cmbAssignedTo.Value = gs_UserID
        Me.txtCompletePercent.Text = 0
        Me.dtpStardDate.Value = Now.Date
        Me.dtpEndDate.Value = Now.Date
        Me.txtSubject.Focus()

    End Sub
    ''' <summary>
    ''' Leaves edit mode. pbFromSave means the changes are already written, so they are kept rather
    ''' than rejected. When pbFromUser is False and the grid ends up empty, it starts a new record
    ''' if adding is allowed; otherwise it disables Save.
    ''' </summary>
    Private Sub fp_Cancel(Optional ByVal pbFromSave As Boolean = False, Optional ByVal pbFromUser As Boolean = False, Optional ByVal pb_IsNewRecord As Boolean = False)

        If Not pbFromSave Then
            Me.f_dsToDo.Tables("ToDoTable").RejectChanges()
            Me.cmToDoTasks.CancelCurrentEdit()

        End If
        Me.gridToDo.Enabled = True  'Re-enable movement between gridmain and the form
        Me.TB.Tools("kCancel").SharedProps.Enabled = False
        Me.TB.Tools("kRefresh").SharedProps.Enabled = True
        ' The tools are restored from the flags set by fp_SetSecurity, not simply re-enabled.
        Me.TB.Tools("kNew").SharedProps.Enabled = fbAllowAddNew
        Me.TB.Tools("kDelete").SharedProps.Enabled = fbAllowDelete
        Me.TB.Tools("kCopyExistingTasks").SharedProps.Enabled = fbAllowAddNew
        Me.cmbExistingTasks.Enabled = fbAllowAddNew
        Me.TB.Tools("kSave").SharedProps.Enabled = fbAllowUpdate
        Me.TB.Tools("kUp").SharedProps.Enabled = fbAllowUpdate
        Me.TB.Tools("kDown").SharedProps.Enabled = fbAllowUpdate

        fp_SetControlsReadOnly(Not fbAllowUpdate)    'Set all of the fields to read only again

        If pbFromSave Then
            fp_FillExistingTasksGrid()
            ' The sort is reapplied only for a new record saved when fb_IsFromForm is False, so
            ' the new row takes its sorted place.
            If Not fb_IsFromForm And pb_IsNewRecord Then
                Me.gridToDo.DisplayLayout.Bands(0).SortedColumns.RefreshSort(True)
            End If
            Me.gridToDo.Rows.ExpandAll(True)
        End If
        If Not pbFromUser Then
            ' fp_AddNew does not call back into fp_Cancel, so this automatic start cannot loop.
            If Me.gridToDo.Rows.Count = 0 Then
                If fbAllowAddNew Then
                    fp_AddNew()
                Else
                    Me.TB.Tools("kSave").SharedProps.Enabled = False
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Deletes the selected grid rows. It marks fi_RecordChanged with the module, activates the
    ''' first remaining row, and refreshes the existing-tasks list.
    ''' </summary>
    Private Sub cmdDelete_Click()

        Try
            mdlGProc.gp_AutoSelectActiveRow(Me.gridToDo)
            ' A selection that starts with a group-by row is treated as no selection. Only the
            ' first selected row is checked.
            If Me.gridToDo.Selected.Rows.Count < 1 OrElse _
                Me.gridToDo.Selected.Rows(0).IsGroupByRow Then
                MessageBox.Show("Nothing Selected.", My.Resources.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            Me.gridToDo.DeleteSelectedRows()
            fi_RecordChanged = feModuleID

            If Me.gridToDo.Rows.Count > 0 Then
                Me.gridToDo.ActiveRowScrollRegion.ScrollRowIntoView(Me.gridToDo.Rows(0))
                Me.gridToDo.Rows(0).Activated = True
            End If
            fp_FillExistingTasksGrid()
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, False)

        End Try
    End Sub
    ''' <summary>
    ''' Returns True once the row has been written. Every validation exit returns False, including
    ''' the Position = -1 exit, because a Boolean function defaults to False.
    ''' </summary>
    Private Function fp_SaveTask() As Boolean

        Try
            If Me.cmToDoTasks.Position = -1 Then
                MessageBox.Show("Nothing to update", My.Resources.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Function
            End If

            fp_SaveTask = False

            ' The required fields are checked in this order. The first empty one gets focus and
            ' stops the save.
            If Me.txtSubject.Text.Trim = "" Then
                MessageBox.Show("Description is a required field", My.Resources.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.txtSubject.Focus()
                Exit Function
            End If

            If Me.cmbAssignedTo.Text.Trim = "" Then
                MessageBox.Show("Assigned To is a required field", My.Resources.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.cmbAssignedTo.Focus()
                Exit Function
            End If

            If Me.cmbPriority.Text.Trim = "" Then
                MessageBox.Show("Priority is a required field", My.Resources.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.cmbPriority.Focus()
                Exit Function
            End If

            If Me.cmbStatus.Text.Trim = "" Then
                MessageBox.Show("Status is a required field", My.Resources.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.cmbStatus.Focus()
                Exit Function
            End If

            ' Pushes the active control's value into its binding before the save. A control with
            ' no bindings throws on Item(0), and that error is ignored on purpose.
            Try
                ' The percent box's validating handler is run by hand, because focus does not
                ' leave it when the save is triggered from the toolbar.
                If Me.ActiveControl.Name = "txtCompletePercent" Then
                    Me.txtCompletePercent_Validating(Nothing, Nothing)
                End If
                If Me.ActiveControl.Name <> "txtMemo" Then
                    Me.ActiveControl.DataBindings.Item(0).BindingManagerBase.EndCurrentEdit()
                End If
            Catch Ex As Exception

            End Try
            Dim bIsNewRecord As Boolean = False

            If Me.TB.Tools("kCancel").SharedProps.Enabled And f_dsToDo.Tables("ToDoTable").Rows(cmToDoTasks.Position)("ToDoID").ToString = "" Then

                Me.f_dsToDo.Tables("ToDoTable").Rows(cmToDoTasks.Position)("ToDoID") = System.Guid.NewGuid

                Me.f_dsToDo.Tables("ToDoTable").Rows(cmToDoTasks.Position)("EntryType") = feModuleID
                Me.f_dsToDo.Tables("ToDoTable").Rows(cmToDoTasks.Position)("LinkedRecordId") = fsParticularLinkedRecordID
                Me.f_dsToDo.Tables("ToDoTable").Rows(cmToDoTasks.Position)("OwnerId") = gs_UserID

                Dim ls_SelectQuery As String

                ' Task numbers continue from the highest one stored for this module and, except
                ' for General, for this linked record. Apostrophes in the ID are doubled to keep
                ' the SQL literal intact.
                ls_SelectQuery = "SELECT MAX(TaskNumber) FROM ToDoTable WHERE EntryType = " & feModuleID

                If feModuleID <> enTables.General Then

                    ls_SelectQuery += " AND LinkedRecordId = '" & Replace(fsParticularLinkedRecordID, "'", "''") & "'"

                End If

                ls_SelectQuery += " ;"
                Dim sTaskNum As String = gf_ExecuteQueryScalar(ls_SelectQuery, cnGlobal, False)

                ' An empty result means there are no tasks yet, so the numbering starts at 1.
                ' Example: a MAX of 7 gives 8.
                If sTaskNum.Trim = "" Then
                    sTaskNum = "0"
                End If

                sTaskNum = CInt(sTaskNum) + 1

                Me.f_dsToDo.Tables("ToDoTable").Rows(Me.cmToDoTasks.Position)("TaskNumber") = sTaskNum

                bIsNewRecord = True
            End If

            ' While the memo box has focus, its RTF is copied straight into Notes, and
            ' bMemoChanged is cleared so the same text is not saved again.
            If Me.txtMemo.Focused Then
                Me.f_dsToDo.Tables("ToDoTable").Rows(Me.cmToDoTasks.Position)("Notes") = Me.txtMemo.Rtf
                Me.bMemoChanged = False
            End If
            ' The bound fields' values go into the row, as EndCurrentEdit reads them on Windows (not under Mono).
            For Each lo_Binding As Binding In Me.cmToDoTasks.Bindings
                ' Bindings set to Never are skipped, so those fields are not written from the
                ' controls.
                If lo_Binding.DataSourceUpdateMode <> DataSourceUpdateMode.Never Then lo_Binding.WriteValue()
            Next
            Me.cmToDoTasks.EndCurrentEdit()

            ' LastUpdated is stored in UTC.
            Me.f_dsToDo.Tables("ToDoTable").Rows(cmToDoTasks.Position)("LastUpdated") = TimeZone.CurrentTimeZone.ToUniversalTime(Now())
            f_daToDoTable.Update(f_dsToDo.Tables("ToDoTable"))
            fi_RecordChanged = feModuleID
            ' The result is set before logging and fp_Cancel, so an error after the database write
            ' still returns True.
            fp_SaveTask = True

            If bIsNewRecord Then
                ' The log entry joins the user, the area, the action and "owner:subject", with "~"
                ' & Chr(246) & "~" between the fields.
                WriteToEventLogFile(gs_UserID & "~" & Chr(246) & "~To Do List~" & Chr(246) & "~" & "New" & "~" & Chr(246) & "~" & f_dsToDo.Tables("ToDoTable").Rows(cmToDoTasks.Position)("OwnerID") & ":" & txtSubject.Text)
            Else
                WriteToEventLogFile(gs_UserID & "~" & Chr(246) & "~To Do List~" & Chr(246) & "~" & "Modify" & "~" & Chr(246) & "~" & f_dsToDo.Tables("ToDoTable").Rows(cmToDoTasks.Position)("OwnerID") & ":" & txtSubject.Text)

            End If

            fp_Cancel(True, False, bIsNewRecord)
            gp_ShowConfirmMessage("Data Saved Successfully!", True, True)
        Catch Ex As Exception
            gp_ExceptionHandler(Ex, False, False)
        End Try

    End Function

    ''' <summary>
    ''' Sets the fbAllow* flags and the matching toolbar tools from the global permission lists. If
    ''' security is off or the user is SUPERVISOR, everything is granted and the toolbar is left as
    ''' it is.
    ''' </summary>
    Private Sub fp_SetSecurity()

        Try

            If Not gb_SecurityOn Or gs_UserID.Trim.ToUpper = "SUPERVISOR" Then
                Me.fbAllowRead = True
                Me.fbAllowAddNew = True
                Me.fbAllowUpdate = True
                Me.fbAllowDelete = True
                Me.fbAllowRUDForAllEmpData = True
                Me.fbSkipEmployeeControl = True
                Exit Sub
            End If
            ' Without read access, only fbAllowRead is changed. The other flags keep whatever
            ' values they already had.
            If gi_MainSec.Item(55) = 0 Or gi_ToDoTasks.Item(0) = 0 Then
                MessageBox.Show(My.Resources.MsgPermissions, My.Resources.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.fbAllowRead = False
                Exit Sub
            End If
            ' Everything starts allowed, and each permission entry below may then remove one
            ' right. fbSkipEmployeeControl stays True for every user who gets past the read check.
            Me.fbAllowRead = True
            Me.fbAllowAddNew = True
            Me.fbAllowUpdate = True
            Me.fbAllowDelete = True
            Me.fbAllowRUDForAllEmpData = True
            Me.fbSkipEmployeeControl = True

            If gi_ToDoTasks.Item(1) = 1 Then 'can add ?
                Me.TB.Tools("kNew").SharedProps.Enabled = True
                Me.TB.Tools("kCopyExistingTasks").SharedProps.Enabled = True
                Me.fbAllowAddNew = True
            Else
                Me.TB.Tools("kNew").SharedProps.Enabled = False
                Me.TB.Tools("kCopyExistingTasks").SharedProps.Enabled = False
                Me.fbAllowAddNew = False
            End If

            If gi_ToDoTasks.Item(2) = 1 Then 'can edit ?
                Me.TB.Tools("kSave").SharedProps.Enabled = True
                Me.TB.Tools("kUp").SharedProps.Enabled = True
                Me.TB.Tools("kDown").SharedProps.Enabled = True
                Me.fbAllowUpdate = True
            Else
                Me.TB.Tools("kSave").SharedProps.Enabled = False
                Me.TB.Tools("kUp").SharedProps.Enabled = False
                Me.TB.Tools("kDown").SharedProps.Enabled = False
                Me.fbAllowUpdate = False
            End If

            Me.fp_SetControlsReadOnly(Not Me.fbAllowUpdate)
            ' The memo's read-only state is set directly here, in addition to
            ' fp_SetControlsReadOnly.
            Me.txtMemo.ReadOnly = Not Me.fbAllowUpdate

            If gi_ToDoTasks.Item(3) = 1 Then 'can delete ?
                Me.gridToDo.DisplayLayout.Bands(0).Override.AllowDelete = DefaultableBoolean.True
                Me.TB.Tools("kDelete").SharedProps.Enabled = True
                Me.fbAllowDelete = True
            Else
                Me.gridToDo.DisplayLayout.Bands(0).Override.AllowDelete = DefaultableBoolean.False
                Me.TB.Tools("kDelete").SharedProps.Enabled = False
                Me.fbAllowDelete = False
            End If


            If gi_ToDoTasks.Item(4) = 1 Then 'RUD Access to All
                Me.fbAllowRUDForAllEmpData = True
            Else
                Me.fbAllowRUDForAllEmpData = False
            End If

        Catch Ex As Exception
            gp_ExceptionHandler(Ex, False, False)
        End Try

    End Sub

    ''' <summary>
    ''' Uses late binding: any non-Label control without a ReadOnly property throws, and that
    ''' control is skipped by the empty Catch.
    ''' </summary>
    Public Sub fp_SetControlsReadOnly(ByVal pbValue As Boolean)

        Dim oControl As Object
        For Each oControl In Me.pnlGenFields.Controls
            Try
                If TypeOf oControl IsNot Label Then oControl.ReadOnly = pbValue
            Catch ex As Exception
            End Try
        Next

    End Sub
    ''' <summary>
    ''' Fills the priority, status and assigned-to lists. The values they carry are what fp_AddNew's
    ''' defaults and the bound fields store.
    ''' </summary>
    Private Sub fp_FillCombos()

        Try

            Dim dtPriority As DataTable
            Dim drNewRow As DataRow


            'Set the priority combo
            dtPriority = New DataTable()

            ' Priority values run from 0 for High to 2 for Low, stored as Double.
            drNewRow = dtPriority.NewRow
            dtPriority.Columns.Add("Name", GetType(System.String))
            dtPriority.Columns.Add("Value", GetType(System.Double))
            drNewRow("Name") = "High"
            drNewRow("Value") = 0
            dtPriority.Rows.Add(drNewRow)


            drNewRow = dtPriority.NewRow
            drNewRow("Name") = "Medium"
            drNewRow("Value") = 1
            dtPriority.Rows.Add(drNewRow)


            drNewRow = dtPriority.NewRow
            drNewRow("Name") = "Low"
            drNewRow("Value") = 2
            dtPriority.Rows.Add(drNewRow)

            Me.cmbPriority.DataSource = dtPriority
            Me.cmbPriority.DisplayMember = "Name"

            Me.cmbPriority.ValueMember = "Value"



            'Set the status combo
            Dim items() As String = {"Active", "Inactive", "Hold", "Complete", "Incomplete"}
            ' The status list is a plain string array, so each item's value is its own text.
            Me.cmbStatus.DataSource = items

            'Set the employee id combo
            Dim drNewEmpRow As DataRow
            Dim dt As DataTable
            Dim da As OleDb.OleDbDataAdapter

            dt = New DataTable
            da = New OleDb.OleDbDataAdapter("SELECT EmployeeId,EmpLName,EmpFName,EmpMI,isSub FROM Employee ORDER BY EmployeeId;", cnGlobal)
            dt.BeginLoadData()

            ' BeginLoadData and EndLoadData bracket the fill, so notifications and constraint
            ' checks are suspended while the rows load.
            da.Fill(dt)
            dt.EndLoadData()
            da.Dispose()

            'Add a record for SuperVisor
            drNewEmpRow = dt.NewRow
            ' A SUPERVISOR row is inserted at the top, because that built-in user has no row in
            ' the Employee table but can be the current user that fp_AddNew assigns.
            drNewEmpRow("EmployeeId") = "SUPERVISOR"
            drNewEmpRow("EmpLName") = "Built-In"
            drNewEmpRow("EmpFName") = "Account"
            dt.Rows.InsertAt(drNewEmpRow, 0)

            Me.cmbAssignedTo.DataSource = dt

        Catch ex As Exception
            gp_ExceptionHandler(ex, False, False)

        End Try
    End Sub

#End Region

End Class
