' Keeps the request and admin memo rich text boxes in step with the PTO grid's active row, builds
' the View By and Period drop-down lists, and restores the form's saved settings from the
' registry. When a memo box loses focus, its Leave handler copies the RTF into the active row.
' Validated then pushes any pending dataset changes through the data adapter. Ctrl+M in either
' memo box returns focus to the grid. Both employee range combos send their keys to the shared
' drop-down key handler.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Data
Imports System.Data.OleDb
Imports System.Text.RegularExpressions
Partial Public Class frmPTO
    Inherits System.Windows.Forms.Form

#Region "All varriables"
#End Region

#Region "New Methods for special text,rich text"

    ''' <summary>
    ''' The spell toolbar is shown and placed only if it is hidden, so it does not jump while it is
    ''' already open.
    ''' </summary>
    Private Sub txtAdminMemo_Enter(ByVal sender As Object, ByVal e As System.EventArgs) _
 Handles txtAdminMemo.Enter
        If TBSpell.Toolbars(0).Visible = False Then
            With Me
                TBSpell.Toolbars(0).Visible = True
                ' FloatingLocation is in screen coordinates, so an offset from the memo group
                ' box's client position is converted with PointToScreen.
                TBSpell.Toolbars(0).FloatingLocation = .PointToScreen(New Point(grpbxMemo.Location.X + 110, grpbxMemo.Location.Y + 105))
            End With
        End If
    End Sub
    ''' <summary>
    ''' Every key goes to cf_traceKey first. Only Ctrl+M is then taken over and marked handled, so
    ''' the memo box does not act on it.
    ''' </summary>
    Private Sub txtRequestMemo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtRequestMemo.KeyDown, txtAdminMemo.KeyDown
        g_objAutoComp.cf_traceKey(sender, e)
        If e.KeyCode = Keys.M AndAlso e.Modifiers = Keys.Control Then
            e.Handled = True
            gridPTO.Focus()
            ' Activating the current cell again puts keyboard focus back on the cell the user was
            ' on, not just on the grid.
            If gridPTO.ActiveCell IsNot Nothing Then gridPTO.ActiveCell.Activate()
        End If
    End Sub
    Private Sub txtRequestMemo_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRequestMemo.Leave
        If gridPTO.ActiveRow IsNot Nothing Then
            ' The Rtf markup is stored rather than plain Text, so formatting survives. If no row
            ' is active, the memo edit is not written anywhere.
            gridPTO.ActiveRow.Cells("RequestMemo").Value = txtRequestMemo.Rtf.Trim
            gridPTO.ActiveRow.Update()
        End If
    End Sub
    Private Sub txtAdminMemo_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAdminMemo.Leave
        If gridPTO.ActiveRow IsNot Nothing Then
            ' This is the same write-back as the request memo, aimed at the AdminMemo column.
            gridPTO.ActiveRow.Cells("AdminMemo").Value = txtAdminMemo.Rtf.Trim
            gridPTO.ActiveRow.Update()
        End If
    End Sub
    Private Sub txtRequestMemo_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles txtRequestMemo.SelectionChanged, txtAdminMemo.SelectionChanged
        ' Both memo boxes pass themselves and the spell toolbar to the shared helper, so the
        ' toolbar follows whichever box raised the event.
        gp_RTBSelectionChanged(sender, e, CType(sender, RichTextBox), TBSpell)
    End Sub
#End Region
    ''' <summary>
    ''' This shared Validated handler hides the spell toolbar before any save is attempted.
    ''' </summary>
    Private Sub txtAdminMemo_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRequestMemo.Validated, txtAdminMemo.Validated

        Try
            TBSpell.Toolbars(0).Visible = False
            ' Leave runs before Validated, so the Leave handlers have already written the memo
            ' into the active row and committed it, and HasChanges sees the edit. Any error from
            ' the save is caught and shown to the user here.
            If dsPTO.HasChanges Then daPTO.Update(dsPTO, "PTO")
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(Me, ex.Message, Me.Text, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' KeyDown arguments are handed to the shared drop-down helper along with the combo that raised
    ''' them.
    ''' </summary>
    Private Sub cmbEmpFrom_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) _
    Handles cmbEmpFrom.KeyDown
        gp_ddkeyup(e, CType(sender, Infragistics.Win.UltraWinGrid.UltraCombo))
    End Sub
    Private Sub cmbEmpTo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) _
           Handles cmbEmpTo.KeyDown
        gp_ddkeyup(e, CType(sender, Infragistics.Win.UltraWinGrid.UltraCombo))
    End Sub
    Private Sub FillCombos()
        ' Description:  Composes the rowsource for the ViewBy combo
        '               and loads the predefined values for the Period combo
        ' Parameters:   None
        ' Returns:      Nothing
        With cmbViewBy
            ' The list is built from the custom labels and split on commas. With labels Employee
            ' and Vendor it yields five items: All Employees and Vendors, Employees Only, Vendors
            ' Only, Employee Groups, Vendor Groups.
            .DataSource = Regex.Split("All " & gs_Employee_CusLabels(0) & "s and " & gs_Vendor_CusLabels(0) & "s," & gs_Employee_CusLabels(0) & "s Only," & gs_Vendor_CusLabels(0) & "s Only," & gs_Employee_CusLabels(0) & " Groups," & gs_Vendor_CusLabels(0) & " Groups", ",")
            With .DisplayLayout.Bands(0).Columns(0)
                .Width = cmbViewBy.Width
                .Header.Caption = "View By"
            End With
        End With

        With cmbPeriod
            ' These are eight fixed period choices, and the stored CMBPERIOD text is matched
            ' against them.
            .DataSource = Regex.Split("All,This Month,Last Month,As of Last Month,This Year to Date,Last 2 Months,Last 3 Months,Custom", ",")
            .DisplayLayout.Bands(0).Columns(0).Header.Caption = "Period"
            .DropDownWidth = cmbPeriod.Width
        End With
    End Sub
    Private Sub GetRegistrySettings()
        ' Description:  Retrieves this forms settings from the registry
        ' Parameters:   None
        ' Returns:      Nothing

        Dim sNow As String
        Dim sDateFrom As String
        Dim sDateTo As String

        ' Position, grid sort and column preferences are restored before the filter controls are
        ' set.
        gp_SetFormPosition(Me, 0, 0)
        gp_SortFromRegistry(gridPTO, Me.Name)
        gp_GetPreferences(Me.Name, gridPTO, gridPTO.DisplayLayout.Bands(0).Columns.Count)

        ' The default string matches the first View By item built in FillCombos, so a first run
        ' shows everything.
        cmbViewBy.Text = gf_GetRegSetting("BQ2011", Me.Name, "CMBVIEWBY", "All " & gs_Employee_CusLabels(0) & "s and " & gs_Vendor_CusLabels(0) & "s")
        cmbEmpFrom.Text = gf_GetRegSetting("BQ2011", Me.Name, "CMBEMPFROM", "")
        cmbEmpTo.Text = gf_GetRegSetting("BQ2011", Me.Name, "CMBEMPTO", "")
        cmbPeriod.Text = gf_GetRegSetting("BQ2011", Me.Name, "CMBPERIOD", "All")
        ' The close-up handler is called with Nothing arguments so the period's side effects run
        ' as if the user had picked it. That handler must tolerate null arguments.
        cmbPeriod_AfterCloseUp(Nothing, Nothing)

        ' Any stored value other than "0" checks a filter. Only UnApproved defaults to checked.
        lstFilters.Items("Rejected").CheckState = IIf(gf_GetRegSetting("BQ2011", Me.Name, "chkRejectedOnly", "0") = "0", CheckState.Unchecked, CheckState.Checked)
        lstFilters.Items("Approved").CheckState = IIf(gf_GetRegSetting("BQ2011", Me.Name, "chkApprovedOnly", "0") = "0", CheckState.Unchecked, CheckState.Checked)
        lstFilters.Items("UnApproved").CheckState = IIf(gf_GetRegSetting("BQ2011", Me.Name, "chkUnApprovedOnly", "1") = "0", CheckState.Unchecked, CheckState.Checked)
        lstFilters.Items("Submitted").CheckState = IIf(gf_GetRegSetting("BQ2011", Me.Name, "chkSubmittedOnly", "0") = "0", CheckState.Unchecked, CheckState.Checked)

        ' Under Option Strict Off, the string "-1" converts to True, so auto-refresh is on unless
        ' it was saved off.
        CType(TB.Tools("kAutoRefresh"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = gf_GetRegSetting("BQ2011", Me.Name, "AutoRefresh", "-1")

        RememberCPanelState(Me.Name, grpbxMemo, True)
        RememberCPanelState(Me.Name, egbTimeoffReason, True)
        ' The start date defaults to today. A stored value replaces it only if IsDate accepts it,
        ' and any conversion error is swallowed, which leaves today's date.
        Try
            sDateFrom = gf_GetRegSetting("BQ2011", Me.Name, "DATEFROM", "")
            sNow = CStr(Now.Date)
            dateFrom.Value = Now.Date.ToShortDateString
            If sDateFrom <> "" Then
                If IsDate(sDateFrom) Then
                    sNow = sDateFrom
                    dateFrom.Value = CDate(sNow)
                End If
            End If
        Catch ex As Exception
        End Try

        ' Only the value "1" docks the toolbar at the bottom. Otherwise its designed position
        ' stays.
        If gf_GetRegSetting("BQ2011", Me.Name, "DockedPosition", "0") = "1" Then
            TB.Toolbars(0).DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        End If

        Try
            ' The end date follows the same rule: today, unless a valid saved date exists.
            sDateTo = gf_GetRegSetting("BQ2011", Me.Name, "DATETO", "")
            dateTo.Value = Now.Date
            If sDateTo <> "" Then
                If IsDate(sDateTo) Then
                    dateTo.Value = CDate(sDateTo)
                End If
            End If
        Catch ex As Exception
        End Try


    End Sub
End Class
