' Event handlers that drive the PTO form's grid, filter combos, filter list and memo formatting
' toolbar. Activating a grid row copies its two memo fields into the rich-text boxes, then locks
' or unlocks editing based on gs_ClosingDate and blnAllowUpdate. InitializeLayout hides every
' column, then shows and orders a fixed set and attaches image value lists. The employee combos,
' the view-by combo and the filter list feed GetDetailsInGrid, which reloads the grid only while
' the kAutoRefresh toolbar button is checked. blnAllowUpdate and blnAllowDelete are shared with
' the rest of the form and gate editing here.
#Region " Option Statements "

Option Explicit On 

#End Region

#Region " Imports "

Imports Infragistics.Win.UltraWinGrid
Imports System.Resources
Imports System.ComponentModel
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinEditors
Imports Infragistics.Win.UltraWinStatusBar
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.UltraWinListView

#End Region

Partial Public Class frmPTO
    Inherits System.Windows.Forms.Form

#Region " Variable Declarations "

    'Private Variables

#End Region

    ''' <summary>
    ''' Runs each time a row becomes active, so memo text and lock state are recomputed per row. If
    ''' ActiveRow is Nothing, the first access throws and each block's empty Catch swallows it.
    ''' </summary>
    Private Sub gridPTO_AfterRowActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridPTO.AfterRowActivate
        Try
            'Added condition to check whether admin memo is empty
            If Not gridPTO.ActiveRow.Cells("AdminMemo").Value Is System.DBNull.Value Then
                ' The Rtf setter expects RTF markup. If it throws, the Catch below skips the rest
                ' of the memo assignments; the lock logic still runs.
                txtAdminMemo.Rtf = gridPTO.ActiveRow.Cells("AdminMemo").Value
            Else
                ' A DBNull memo is never passed to the Rtf setter. The box is reset instead, so
                ' the previous row's memo does not stay on screen.
                txtAdminMemo.Rtf = ""
            End If

            'Added Condition to check whether request memo is empty
            If Not gridPTO.ActiveRow.Cells("RequestMemo").Value Is System.DBNull.Value Then
                txtRequestMemo.Rtf = gridPTO.ActiveRow.Cells("RequestMemo").Value
            Else
                txtRequestMemo.Rtf = ""
            End If
        Catch ex As Exception
        End Try

        Try
            'Lock records dated on or before the closing date
            Try
                ' DBNull.ToString gives an empty string, which CDate cannot parse. The inner Catch
                ' then skips every assignment below, and the grid and memos keep the lock state
                ' left by the previously active row.
                Dim ls_ReqDate As String = gridPTO.ActiveRow.Cells("DateRequested").Value.ToString
                ' The comparison uses <=, so a request dated exactly on the closing date is
                ' locked. Both strings go through CDate, so they must parse under the current
                ' culture. The closing-date check takes priority over blnAllowUpdate, so even a
                ' user with update rights cannot edit a closed record.
                If gs_ClosingDate <> "" AndAlso CDate(ls_ReqDate) <= CDate(gs_ClosingDate) Then
                    ' AllowUpdate is set on the grid-wide Override, not on the row. Locking one
                    ' row therefore locks the whole grid until a later row activation unlocks it.
                    gridPTO.DisplayLayout.Override.AllowUpdate = DefaultableBoolean.False
                    txtAdminMemo.ReadOnly = True
                    txtRequestMemo.ReadOnly = True
                Else
                    ' Open records follow the form-level update permission. The memo boxes are
                    ' kept in step with the grid's AllowUpdate.
                    If blnAllowUpdate Then
                        'allow user with right permission to modify selected PTO record
                        gridPTO.DisplayLayout.Override.AllowUpdate = DefaultableBoolean.True
                        txtAdminMemo.ReadOnly = False
                        txtRequestMemo.ReadOnly = False
                    Else
                        'don't allow user without permission to modify selected PTO record
                        gridPTO.DisplayLayout.Override.AllowUpdate = DefaultableBoolean.False
                        txtAdminMemo.ReadOnly = True
                        txtRequestMemo.ReadOnly = True
                    End If
                End If
            Catch ex As Exception
            End Try
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Turns off the grid's built-in delete confirmation prompt, so no grid dialog appears before
    ''' rows are removed.
    ''' </summary>
    Private Sub gridPTO_BeforeRowsDeleted(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.BeforeRowsDeletedEventArgs) Handles gridPTO.BeforeRowsDeleted
        e.DisplayPromptMsg = False
    End Sub

    ''' <summary>
    ''' Cancelling suppresses the grid's default error dialog for data and display errors. Nothing
    ''' else reports the error here.
    ''' </summary>
    Private Sub gridPTO_Error(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.ErrorEventArgs) Handles gridPTO.Error
        e.Cancel = True
    End Sub

    ''' <summary>
    ''' Hides all columns, then unhides a chosen set and numbers their header positions from
    ''' i_VisiblePosition. It starts at -1, so the first column gets 0. Traced: DateRequested 0,
    ''' EmployeeID 1, StartDate 2, EndDate 3, TotalHours 4, PaidHours 5, UnPaidHours 6,
    ''' CompTimeHours 7, ApprovedBy 8, ApprovalStatus 9. Moving a block changes every position after
    ''' it.
    ''' </summary>
    Private Sub gridPTO_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles gridPTO.InitializeLayout
        'Customising grid's appearance 
        gp_SetColorScheme(sender, True, True, False, True, 10, 0)

        gp_HideAllGridColumns(gridPTO, True)
        Dim i_VisiblePosition As Integer = -1

        ' Lets the user show or hide columns through the column chooser, whose contents are set by
        ' gp_SetColumnChooser at the end.
        gridPTO.DisplayLayout.ColumnChooserEnabled = DefaultableBoolean.True

        'set cell action and delete permission
        gridPTO.DisplayLayout.Bands(0).Override.CellClickAction = CellClickAction.Default
        ' Deletion is enabled grid-wide. The keyboard Delete path in gridPTO_KeyDown is still
        ' gated separately by blnAllowDelete.
        gridPTO.DisplayLayout.Override.AllowDelete = DefaultableBoolean.True

        'Customising grid columns
        With e.Layout.Bands(0)
            .Override.FilterUIType = FilterUIType.HeaderIcons
            ' Clicking the date selects the whole row instead of entering the cell. NoEdit keeps
            ' the request date fixed even when other columns become editable below.
            With .Columns("DateRequested")
                .Hidden = False
                .Header.Caption = "Date"
                .Width = 80
                .Header.Appearance.TextHAlign = HAlign.Left
                .Header.VisiblePosition = i_VisiblePosition + 1
                i_VisiblePosition = i_VisiblePosition + 1
                .CellClickAction = CellClickAction.RowSelect
                .CellActivation = Activation.NoEdit
            End With
            With .Columns("EmployeeID")
                .Hidden = False
                ' The caption comes from the first configurable employee label rather than fixed
                ' text.
                .Header.Caption = gs_Employee_CusLabels(0) & " ID"
                .Width = 80
                .Header.Appearance.TextHAlign = HAlign.Left
                .Header.VisiblePosition = i_VisiblePosition + 1
                i_VisiblePosition = i_VisiblePosition + 1
                .CellActivation = Activation.NoEdit
            End With
            With .Columns("StartDate")
                .Hidden = False
                .Header.Caption = "Start Date"
                .Width = 80
                .Header.Appearance.TextHAlign = HAlign.Left
                .Header.VisiblePosition = i_VisiblePosition + 1
                i_VisiblePosition = i_VisiblePosition + 1
                .CellClickAction = CellClickAction.RowSelect
            End With
            With .Columns("EndDate")
                .Hidden = False
                .Header.Caption = "End Date"
                .Width = 80
                .Header.Appearance.TextHAlign = HAlign.Left
                .Header.VisiblePosition = i_VisiblePosition + 1
                i_VisiblePosition = i_VisiblePosition + 1
                .CellClickAction = CellClickAction.RowSelect
            End With
            With .Columns("TotalHours")
                .Hidden = False
                .Header.Caption = "Hrs"
                .Width = 60
                .Header.Appearance.TextHAlign = HAlign.Center
                .CellAppearance.TextHAlign = HAlign.Center
                .Header.VisiblePosition = i_VisiblePosition + 1
                i_VisiblePosition = i_VisiblePosition + 1
            End With
            With .Columns("PaidHours")
                .Hidden = False
                .Header.Caption = "Paid"
                .Width = 60
                .Header.Appearance.TextHAlign = HAlign.Center
                .CellAppearance.TextHAlign = HAlign.Center
                .Header.VisiblePosition = i_VisiblePosition + 1
                i_VisiblePosition = i_VisiblePosition + 1
            End With
            With .Columns("UnPaidHours")
                .Hidden = False
                .Header.Caption = "Unpaid"
                .Width = 60
                .Header.Appearance.TextHAlign = HAlign.Center
                .CellAppearance.TextHAlign = HAlign.Center
                .Header.VisiblePosition = i_VisiblePosition + 1
                i_VisiblePosition = i_VisiblePosition + 1
            End With
            With .Columns("CompTimeHours")
                .Hidden = False
                .Header.Caption = "Comp Time"
                .ColumnChooserCaption = "Comp Time hours"
                .Width = 60
                .Header.Appearance.TextHAlign = HAlign.Center
                .CellAppearance.TextHAlign = HAlign.Center
                .Header.VisiblePosition = i_VisiblePosition + 1
                i_VisiblePosition = i_VisiblePosition + 1
            End With
            ' ApprovedBy stays hidden but still takes a position, so ApprovalStatus lands after
            ' it.
            With .Columns("ApprovedBy")
                .Hidden = True
                .Header.Caption = "Approved By"
                .Style = ColumnStyle.CheckBox
                .Width = 20
                .CellActivation = Activation.NoEdit
                .Header.Appearance.TextHAlign = HAlign.Right
                .Header.VisiblePosition = i_VisiblePosition + 1
                i_VisiblePosition = i_VisiblePosition + 1
                .Header.ToolTipText = "Approved By"
                .AllowRowFiltering = DefaultableBoolean.False
            End With
            With .Columns("ApprovalStatus")
                .Hidden = False
                .TabStop = False
                .CellActivation = Activation.NoEdit
                ' The one-letter header fits the 20-pixel width. The full name appears in the
                ' column chooser and the tooltip.
                .Header.Caption = "S"
                .ColumnChooserCaption = "Approval Status"
                .Width = 20
                .Header.ToolTipText = "Submit, Approval Status"
                .Header.VisiblePosition = i_VisiblePosition + 1
                i_VisiblePosition = i_VisiblePosition + 1
                .AllowRowFiltering = DefaultableBoolean.False
            End With
            ' Cell values 1 to 4 are shown as icons rather than numbers. If any step throws, such
            ' as a value list key already existing, the Catch also skips the HasLinkedFiles setup
            ' inside this same Try.
            Try
                'set image for approvalstatus column
                Dim MyValueList As Infragistics.Win.ValueList = e.Layout.ValueLists.Add("ApprovalStatus")
                MyValueList.DisplayStyle = Infragistics.Win.ValueListDisplayStyle.Picture
                Dim Vitem As Infragistics.Win.ValueListItem
                Vitem = MyValueList.ValueListItems.Add(1)
                Vitem.Appearance.Image = My.Resources.Submit_16x16
                Vitem.Appearance.ImageHAlign = HAlign.Right
                Vitem = MyValueList.ValueListItems.Add(2)
                Vitem.Appearance.Image = My.Resources.Approve_16x16
                Vitem.Appearance.ImageHAlign = HAlign.Right
                Vitem = MyValueList.ValueListItems.Add(3)
                Vitem.Appearance.Image = My.Resources.Forward_16x16
                Vitem.Appearance.ImageHAlign = HAlign.Right
                Vitem = MyValueList.ValueListItems.Add(4)
                Vitem.Appearance.Image = My.Resources.Reject_16x16
                Vitem.Appearance.ImageHAlign = HAlign.Right
                e.Layout.Bands(0).Columns("ApprovalStatus").ValueList = MyValueList
                ' HasLinkedFiles gets no VisiblePosition and stays hidden here. Its icon list is
                ' attached so it renders correctly if shown.
                With .Columns("HasLinkedFiles")
                    .Width = 20
                    .TabStop = False
                    .CellActivation = Activation.NoEdit
                    .Header.Caption = "F"
                    .ColumnChooserCaption = "Attachment(F)"
                    .Header.ToolTipText = "Records that have linked files."
                    .Header.Appearance.TextHAlign = HAlign.Right
                    .Hidden = True
                    .AllowRowFiltering = DefaultableBoolean.False
                    Dim HLFValueList As Infragistics.Win.ValueList = e.Layout.ValueLists.Add("HasLinkedFiles")
                    HLFValueList.DisplayStyle = Infragistics.Win.ValueListDisplayStyle.Picture
                    Dim Witem As Infragistics.Win.ValueListItem
                    ' Only the cell value -1 has an icon in this list.
                    Witem = HLFValueList.ValueListItems.Add(-1)
                    Witem.Appearance.Image = My.Resources.LinkFiles
                    Witem.Appearance.ImageHAlign = HAlign.Right
                    .ValueList = HLFValueList
                End With
            Catch ex As Exception
            End Try

            'if user don't have permission then disable the controls
            If gb_SecurityOn = True And gs_UserID.ToUpper <> "SUPERVISOR" Then
                ' Runs only when security is on and the user ID, compared case-insensitively, is
                ' not SUPERVISOR. Otherwise the six hour and date columns keep their default
                ' activation and the memo boxes are left as they are.
                If blnAllowUpdate Then
                    ' These per-column settings cover only the six editable fields. DateRequested,
                    ' EmployeeID and ApprovalStatus stay NoEdit whatever the permission.
                    .Columns("StartDate").CellActivation = Activation.AllowEdit
                    .Columns("EndDate").CellActivation = Activation.AllowEdit
                    .Columns("TotalHours").CellActivation = Activation.AllowEdit
                    .Columns("PaidHours").CellActivation = Activation.AllowEdit
                    .Columns("UnPaidHours").CellActivation = Activation.AllowEdit
                    .Columns("CompTimeHours").CellActivation = Activation.AllowEdit
                    txtAdminMemo.ReadOnly = False
                    txtRequestMemo.ReadOnly = False
                Else
                    .Columns("StartDate").CellActivation = Activation.NoEdit
                    .Columns("EndDate").CellActivation = Activation.NoEdit
                    .Columns("TotalHours").CellActivation = Activation.NoEdit
                    .Columns("PaidHours").CellActivation = Activation.NoEdit
                    .Columns("UnPaidHours").CellActivation = Activation.NoEdit
                    .Columns("CompTimeHours").CellActivation = Activation.NoEdit
                    txtAdminMemo.ReadOnly = True
                    txtRequestMemo.ReadOnly = True
                End If
            End If

            ' Row selectors with Extended selection let the user pick several rows at once, which
            ' the Delete key handler relies on. Header clicks sort by several columns.
            .Override.RowSelectors = DefaultableBoolean.True
            .Override.SelectTypeRow = SelectType.Extended
            .Override.HeaderClickAction = HeaderClickAction.SortMulti
        End With

        Dim ColumnList As String = ""
        ' These column names are passed to gp_SetColumnChooser for band 0.
        ColumnList = "EmployeeID, PTOID, ApprovedBy, RequestMemo,AdminMemo, LastUpdated"

        gp_SetColumnChooser(gridPTO, ColumnList, 0)

    End Sub

    ''' <summary>
    ''' Adjusts the column chooser dialog each time it opens, using width 200.
    ''' </summary>
    Private Sub gridPTO_BeforeColumnChooserDisplayed(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.BeforeColumnChooserDisplayedEventArgs) Handles gridPTO.BeforeColumnChooserDisplayed
        'customize column chooser dialog
        gp_CustomizeColChooserDialog(e, 200, "")
    End Sub

    ''' <summary>
    ''' Hides headers and makes the single visible column as wide as the combo. sender is used
    ''' late-bound for its width. Any failure is swallowed, leaving the default layout.
    ''' </summary>
    Private Sub cmbViewBy_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbViewBy.InitializeLayout
        Try
            e.Layout.Bands(0).ColHeadersVisible = False
            'set design properties to the grid
            gp_SetGridlayout(e, False)
            'colour scheme
            gp_SetColorScheme(sender, False, False, True, True, 10, 0)
            e.Layout.Bands(0).Columns(0).Width = sender.width
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Picking a view-by option rebuilds both employee combos, since their contents depend on the
    ''' selected view.
    ''' </summary>
    Private Sub cmbViewBy_RowSelected(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.RowSelectedEventArgs) Handles cmbViewBy.RowSelected
        FillEmployeeCombos()
    End Sub

    ''' <summary>
    ''' Shared by both range combos. Choosing the first row, which gp_SetFirstRowStyle styles
    ''' separately, expands the range to the whole list. For rows [first, A, B, C], From becomes A
    ''' (the sibling after the first row) and To becomes C (the last row).
    ''' </summary>
    Private Sub cmbEmpFrom_AfterCloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbEmpFrom.AfterCloseUp, cmbEmpTo.AfterCloseUp
        Cursor.Current = Cursors.WaitCursor
        Try
            Dim combo As UltraCombo = CType(sender, UltraCombo)
            Dim ctlname As String = combo.Name
            If Not (combo.SelectedRow Is Nothing) Then
                If combo.SelectedRow.Index = 0 Then
                    cmbEmpFrom.SelectedRow = cmbEmpFrom.GetRow(ChildRow.First).GetSibling(SiblingRow.Next)
                    cmbEmpTo.SelectedRow = cmbEmpTo.GetRow(ChildRow.Last)
                End If
            End If
            ' The grid reloads immediately only while the kAutoRefresh state button is checked.
            ' Otherwise the new range waits for an explicit refresh.
            If CType(TB.Tools("kAutoRefresh"), StateButtonTool).Checked Then
                GetDetailsInGrid()
            End If
        Catch ex As Exception
            ' Unlike most handlers in this file, errors here are reported through
            ' gp_ExceptionHandler instead of being silently dropped.
            gp_ExceptionHandler(ex, False, False)
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Hides headers and widens the drop-down to 160 pixels so period names fit, independent of the
    ''' combo's own width.
    ''' </summary>
    Private Sub cmbPeriod_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbPeriod.InitializeLayout
        e.Layout.Bands(0).ColHeadersVisible = False
        gp_SetGridlayout(e, True)
        'colour scheme
        gp_SetColorScheme(sender, False, False, True, True, 10, 0)
        cmbPeriod.DropDownWidth = 160
    End Sub

    ''' <summary>
    ''' The date pickers are editable only for the Custom period. fp_SetDate runs in both branches,
    ''' after the enable state is set.
    ''' </summary>
    Friend Sub cmbPeriod_AfterCloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbPeriod.AfterCloseUp
        If cmbPeriod.Text <> "Custom" Then
            dateFrom.Enabled = False
            dateTo.Enabled = False
        Else
            dateFrom.Enabled = True
            dateTo.Enabled = True
        End If

        fp_SetDate()
    End Sub

    ''' <summary>
    ''' Lays out both employee combos. The captions depend on cmbViewBy.Text, matched against
    ''' strings built from the configurable employee and vendor labels. Person views use EmployeeID
    ''' and name columns, while group views use EGID and EGName. Text that matches no case leaves
    ''' the captions unchanged.
    ''' </summary>
    Private Sub cmbEmpTo_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbEmpFrom.InitializeLayout, cmbEmpTo.InitializeLayout
        Try
            Cursor.Current = Cursors.WaitCursor
            gp_SetGridlayout(e, False)
            'colour scheme
            gp_SetColorScheme(sender, False, False, True, True, 10, 0)
            gp_SetFirstRowStyle(CType(sender, UltraCombo), 0, cmbViewBy.Text)

            ' If a named column is missing from the bound data, the access throws. The empty Catch
            ' then skips the width step below, and the Finally still restores the cursor.
            Select Case cmbViewBy.Text
                Case "All " & gs_Employee_CusLabels(0) & "s and " & gs_Vendor_CusLabels(0) & "s"
                    e.Layout.Bands(0).Columns("EmployeeID").Header.Caption = "ID"
                    e.Layout.Bands(0).Columns("EmpLName").Header.Caption = "Last Name"
                    e.Layout.Bands(0).Columns("EmpFName").Header.Caption = "First Name"
                    e.Layout.Bands(0).Columns("EmpMI").Header.Caption = "MI"
                Case gs_Employee_CusLabels(0) & "s Only"
                    e.Layout.Bands(0).Columns("EmployeeID").Header.Caption = "ID"
                    e.Layout.Bands(0).Columns("EmpLName").Header.Caption = "Last Name"
                    e.Layout.Bands(0).Columns("EmpFName").Header.Caption = "First Name"
                    e.Layout.Bands(0).Columns("EmpMI").Header.Caption = "MI"
                Case gs_Vendor_CusLabels(0) & "s Only"
                    e.Layout.Bands(0).Columns("EmployeeID").Header.Caption = "ID"
                    e.Layout.Bands(0).Columns("EmpLName").Header.Caption = "Last Name"
                    e.Layout.Bands(0).Columns("EmpFName").Header.Caption = "First Name"
                    e.Layout.Bands(0).Columns("EmpMI").Header.Caption = "MI"
                Case gs_Employee_CusLabels(0) & " Groups"
                    e.Layout.Bands(0).Columns("EGID").Header.Caption = "Group ID"
                    e.Layout.Bands(0).Columns("EGName").Header.Caption = "Group Name"
                Case gs_Vendor_CusLabels(0) & " Groups"
                    e.Layout.Bands(0).Columns("EGID").Header.Caption = "Group ID"
                    e.Layout.Bands(0).Columns("EGName").Header.Caption = "Group Name"
            End Select

            ' The first column is made as wide as the combo control itself.
            e.Layout.Bands(0).Columns(0).Width = CType(sender, UltraCombo).Width

        Catch ex As Exception
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Checking or unchecking a filter reloads the grid only when auto-refresh is on, matching the
    ''' combo handlers.
    ''' </summary>
    Private Sub lstFilters_ItemCheckStateChanged(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinListView.ItemCheckStateChangedEventArgs) Handles lstFilters.ItemCheckStateChanged
        If CType(TB.Tools("kAutoRefresh"), StateButtonTool).Checked Then
            GetDetailsInGrid()
        End If
    End Sub

    ''' <summary>
    ''' Formatting and spell-check tools apply to whichever memo has focus. Any other active control
    ''' falls through to txtRequestMemo.
    ''' </summary>
    Private Sub TBSpell_ToolClick(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles TBSpell.ToolClick
        Try
            If Me.ActiveControl Is txtAdminMemo Then
                gp_SpellCheckToolClick(sender, e, txtAdminMemo, TBSpell, fntStyle, ls_fontName, li_fontsize)
            Else
                gp_SpellCheckToolClick(sender, e, txtRequestMemo, TBSpell, fntStyle, ls_fontName, li_fontsize)
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Font name and size changes raise ToolValueChanged rather than ToolClick. They are wrapped in
    ''' a ToolClickEventArgs so the same helper handles them. Other tool keys are ignored.
    ''' </summary>
    Private Sub TBSpell_ToolValueChanged(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolEventArgs) Handles TBSpell.ToolValueChanged
        Try
            Select Case e.Tool.Key
                Case "kFontSize", "kFontList"
                    Dim objtoolclk As New ToolClickEventArgs(e.Tool, Nothing)
                    If Me.ActiveControl Is txtAdminMemo Then
                        gp_SpellCheckToolClick(Nothing, objtoolclk, txtAdminMemo, TBSpell, fntStyle, ls_fontName, li_fontsize)
                    Else
                        gp_SpellCheckToolClick(Nothing, objtoolclk, txtRequestMemo, TBSpell, fntStyle, ls_fontName, li_fontsize)
                    End If
            End Select
        Catch ex As Exception
        End Try
    End Sub

    Private Sub gridPTO_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles gridPTO.KeyDown
        ' Modifiers must equal Control exactly, so Ctrl+Shift+M does not match. The shortcut
        ' expands the memo panel if it is collapsed and puts the caret at the end of the request
        ' memo.
        If e.KeyCode = Keys.M AndAlso e.Modifiers = Keys.Control Then   'CTRL+M
            If grpbxMemo.Expanded = False Then
                grpbxMemo.Expanded = True
            End If
            e.Handled = True
            txtRequestMemo.Focus()
            txtRequestMemo.SelectionStart = txtRequestMemo.Text.Length
        ElseIf (e.KeyData = Keys.Delete) AndAlso gridPTO.Selected.Rows IsNot Nothing AndAlso gridPTO.Selected.Rows.Count > 0 Then
            If blnAllowDelete Then
                DeletePTORequest()
                e.Handled = True
            End If
            gp_GridNavigation(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' Shows the formatting toolbar on first entry into the request memo and floats it at an offset
    ''' of 110 by 105 from egbTimeoffReason's location, converted to screen coordinates. Once
    ''' visible, it is not moved again.
    ''' </summary>
    Private Sub txtRequestMemo_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRequestMemo.Enter
        If TBSpell.Toolbars(0).Visible = False Then
            TBSpell.Toolbars(0).Visible = True
            TBSpell.Toolbars(0).FloatingLocation = Me.PointToScreen(New System.Drawing.Point(egbTimeoffReason.Location.X + 110, egbTimeoffReason.Location.Y + 105))
        End If
    End Sub
End Class
