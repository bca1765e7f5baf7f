' Runs a two-tab reconciliation screen: the first tab collects the account, statement date and
' ending balance, and the second lists the account's uncleared credit and debit detail rows in two
' grids. Toolbar clicks go through TB_ToolClick, where "kNext" validates the inputs, loads the
' grids only when the account differs from fsCurrentReconAccountID, and copies the balances into
' summary labels through fp_SetGridTab. Ticking Clear in a grid changes a total label's text, and
' that label's TextChanged handler calls fp_RecalcSummary to rebuild the cleared balance and the
' difference. The label texts are the shared state: every figure is written with the "c" format
' and later read back with CDbl. Changing tabs swaps which toolbar tools are visible through
' fp_SetTabs.
Partial Public Class frmAPAccountReconciliation
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shows kNext and the undo tool and hides the grid-tab tools when pIsMainTab is True, and does
    ''' the reverse otherwise, so each listed tool is visible on exactly one tab.
    ''' </summary>
    Private Sub fp_SetTabs(ByRef pIsMainTab As Boolean)
        Try
            If pIsMainTab Then

                TB.Tools("Grid Fit").SharedProps.Visible = False
                TB.Tools("kSelect").SharedProps.Visible = False
                TB.Tools("kRefresh").SharedProps.Visible = False
                TB.Tools("kBack").SharedProps.Visible = False
                TB.Tools("kReconcile").SharedProps.Visible = False


                TB.Tools("kNext").SharedProps.Visible = True
                TB.Tools("kUndo Last Reconciliation").SharedProps.Visible = True

            Else
                TB.Tools("Grid Fit").SharedProps.Visible = True
                TB.Tools("kSelect").SharedProps.Visible = True
                TB.Tools("kRefresh").SharedProps.Visible = True
                TB.Tools("kBack").SharedProps.Visible = True
                TB.Tools("kReconcile").SharedProps.Visible = True


                TB.Tools("kNext").SharedProps.Visible = False
                TB.Tools("kUndo Last Reconciliation").SharedProps.Visible = False

            End If

        Catch ex As Exception

        End Try

    End Sub

    Private Sub TB_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles TB.ToolClick
        Dim lCustomizeObj As clsCustomizeGridControl
        Try
            '********************************************************************************
            'processes the button clicks of the toolbar
            '********************************************************************************
            Select Case e.Tool.Key
                Case "kNext"
                    ' The checks run in order (account, ending balance, statement date), and each
                    ' failure focuses the offending control and exits before any grid is loaded or
                    ' the tab changes.
                    If Me.cmbAccounts.Value = Nothing OrElse Me.cmbAccounts.SelectedRow Is Nothing Then
                        MessageBox.Show("Please choose an account to reconcile.", My.Resources.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                        Me.cmbAccounts.Focus()
                        Exit Sub
                    End If

                    If txtEndingBalance.Text = "" Then
                        MessageBox.Show("Please enter an ending balance for the account being reconciled.", My.Resources.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                        Me.txtEndingBalance.Focus()
                        Exit Sub
                    End If

                    If Me.cmbStatementDate.Value Is Nothing Then
                        MessageBox.Show("Please enter a valid statement date.", My.Resources.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                        Me.cmbStatementDate.Focus()
                        Exit Sub
                    End If


                    ' A False result here stops the move to the grid tab.
                    If fp_CheckReconcilationAPEntries() = False Then Exit Sub

                    ' Appending "" turns a Nothing account value into an empty string for the
                    ' comparison. Grids reload only when the account changes: going Back and
                    ' pressing Next again with the same account keeps the user's ticks and just
                    ' refreshes the summary, while picking another account reloads the grids.
                    If Me.fsCurrentReconAccountID = "" OrElse Me.fsCurrentReconAccountID <> (Me.cmbAccounts.Value & "") Then

                        Me.fsCurrentReconAccountID = CType(Me.cmbAccounts.Value, String)
                        ' Selecting tab 1 raises SelectedTabChanged, which switches the toolbar to
                        ' the grid-tab tools.
                        Me.TabRecon.SelectedTab = Me.TabRecon.Tabs(1)
                        fp_SetGridTab()
                        fp_FillGrids()
                        ' fp_FillGrids rewrites the total labels, but TextChanged fires only if
                        ' their text actually changes, so this explicit call makes sure the new
                        ' ending balance and charges from fp_SetGridTab reach the difference.
                        fp_RecalcSummary()

                    Else

                        fp_SetGridTab()
                        fp_RecalcSummary()

                        Me.TabRecon.SelectedTab = Me.TabRecon.Tabs(1)


                    End If


                Case "kBack"

                    Me.TabRecon.SelectedTab = Me.TabRecon.Tabs(0)

                Case "kAutofit"
                    ' Events are off while the other state button is unchecked, so that change
                    ' cannot re-enter this handler. They are turned back on below.
                    Me.TB.EventManager.AllEventsEnabled = False

                    If CType(Me.TB.Tools("kAutofit"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked Then

                        CType(Me.TB.Tools("kBestFit"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = False
                        Me.gridDebits.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ResizeAllColumns
                        Me.gridCredits.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ResizeAllColumns

                    Else
                        ' Clicking the already-checked fit button re-checks it, so one of the two
                        ' fit modes always stays on.
                        CType(Me.TB.Tools("kAutofit"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = True
                    End If
                    Me.TB.EventManager.AllEventsEnabled = True

                Case "kBestFit"
                    Me.TB.EventManager.AllEventsEnabled = False
                    If CType(Me.TB.Tools("kBestFit"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked Then
                        CType(Me.TB.Tools("kAutofit"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = False
                        lCustomizeObj = New clsCustomizeGridControl
                        ' Bands.Count - 1 passes the index of the last band in each grid.
                        lCustomizeObj.PerformBestFit(Me.gridDebits, Me.gridDebits.DisplayLayout.Bands.Count - 1, False)
                        lCustomizeObj.PerformBestFit(Me.gridCredits, Me.gridCredits.DisplayLayout.Bands.Count - 1, False)
                    Else
                        CType(Me.TB.Tools("kBestFit"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = True
                    End If
                    Me.TB.EventManager.AllEventsEnabled = True

                Case "kRefresh"
                    ' fp_FillGrids builds a new DataSet, so any Clear ticks not yet saved are
                    ' replaced by what the database holds.
                    fp_FillGrids()

                Case "kSelectAll"
                    fp_SelectGridRows("SELECT")

                Case "kUnSellAll"
                    fp_SelectGridRows("UNSELECT")

                Case "kReverseSel"
                    fp_SelectGridRows("REVERSE")

                Case "kNow"
                    fp_Reconcile()


                Case "kLater"
                    fp_InitReconiliation(True, False)

                Case "kClose"
                    Me.Close()

                Case "kUndo Last Reconciliation"
                    fp_UndoPrevRecon()


                Case "kPrint"
                    Me.cmdPrint_Click()

                Case "kHelp"
                    gp_ShowHelp(269, Me)

            End Select

        Catch ex As Exception

        End Try
    End Sub

    Private Sub TabRecon_SelectedTabChanged(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinTabControl.SelectedTabChangedEventArgs) Handles TabRecon.SelectedTabChanged
        Try

            ' Index 0 is the setup tab, where the main-tab tool set applies.
            fp_SetTabs(Me.TabRecon.SelectedTab.Index = 0)
        Catch ex As Exception

        End Try

    End Sub

    Private Sub frmAPAccountReconciliation_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' AndAlso stops before Index is read when no tab is selected. The call runs only when
            ' closing from the grid tab with fReconSaved still False.
            If Me.TabRecon.SelectedTab IsNot Nothing AndAlso Me.TabRecon.SelectedTab.Index = 1 AndAlso Me.fReconSaved = False Then fp_InitReconiliation(True, True)

        Catch ex As Exception

        End Try
    End Sub


    Private Sub frmAPAccountReconciliation_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            If Not objBQInstrumentGlobal Is Nothing Then objBQInstrumentGlobal.StartUsageTrack(Me.Name)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub frmAPAccountReconciliation_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Layout is left alone while the form is minimized.
        If Me.WindowState = FormWindowState.Minimized Then Exit Sub

        ' Each panel takes half the form width less 55, and the debit panel sits 85 to the right
        ' of the credit panel. For example, a width of 1000 gives 445 per panel, and the debit
        ' panel's Left becomes the credit panel's Left + 530. A width of 1001 gives 445.5, which
        ' VB rounds to the even value 446.
        Me.pnlCreditGrid.Width = Me.Width / 2 - 55
        Me.pnlDebitGrid.Width = Me.Width / 2 - 55
        Me.pnlDebitGrid.Left = Me.pnlCreditGrid.Left + Me.pnlCreditGrid.Width + 85
        Me.lblDebitGrid.Left = Me.pnlDebitGrid.Left
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Fills a new dsAP with a "Credits" table (rows whose CreditAccountID is the chosen account)
    ''' and a "Debits" table (rows whose DebitAccountID is the chosen account), binds each to its
    ''' grid, and sums the ticked Amount values into the two total labels.
    ''' </summary>
    Private Sub fp_FillGrids()
        Try
            Dim sSQL As String
            Dim objBuilder As OleDb.OleDbCommandBuilder
            Dim dv As DataView
            Dim dAmt As Double


            ' Clear is 0 when IsCleared is null or 0 and -1 otherwise, so an IsCleared of 2 also
            ' appears ticked. The value -1 matches VB's True.
            If gs_DataProvider.ToUpper = "SQL" Then
                sSQL = "SELECT CASE WHEN IsCleared IS NULL OR IsCleared=0 THEN 0 ELSE -1 END AS [Clear], ReconID,IsCleared,"
            Else
                ' The non-SQL branch also returns IsIndeterminate, which is true for IsCleared = 2.
                ' Both return the raw IsCleared, which the save writes from Clear.
                sSQL = "SELECT IIF (IsCleared IS NULL OR IsCleared=0, 0 , -1) AS [Clear], ReconID,IIF(IsCleared=2,True,False) AS [IsIndeterminate],IsCleared,"
            End If
            ' Type comes from a correlated lookup on the parent transaction. Amount is
            ' CreditAmount here and DebitAmount in the debit query, so both grids share one column
            ' layout and one CellChange handler.
            sSQL += "APTransDetailID,TransactionDate AS [Date],Ref ,PayeeID AS [Payee],(SELECT TransactionType FROM APTransactionTable WHERE APTransactionID=APDETAILS.APTransactionID) AS [Type],CreditAmount AS [Amount],LastUpdated,LastUpdatedBy FROM APTransactionDetails APDETAILS "
            ' A row appears when ReconID is null, or when IsCleared is non-null and neither 1 nor
            ' -1 (for example 0 or 2). Because a null IsCleared makes the comparison unknown, such
            ' a row is listed only if its ReconID is also null.
            sSQL += "WHERE CreditAccountID=? AND (ReconID IS NULL OR (IsCleared <> 1 AND IsCleared <> -1)) ORDER BY CreatedOn,TransactionDate" & ";"

            Me.daCreditRenconcile = New OleDb.OleDbDataAdapter(sSQL, cnGlobal)
            ' OleDb binds "?" placeholders by position, so only the order of added parameters
            ' matters, not the "@" name.
            Me.daCreditRenconcile.SelectCommand.Parameters.AddWithValue("@CreditAccountID", Me.cmbAccounts.Value & "")

            ' The builder derives the update commands from the select list for a later save.
            ' OverwriteChanges makes those updates match on the key only, so values changed by
            ' another user since the fill are overwritten.
            objBuilder = New OleDb.OleDbCommandBuilder(Me.daCreditRenconcile)
            objBuilder.ConflictOption = System.Data.ConflictOption.OverwriteChanges

            Me.dsAP = New DataSet

            Me.daCreditRenconcile.Fill(Me.dsAP, "Credits")

            Me.gridCredits.DataSource = Me.dsAP.Tables("Credits")

            If gs_DataProvider.ToUpper = "SQL" Then
                sSQL = "SELECT CASE WHEN IsCleared IS NULL OR IsCleared=0 THEN 0 ELSE -1 END AS [Clear], ReconID,IsCleared,"
            Else
                sSQL = "SELECT IIF (IsCleared IS NULL OR IsCleared=0, 0 , -1) AS [Clear],ReconID,IIF(IsCleared=2,True,False) AS [IsIndeterminate],IsCleared,"
            End If
            sSQL += "APTransDetailID,TransactionDate AS [Date],Ref ,PayeeID AS [Payee],(SELECT TransactionType FROM APTransactionTable WHERE APTransactionID=APDETAILS.APTransactionID) AS [Type],DebitAmount AS [Amount],LastUpdated,LastUpdatedBy FROM APTransactionDetails APDETAILS "
            sSQL += "WHERE DebitAccountID=? AND (ReconID IS NULL OR (IsCleared <> 1 AND IsCleared <> -1)) ORDER BY CreatedOn,TransactionDate" & ";"

            Me.daDebitRenconcile = New OleDb.OleDbDataAdapter(sSQL, cnGlobal)
            Me.daDebitRenconcile.SelectCommand.Parameters.AddWithValue("@DebitAccountID", Me.cmbAccounts.Value & "")
            objBuilder = New OleDb.OleDbCommandBuilder(Me.daDebitRenconcile)
            objBuilder.ConflictOption = System.Data.ConflictOption.OverwriteChanges

            Me.daDebitRenconcile.Fill(Me.dsAP, "Debits")

            Me.gridDebits.DataSource = Me.dsAP.Tables("Debits")

            dv = New DataView
            dv = Me.gridDebits.DataSource.defaultView

            Try
                ' Sums Amount over the ticked rows. For example, ticked rows of 100 and 50.25 give
                ' 150.25. With no ticked rows Compute returns DBNull, the conversion to Double
                ' fails and is caught, and dAmt stays 0.
                dAmt = dv.Table.Compute("SUM(Amount)", "Clear <> 0")
            Catch ex As Exception

            End Try


            Me.lblDebitsTotal.Text = dAmt.ToString("c")

            ' Reset so that a failed credit sum shows 0 instead of reusing the debit total.
            dAmt = 0.0

            dv = Me.gridCredits.DataSource.defaultView

            Try
                dAmt = dv.Table.Compute("SUM(Amount)", "Clear <> 0")
            Catch ex As Exception

            End Try

            Me.lblCreditsTotal.Text = dAmt.ToString("c")

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' One handler serves both grids, and the sender's name decides which total label changes.
    ''' updatedata commits the checkbox edit so that e.Cell.Value holds the new state before it is
    ''' tested.
    ''' </summary>
    Private Sub gridCredits_CellChange(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles gridDebits.CellChange, gridCredits.CellChange
        Try
            If e.Cell.Column.Header.Caption = "Clear" Then
                sender.updatedata()
                ' The label text is converted to a number, the row's Amount is added or
                ' subtracted, and the result is re-formatted. For example, a total of 150.00 plus
                ' a ticked row of 25 becomes 175.00 in the current culture's currency format.
                ' Ticked rows take fReconID and unticked rows lose their ReconID.
                If e.Cell.Value = 1 Then

                    If sender.name.ToString.ToUpper = "GRIDDEBITS" Then
                        Me.lblDebitsTotal.Text = CDbl(Me.lblDebitsTotal.Text + e.Cell.Row.Cells("Amount").Value).ToString("c")
                    Else
                        Me.lblCreditsTotal.Text = CDbl(Me.lblCreditsTotal.Text + e.Cell.Row.Cells("Amount").Value).ToString("c")
                    End If
                    e.Cell.Row.Cells("ReconID").Value = fReconID.ToString

                Else

                    If sender.name.ToString.ToUpper = "GRIDDEBITS" Then
                        If Me.lblDebitsTotal.Text = "0" & BQGlobal.DecimalSeperator & "00" Then Exit Sub
                        Me.lblDebitsTotal.Text = CDbl(Me.lblDebitsTotal.Text - e.Cell.Row.Cells("Amount").Value).ToString("c")
                    Else
                        If Me.lblCreditsTotal.Text = "0" & BQGlobal.DecimalSeperator & "00" Then Exit Sub
                        Me.lblCreditsTotal.Text = CDbl(Me.lblCreditsTotal.Text - e.Cell.Row.Cells("Amount").Value).ToString("c")
                    End If
                    e.Cell.Row.Cells("ReconID").Value = DBNull.Value

                End If

                ' Stamps the row with the UTC time and the current user so that the saved change
                ' records who cleared or uncleared it.
                e.Cell.Row.Cells("LastUpdated").Value = TimeZone.CurrentTimeZone.ToUniversalTime(Now)
                e.Cell.Row.Cells("LastUpdatedBy").Value = gs_UserID
            End If

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Shared by both grids. The Exists checks are needed because only the non-SQL query returns
    ''' IsIndeterminate.
    ''' </summary>
    Private Sub gridCredits_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles gridDebits.InitializeLayout, gridCredits.InitializeLayout
        Try
            With e.Layout.Bands(0)
                .Columns("APTransDetailID").Hidden = True
                .Columns("ReconID").Hidden = True

                If .Columns.Exists("IsCleared") Then .Columns("IsCleared").Hidden = True
                If .Columns.Exists("IsIndeterminate") Then .Columns("IsIndeterminate").Hidden = True
                .Columns("LastUpdated").Hidden = True
                .Columns("LastUpdatedBy").Hidden = True
                .Columns("Clear").Style = Infragistics.Win.UltraWinGrid.ColumnStyle.CheckBox
                .Columns("Amount").FormatInfo = BQGlobal.BQNumberFormatInfo
                .Columns("Amount").Format = "c"
                ' The Type column displays its stored values through the transaction-type combo's
                ' list.
                .Columns("Type").ValueList = Me.cmbTransactionType

                Dim i As Int32


                ' Every column is made read-only first and Clear is re-enabled afterwards.
                ' Reversing the order would leave Clear locked.
                For i = 0 To e.Layout.Bands(0).Columns.Count - 1

                    e.Layout.Bands(0).Columns(i).CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
                    .Columns(i).Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Left
                    .Columns(i).CellAppearance.TextHAlign = Infragistics.Win.HAlign.Left
                Next

                e.Layout.Bands(0).Columns("Clear").CellActivation = Infragistics.Win.UltraWinGrid.Activation.AllowEdit

                ' Amount is right-aligned after the loop has set every column to left alignment.
                .Columns("Amount").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Right
                .Columns("Amount").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Right

            End With

            gp_SetColorScheme(sender, False, False, False, True, 10, 0)

        Catch ex As Exception
        End Try
    End Sub

    Private Sub fp_SetGridTab()

        Try
            Me.lblCreditGrid.Text = fsGridCreditText & " marked cleared:"
            Me.lblDebitGrid.Text = fsGridDebitText & " marked cleared:"
            ' The balances are read back with CDbl from label or box text, so that text must parse
            ' in the current culture. The interest and charge boxes go through gf_CleanNumber, so a
            ' blank one counts as zero.
            Me.lblBeginBalance_1.Text = CDbl(Me.lblBeginBalance.Text).ToString("c")
            ' A debit account uses the service charge and any other account uses the finance
            ' charge, stored negated. For example, a charge of 12.50 is shown as -12.50 in
            ' currency format.
            If fbIsDebitAccount Then
                Me.lblServChg.Text = (-Val(gf_CleanNumber(Me.txtServCharge.Text))).ToString("c")
            Else
                Me.lblServChg.Text = (-Val(gf_CleanNumber(Me.txtFinanceChg.Text))).ToString("c")
            End If
            Me.lblIntEarned.Text = Val(gf_CleanNumber(Me.txtIntEarned.Text)).ToString("c")
            Me.lblEndingBalance.Text = CDbl(Me.txtEndingBalance.Text).ToString("c")
            ' The cleared balance starts at the beginning balance until fp_RecalcSummary adds the
            ' cleared totals.
            Me.lblClearedBalance.Text = CDbl(Me.lblBeginBalance.Text).ToString("c")
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Any change to the debit total, whether from a fill or a tick, recalculates the summary.
    ''' </summary>
    Private Sub lblDebitsTotal_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblDebitsTotal.TextChanged
        fp_RecalcSummary()
    End Sub

    ''' <summary>
    ''' A debit account uses begin + charge (already negative) + interest + debits - credits. For
    ''' example, 1000 - 12.50 + 2 + 300 - 450 = 839.50. Other accounts add the charge's absolute
    ''' value and use credits - debits: begin 500, charge 10, interest 0, credits 200 and debits 50
    ''' give 660.
    ''' </summary>
    Private Sub fp_RecalcSummary()
        Try

            If fbIsDebitAccount = True Then
                Me.lblClearedBalance.Text = (CDbl(Me.lblBeginBalance.Text) + CDbl(Me.lblServChg.Text) + CDbl(Me.lblIntEarned.Text) + (CDbl(Me.lblDebitsTotal.Text) - CDbl(Me.lblCreditsTotal.Text))).ToString("c")


            Else
                Me.lblClearedBalance.Text = (CDbl(Me.lblBeginBalance.Text) + Math.Abs(CDbl(Me.lblServChg.Text)) + CDbl(Me.lblIntEarned.Text) + (CDbl(Me.lblCreditsTotal.Text) - CDbl(Me.lblDebitsTotal.Text))).ToString("c")
            End If


            ' The difference is ending minus cleared. Since it is re-parsed from text already
            ' rounded by "c", a floating residue such as 0.0000001 shows as zero and stays black,
            ' while any nonzero amount turns red.
            Me.lblDifference.Text = (CDbl(Me.lblEndingBalance.Text) - CDbl(Me.lblClearedBalance.Text)).ToString("c")

            If CDbl(Me.lblDifference.Text) <> 0 Then : Me.lblDifference.ForeColor = Color.Red
            Else : Me.lblDifference.ForeColor = Color.Black
            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Credit-total changes recalculate the summary in the same way as debit-total changes.
    ''' </summary>
    Private Sub lblCreditsTotal_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblCreditsTotal.TextChanged
        fp_RecalcSummary()
    End Sub

End Class
