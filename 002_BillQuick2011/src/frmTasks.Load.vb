Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinToolbars
Partial Public Class frmTasks
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Built once, when the field is initialised, from the first employee custom label.
    ''' </summary>
    Dim fs_AllEmpStr As String = "All " & gs_Employee_CusLabels(0)
    ''' <summary>
    ''' Set by fp_SetSecurity; when False, subInitializeForm closes the form before loading
    ''' anything.
    ''' </summary>
    Friend fbAllowRead As Boolean = True
    Private fbAllowAddNew As Boolean = True
    Private fbAllowUpdate As Boolean = True
    Private fbAllowDelete As Boolean = True
    Private fbAllowRUDForAllEmpData As Boolean = True
    Private fbSkipEmployeeControl As Boolean = True
    Dim ls_fontName As String = "Arial"
    Dim li_fontsize As Short = 10
    Dim fntStyle As FontStyle = FontStyle.Regular
    ''' <summary>
    ''' Shared, so one value serves every frmTasks instance: -1 means no pending change, and any
    ''' other value is the module ID whose record changed.
    ''' </summary>
    Shared fi_RecordChanged As Integer = -1
    ''' <summary>
    ''' When False the form acts as the general list, which makes the print report tag "General" and
    ''' leaves the report unfiltered.
    ''' </summary>
    Private fb_IsFromForm As Boolean = False
    Private bMemoChanged As Boolean = False

    Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' These values must be set before subInitializeForm, because it reads feModuleID and
        ' fsParticularLinkedRecordID to fill the grid.
        fb_IsFromForm = False
        feModuleID = enTables.General
        fsParticularLinkedRecordID = Nothing
        ' Add any initialization after the InitializeComponent() call.

        subInitializeForm()

    End Sub
    Private Sub subInitializeForm()
        Try
            fp_SetSecurity()
            If fbAllowRead = False Then
                ' Without read permission none of the loading below runs.
                Me.Close()
            Else
                gp_HideToolBarTools(TB)

                fp_GetRegSettings()
                ' Row reordering buttons start hidden.
                TB.Tools("kUp").SharedProps.Visible = False
                TB.Tools("kDown").SharedProps.Visible = False

                fp_FillCombos()
                'Setting datasource

                f_daToDoTable.SelectCommand.Connection = cnGlobal
                f_daToDoTable.InsertCommand.Connection = cnGlobal
                f_daToDoTable.UpdateCommand.Connection = cnGlobal
                f_daToDoTable.DeleteCommand.Connection = cnGlobal
                f_dsToDo = New DataSet
                fp_getDetailsInGrid(False, feModuleID, fsParticularLinkedRecordID, "")

                ' Restores the checkbox state saved in FormClosed; it defaults to "0" (unchecked)
                ' when nothing was saved.
                chkActiveOnly.CheckState = gf_GetRegSetting("BQ2011", Me.Name, chkActiveOnly.Name, "0")

                fp_FillExistingTasksGrid()
                fp_BindControls()

                gp_GetPreferences(Me.Name, gridToDo, gridToDo.DisplayLayout.Bands(0).Columns.Count, False, False)

                ' The saved state of the kAutoFit button decides which column-fit mode is applied
                ' at start.
                If CType(TB.Tools("kAutoFit"), StateButtonTool).Checked Then
                    fp_AutoFitColumns()
                Else
                    fp_BestFitColumns()
                End If

                'Disable the cancel menu and toolbar buttons initially
                TB.Tools("kCancel").SharedProps.Enabled = False
                gp_GlobalMemoFontSettings(txtMemo, TBSpell)
            End If
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, False)
        End Try
    End Sub

    Private Sub frmTasks_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated

        Try
            'to be checked for the activated event:
            'while entering a new task and opening the window normaly by back office intrument
            'while entering a existing task with modified values and clicking the icon from the grid(by black office),
            If (fi_RecordChanged > -1) And (feModuleID <> fi_RecordChanged) Then

                ' Reached only when another module flagged a change, e.g. the marker holds 3 while
                ' this form is General. The marker is cleared first so later activations do not
                ' reload again.
                fi_RecordChanged = -1

                fp_getDetailsInGrid(False, feModuleID, fsParticularLinkedRecordID, "")

                ' Runs after the reload so the detail controls leave any edit mode and show the
                ' refreshed data.
                fp_Cancel(False, False, False)

            End If
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, False)
        End Try
    End Sub

    Private Sub frmTasks_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        Try

            bMemoChanged = False
            ' An empty grid goes straight into a new task when adding is allowed; otherwise Save
            ' is disabled because there is no row to save.
            If gridToDo.Rows.Count = 0 Then
                If fbAllowAddNew = True Then
                    fp_AddNew()
                Else
                    TB.Tools("kSave").SharedProps.Enabled = False
                End If

            End If

            'to be checked for the load event:
            'while opening a existing task with modified values and clicking the icon from the grid(by black office), then a dialog appears to give option to save or not. after giving the answer, fp_getDetailsInGrid is called
            If (fi_RecordChanged = feModuleID) Or (feModuleID = enTables.General) Then
                ' The marker is cleared when it points at this form's own module, or when the form
                ' is the general list.
                fi_RecordChanged = -1
            End If

            ' Paired with EndUsageTrack in FormClosed.
            If Not objBQInstrumentGlobal Is Nothing Then
                objBQInstrumentGlobal.StartUsageTrack(Me.Name)
            End If


        Catch ex As Exception
            gp_ExceptionHandler(ex, False, False)
        End Try
    End Sub
    ''' <summary>
    ''' This Function will create binding between controls and datasources
    ''' </summary>
    Public Sub fp_BindControls()

        Dim lo_rtfBinding As Binding

        txtSubject.DataBindings.Add("Text", f_dsToDo.Tables("ToDoTable"), "Subject")
        txtCompletePercent.DataBindings.Add("Text", f_dsToDo.Tables("ToDoTable"), "PercentComplete")

        cmbAssignedTo.DataBindings.Add("Text", f_dsToDo.Tables("ToDoTable"), "AssignedTo")
        ' Priority binds to "value" rather than "Text", unlike the other combos.
        cmbPriority.DataBindings.Add("value", f_dsToDo.Tables("ToDoTable"), "Priority")
        cmbStatus.DataBindings.Add("Text", f_dsToDo.Tables("ToDoTable"), "Status")

        'Binding of memo field.

        lo_rtfBinding = New Binding("Rtf", f_dsToDo.Tables("ToDoTable"), "Notes", True, DataSourceUpdateMode.Never)
        ' DataSourceUpdateMode.Never means edits in txtMemo are never pushed back into Notes
        ' through this binding; the Format handler only controls how Notes is shown as RTF.
        AddHandler lo_rtfBinding.Format, AddressOf gp_subSetRTFFormat

        txtMemo.DataBindings.Add(lo_rtfBinding)


        dtpStardDate.DataBindings.Add("Value", f_dsToDo.Tables("ToDoTable"), "StartDate")
        dtpEndDate.DataBindings.Add("Value", f_dsToDo.Tables("ToDoTable"), "EndDate")
        dtpDateCompleted.DataBindings.Add("Value", f_dsToDo.Tables("ToDoTable"), "DateCompleted")
        dtpRemindOn.DataBindings.Add("Value", f_dsToDo.Tables("ToDoTable"), "RemindOn")

        ' Caps typed subjects at 255 characters.
        txtSubject.MaxLength = 255

        ' Attached after all bindings, so writes made by the bindings are checked by
        ' fp_UnchangedRow.
        AddHandler f_dsToDo.Tables("ToDoTable").RowChanged, AddressOf fp_UnchangedRow

    End Sub

    ''' <summary>
    ''' Mono's bindings write each bound control's value back whenever it is validated (at a focus
    ''' change and at closing), changed or not, so a row was left Modified with its values as read
    ''' and the save prompts came without an edit: such a row is set back to unchanged.
    ''' </summary>
    Private Sub fp_UnchangedRow(ByVal sender As Object, ByVal e As DataRowChangeEventArgs)
        ' Only Change actions on Modified rows are checked; added, deleted and already unchanged
        ' rows pass through untouched.
        If e.Action <> DataRowAction.Change OrElse e.Row.RowState <> DataRowState.Modified Then Exit Sub
        For Each lo_Col As DataColumn In e.Row.Table.Columns
            ' Object.Equals compares by value, so DBNull against DBNull counts as equal. For
            ' example, Subject "A" rewritten as "A" keeps checking, while "A" changed to "B" exits
            ' and the row stays Modified.
            If Not Object.Equals(e.Row(lo_Col, DataRowVersion.Original), e.Row(lo_Col)) Then Exit Sub
        Next
        ' This turns the current values into the originals and marks the row Unchanged, so
        ' HasChanges(Modified) in FormClosing no longer counts it.
        e.Row.AcceptChanges()
    End Sub


    Private Sub frmTasks_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try

            ' A minimized window is restored first, so the geometry saved below is that of the
            ' normal window.
            If Me.WindowState = FormWindowState.Minimized Then
                Me.WindowState = FormWindowState.Normal
            End If

            ' A maximized window saves only State "2" and keeps its previously stored bounds.
            If Not Me.WindowState = FormWindowState.Maximized Then
                gf_SaveRegSetting("BQ2011", Me.Name, "Top", Me.Top)
                gf_SaveRegSetting("BQ2011", Me.Name, "Height", Me.Height)
                gf_SaveRegSetting("BQ2011", Me.Name, "Width", Me.Width)
                gf_SaveRegSetting("BQ2011", Me.Name, "Left", Me.Left)
                gf_SaveRegSetting("BQ2011", Me.Name, "State", "0")
            ElseIf Me.WindowState = FormWindowState.Maximized Then
                gf_SaveRegSetting("BQ2011", Me.Name, "State", "2")
            End If

            gf_SaveRegSetting("BQ2011", Me.Name, "DockedPosition", TB.Toolbars(0).DockedPosition)

            RememberCPanelState(Me.Name, grpbxMemo, False)

            gf_SaveRegSetting("BQ2011", Me.Name, "kAutoFit", CType(TB.Tools("kAutofit"), StateButtonTool).Checked)

            gf_SaveRegSetting("BQ2011", Me.Name, "kBestFit", CType(TB.Tools("kBestFit"), StateButtonTool).Checked)

            ' Column widths, row height and column positions are saved using the band-0 column
            ' count.
            gp_RegistrySetColWidths(Me, gridToDo, gridToDo.DisplayLayout.Bands(0).Columns.Count)
            gp_RegistrySetRowHeight(Me, gridToDo)
            gp_RegistrySetColPos(Me, gridToDo, gridToDo.DisplayLayout.Bands(0).Columns.Count)

            gf_SaveRegSetting("BQ2011", Me.Name, chkActiveOnly.Name, chkActiveOnly.CheckState)

            SaveGridSort(gridToDo, Me.Name, "RECORDSORTEmployeeProjectData", "RECORDSOURCEEmployeeProjectData", "ID")

            gp_ShowConfirmMessage("", False, True)

            ' Group expansion is saved only in general mode. A group row is matched to the first
            ' label its description contains, checked in the order employee, vendor, client,
            ' project, "General Task".
            If feModuleID = enTables.General Then
                Dim lo_Row As UltraGridRow

                For Each lo_Row In gridToDo.Rows
                    If lo_Row.IsGroupByRow Then
                        If lo_Row.Description.Contains(gs_Employee_CusLabels(0)) Then
                            gf_SaveRegSetting("BQ2011", Me.Name, "EmployeeExpanded", lo_Row.Expanded)
                        ElseIf lo_Row.Description.Contains(gs_Vendor_CusLabels(0)) Then
                            gf_SaveRegSetting("BQ2011", Me.Name, "VendorExpanded", lo_Row.Expanded)
                        ElseIf lo_Row.Description.Contains(gs_Client_CusLabels(0)) Then
                            gf_SaveRegSetting("BQ2011", Me.Name, "ClientExpanded", lo_Row.Expanded)
                        ElseIf lo_Row.Description.Contains(gs_Project_CusLabels(0)) Then
                            gf_SaveRegSetting("BQ2011", Me.Name, "ProjectExpanded", lo_Row.Expanded)
                        ElseIf lo_Row.Description.Contains("General Task") Then
                            gf_SaveRegSetting("BQ2011", Me.Name, "GeneralExpanded", lo_Row.Expanded)
                        End If
                    End If
                Next
            End If


        Catch ex As Exception

        End Try
        ' Placed outside the Try so usage tracking ends even when saving the settings throws.
        If Not objBQInstrumentGlobal Is Nothing Then
            objBQInstrumentGlobal.EndUsageTrack(Me.Name)
        End If
    End Sub

    Private Sub frmTasks_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        Dim lo_Result As DialogResult
        Dim lo_dt As DataTable

        ' Commits pending control edits into the current row, so the HasChanges check below can
        ' see them.
        cmToDoTasks.EndCurrentEdit()

        ' Only Modified rows trigger the prompt; rows that were only added do not match this
        ' filter.
        If f_dsToDo.HasChanges(DataRowState.Modified) Then

            lo_Result = MessageBox.Show(My.Resources.MsgSaveChanges, My.Resources.ApplicationName, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
            If lo_Result = Windows.Forms.DialogResult.Yes Then

                ' A failed save cancels the close so the edits are not lost.
                If fp_SaveTask() = False Then
                    e.Cancel = True
                End If
            ElseIf lo_Result = Windows.Forms.DialogResult.No Then
                lo_dt = f_dsToDo.Tables("ToDoTable")
                lo_dt.RejectChanges()
            Else
                ' Cancel, or closing the dialog, keeps the form open.
                e.Cancel = True
            End If
        End If


    End Sub

    ''' <summary>
    ''' Lets the user pick a report in frmSelectReport, then prints it. The dialog's choice comes
    ''' back through gs_SelectedRptPath, and an empty path ends the method without printing.
    ''' </summary>
    Private Sub fp_PrintTasksReport()

        Dim ls_ReportPath As String
        Dim lsa_SortColumns() As String
        Dim lsa_SortOrders() As String
        Dim ls_RecordSelectionCriteria As String

        Dim lo_Frm As frmSelectReport

        Cursor.Current = Cursors.WaitCursor

        Try

            lo_Frm = New frmSelectReport
            With lo_Frm
                .fs_CallingForm = "FRMTASKS"
                If Me.fb_IsFromForm = False Then
                    ' The tag is "General" for the general list, otherwise the module ID as text.
                    lo_Frm.Tag = "General"
                Else
                    lo_Frm.Tag = CStr(Me.feModuleID)
                End If
                .ShowDialog()
            End With
            lo_Frm = Nothing

            If gs_SelectedRptPath <> "" Then
                ls_ReportPath = gs_SelectedRptPath
            Else
                Exit Sub
            End If

            ' The sort arrays each hold one unset element, so no sort is passed on.
            lsa_SortColumns = New String(0) {}

            lsa_SortOrders = New String(0) {}

            ls_RecordSelectionCriteria = ""

            If fb_IsFromForm = True Then
                ls_RecordSelectionCriteria = "{ToDoTable.LinkedRecordID} = '" & Me.fsParticularLinkedRecordID & "'"
                ls_RecordSelectionCriteria += " AND {ToDoTable.EntryType} = " & CStr(Me.feModuleID)
            End If

            gp_PrintReport("PV", ls_ReportPath, ls_RecordSelectionCriteria, 0, lsa_SortColumns, lsa_SortOrders, "", False, "", False, Nothing, False, False, "")

        Catch ex As Exception
            gp_ExceptionHandler(ex, False, False)
        Finally
            ' Also runs on the early Exit Sub, because Finally covers it.
            Cursor.Current = Cursors.Default
        End Try

    End Sub

    Private Sub TB_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles TB.ToolClick

        Dim li_RowIndex As Integer

        Try
            ' Dispatches on the tool key; keys without a Case are ignored.
            Select Case e.Tool.Key

                Case "kPrint"
                    fp_PrintTasksReport()
                Case "kHelp"
                    gp_ShowHelp(759, Me)
                Case "kAutoFit"
                    fp_AutoFitColumns()
                Case "kBestFit"
                    fp_BestFitColumns()
                Case "kClose"
                    Me.Close()
                'Start of New Toolbar code

                Case "kRefresh"
                    fp_getDetailsInGrid(False, feModuleID, fsParticularLinkedRecordID, "")

                Case "kNew"
                    fp_AddNew()

                Case "kCancel"
                    fp_Cancel(False, True, False)

                Case "kSave"
                    fp_SaveTask()

                Case "kDelete"
                    cmdDelete_Click()
                Case "kSelectAll"
                    If gridToDo.Rows.Count > 0 Then
                        ' The first row is activated before the whole collection is selected.
                        gridToDo.Rows(0).Activated = True
                        gridToDo.Selected.Rows.AddRange(gridToDo.Rows.All)
                    End If
                Case "kUnselectAll"
                    gridToDo.Selected.Rows.Clear()

                Case "kReverseSelect"
                    ' Toggles only filtered-in rows, walked by visible index, then activates the
                    ' first visible row if there is one.
                    For li_RowIndex = 0 To gridToDo.Rows.FilteredInRowCount - 1
                        gridToDo.Rows.GetRowAtVisibleIndex(li_RowIndex).Selected = Not gridToDo.Rows.GetRowAtVisibleIndex(li_RowIndex).Selected
                    Next

                    If gridToDo.Rows.FilteredInRowCount > 0 Then
                        gridToDo.Rows.GetRowAtVisibleIndex(0).Activated = True
                    End If

                Case "kCopyExistingTasks"
                    ' The state button shows or hides the existing-tasks panel; hiding it also
                    ' deselects the first selected row and clears the active row.
                    If CType(TB.Tools("kCopyExistingTasks"), StateButtonTool).Checked = True Then
                        pnlExistingTasks.Visible = True
                    Else
                        pnlExistingTasks.Visible = False

                        If gridExistingTasks.Selected.Rows.Count > 0 Then
                            gridExistingTasks.Selected.Rows(0).Selected = False
                            gridExistingTasks.ActiveRow = Nothing
                        End If
                    End If

                Case "kUp", "kDown"
                    ' Pending edits are dealt with before rows are moved.
                    fp_AskForSave()
                    Me.fp_MoveRowsUpAndDown(gridToDo, e.Tool.Key)

            End Select
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, False)
        End Try

    End Sub
End Class
