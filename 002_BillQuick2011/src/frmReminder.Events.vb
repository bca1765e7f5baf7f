' Drives the reminder window: a two-level grid whose top rows are reminder groups and whose child
' rows are individual reminders, plus a toolbar and popup menu that route to view, remove,
' refresh, export and help actions. Removing rows clears reminder flags in the Employee table for
' employee and vendor items, and only warns for the other kinds before dropping them from the
' grid. The layout handler names and hides the child columns that the remove and row handlers
' later read by index. Load and close bracket usage tracking, and close also writes the window
' placement, auto-start choice and view mode to registry settings.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Public Class frmReminder
   Inherits System.Windows.Forms.Form

   ''' <summary>
   ''' Field order and 16-bit widths follow the Win32 SYSTEMTIME layout, so the fields must stay in
   ''' this order if the structure is passed to native calls.
   ''' </summary>
   Private Structure SYSTEMTIME
      Dim wYear As Short
      Dim wMonth As Short
      Dim wDayOfWeek As Short
      Dim wDay As Short
      Dim wHour As Short
      Dim wMinute As Short
      Dim wSecond As Short
      Dim wMilliseconds As Short
   End Structure
   ''' <summary>
   ''' Holds one 64-bit Win32 file time split into low and high 32-bit halves, low half first.
   ''' </summary>
   Private Structure FILETIME
      Dim dwLowDateTime As Integer
      Dim dwHighDateTime As Integer
   End Structure
   ''' <summary>
   ''' Follows the Win32 BY_HANDLE_FILE_INFORMATION layout; the size and index values are also split
   ''' into high and low 32-bit halves.
   ''' </summary>
   Private Structure BY_HANDLE_FILE_INFORMATION
      Dim dwFileAttributes As Integer
      Dim ftCreationTime As FILETIME
      Dim ftLastAccessTime As FILETIME
      Dim ftLastWriteTime As FILETIME
      Dim dwVolumeSerialNumber As Integer
      Dim nFileSizeHigh As Integer
      Dim nFileSizeLow As Integer
      Dim nNumberOfLinks As Integer
      Dim nFileIndexHigh As Integer
      Dim nFileIndexLow As Integer
   End Structure
	
    Private Sub cmdClose_Click()
        Me.Close()
    End Sub
	
	Private Sub cmdHelp_Click()
		On Error GoTo ErrHandler
		'Locate HELP File
        mdlGProc.gp_ShowHelp(83, Me)

        Exit Sub
ErrHandler: 
        ' The help request is reported as non-fatal, so the form stays open.
        mdlGProc.gp_ErrHandler(Err.Number, ErrorToString(Err.Number), "frmReminders_cmdhelp_Click()", False, False)
	End Sub
	
	Private Sub cmdRemove_Click()
		Dim lCtr As Integer
		Dim lProj_num As String
		Dim sType As String
		Dim lBackup As Boolean
		Dim cmd As OleDb.OleDbCommand
		Dim sMsg As String
		Dim sqlTempStr As String
		
		' Band 0 rows are group headers; if one is the first selected row, the click only expands
		' it and nothing is removed.
		If gridReminder.Rows.Count = 0 Then Exit Sub
		
		If gridReminder.Selected.Rows.Count = 0 Then
            MsgBox(" Please click on the item that you like to remove ", MsgBoxStyle.Exclamation, "Warning")
			Exit Sub
		ElseIf gridReminder.Selected.Rows(0).Band.Index = 0 Then 
			gridReminder.Selected.Rows(0).ExpandAll()
			Exit Sub
		End If
		
		cmd = New OleDb.OleDbCommand
		lBackup = False
		' Called before the command is bound to cnGlobal, so the shared connection is set up
		' before any update runs.
		Call gp_cnGlobal(True)
		
		With cmd
			.CommandType = CommandType.Text
			.Connection = cnGlobal
			' The timeout comes from a registry setting, with "90" as the default, and is
			' converted to a number implicitly because Option Strict is off.
			.CommandTimeout = gf_GetRegSetting("BQ2011", "GENERAL", "CommandTimeOut", "90")
		End With
		
		Try
			
			' The hidden child columns carry the reminder kind in cell 2 and the employee ID in
			' cell 3. UCase makes the kind match regardless of case, so "Employee-R" from the grid
			' matches "EMPLOYEE-R".
			For lCtr = 0 To gridReminder.Selected.Rows.Count - 1
				
				lProj_num = gridReminder.Selected.Rows(lCtr).Cells(3).Text.Trim
				sType = gridReminder.Selected.Rows(lCtr).Cells(2).Text.Trim
				
				Select Case UCase(sType)
					' Turns off the employee's general reminder flag, so the reminder does not
					' come back on the next refresh.
					Case "EMPLOYEE", "VENDOR"
						
						Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
						
						sqlTempStr = "UPDATE Employee "
						sqlTempStr = sqlTempStr & "SET EmpReminderOnOff = 0 "
						sqlTempStr = sqlTempStr & "WHERE EmployeeID = ?;"
						
						cmd.CommandText = sqlTempStr
						cmd.Parameters.Clear()
						cmd.Parameters.AddWithValue("@EmployeeID", lProj_num)
						cmd.ExecuteNonQuery()
						
						Cursor.Current = System.Windows.Forms.Cursors.Default
					' The "-R" kinds clear EmpLoadReminder instead of EmpReminderOnOff.
					Case "VENDOR-R"
						
						Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
						
						sqlTempStr = "UPDATE Employee "
						sqlTempStr = sqlTempStr & "SET EmpLoadReminder = 0 "
						sqlTempStr = sqlTempStr & "WHERE EmployeeID = ?;"
						
						cmd.CommandText = sqlTempStr
						cmd.Parameters.Clear()
						cmd.Parameters.AddWithValue("@EmployeeID", lProj_num)
						cmd.ExecuteNonQuery()
						
						Cursor.Current = System.Windows.Forms.Cursors.Default
						
					' The kinds that only warn share one lBackup flag, so at most one message
					' appears per removal. For example, selecting a Backup row and then an Invoice
					' row shows only the backup text.
					Case "BACKUP"
						sMsg = " The item will be removed from the list for now. However," & vbLf
						sMsg = sMsg & " you still need to backup the database." & vbLf
						If Not lBackup Then
                            MsgBox(sMsg, MsgBoxStyle.Information, My.Resources.ApplicationName)
							lBackup = True
						End If
					Case "INVOICE"
						sMsg = " The item will be removed from the list for now. However," & vbLf
						sMsg = sMsg & " unposted invoices will NOT be marked as posted." & vbLf
						If Not lBackup Then
							MessageBox.Show(sMsg, My.Resources.ApplicationName, MessageBoxButtons.OK)
							lBackup = True
						End If
					Case "EMPLOYEE-R"
						
						Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
						
						sqlTempStr = "UPDATE Employee "
						sqlTempStr = sqlTempStr & "SET EmpLoadReminder = 0 "
						sqlTempStr = sqlTempStr & "WHERE EmployeeID = ?;"
						
						cmd.CommandText = sqlTempStr
						cmd.Parameters.Clear()
						cmd.Parameters.AddWithValue("@EmployeeID", lProj_num)
						cmd.ExecuteNonQuery()
						
						Cursor.Current = System.Windows.Forms.Cursors.Default
						
					Case "BILLING"
						sMsg = " The item will be removed from the list for now. However," & vbLf
						sMsg = sMsg & " no change will be made to the Billing Schedule" & vbLf
						If Not lBackup Then
							MessageBox.Show(sMsg, My.Resources.ApplicationName, MessageBoxButtons.OK)
							lBackup = True
						End If
					Case "TIMEENTRY"
						sMsg = " The item will be removed from the list for now. However," & vbLf
						sMsg = sMsg & " Non approved Time Entries will not be marked as Approved" & vbLf
						If Not lBackup Then
							MessageBox.Show(sMsg, My.Resources.ApplicationName, MessageBoxButtons.OK)
							lBackup = True
						End If
					Case "EXPENSELOG"
						sMsg = " The item will be removed from the list for now. However," & vbLf
						sMsg = sMsg & " Non approved Expense Entries will not be marked as Approved" & vbLf
						If Not lBackup Then
							MessageBox.Show(sMsg, My.Resources.ApplicationName, MessageBoxButtons.OK)
							lBackup = True
						End If
						
				End Select
				
			Next 
			
			' Ends any cell edit first so the selected rows can be deleted. Updates already run
			' above stay in the database even if an exception skips this deletion, because no
			' transaction wraps them.
			gridReminder.PerformAction(Infragistics.Win.UltraWinGrid.UltraGridAction.ExitEditMode)
			gridReminder.DeleteSelectedRows()
			
		Catch ex As Exception
			gp_ExceptionHandler(ex, False, False)
			
		Finally
			
			' Only the command is disposed here; the shared connection is left as it is.
			If Not cmd Is Nothing Then cmd.Dispose()
			
		End Try
		
	End Sub
	
	
	Private Sub gridReminder_InitializeLayout(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles gridReminder.InitializeLayout
		
		' The shared color scheme is applied before the column setup below, so the captions and
		' widths set here are not replaced by it.
		Call gp_SetColorScheme(sender, False, False, True, True, 10, 0)
		
		With e.Layout
			
			' Band 1 holds the individual reminders. Columns 2 and 3 are hidden but still hold the
			' kind and ID that the remove and row-initialize handlers read by index.
			With .Bands(1)
				.Columns(0).Header.Caption = "Description"
				.Columns(0).CellAppearance.TextHAlign = Infragistics.Win.HAlign.Left
				.Columns(0).Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Left
				.Columns(0).Width = 200
				
				.Columns(1).Header.Caption = "Amount"
				.Columns(1).Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Left
                .Columns(1).CellAppearance.TextHAlign = Infragistics.Win.HAlign.Left
				.Columns(1).Width = 90
				.Columns(2).Header.Caption = "Form Name"
				.Columns(3).Header.Caption = "Index"
				.Columns(2).Hidden = True
				.Columns(3).Hidden = True
                .Columns(4).Hidden = True
			End With
			
			' Band 0 holds the group rows: column 0 is hidden and headers are turned off, so only
			' the group text in column 1 shows.
			With .Bands(0)
				.Columns(0).Header.Caption = ""
				.Columns(1).Header.Caption = ""
				.Columns(0).Hidden = True
				.ColHeadersVisible = False
			End With
			
			
			With .Override
				.AllowColMoving = Infragistics.Win.UltraWinGrid.AllowColMoving.NotAllowed
				' RowSelect makes a click select the whole row, which the remove handler relies on
				' through Selected.Rows.
				.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.RowSelect
			End With
			
		End With
		
	End Sub
	
	Private Sub gridReminder_BeforeRowsDeleted(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinGrid.BeforeRowsDeletedEventArgs) Handles gridReminder.BeforeRowsDeleted
		
		' Turns off the grid's own delete confirmation, because the remove handler has already
		' shown any needed message.
		e.DisplayPromptMsg = False
		
	End Sub
	
	
	
	Private Sub frmReminder_Closed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Dim sKey As String
        Dim sSubKey As String
        Dim sSetting As String

		' Pending messages are processed before the toolbar and window state are read and saved.
		System.Windows.Forms.Application.DoEvents()

        ' The auto-load button is only read here, when the form closes; clicking it does nothing
        ' else.
        If CType(TB.Tools("kAutoLoad"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = True Then
            GetRegistrySettings.gp_SetRegistryPrefs("GENERAL", "START_REMINDER", "1")
        Else
            GetRegistrySettings.gp_SetRegistryPrefs("GENERAL", "START_REMINDER", "0")
        End If

        ' Position and size are saved only in the Normal state. Maximized saves only State "2",
        ' and a minimized window saves nothing, so the last normal placement is kept.
        If Me.WindowState = System.Windows.Forms.FormWindowState.Normal Then
            sKey = "BQ2011"
            sSubKey = Me.Name
            sSetting = "Top"
            Call GetRegistrySettings.gf_SaveRegSetting(sKey, sSubKey, sSetting, Me.Top)
            Me.Name = sSubKey
            sKey = "BQ2011"
            sSubKey = Me.Name
            sSetting = "Height"
            Call GetRegistrySettings.gf_SaveRegSetting(sKey, sSubKey, sSetting, Me.Height)
            Me.Name = sSubKey
            sKey = "BQ2011"
            sSubKey = Me.Name
            sSetting = "Width"
            Call GetRegistrySettings.gf_SaveRegSetting(sKey, sSubKey, sSetting, Me.Width)
            Me.Name = sSubKey
            sKey = "BQ2011"
            sSubKey = Me.Name
            sSetting = "Left"
            Call GetRegistrySettings.gf_SaveRegSetting(sKey, sSubKey, sSetting, Me.Left)
            Me.Name = sSubKey
            sKey = "BQ2011"
            sSubKey = Me.Name
            sSetting = "State"
            Call GetRegistrySettings.gf_SaveRegSetting(sKey, sSubKey, sSetting, "0")
            Me.Name = sSubKey
        ElseIf Me.WindowState = System.Windows.Forms.FormWindowState.Maximized Then
            sKey = "BQ2011"
            sSubKey = Me.Name
            sSetting = "State"
            Call GetRegistrySettings.gf_SaveRegSetting(sKey, sSubKey, sSetting, "2")
            Me.Name = sSubKey
        End If

        ' The caption doubles as the view state: if it reads "View By" plus the employee label,
        ' "0" is stored, and otherwise "1".
        If TB.Tools("kViewByPrjEmp").SharedProps.Caption = "View By " & gs_Employee_CusLabels(0) Then
            sKey = "BQ2011"
            sSubKey = Me.Name
            sSetting = "ViewByPrjEmp"
            Call GetRegistrySettings.gf_SaveRegSetting(sKey, sSubKey, sSetting, "0")
            Me.Name = sSubKey
        Else
            sKey = "BQ2011"
            sSubKey = Me.Name
            sSetting = "ViewByPrjEmp"
            Call GetRegistrySettings.gf_SaveRegSetting(sKey, sSubKey, sSetting, "1")
            Me.Name = sSubKey
        End If

        Me.Visible = False  'make sure this form does not flash when it unloads
        If Not objBQInstrumentGlobal Is Nothing Then
            ' Ends the usage tracking that was started in the Load handler under the same form
            ' name.
            objBQInstrumentGlobal.EndUsageTrack(Me.Name)
        End If
        ' Clears the shared instance reference so that a closed form is not reused.
        DefInstance = Nothing
    End Sub
	
	''' <summary>
	''' Popup menu keys map to the same actions as the matching toolbar keys.
	''' </summary>
	Private Sub PopUPRem_ToolClick(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        Dim sKey As String = e.Tool.Key
        Dim sFileName As String
		
		Select Case sKey
			
			Case "Remove"
				Call cmdRemove_Click()
			Case "Show"
                Call cmdView_Click()
			Case "Export"
			' An empty file name from the export skips opening the file.
			sFileName = gp_SendToExcel(gridReminder)
			If sFileName <> "" Then
				Call gp_Navigate(Me, sFileName)
			End If
		End Select
		
	End Sub
	
	''' <summary>
	''' Shows the view toggle only when the active row is a time or expense entry group or summary,
	''' matched by its first cell's text. With no active row it is hidden.
	''' </summary>
	Private Sub TB_BeforeToolDropdown(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinToolbars.BeforeToolDropdownEventArgs) Handles TB.BeforeToolDropdown
		
		Try
			If gridReminder.ActiveRow Is Nothing Then
				TB.Tools("kViewByPrjEmp").SharedProps.Visible = False
				Exit Sub
			End If
			If gridReminder.ActiveRow.Cells(0).Value.ToString = "Time Entry Reminders" OrElse gridReminder.ActiveRow.Cells(0).Value.ToString.Contains("Time Entries waiting for your approval") Then
				TB.Tools("kViewByPrjEmp").SharedProps.Visible = True
				Exit Sub
            ElseIf gridReminder.ActiveRow.Cells(0).Value.ToString = "Time Entry Un-Submitted Reminders" OrElse gridReminder.ActiveRow.Cells(0).Value.ToString.Contains("Time Entries waiting for submission") Then
                TB.Tools("kViewByPrjEmp").SharedProps.Visible = True
                Exit Sub
			End If
            If gridReminder.ActiveRow.Cells(0).Value.ToString = "Expense Entry Reminder" OrElse gridReminder.ActiveRow.Cells(0).Value.ToString.Contains("Expense Entries waiting for your approval") OrElse gridReminder.ActiveRow.Cells(0).Value.ToString = "Expense Entry Un-Submitted Reminder" OrElse gridReminder.ActiveRow.Cells(0).Value.ToString.Contains("Expense Entries waiting for submission") Then
                TB.Tools("kViewByPrjEmp").SharedProps.Visible = True
                Exit Sub
            End If
			TB.Tools("kViewByPrjEmp").SharedProps.Visible = False
		Catch ex As Exception
		End Try
		
	End Sub
	
	Private Sub TB_ToolClick(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles TB.ToolClick
        Dim sKey As String = e.Tool.Key
        Dim sFileName As String
		Dim objList As Object
		
		Select Case sKey
			
			Case "kHelp"
				Call cmdHelp_Click()
			Case "kView"
                Call cmdView_Click()
			Case "kRemove"
				Call cmdRemove_Click()
			Case "kClose"
				Call cmdClose_Click()
			Case "kAutoLoad"
			' Refresh reloads the grid through fp_Refresh.
			Case "kRefresh"
				Call fp_Refresh()
			Case "kExcel"
				sFileName = gp_SendToExcel(gridReminder)
				If sFileName <> "" Then
					Call gp_Navigate(Me, sFileName)
				End If
			Case "kMessage"
				Call cmdMsg_Click()
			Case "kViewByPrjEmp"
                ' Clicking swaps the caption between the employee and project labels and changes
                ' the icon, then refreshes. The grid is passed through an Object variable to the
                ' search call and assigned back, which reselects the "Time Entry Reminders" group.
                If TB.Tools("kViewByPrjEmp").SharedProps.Caption = "View By " & gs_Employee_CusLabels(0) Then
                    TB.Tools("kViewByPrjEmp").SharedProps.Caption = "View By " & gs_Project_CusLabels(0)
                    TB.Tools("kViewByPrjEmp").SharedProps.AppearancesSmall.Appearance.Image = My.Resources.Project

                    Call fp_Refresh()
                    objList = gridReminder
                    Call gp_SearchCombo("Time Entry Reminders", objList, "ReminderGroup", True, False, False)
                    gridReminder = objList

                Else
                    TB.Tools("kViewByPrjEmp").SharedProps.Caption = "View By " & gs_Employee_CusLabels(0)
                    TB.Tools("kViewByPrjEmp").SharedProps.AppearancesSmall.Appearance.Image = My.Resources.Employee
                    Call fp_Refresh()
                    objList = gridReminder
                    Call gp_SearchCombo("Time Entry Reminders", objList, "ReminderGroup", True, False, False)
                    gridReminder = objList

                End If
        End Select

    End Sub
	
	Private Sub gridReminder_DoubleClickCell(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinGrid.DoubleClickCellEventArgs) Handles gridReminder.DoubleClickCell
		
		If gridReminder.ActiveRow Is Nothing Then Exit Sub
		' Double-clicking a group row toggles its expansion, while double-clicking a reminder row
		' opens it through the view command.
		If gridReminder.ActiveRow.Band.Index = 0 Then
			If gridReminder.ActiveRow.Expanded Then
				gridReminder.ActiveRow.CollapseAll()
			Else
				gridReminder.ActiveRow.ExpandAll()
			End If
		Else
            Call cmdView_Click()
		End If
	End Sub
	
	''' <summary>
	''' Sets the Value column caption from the row's hidden kind: a date, count, hours, worth,
	''' amount, end date or due date. The caption belongs to the whole band, so it shows the kind of
	''' the most recently initialized row. Kinds that are not listed leave the caption unchanged.
	''' </summary>
	Private Sub gridReminder_InitializeRow(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeRowEventArgs) Handles gridReminder.InitializeRow
		
		Try
			
			Select Case e.Row.Cells(2).Text
					
				Case "Backup", "Employee", "Vendor", "Employee-R", "Vendor-R", "Project", "Timer"
					e.Row.Band.Columns(1).Header.Caption = "Date"
				Case "ExpenseLog", "IR", "PO", "PTO", "TimeEntry", "VB"
					e.Row.Band.Columns(1).Header.Caption = "Count"
				Case "UnSubmittedTimeEntry"
					e.Row.Band.Columns(1).Header.Caption = "Hours"
				Case "UnSubmittedExpenseLog"
					e.Row.Band.Columns(1).Header.Caption = "Worth"
                Case "Billing", "Unposted Invoices", "Invoice"
					e.Row.Band.Columns(1).Header.Caption = "Amount"
				Case "ToDoTasks"
					e.Row.Band.Columns(1).Header.Caption = "End Date"
                Case "PastDueVendorBills"
                    e.Row.Band.Columns(1).Header.Caption = "Due Date"
			End Select
			
		Catch ex As Exception
		End Try
		
	End Sub
	
	''' <summary>
	''' Starts usage tracking under the form name; the closed handler ends it with the same name.
	''' </summary>
	Private Sub frmReminder_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        If Not objBQInstrumentGlobal Is Nothing Then
            objBQInstrumentGlobal.StartUsageTrack(Me.Name)
        End If
    End Sub
End Class
