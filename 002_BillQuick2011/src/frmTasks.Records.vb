Option Strict Off
Option Explicit On
Imports ADODB
Imports BQUserManagment2011
Imports BQClientWiz2011
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports BQProjectWiz2011
Imports BQEmployeeWiz2011
Imports BQCompanyWiz2011
Imports BQSFSWiz2011
Imports BQQBWizard2011.frmQBSynchronization
Imports Infragistics.Win.UltraWinEditors
Imports Infragistics.Win.UltraWinSchedule
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Shared
Imports System.Data.OleDb

Partial Public Class frmTasks
	Inherits System.Windows.Forms.Form

#Region "Variable declaration"
#End Region

	''' <summary>
	''' When the kAutoFit state button is checked, unchecks kBestFit so both modes never show as on
	''' together, and stretches all columns to the grid width; otherwise turns auto-fit off and
	''' leaves the current widths.
	''' </summary>
	Private Sub fp_AutoFitColumns()
		If CType(TB.Tools("kAutoFit"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = True Then
			' Events are suspended so unchecking kBestFit raises no tool events; they are enabled
			' again right after.
			TB.EventManager.AllEventsEnabled = False
			CType(TB.Tools("kBestFit"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = False
			gridToDo.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ResizeAllColumns
			TB.EventManager.AllEventsEnabled = True
		Else
			gridToDo.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.None
		End If
	End Sub

	''' <summary>
	''' Mirror of fp_AutoFitColumns: when kBestFit is checked, unchecks kAutoFit and sizes the
	''' columns through clsCustomizeGridControl.PerformBestFit; when unchecked, it only clears
	''' AutoFitStyle.
	''' </summary>
	Private Sub fp_BestFitColumns()
		Dim lb_BestFitColumn As Boolean
		Dim Obj As clsCustomizeGridControl

		lb_BestFitColumn = CType(TB.Tools("kBestFit"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked

		If lb_BestFitColumn = True Then

			' Suspended for the same reason as in fp_AutoFitColumns, so clearing kAutoFit raises
			' no tool events.
			TB.EventManager.AllEventsEnabled = False
			CType(TB.Tools("kAutoFit"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = False
			Obj = New clsCustomizeGridControl
			Obj.PerformBestFit(gridToDo, True)
			TB.EventManager.AllEventsEnabled = True

		Else
			gridToDo.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.None
		End If
	End Sub
	''' <summary>
	''' pbSchemaOnly returns the columns with no rows. pToDoID takes precedence over
	''' pParticularLinkedRecordID, and pModuleID narrows only the linked-record case.
	''' </summary>
	Friend Sub fp_getDetailsInGrid(Optional ByVal pbSchemaOnly As Boolean = False, Optional ByVal pModuleID As enTables = enTables.All, Optional ByVal pParticularLinkedRecordID As String = "", Optional ByVal pToDoID As String = "")
		Dim Cmd As String
		Dim Params As New List(Of OleDbParameter)
		Try
			If Not cmToDoTasks Is Nothing Then
				' Pushes pending edits from bound controls into the row so HasChanges can see
				' them; only Modified rows trigger the prompt.
				cmToDoTasks.EndCurrentEdit()
				If f_dsToDo.HasChanges(DataRowState.Modified) Then
					If MessageBox.Show(My.Resources.MsgSaveChangesPrevious, My.Resources.ApplicationName, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = System.Windows.Forms.DialogResult.Yes Then
						' Whether the save fails or the user answers No, the edits are rejected,
						' so the Clear and Fill below start from the stored data.
						If Not fp_SaveTask() Then
							f_dsToDo.Tables("ToDoTable").RejectChanges()
						End If
					Else
						f_dsToDo.Tables("ToDoTable").RejectChanges()
					End If
				End If
			End If

			Cmd = "SELECT * FROM ToDoTable "
			If Not pbSchemaOnly Then
				' The always-true condition lets every later filter be appended with AND,
				' whichever filters apply.
				Cmd = Cmd & " WHERE 1=1 "
				' Without rights over all employees' data, the user sees only tasks they own or
				' are assigned; appending "" turns a Nothing user id into an empty string.
				If fbAllowRUDForAllEmpData = False Then
					Cmd = Cmd & " AND (OwnerID = ? OR AssignedTo = ?)"
					' OleDb parameters bind by position, so the order of the Add calls must match
					' the order of the ? marks.
					Params.Add(New OleDbParameter("@OwnerID", gs_UserID & ""))
					Params.Add(New OleDbParameter("@AssignedTo", gs_UserID & ""))
				End If
				If pToDoID <> "" Then
					' The SQL provider receives the id as braced text; other providers receive a
					' Guid value, and an id that is not a valid GUID throws here and is caught
					' below.
					If gs_DataProvider = "SQL" Then
						Cmd = Cmd & " AND ToDoID = ?"
						Params.Add(New OleDbParameter("@ToDoID", "{" & pToDoID & "}"))
					Else
						Cmd = Cmd & " AND ToDoID = ?"
						Params.Add(New OleDbParameter("@ToDoID", New Guid(pToDoID)))
					End If
				ElseIf pParticularLinkedRecordID <> "" Then
					Cmd = Cmd & " AND LinkedRecordID = ? "
					Params.Add(New OleDbParameter("@LinkedRecordID", pParticularLinkedRecordID))
					If pModuleID <> enTables.All Then
						' The module number is appended to the SQL as literal text, not as a
						' parameter.
						Cmd = Cmd & " AND EntryType = " & pModuleID & " "
					End If
				End If
			Else
				' A condition that matches nothing, so Fill brings only the table schema.
				Cmd = Cmd & " WHERE 1=2 "
			End If

			Cmd = Cmd & " ORDER BY TaskNumber "
			Cmd = Cmd & ";"
			f_daToDoTable.SelectCommand.CommandText = Cmd
			' Parameters are cleared before and after the fill so the shared SelectCommand carries
			' no stale values into the next query.
			f_daToDoTable.SelectCommand.Parameters.Clear()
			f_daToDoTable.SelectCommand.Parameters.AddRange(Params.ToArray())
			' The grid is unbound before the dataset is cleared and refilled, then bound again
			' below.
			gridToDo.DataSource = Nothing
			' fb_IsFromForm is true whenever the query targets a single task or one linked record.
			If pToDoID <> "" Or pParticularLinkedRecordID <> "" Then
				fb_IsFromForm = True
			Else
				fb_IsFromForm = False
			End If
			f_dsToDo.Clear()
			f_daToDoTable.Fill(f_dsToDo, "ToDoTable")
			f_daToDoTable.SelectCommand.Parameters.Clear()

			' The currency manager is fetched again for the refilled table; Position and
			' EndCurrentEdit elsewhere depend on it.
			cmToDoTasks = CType(BindingContext(f_dsToDo.Tables("ToDoTable")), CurrencyManager)

			gridToDo.DataSource = f_dsToDo.Tables("ToDoTable")


			If gridToDo.Rows.Count > 0 Then
				grpDetails.Enabled = True
			Else
				grpDetails.Enabled = True

			End If
			'Fix to show the tree as per the Active Status selected
			chkActiveOnly_CheckedChanged(Nothing, Nothing)

		Catch ex As Exception
			gp_ExceptionHandler(ex, False, False)
		End Try
	End Sub

	Friend Sub fp_SelectRow(ByVal ls_ToDoID As String)

		gridToDo.Rows.ColumnFilters.ClearAllFilters()
		gridToDo.Rows.ColumnFilters("ToDoID").FilterConditions.Add(FilterComparisionOperator.Match, ls_ToDoID)

		If gridToDo.Rows.VisibleRowCount > 0 Then
			For Each oRow As UltraGridRow In gridToDo.Rows.GetFilteredInNonGroupByRows
				If Not oRow.IsGroupByRow Then
					oRow.Selected = True
					oRow.Activate()
				End If
			Next
		End If

		gridToDo.Rows.ColumnFilters.ClearAllFilters()

	End Sub

	''' <summary>
	''' gp_DoNumKeyPress sets KeyAscii to 0 for a rejected key, and e.Handled then suppresses that
	''' key; exceptions are ignored.
	''' </summary>
	Private Sub txtCompletePercent_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCompletePercent.KeyPress
		Dim KeyAscii As Short
		Dim txtBox As TextBox
		Try
			txtBox = CType(sender, TextBox)
			KeyAscii = Asc(e.KeyChar)
			gp_DoNumKeyPress(txtBox, KeyAscii)
			If KeyAscii = 0 Then e.Handled = True
		Catch ex As Exception

		End Try
	End Sub

	''' <summary>
	''' Clamps on leaving the box: "abc" becomes 0 and "150" becomes 100, while negative numbers
	''' pass unchanged. Assigning numbers to Text relies on Option Strict Off.
	''' </summary>
	Private Sub txtCompletePercent_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtCompletePercent.Validating
		If Not (IsNumeric(txtCompletePercent.Text)) Then
			txtCompletePercent.Text = 0
		ElseIf (CDbl(txtCompletePercent.Text) > 100) Then
			txtCompletePercent.Text = 100
		End If
	End Sub

#Region "Memo region functions"
	''' <summary>
	''' Shows the formatting toolbar floating 25 pixels above the memo group box, only when updates
	''' are allowed and it is hidden; PointToScreen turns form coordinates into screen coordinates.
	''' </summary>
	Private Sub txtMemo_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMemo.Enter
		Dim p As Point
		If Not fbAllowUpdate Then Exit Sub
		If Not TBSpell.Toolbars(0).Visible Then
			TBSpell.Toolbars(0).Visible = True
			p.X = grpbxMemo.Location.X
			p.Y = grpbxMemo.Location.Y - 25
			TBSpell.Toolbars(0).FloatingLocation = PointToScreen(p)
		End If
	End Sub

	Private Sub txtMemo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtMemo.KeyDown
		g_objAutoComp.cf_traceKey(txtMemo, e)
		' Any key while editable, navigation keys included, marks the memo as changed.
		If txtMemo.ReadOnly = False Then bMemoChanged = True
	End Sub

	Private Sub txtMemo_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMemo.Leave
		' On leaving, stores the RTF in Notes of the row at the currency position; Position -1
		' means there is no current row, so nothing is written.
		If bMemoChanged And Me.cmToDoTasks.Position > -1 Then
			f_dsToDo.Tables("ToDoTable").Rows(Me.cmToDoTasks.Position)("Notes") = Me.txtMemo.Rtf
			bMemoChanged = False
		End If
	End Sub


	''' <summary>
	''' Together with MouseUp, lets SelectionChanged skip toolbar refreshes while the mouse button
	''' is held.
	''' </summary>
	Private Sub txtMemo_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtMemo.MouseDown
		fb_isMouseDown = True
	End Sub

	Private Sub txtMemo_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtMemo.MouseUp
		fb_isMouseDown = False
	End Sub

	Private Sub txtMemo_SelectionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMemo.SelectionChanged
		If Not fb_isMouseDown Then
			gp_RTBSelectionChanged(sender, e, sender, TBSpell)
		End If
	End Sub
	''' <summary>
	''' Hides the formatting toolbar once the memo validates; errors are ignored.
	''' </summary>
	Private Sub txtMemo_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMemo.Validated
		Try
			TBSpell.Toolbars(0).Visible = False
		Catch ex As Exception

		End Try
	End Sub

	''' <summary>
	''' Every toolbar click marks the memo changed, formatting-only ones included, so txtMemo_Leave
	''' writes the RTF back.
	''' </summary>
	Private Sub TBSpell_ToolClick(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles TBSpell.ToolClick
		Try
			bMemoChanged = True
			gp_SpellCheckToolClick(sender, e, txtMemo, TBSpell, fntStyle, ls_fontName, li_fontsize)
		Catch ex As Exception

		End Try
	End Sub

	''' <summary>
	''' Font-size and font-list changes are routed through the same click handler by building a
	''' ToolClickEventArgs with a Nothing sender.
	''' </summary>
	Private Sub TBSpell_ToolValueChanged(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolEventArgs) Handles TBSpell.ToolValueChanged
		Dim e1 As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs
		Dim sender1 As Object
		Try
			Select Case e.Tool.Key
				Case "kFontSize", "kFontList"
					e1 = New Infragistics.Win.UltraWinToolbars.ToolClickEventArgs(e.Tool, Nothing)
					sender1 = Nothing
					gp_SpellCheckToolClick(sender1, e1, txtMemo, TBSpell, fntStyle, ls_fontName, li_fontsize)
					bMemoChanged = True
			End Select
		Catch ex As Exception
		End Try
	End Sub
#End Region

	''' <summary>
	''' The caption becomes the module's custom entity label, " Tasks   -" and the record id. For
	''' example, a Clients record "C100" gives "&lt;client label&gt; Tasks   -C100". Other modules
	''' keep the current caption.
	''' </summary>
	Friend Sub fp_ReadRecords(Optional ByVal pModuleID As Integer = enTables.ToDoTable, Optional ByVal pParticularLinkedRecordID As String = "", Optional ByVal pToDoID As String = "")
		If pModuleID = enTables.Clients Then
			Text = gs_Client_CusLabels(lbl.Entity) & " Tasks   -" & pParticularLinkedRecordID
		ElseIf pModuleID = enTables.Employees Then
			Text = gs_Employee_CusLabels(lbl.Entity) & " Tasks   -" & pParticularLinkedRecordID
		ElseIf pModuleID = enTables.Vendors Then
			Text = gs_Vendor_CusLabels(lbl.Entity) & " Tasks   -" & pParticularLinkedRecordID
		ElseIf pModuleID = enTables.Projects Then
			Text = gs_Project_CusLabels(lbl.Entity) & " Tasks   -" & pParticularLinkedRecordID
		End If
		feModuleID = pModuleID
		fsParticularLinkedRecordID = pParticularLinkedRecordID
		fb_IsFromForm = True
		' The kUp and kDown tools are shown whenever tasks are opened this way.
		TB.Tools("kUp").SharedProps.Visible = True
		TB.Tools("kDown").SharedProps.Visible = True

		fp_getDetailsInGrid(False, feModuleID, fsParticularLinkedRecordID, pToDoID)
		' As Activated after a reload: an open form leaves a new task it was adding.
		fp_Cancel(False, False, False)

		' Only a hidden form gets a parent assigned and is shown, with a minimized window
		' restored; the form is brought to front in every case.
		If Not Me.Visible Then
			'Assign parent only when visible change to false
			'They are unloaded before being showed so, should cahnge parent.
			frmMain.DefInstance.fp_AssignParent(Me)
			Me.Show()
			If Me.WindowState = FormWindowState.Minimized Then
				Me.WindowState = FormWindowState.Normal
			End If
		End If
		Me.BringToFront()
	End Sub

	''' <summary>
	''' Adds a constant Selected column of 0 to every row, which serves as the check flag that the
	''' dropdown counts. When restricted, rows are filtered by OwnerID only. Each call builds a new
	''' dataset, so earlier selections are dropped and the combo text is reset.
	''' </summary>
	Public Sub fp_FillExistingTasksGrid()
		Dim lds_Grid As New System.Data.DataSet
		Dim lcmd_GridData As String
		Dim lda_GridData As OleDbDataAdapter
		Try
			lcmd_GridData = "SELECT 0 AS Selected, * FROM ToDoTable WHERE 1=1 "
			If fbAllowRUDForAllEmpData = False Then
				lcmd_GridData = lcmd_GridData & " AND OwnerID = ? "
			End If
			lcmd_GridData = lcmd_GridData & ";"
			lda_GridData = New OleDbDataAdapter(lcmd_GridData, cnGlobal)
			If fbAllowRUDForAllEmpData = False Then
				lda_GridData.SelectCommand.Parameters.AddWithValue("@OwnerID", gs_UserID & "")
			End If
			lda_GridData.Fill(lds_Grid, "ToDoTable")
			gridExistingTasks.DataSource = Nothing
			gridExistingTasks.DataSource = lds_Grid.Tables("ToDoTable")
			cmbExistingTasks.Text = ""
		Catch ex As Exception
			gp_ExceptionHandler(ex, False, False)
		End Try
	End Sub

	''' <summary>
	''' On close, counts the rows whose Selected value is nonzero: three rows give "3 Task(s)
	''' Selected", and none leaves the combo text empty. Grid.Tag is cleared each time.
	''' </summary>
	Private Sub cmbExistingTasks_AfterEditorButtonCloseUp(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinEditors.EditorButtonEventArgs) Handles cmbExistingTasks.AfterEditorButtonCloseUp
		Dim dtTasks As DataTable
		Dim Grid As UltraGrid
		Dim somethingSelectedMessage As String
		Dim Combo As Object
		Try
			dtTasks = CType(gridExistingTasks.DataSource, DataTable)
			Combo = cmbExistingTasks
			somethingSelectedMessage = "Task(s) Selected"
			Grid = gridExistingTasks

			Grid.Tag = ""
			If dtTasks Is Nothing = False Then
				If dtTasks.Select("Selected <> 0").Length = 0 Then
					Combo.Text = ""
				Else
					Combo.Text = dtTasks.Select("Selected <> 0").Length & " " & somethingSelectedMessage
				End If
			End If
		Catch ex As Exception

		End Try

	End Sub

	''' <summary>
	''' Places the dropdown grid just below the combo with right edges aligned. For a combo at Left
	''' 400 that is 150 wide and a grid 400 wide, Left = 400 − (400 − 150) = 150, so the grid spans
	''' 150–550.
	''' </summary>
	Private Sub cmbExistingTasks_BeforeEditorButtonDropDown(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinEditors.BeforeEditorButtonDropDownEventArgs) Handles cmbExistingTasks.BeforeEditorButtonDropDown
		Try
			gridExistingTasks.Top = cmbExistingTasks.Top + cmbExistingTasks.Height
			gridExistingTasks.Left = sender.Left - (gridExistingTasks.Width - sender.Width)
			gridExistingTasks.Visible = True
		Catch ex As Exception

		End Try
	End Sub

	Private Sub gridExistingTasks_ClickCell(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.ClickCellEventArgs) Handles gridExistingTasks.ClickCell
	End Sub

	''' <summary>
	''' For a top-level group row, reads EntryType from the first data row two bands down and
	''' replaces "item" with the module's label. Any other EntryType value uses "General Task", and
	''' nested group rows use "Task". Colons are removed in every case. A group without child rows
	''' throws, is caught, and keeps its description.
	''' </summary>
	Private Sub gridExistingTasks_InitializeGroupByRow(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeGroupByRowEventArgs) Handles gridExistingTasks.InitializeGroupByRow
		Try
			If e.Row.ParentRow Is Nothing Then
				If e.Row.ChildBands(0).Rows(0).ChildBands(0).Rows(0).Cells("EntryType").Value = enTables.Clients Then
					e.Row.Description = e.Row.Description.ToString.Replace(":", "").Replace("item", gs_Client_CusLabels(lbl.Entity))
				ElseIf e.Row.ChildBands(0).Rows(0).ChildBands(0).Rows(0).Cells("EntryType").Value = enTables.Projects Then
					e.Row.Description = e.Row.Description.ToString.Replace(":", "").Replace("item", gs_Project_CusLabels(lbl.Entity))
				ElseIf e.Row.ChildBands(0).Rows(0).ChildBands(0).Rows(0).Cells("EntryType").Value = enTables.Employees Then
					e.Row.Description = e.Row.Description.ToString.Replace(":", "").Replace("item", gs_Employee_CusLabels(lbl.Entity))
				ElseIf e.Row.ChildBands(0).Rows(0).ChildBands(0).Rows(0).Cells("EntryType").Value = enTables.Vendors Then
					e.Row.Description = e.Row.Description.ToString.Replace(":", "").Replace("item", gs_Vendor_CusLabels(lbl.Entity))
				Else
					e.Row.Description = e.Row.Description.ToString.Replace(":", "").Replace("item", "General Task")
				End If
			Else
				e.Row.Description = e.Row.Description.ToString.Replace(":", "").Replace("item", "Task")
			End If
		Catch ex As Exception

		End Try
	End Sub
End Class
