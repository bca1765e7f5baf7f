' Drives a form that lists records in gridPTO from the dataset dsPTO: it loads data and saved
' settings on open, reloads when shared timestamps change, dispatches toolbar commands, cleans up
' hour values the user edits and writes layout and filter choices back on close. Load fills combos
' and dates before it fills the grid, then applies saved column visibility, sort and preferences
' to that grid. Activated compares f_dtLastRefreshed with the global stamps g_dtPTO and
' g_dtEmployee to decide what to reload. Each hour edit is rounded, committed to dsPTO, pushed
' through daPTO and logged. FormClosed stores window, toolbar, grid and filter state under
' "BQ2011" keyed by the form name.
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.Misc

Partial Public Class frmPTO
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the "PTO" table that daPTO.Update writes back in gridPTO_AfterCellUpdate; its
    ''' HasChanges decides whether a save and a log entry happen.
    ''' </summary>
    Private dsPTO As New DataSet

    ''' <summary>
    ''' All permission flags start True, so each one grants access until something sets it
    ''' otherwise.
    ''' </summary>
    Private blnAllowReadAllEmpData As Boolean = True
    Private blnAllowReadEmpMgrData As Boolean = True
    Private fb_SkipEmployeeControl As Boolean = True
    Private blnAllowRead As Boolean = True
    Private blnAllowUpdate As Boolean = True
    Private blnAllowDelete As Boolean = True
    Private blnAllowPrint As Boolean = True
    Private blnAllowApprove As Boolean = True

    Private ls_fontName As String = "Arial"
    Private li_fontsize As Short = 10
    Private fntStyle As FontStyle = FontStyle.Regular

    Public Sub New()
        InitializeComponent()
        ' Runs right after InitializeComponent, so the controls exist when it runs, and it
        ' finishes before Load fires.
        SetPTOSecurity()
    End Sub

    Private Sub frmPTO_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        FillCombos()
        GetRegistrySettings()
        fp_SetDate()

        FillEmployeeCombos()

        ' The grid is filled only after the combos, saved settings and dates are in place, and the
        ' calls after it act on the columns of the loaded grid; gp_GetPreferences, for example,
        ' reads the column count of band 0.
        GetDetailsInGrid()
        gp_CheckForMessages(gs_UserID, MessageActionType.PersonalTimeOff, "")
        gp_GetShowHideColumns(gridPTO, Me.Name)
        ' Sort and apply the default sort from last time.
        gp_SortFromRegistry(gridPTO, Me.Name, "RECORDSOURCE", "RECORDSORT", "ID")
        gp_GetPreferences(Name, gridPTO, gridPTO.DisplayLayout.Bands(0).Columns.Count, False, False)

        g_objAutoComp.Reload()

        gp_GlobalMemoFontSettings(txtAdminMemo, TBSpell)
        gp_GlobalMemoFontSettings(txtRequestMemo, TBSpell)

        ' Stamping the load time stops Activated from reloading straight away; it reloads only
        ' once g_dtPTO is later than this stamp.
        f_dtLastRefreshed = Now()

        ' Usage tracking started here is ended in FormClosed.
        If Not objBQInstrumentGlobal Is Nothing Then
            objBQInstrumentGlobal.StartUsageTrack(Me.Name)
        End If
    End Sub

    Private Sub frmPTO_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        ' This is read before f_dtLastRefreshed is reset below. With a stamp of 10:00,
        ' g_dtEmployee at 10:05 and g_dtPTO at 10:10, both reloads run; if the check came after
        ' the reset, the stamp would become the current time, 10:05 would no longer be later, and
        ' the employee combos would not be refilled.
        Dim blnEmpChanged As Boolean = f_dtLastRefreshed < g_dtEmployee
        If f_dtLastRefreshed < g_dtPTO Then
            GetDetailsInGrid()
            f_dtLastRefreshed = Now()
        End If
        ' f_dtLastRefreshed is not touched here, so a newer g_dtEmployee alone refills the combos
        ' on every activation until a grid reload moves the stamp.
        If blnEmpChanged Then
            FillEmployeeCombos()
        End If
    End Sub

    Private Sub frmPTO_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        Try
            ' A minimized window is restored first, so the Normal branch below saves the restored
            ' bounds, not minimized coordinates.
            If Me.WindowState = FormWindowState.Minimized Then Me.WindowState = FormWindowState.Normal

            If Me.WindowState <> FormWindowState.Maximized Then

                'save screen position as user left it
                gf_SaveRegSetting("BQ2011", Me.Name, "Top", Me.Top)
                gf_SaveRegSetting("BQ2011", Me.Name, "Height", Me.Height)
                gf_SaveRegSetting("BQ2011", Me.Name, "Width", Me.Width)
                gf_SaveRegSetting("BQ2011", Me.Name, "Left", Me.Left)
                ' State is stored as "0" for a normal window and "2" for a maximized one.
                gf_SaveRegSetting("BQ2011", Me.Name, "State", "0")
            ElseIf Me.WindowState = FormWindowState.Maximized Then

                ' When the window is maximized only State is written, and the position and size
                ' saved earlier stay as they were.
                gf_SaveRegSetting("BQ2011", Me.Name, "State", "2")
            End If

            'save toolbar dock position
            gf_SaveRegSetting("BQ2011", Me.Name, "DockedPosition", TB.Toolbars(0).DockedPosition)

            gp_RegistrySetColWidths(Me, gridPTO, gridPTO.DisplayLayout.Bands(0).Columns.Count)
            gp_RegistrySetRowHeight(Me, gridPTO)
            gp_RegistrySetColPos(Me, gridPTO, gridPTO.DisplayLayout.Bands(0).Columns.Count)

            If cmbViewBy.Text.Trim <> "" Then
                gf_SaveRegSetting("BQ2011", Me.Name, "CMBVIEWBY", cmbViewBy.Text.Trim)
            End If

            If cmbEmpFrom.Text.Trim <> "" Then
                gf_SaveRegSetting("BQ2011", Me.Name, "CMBEMPFROM", cmbEmpFrom.Text.Trim)
            End If

            If cmbEmpTo.Text.Trim <> "" Then
                gf_SaveRegSetting("BQ2011", Me.Name, "CMBEMPTO", cmbEmpTo.Text.Trim)
            End If

            If cmbPeriod.Text.Trim <> "" Then
                gf_SaveRegSetting("BQ2011", Me.Name, "CMBPERIOD", cmbPeriod.Text.Trim)
            End If

            If cmbViewBy.Text.Trim <> "" Then
                gf_SaveRegSetting("BQ2011", Me.Name, "CMBVIEWBY", cmbViewBy.Text.Trim)
            End If

            ' Filter items are looked up by the keys "Approved", "UnApproved", "Submitted" and
            ' "Rejected", and each check state is stored as "1" or "0" under its own key, so these
            ' keys must match the list view items.
            If CType(lstFilters.Items.Item("Approved"), Infragistics.Win.UltraWinListView.UltraListViewItem).CheckState = CheckState.Checked Then
                gf_SaveRegSetting("BQ2011", Me.Name, "chkApprovedOnly", "1")
            Else
                gf_SaveRegSetting("BQ2011", Me.Name, "chkApprovedOnly", "0")
            End If

            If CType(lstFilters.Items.Item("UnApproved"), Infragistics.Win.UltraWinListView.UltraListViewItem).CheckState = CheckState.Checked Then
                gf_SaveRegSetting("BQ2011", Me.Name, "chkUnApprovedOnly", "1")
            Else
                gf_SaveRegSetting("BQ2011", Me.Name, "chkUnApprovedOnly", "0")
            End If

            If CType(lstFilters.Items.Item("Submitted"), Infragistics.Win.UltraWinListView.UltraListViewItem).CheckState = CheckState.Checked Then
                gf_SaveRegSetting("BQ2011", Me.Name, "chkSubmittedOnly", "1")
            Else
                gf_SaveRegSetting("BQ2011", Me.Name, "chkSubmittedOnly", "0")
            End If

            If CType(lstFilters.Items.Item("Rejected"), Infragistics.Win.UltraWinListView.UltraListViewItem).CheckState = CheckState.Checked Then
                gf_SaveRegSetting("BQ2011", Me.Name, "chkRejectedOnly", "1")
            Else
                gf_SaveRegSetting("BQ2011", Me.Name, "chkRejectedOnly", "0")
            End If


            If dateFrom.Text.Trim <> "" Then
                gf_SaveRegSetting("BQ2011", Me.Name, "DATEFROM", dateFrom.Text.Trim)
            End If

            'Save AutoRefresh
            gf_SaveRegSetting("BQ2011", Me.Name, "AutoRefresh", CType(Me.TB.Tools("kAutoRefresh"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked)

            If dateTo.Text.Trim <> "" Then
                gf_SaveRegSetting("BQ2011", Me.Name, "DATETO", dateTo.Text.Trim)
            End If

            gp_SaveShowHideColumns(gridPTO, Me.Name)
            SaveGridSort(gridPTO, Me.Name, "RECORDSORT", "RECORDSOURCE", "ID")

            gp_RegistrySetColWidths(Me, gridPTO, gridPTO.DisplayLayout.Bands(0).Columns.Count)
            gp_RegistrySetColPos(Me, gridPTO, gridPTO.DisplayLayout.Bands(0).Columns.Count)
            gp_RegistrySetRowHeight(Me, gridPTO)

            RememberCPanelState(Me.Name, grpbxMemo, False)
            RememberCPanelState(Me.Name, egbTimeoffReason, False)

        Catch ex As Exception
        End Try

        ' This sits outside the Try, so tracking ends even when a save above throws and the empty
        ' Catch swallows the error.
        If Not objBQInstrumentGlobal Is Nothing Then
            objBQInstrumentGlobal.EndUsageTrack(Me.Name)
        End If

    End Sub

    Private Sub TB_BeforeToolDropdown(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.BeforeToolDropdownEventArgs) Handles TB.BeforeToolDropdown
        'Toolbar popups should select the row that was right-clicked
        If Not gridPTO.ActiveRow Is Nothing Then gridPTO.ActiveRow.Selected = True
    End Sub

    Private Sub TB_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles TB.ToolClick
        Select Case e.Tool.Key
            Case "kHelp"
                gp_ShowHelp(324, Me)
            Case "kPrint"
                cmdPrint_Click()
            Case "kClose"
                Me.Close()
            Case "kRefresh"
                GetDetailsInGrid()
            Case "kAutofit"
                If CType(Me.TB.Tools("kAutoFit"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked Then
                    'turn off best fit
                    'make sure the two toolbutts toggle between one another
                    'uncheck bestfit
                    CType(Me.TB.Tools("kBestFit"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = False
                    'turn on autofit
                    gridPTO.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ResizeAllColumns
                Else
                    'turn off autofit
                    gridPTO.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.None
                End If
            Case "kBestFit"
                ' Events are off so that unchecking kAutofit below does not raise ToolClick for
                ' that tool and run its branch while this one is running; they are turned back on
                ' at the end of this case.
                TB.EventManager.AllEventsEnabled = False

                If CType(Me.TB.Tools("kBestFit"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked Then
                    'turn off auto fit
                    'make sure the two toolbutts toggle between one another
                    'uncheck autofit
                    CType(Me.TB.Tools("kAutofit"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = False

                    'turn on best fit
                    Dim gridCust As New clsCustomizeGridControl
                    gridCust.PerformBestFit(Me.gridPTO, True)
                Else
                    'turn off best fit
                    gridPTO.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.None
                End If

                TB.EventManager.AllEventsEnabled = True
            Case "kApprove"
                ApprovePTORequest()
            Case "kUnapprove"
                SubmitPTORequest()
            Case "kFilterbySelection"
                Try
                    If CType(e.Tool, Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = True Then
                        ' When filtering by selection fails, the button is unchecked again so its
                        ' state matches the grid.
                        If gp_FilterBySelection(Me.gridPTO, True) = False Then CType(e.Tool, Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = False
                    Else
                        gp_FilterBySelection(Me.gridPTO, False)
                    End If
                Catch ex As Exception
                    'happened during design time
                End Try
            Case "kSelectAll"
                If Me.gridPTO.Rows.Count > 0 Then
                    Me.gridPTO.Rows(0).Activated = True
                    Me.gridPTO.Selected.Rows.AddRange(Me.gridPTO.Rows.All)
                End If
            Case "kunSelectAll"
                Me.gridPTO.Selected.Rows.Clear()
            Case "kReverseSelect"
                ' Rows are walked by visible index up to FilteredInRowCount, so only rows that
                ' pass the current filter flip their selection, and rows hidden by the filter keep
                ' theirs.
                For inx As Integer = 0 To Me.gridPTO.Rows.FilteredInRowCount - 1
                    Me.gridPTO.Rows.GetRowAtVisibleIndex(inx).Selected = Not Me.gridPTO.Rows.GetRowAtVisibleIndex(inx).Selected
                Next
            Case "kSV"
                fp_TEScreen()
            Case "kEL"
                fp_ElScreen()
            Case "kSpellCheck"
                Try
                    ' Spell checking covers only the RequestMemo and AdminMemo columns of the
                    ' grid.
                    Dim objSpell As New cSpell(Me.gridPTO, _
                       New String() {"RequestMemo", "AdminMemo"})
                    objSpell.StartSpellChecking()
                Catch ex As Exception
                    'happened during design time
                End Try
            Case "kAttachFile"
                fp_AttachFiles()
            Case "kAddNew"
                NewPTORequest()
            Case "kReject"
                RejectPTORequest()
            Case "kDelete"
                DeletePTORequest()
            Case "kForward"
                ForwardPTORequest()
            Case "kWorkflow"
                '3/26/2007 (BQ4.0-BQ#422)
                If gs_ProdFlavor <> "ENT" And (gb_InEvalMode = False) Then
                    ' Outside evaluation mode, any flavour other than "ENT" gets a message and
                    ' leaves, "PRO" and "BAS" with their own message and every other value with
                    ' the Lite one, so workflow opens only for "ENT" or in evaluation mode.
                    If gs_ProdFlavor = "PRO" Then
                        MsgBox(My.Resources.ProMessage, MsgBoxStyle.Information, My.Resources.ApplicationName)
                        Exit Sub
                    ElseIf gs_ProdFlavor = "BAS" Then
                        MsgBox(My.Resources.BasicMessage, MsgBoxStyle.Information, My.Resources.ApplicationName)
                        Exit Sub
                    Else
                        MsgBox(My.Resources.LiteMessage, MsgBoxStyle.Information, My.Resources.ApplicationName)
                        Exit Sub
                    End If
                End If
                ' Workflow needs an active row, and the record is passed to frmWorkFlow by its
                ' PTOID as a string only when frmWorkFlow.fbAllowRead is True.
                If Not gridPTO.ActiveRow Is Nothing Then
                    If frmWorkFlow.fbAllowRead = True Then
                        frmWorkFlow.fp_SelectRecord(C_PTOEntryType, gridPTO.ActiveRow.Cells("PTOID").Value.ToString)
                    End If
                End If
        End Select
    End Sub

    'Updating cell fails when data is pasted
    Private Sub gridPTO_BeforeExitEditMode(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.BeforeExitEditModeEventArgs) _
        Handles gridPTO.BeforeExitEditMode
        'validate only if column is hours 
        Select Case gridPTO.ActiveCell.Column.Key.ToUpper
            ' A value containing ":" is taken as a time and converted to a decimal through
            ' gf_ConvertTimeInToDecimal, and the result is written to the column editor so the
            ' cell receives a number, not the typed text.
            Case "TOTALHOURS", "PAIDHOURS", "UNPAIDHOURS", "COMPTIMEHOURS"
                'Check if data is in time format validate it
                If gridPTO.ActiveCell.Text.Trim.Contains(":") Then
                    'convert the data into decimal and save it back to the datasource
                    gridPTO.ActiveCell.Column.Editor.Value = gf_ConvertTimeInToDecimal(gridPTO.ActiveCell.Text.Trim, 2)
                End If
        End Select
    End Sub

    Private Sub gridPTO_AfterCellUpdate(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.CellEventArgs) _
        Handles gridPTO.AfterCellUpdate
        ' The key is upper-cased, so the match does not depend on the case of the column key.
        Select Case e.Cell.Column.Key.ToUpper
            Case "TOTALHOURS", "PAIDHOURS", "UNPAIDHOURS", "COMPTIMEHOURS"
                ' An empty hours cell becomes 0, so CDbl below never gets DBNull.
                If e.Cell.Value Is DBNull.Value Then
                    e.Cell.Value = 0
                End If
                ' Events are off while the rounded value is written back, so this assignment does
                ' not fire AfterCellUpdate again and recurse.
                gridPTO.EventManager.AllEventsEnabled = False
                e.Cell.Value = GetHoursOnSmallestTimeIncrement(CDbl(e.Cell.Value))
                gridPTO.EventManager.AllEventsEnabled = True
        End Select
        'update the changes 
        e.Cell.Row.Update()

        'update ptodetail table
        If dsPTO.HasChanges Then
            ' Only the "PTO" table is sent to the database, and only when Row.Update above has put
            ' the edit into dsPTO; the log entry that follows records the row's EmployeeID and the
            ' new cell value.
            daPTO.Update(dsPTO, "PTO")
            gp_ShowConfirmMessage("Data Updated Successfully", True, True)
            ' Fields are joined with the same "~" and Chr(246) separator sequence. The employee ID
            ' is read from e.Cell.Row, the row that was updated.
            WriteToEventLogFile(gs_UserID & "~" & Chr(246) & "~PTO ~" & Chr(246) & "~" _
                                & "Modify" & "~" & Chr(246) & "~" & e.Cell.Row.Cells("EmployeeID").Value & ":" _
                                & e.Cell.Value)

        End If
    End Sub
End Class
