' Attaches a type-ahead dropdown to a toolbar text box: a hidden grid holding a snapshot of the
' chosen search columns is filtered as the user types, and a picked row is used to locate a record
' in another grid. The constructor builds that grid's data and a combined display column; key-up
' events call ApplySearchFilters, which places, filters, sizes and shows the grid and may
' autocomplete the text; a click or Enter in the grid calls SelectRecord. Most handlers share the
' grid's visibility and the _mblnDropDownFocus flag, and the placeholder "Search Item..." is
' cleared and restored around edit mode.
Imports System.Windows.Forms
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.UltraWinGrid

Public Class Find

    ''' <summary>
    ''' Dropdown grid created with the class; the constructor adds it to the container hidden, and
    ''' only ApplySearchFilters makes it visible.
    ''' </summary>
    Private WithEvents _ugrdFind As New Infragistics.Win.UltraWinGrid.UltraGrid
    Private WithEvents _txtFind As Infragistics.Win.UltraWinToolbars.TextBoxTool
    Private WithEvents _ToolbarManager As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager

    Private _Table As DataTable
    Private _Toolbar As Infragistics.Win.UltraWinToolbars.UltraToolbar
    Private _SearchColumns() As String
    Private _GridRefrence As Infragistics.Win.UltraWinGrid.UltraGrid

    Private _MatchExact As Boolean = False
    Private _ToolKey As String = ""
    ''' <summary>
    ''' Set True whenever the dropdown is hidden or takes focus, and set False only when the grid
    ''' loses focus.
    ''' </summary>
    Private _mblnDropDownFocus As Boolean = False
    Private _mstrSearchColumns As String = ""
    ''' <summary>
    ''' Accumulates one null-safe term per search column and becomes the expression of the MergedID
    ''' column.
    ''' </summary>
    Private _mstrAddColumns As String = ""

    ''' <summary>
    ''' SearchColumns needs at least one entry, each a column of Table. With none, LastIndexOf
    ''' returns -1 and Remove throws.
    ''' </summary>
    Public Sub New(ByVal Container As Control.ControlCollection, ByVal Toolbar As Infragistics.Win.UltraWinToolbars.UltraToolbar, ByVal FindTool As Infragistics.Win.UltraWinToolbars.TextBoxTool, ByVal Table As DataTable, ByVal GridRefrence As Infragistics.Win.UltraWinGrid.UltraGrid, ByVal MatchExact As Boolean, ByVal ParamArray SearchColumns() As String)

        Dim strSearchCol As String
        Dim dt As DataTable

        _Toolbar = Toolbar

        'Add Search Dropdown....
        _ToolbarManager = Toolbar.ToolbarsManager

        _txtFind = FindTool
        _Table = Table
        _SearchColumns = SearchColumns

        Container.Add(_ugrdFind)
        _ugrdFind.Visible = False
        ' Grows the grid by a third of its height, e.g. 150 becomes 200.
        _ugrdFind.Height += CInt(_ugrdFind.Height / 3)

        'Set the grid refrence to retrieve the values....
        _GridRefrence = GridRefrence

        _MatchExact = MatchExact
        _ToolKey = FindTool.Key

        _txtFind.EditAppearance.ForeColor = Color.Black

        'Make the comma seperated search string....
        For Each strSearchCol In _SearchColumns
            ' For column Code this adds "IIF(Code IS NULL,' ',Code) + ' ' +", so a null value
            ' shows as a space instead of nulling the whole concatenation.
            _mstrAddColumns &= "IIF(" & strSearchCol & " IS NULL,' '," & strSearchCol & ") + ' ' +"
            _mstrSearchColumns &= strSearchCol & " Like '`%' OR "
        Next
        _mstrSearchColumns = _mstrSearchColumns.Remove(_mstrSearchColumns.LastIndexOf(" OR "))
        dt = New DataTable
        ' ToTable(False, ...) copies only the search columns, as filtered and sorted by the
        ' table's current default view, so the dropdown is a snapshot taken here.
        dt.Merge(_Table.DefaultView.ToTable(False, _SearchColumns))
        ' For columns Code and Name, Remove drops the trailing "+ ' ' +" and Replace turns the
        ' remaining joiner into "+ ' |. ' +", so a row A1/Acme displays as "A1 |. Acme". A single
        ' column gets no separator.
        dt.Columns.Add("MergedID", GetType(System.String), _mstrAddColumns.Remove(_mstrAddColumns.LastIndexOf("+ ' ' +")).Replace("+ ' ' +", "+ ' |. ' +"))
        ' Binding fires InitializeLayout, which hides every column except MergedID.
        _ugrdFind.DataSource = dt.DefaultView

    End Sub

    ''' <summary>
    ''' Clears the placeholder so typing starts on an empty box.
    ''' </summary>
    Private Sub _txtFind_AfterToolEnterEditMode(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.AfterToolEnterEditModeEventArgs) Handles _txtFind.AfterToolEnterEditMode
        If e.Tool.Key = _ToolKey Then
            If CType(e.Tool, Infragistics.Win.UltraWinToolbars.TextBoxTool).Text = "Search Item..." Then
                CType(e.Tool, Infragistics.Win.UltraWinToolbars.TextBoxTool).Text = ""
            End If
        End If
    End Sub

    ''' <summary>
    ''' Puts the placeholder back when the box is left empty or holds only spaces.
    ''' </summary>
    Private Sub _txtFind_AfterToolExitEditMode(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.AfterToolExitEditModeEventArgs) Handles _txtFind.AfterToolExitEditMode
        If e.Tool.Key = _ToolKey Then
            If CType(e.Tool, Infragistics.Win.UltraWinToolbars.TextBoxTool).Text.Trim = "" Then
                CType(e.Tool, Infragistics.Win.UltraWinToolbars.TextBoxTool).Text = "Search Item..."
            End If
        End If
    End Sub

    ''' <summary>
    ''' Any exception raised while filtering or showing the dropdown is swallowed, leaving the grid
    ''' as it was.
    ''' </summary>
    Private Sub ApplySearchFilters(ByVal SearchText As String)
        Dim strSearchCol As String
        Dim ls_Typed As String


        Try
            If _SearchColumns.Length > 0 Then
                _ugrdFind.BringToFront()
                ' The height terms cancel, so the grid sits at FloatingLocation plus (9, 38). A
                ' toolbar floating at (100, 50) puts it at (109, 88).
                _ugrdFind.Location = New System.Drawing.Point(_Toolbar.FloatingLocation.X + 9, _Toolbar.FloatingLocation.Y + _Toolbar.Height - _Toolbar.Height + 38)
                _ugrdFind.Rows.ColumnFilters.ClearAllFilters()
                ' The first search column alone decides the match mode, compared
                ' case-insensitively: report, file and query lists match anywhere in a value, all
                ' others only at its start.
                If _SearchColumns(0).ToUpper = "REPORTNAME" OrElse _SearchColumns(0).ToUpper = "FILE" Then
                    For Each strSearchCol In _SearchColumns
                        _ugrdFind.Rows.ColumnFilters(strSearchCol).FilterConditions.Add(Infragistics.Win.UltraWinGrid.FilterComparisionOperator.Contains, SearchText)
                    Next
                ElseIf _SearchColumns(0).ToUpper = "QUERYNAME" Then
                    For Each strSearchCol In _SearchColumns
                        _ugrdFind.Rows.ColumnFilters(strSearchCol).FilterConditions.Add(Infragistics.Win.UltraWinGrid.FilterComparisionOperator.Contains, SearchText)
                    Next
                Else
                    For Each strSearchCol In _SearchColumns
                        _ugrdFind.Rows.ColumnFilters(strSearchCol).FilterConditions.Add(Infragistics.Win.UltraWinGrid.FilterComparisionOperator.StartsWith, SearchText)
                    Next
                End If
                ' Or joins the per-column filters, so a row stays in when any one search column
                ' matches.
                _ugrdFind.Rows.ColumnFilters.LogicalOperator = Infragistics.Win.UltraWinGrid.FilterLogicalOperator.Or

                _ugrdFind.DisplayLayout.Bands(0).Columns("MergedID").PerformAutoResize()
                ' The grid is 20 pixels wider than the auto-sized MergedID column, but never
                ' narrower than the text box. A 180-pixel column beside a 150-pixel box gives 200.
                ' A 100-pixel column gives 150.
                If _ugrdFind.DisplayLayout.Bands(0).Columns("MergedID").Width + 20 > _txtFind.WidthResolved Then
                    _ugrdFind.Width = _ugrdFind.DisplayLayout.Bands(0).Columns("MergedID").Width + 20
                Else
                    _ugrdFind.Width = _txtFind.WidthResolved
                End If
                If _ugrdFind.Rows.FilteredInRowCount > 0 Then
                    _ugrdFind.Visible = True
                    _ugrdFind.ActiveRow = Nothing
                    ' Clearing ActiveRow first forces the first visible row to be activated afresh
                    ' after the filter changes.
                    _ugrdFind.ActiveRow = _ugrdFind.Rows.GetRowAtVisibleIndex(0)
                    ' Autocomplete uses the first search column. Typed "ab" against "ABC123" fills
                    ' "ABC123" and selects the last four characters, so the next keystroke
                    ' replaces the suggestion. The match ignores case, but the text takes the
                    ' cell's casing.
                    If _MatchExact Then
                        ls_Typed = _txtFind.Text
                        'If the Code starts with the search string then handle auto complete....
                        ' Else do nothing...
                        If _ugrdFind.ActiveRow.Cells(0).Text.ToUpper.StartsWith(ls_Typed.ToUpper) Then
                            _txtFind.Text = _ugrdFind.ActiveRow.Cells(0).Text
                            _txtFind.SelectionStart = ls_Typed.Length
                            _txtFind.SelectionLength = _txtFind.Text.Length - ls_Typed.Length
                        End If
                    End If
                Else
                    ' No row matched, so the dropdown is hidden instead of shown empty.
                    _ugrdFind.Visible = False
                    _mblnDropDownFocus = True
                End If
            End If
        Catch Ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' This compares against the literal key "kSearch", not _ToolKey: activating any other tool
    ''' hides the dropdown.
    ''' </summary>
    Private Sub _txtFind_BeforeToolActivate(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.CancelableToolEventArgs) Handles _txtFind.BeforeToolActivate
        If e.Tool.Key <> "kSearch" Then
            _ugrdFind.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Also called from the grid's LostFocus with Nothing arguments; neither argument is read.
    ''' </summary>
    Private Sub _txtFind_AfterToolDeactivate(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolEventArgs) Handles _txtFind.AfterToolDeactivate
        If _mblnDropDownFocus = False Then
            _mblnDropDownFocus = True
        End If
        ' Or evaluates both sides. The grid is hidden unless the mouse last entered a scrollbar
        ' element, so dragging the dropdown's scrollbar keeps it open. If no element was entered,
        ' nothing is hidden.
        If _ugrdFind.Focused = False Or _txtFind.IsActiveTool = False Then
            Try

                If _ugrdFind.DisplayLayout.UIElement.LastElementEntered IsNot Nothing Then
                    If Not _ugrdFind.DisplayLayout.UIElement.LastElementEntered.GetType.Name.Contains("Scroll") Then
                        _ugrdFind.SendToBack()
                        _ugrdFind.Visible = False
                    End If
                End If
            Catch Ex As Exception
                _ugrdFind.SendToBack()
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Escape and Enter close the list. Up and Down move focus into the grid for keyboard
    ''' selection. Tab takes the active row's first cell, refilters on it, closes the list and marks
    ''' the key handled.
    ''' </summary>
    Private Sub _txtFind_ToolKeyDown(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolKeyEventArgs) Handles _txtFind.ToolKeyDown
        If e.Tool.Key = _ToolKey Then
            If _ugrdFind.Visible Then
                If e.KeyCode = Keys.Escape Or e.KeyCode = Keys.Enter Then
                    _ugrdFind.Visible = False
                    _mblnDropDownFocus = True
                ElseIf e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Then
                    _mblnDropDownFocus = True
                    _ugrdFind.Focus()
                ElseIf e.KeyCode = Keys.Tab Then
                    If _ugrdFind.ActiveRow IsNot Nothing Then
                        CType(e.Tool, Infragistics.Win.UltraWinToolbars.TextBoxTool).Text = _ugrdFind.ActiveRow.Cells(0).Text
                        ApplySearchFilters(CType(e.Tool, Infragistics.Win.UltraWinToolbars.TextBoxTool).Text)
                        _ugrdFind.Visible = False
                        e.Handled = True
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub _txtFind_ToolKeyPress(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolKeyPressEventArgs) Handles _txtFind.ToolKeyPress
        ' Swallows the single quote (39), double quote (34), percent (37) and square brackets (91,
        ' 93) so these characters never reach the search text.
        If Asc(e.KeyChar) = 39 _
        Or Asc(e.KeyChar) = 34 _
        Or Asc(e.KeyChar) = 37 _
        Or Asc(e.KeyChar) = 91 _
        Or Asc(e.KeyChar) = 93 Then
            e.Handled = True
        End If
    End Sub

    Private Sub _txtFind_ToolKeyUp(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolKeyEventArgs) Handles _txtFind.ToolKeyUp
        'Filter the dropdown....
        If e.Tool.Key = _ToolKey Then
            ' Skips the Ctrl key and Ctrl combinations, Enter, Backspace, empty text and the
            ' placeholder. So deleting never re-filters or re-triggers autocomplete over the
            ' deleted characters.
            If e.KeyValue <> Keys.ControlKey Then
                If e.Control = False Then
                    If CType(e.Tool, Infragistics.Win.UltraWinToolbars.TextBoxTool).Text <> "" And CType(e.Tool, Infragistics.Win.UltraWinToolbars.TextBoxTool).Text <> "Search Item..." And e.KeyCode <> Keys.Enter And e.KeyCode <> Keys.Back Then
                        ApplySearchFilters(CType(e.Tool, Infragistics.Win.UltraWinToolbars.TextBoxTool).Text)
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Hides the dropdown as soon as the text is emptied or reset to the placeholder.
    ''' </summary>
    Private Sub _txtFind_ToolValueChanged(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolEventArgs) Handles _txtFind.ToolValueChanged
        If e.Tool.Key = _ToolKey Then
            If CType(e.Tool, Infragistics.Win.UltraWinToolbars.TextBoxTool).Text = "" Or CType(e.Tool, Infragistics.Win.UltraWinToolbars.TextBoxTool).Text = "Search Item..." Then
                _ugrdFind.Visible = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Also invoked from the grid's KeyUp with Nothing arguments; neither argument is read. It
    ''' locates the active row's first-column value, returns the caret to the end of the text box,
    ''' and closes the list. Exceptions are ignored.
    ''' </summary>
    Private Sub _ugrdFind_ClickCell(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.ClickCellEventArgs) Handles _ugrdFind.ClickCell
        Try
            If _ugrdFind.ActiveRow IsNot Nothing Then
                Me.SelectRecord(_ugrdFind.ActiveRow.Cells(0).Text)
            End If
            _txtFind.IsInEditMode = True
            _txtFind.IsActiveTool = True
            _txtFind.SelectionStart = _txtFind.Text.Length
            _ugrdFind.Visible = False
            _mblnDropDownFocus = True
        Catch Ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Enter inside the grid picks the active row, the same as a click.
    ''' </summary>
    Private Sub _ugrdFind_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles _ugrdFind.KeyUp
        If e.KeyCode = Keys.Enter Then
            _ugrdFind.Visible = False
            _mblnDropDownFocus = True
            _ugrdFind_ClickCell(Nothing, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' The column-name checks here are case-sensitive, unlike those in ApplySearchFilters.
    ''' ProjectID and ClientID lists pass search columns 1 and 2 as well, so they need at least
    ''' three search columns. A temporary TextBox carries the text into gp_FindRow. Other lists
    ''' search the reference grid through clsCustomizeGridControl.
    ''' </summary>
    Private Sub SelectRecord(ByVal SearchText As String)
        Dim blnSuccess As Boolean
        Dim blnLocationSuccess As Boolean

        'If the search colunm is Code Then return the filtered location....
        'Else do search in the grid....

        If _SearchColumns(0) = "ProjectID" Then
            Dim txt As New System.Windows.Forms.TextBox
            txt.Text = SearchText
            blnSuccess = gp_FindRow(_GridRefrence, txt, _SearchColumns(0), _SearchColumns(1), _SearchColumns(2), "", "")
        ElseIf _SearchColumns(0) = "ClientID" Then
            Dim txt As New System.Windows.Forms.TextBox
            txt.Text = SearchText
            blnLocationSuccess = gp_FindRow(_GridRefrence, txt, _SearchColumns(0), _SearchColumns(1), _SearchColumns(2), "", "")
        Else
            Dim objCust As New clsCustomizeGridControl
            objCust.SearchInGrid(_GridRefrence, SearchText, _MatchExact, _SearchColumns)
        End If
        ' Writing the chosen value back keeps the box showing what was located.
        _txtFind.Text = SearchText
    End Sub

    ''' <summary>
    ''' Lets the owner close the dropdown from outside.
    ''' </summary>
    Public Sub Refresh()
        _ugrdFind.Visible = False
        _mblnDropDownFocus = True
    End Sub
    ''' <summary>
    ''' Clears the flag, then reuses the deactivate logic to decide whether the grid should close.
    ''' </summary>
    Private Sub _ugrdFind_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles _ugrdFind.LostFocus
        _mblnDropDownFocus = False
        _txtFind_AfterToolDeactivate(Nothing, Nothing)
    End Sub

    Private Sub _ugrdFind_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles _ugrdFind.GotFocus
        _mblnDropDownFocus = True
    End Sub

    ''' <summary>
    ''' gp_SetColorScheme runs first, then every column is hidden, and only MergedID is shown at the
    ''' grid's width with no headers. ResizeAllColumns keeps it filling the grid.
    ''' </summary>
    Private Sub _ugrdFind_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles _ugrdFind.InitializeLayout
        'Map the colors....
        gp_SetColorScheme(sender, False, False, False, False, 10, 0)

        Dim intCount As Integer
        For intCount = 0 To e.Layout.Bands(0).Columns.Count - 1
            e.Layout.Bands(0).Columns(intCount).Hidden = True
        Next
        e.Layout.Bands(0).Columns("MergedID").Hidden = False
        e.Layout.Bands(0).Columns("MergedID").Width = _ugrdFind.Width
        e.Layout.Bands(0).ColHeadersVisible = False
        e.Layout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ResizeAllColumns

    End Sub

    ''' <summary>
    ''' Assigning Nothing to the WithEvents fields also detaches their handlers. The Boolean fields
    ''' become False, and any error is ignored.
    ''' </summary>
    Public Sub fp_Dispose()
        Try
            Me._ugrdFind = Nothing
            Me._txtFind = Nothing

            'Set the Toolbar Manager....
            Me._ToolbarManager = Nothing

            Me._Table = Nothing
            Me._Toolbar = Nothing
            Me._SearchColumns = Nothing

            'Set the grid refrence to retrieve the values....
            Me._GridRefrence = Nothing

            Me._MatchExact = Nothing
            Me._ToolKey = Nothing
            Me._mblnDropDownFocus = Nothing
            Me._mstrSearchColumns = Nothing
            Me._mstrAddColumns = Nothing
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Despite its name, this handles BeforeToolExitEditMode: it moves focus to the dropdown grid
    ''' before the text box leaves edit mode, ignoring failures.
    ''' </summary>
    Private Sub _txtFind_ToolLostFocus(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.BeforeToolExitEditModeEventArgs) Handles _txtFind.BeforeToolExitEditMode
        Try
            _ugrdFind.Focus()
        Catch Ex As Exception
            'DO nothing...
        End Try
    End Sub

End Class
