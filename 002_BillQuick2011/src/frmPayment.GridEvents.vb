' Keeps the payment form's invoice grid and its client and method combos in step with the amounts
' a user applies. When an Amount Applied cell is edited, BeforeCellUpdate rejects text that is
' non-numeric, negative or too large. AfterCellUpdate then backs the row's old applied amount out
' of the remainder, the net balance and the row balance, and adds the new amount in. Each row has
' per-row string arrays indexed by its hidden Row column, so those arrays must be filled in step
' with the grid rows. Choosing a client clears the payment table, rebuilds the project filter in
' fs_Where(3) and refreshes the grid.
Partial Public Class frmPayment
    Inherits System.Windows.Forms.Form

#Region " Declarations"

#End Region

#Region " Grid Events"
    ''' <summary>
    ''' Totals are recomputed by undoing the stored amount and then applying the new one. With
    ''' Check, remainder 500, old 100 and new 150, the remainder goes 500 to 600 to 450, the net
    ''' balance goes 1000 to 1100 to 950, and the row Bal goes 200 to 300 to 150.
    ''' </summary>
    Private Sub gridP_AfterCellUpdate(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles gridP.AfterCellUpdate
        Dim fs_NewCur As Object()

        ' Updates raised while fi_SortinProgress is set are ignored, so the totals are left
        ' untouched.
        If fi_SortinProgress = True Then Exit Sub
        On Error GoTo ErrHandler

        Dim lsRemainder, lsNetBalance As String

        ' The labels hold currency text that CDbl parses back into a number. Blank text becomes
        ' "0" so that the conversion does not fail.
        lsRemainder = lblRemainder.Text & ""
        If lsRemainder = "" Then lsRemainder = "0"

        lsNetBalance = lblNetBal.Text & ""
        If lsNetBalance = "" Then lsNetBalance = "0"


        ' Writing the AmtApplied, Bal and Foreign cells below would raise this event again. Grid
        ' events stay off until the end, on the error path too.
        gridP.EventManager.AllEventsEnabled = False

        ' Only the AmtApplied column is handled. For any other column this only turns grid events
        ' back on and resets the cursor.
        Select Case e.Cell.Column.Key
            Case "AmtApplied"
                ' The old applied amount is added back. For Debit and NSF the stored amount is
                ' negative, so multiplying it by -1 still raises the remainder. With a stored
                ' -100, the remainder goes up by 100.
                If cmbMethod.Text <> "Debit" And cmbMethod.Text <> "NSF" Then
                    lsRemainder = CStr(CDbl(lsRemainder) + CDbl(fs_AmtApplied(CShort(gridP.ActiveRow.Cells("Row").Text))))
                Else
                    lsRemainder = CStr(CDbl(lsRemainder) + CDbl(fs_AmtApplied(CShort(gridP.ActiveRow.Cells("Row").Text))) * -1)
                End If
                lsNetBalance = CStr(CDbl(lsNetBalance) + CDbl(fs_AmtApplied(CShort(gridP.ActiveRow.Cells("Row").Text))))

                ' The row balance is restored before the new amount is subtracted below. Foreign
                ' is always the balance times that row's fs_CurMult.
                fs_Bal(CShort(gridP.ActiveRow.Cells("Row").Text)) = CStr(CDbl(fs_Bal(CShort(gridP.ActiveRow.Cells("Row").Text))) + CDbl(fs_AmtApplied(CShort(gridP.ActiveRow.Cells("Row").Text))))
                fs_Foreign(CShort(gridP.ActiveRow.Cells("Row").Text)) = CStr(CDbl(fs_Bal(CShort(gridP.ActiveRow.Cells("Row").Text))) * CDbl(fs_CurMult(CShort(gridP.ActiveRow.Cells("Row").Text))))

                ' The cell's text is written back as its value. A blank entry becomes zero on a
                ' new payment (fi_AddNew); otherwise it reverts to the stored amount.
                gridP.ActiveRow.Cells("AmtApplied").Value = gridP.ActiveRow.Cells("AmtApplied").Text & ""
                If gridP.ActiveRow.Cells("AmtApplied").Text & "" = "" Then
                    If fi_AddNew = True Then
                        gridP.ActiveRow.Cells("AmtApplied").Value = FormatCurrency(0, BQGlobal.DecimalPlaces)
                    Else
                        gridP.ActiveRow.Cells("AmtApplied").Value = CStr(CDec(fs_AmtApplied(CShort(gridP.ActiveRow.Cells("Row").Text))))
                    End If
                End If

                ' Debit and NSF store the entry negated, so the subtraction below raises the net
                ' and row balances. With a stored -150, the net balance goes up by 150 while the
                ' remainder still falls by 150.
                If cmbMethod.Text <> "Debit" And cmbMethod.Text <> "NSF" Then
                    fs_AmtApplied(CShort(gridP.ActiveRow.Cells("Row").Text)) = CStr(CDbl(gridP.ActiveRow.Cells("AmtApplied").Text))
                    lsRemainder = CStr(CDbl(lsRemainder) - CDbl(fs_AmtApplied(CShort(gridP.ActiveRow.Cells("Row").Text))))
                Else
                    fs_AmtApplied(CShort(gridP.ActiveRow.Cells("Row").Text)) = CStr(CDbl(gridP.ActiveRow.Cells("AmtApplied").Text) * -1)
                    lsRemainder = CStr(CDbl(lsRemainder) - CDbl(fs_AmtApplied(CShort(gridP.ActiveRow.Cells("Row").Text))) * -1)
                End If
                lblRemainder.Text = FormatCurrency(lsRemainder, BQGlobal.DecimalPlaces)

                ' The net balance and row balance subtract the signed stored amount, in the same
                ' way as the add-back above.
                lsNetBalance = CStr(CDbl(lsNetBalance) - CDbl(fs_AmtApplied(CShort(gridP.ActiveRow.Cells("Row").Text))))

                fs_Bal(CShort(gridP.ActiveRow.Cells("Row").Text)) = CStr(CDbl(fs_Bal(CShort(gridP.ActiveRow.Cells("Row").Text))) - CDbl(fs_AmtApplied(CShort(gridP.ActiveRow.Cells("Row").Text))))
                fs_Foreign(CShort(gridP.ActiveRow.Cells("Row").Text)) = CStr(CDbl(fs_Bal(CShort(gridP.ActiveRow.Cells("Row").Text))) * CDbl(fs_CurMult(CShort(gridP.ActiveRow.Cells("Row").Text))))

                lblNetBal.Text = FormatCurrency(lsNetBalance, BQGlobal.DecimalPlaces)
                gridP.ActiveRow.Cells("Bal").Value = FormatCurrency(fs_Bal(CShort(gridP.ActiveRow.Cells("Row").Text)), BQGlobal.DecimalPlaces)
                ' The currency format is stored as "symbol|group separator|decimal symbol". Those
                ' three parts replace the local symbols in the formatted amount; without one the
                ' local symbols stay, as the fill shows them.
                If fs_CurFormat(CShort(gridP.ActiveRow.Cells("Row").Text)).Trim <> "" Then fs_NewCur = Split(fs_CurFormat(CShort(gridP.ActiveRow.Cells("Row").Text)), "|") Else fs_NewCur = New Object() {fl_CurrencySymbol, fl_SeperatorSymbol, fl_DecimalSymbol}
                ' The separator is parked as vbNullChar before the decimal symbol is swapped, so
                ' the two can trade places safely. With local symbols $ , . and format "€|.|,",
                ' "$1,234.50" becomes "€1\0234.50", then "€1\0234,50", then "€1.234,50".
                gridP.ActiveRow.Cells("Foreign").Value = FormatCurrency(fs_Foreign(CShort(gridP.ActiveRow.Cells("Row").Text)), BQGlobal.DecimalPlaces).Replace(fl_CurrencySymbol, CStr(fs_NewCur(0))).Replace(fl_SeperatorSymbol, vbNullChar).Replace(fl_DecimalSymbol, CStr(fs_NewCur(2))).Replace(vbNullChar, CStr(fs_NewCur(1)))
        End Select

        ' Events are re-enabled only after every cell write, so none of those writes re-enters
        ' this handler.
        gridP.EventManager.AllEventsEnabled = True
        Windows.Forms.Cursor.Current = Cursors.Default
        Exit Sub

' Errors land here, for example non-numeric label text or a Row value with no matching array slot.
' Grid events are restored here too, so the grid does not stay silent.
ErrHandler:
        gp_ErrHandler(Err.Number, ErrorToString(), "frmPayment_gridP_AfterColUpdate")
        gridP.EventManager.AllEventsEnabled = True
        Windows.Forms.Cursor.Current = Cursors.Default
        Exit Sub

    End Sub

    ''' <summary>
    ''' Checks the pending text before it is committed. Setting e.Cancel keeps the old value, so
    ''' AfterCellUpdate does not run for the rejected entry.
    ''' </summary>
    Private Sub gridP_BeforeCellUpdate(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.BeforeCellUpdateEventArgs) Handles gridP.BeforeCellUpdate
        If fi_SortinProgress = True Then
            Exit Sub
        End If
        Try

            Dim ldAmountPaid As Double
            Select Case e.Cell.Column.Key
                Case "AmtApplied"
                    ldAmountPaid = CDbl(e.Cell.Text)
                    ' Amounts above 999999999999.9999 are refused, and so are negative amounts.
                    ' Zero is accepted.
                    If ldAmountPaid > 999999999999.9999 Then
                        ldAmountPaid = 0
                        MessageBox.Show("Value is too large to fit", My.Resources.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        e.Cancel = True
                    Else
                        If ldAmountPaid < 0 Then
                            ldAmountPaid = 0
                            MessageBox.Show("Amount entered should greater than zero." & e.Cell.Text, My.Resources.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                            e.Cancel = True
                        End If
                        ldAmountPaid = 0
                    End If
            End Select
        Catch ex As Exception
            ' Non-numeric text makes CDbl throw with a format error as the inner exception. That
            ' case cancels the edit silently, with no message box.
            If ex.InnerException.Message = "Input string was not in a correct format." Then
                e.Cancel = True
            End If
        End Try
    End Sub

    Private Sub gridP_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles gridP.KeyPress
        If fi_AddNew = False Then
            Dim KeyAscii As Short = CShort(Asc(e.KeyChar))
            KeyAscii = 0
        End If
    End Sub

    ''' <summary>
    ''' Hides the helper columns and sets captions, widths and alignment. It places ApplyTo first,
    ''' then ProjectID through AmtApplied at positions 1 to 7. Every visible data column except
    ''' AmtApplied is NoEdit.
    ''' </summary>
    Private Sub gridP_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles gridP.InitializeLayout
        ' If a column is missing, only that line is skipped and the rest of the layout still
        ' applies.
        On Error Resume Next
        Dim lsColumnList As String
        With e.Layout.Bands(0)
            .Columns("IsLateFeeInvoice").Hidden = True
            .Columns("BillAmt").Hidden = True
            .Columns("Disc").Hidden = True
            .Columns("RetApplied").Hidden = True
            .Columns("Credit").Hidden = True
            .Columns("WriteOff").Hidden = True
            .Columns("Row").Hidden = True
            .Columns("CurrentMultiplier").Hidden = True
            .Columns("CurrencyDataFormat").Hidden = True

            'Project ID
            .Columns("ProjectID").Header.Caption = gs_Project_CusLabels(0) & " ID"
            .Columns("ProjectID").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Left
            .Columns("ProjectID").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Left
            .Columns("ProjectID").Header.VisiblePosition = 1
            .Columns("ProjectID").Width = 130
            .Columns("ProjectID").CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
            .Columns("ProjectID").ColumnChooserCaption = "Project ID"

            'Invoice Num
            .Columns("Inv #").Header.Caption = "Inv #"
            .Columns("Inv #").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Center
            .Columns("Inv #").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Center
            .Columns("Inv #").Header.VisiblePosition = 2
            .Columns("Inv #").Width = 60
            .Columns("Inv #").CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
            .Columns("Inv #").ColumnChooserCaption = "Invoice Number"

            'Date
            .Columns("Date").Header.Caption = "Date"
            .Columns("Date").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Center
            .Columns("Date").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Center
            .Columns("Date").Header.VisiblePosition = 3
            .Columns("Date").Width = 60
            .Columns("Date").CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit

            'Total Amount
            .Columns("NetBill").Header.Caption = gs_Company_CusLabels(19)
            .Columns("NetBill").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Right
            .Columns("NetBill").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Right
            .Columns("NetBill").Header.VisiblePosition = 4
            .Columns("NetBill").Width = 60
            .Columns("NetBill").CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
            .Columns("NetBill").ColumnChooserCaption = gs_Company_CusLabels(19)

            'Amount Paid
            .Columns("Paid").Header.Caption = "Paid"
            .Columns("Paid").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Right
            .Columns("Paid").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Right
            .Columns("Paid").Header.VisiblePosition = 5
            .Columns("Paid").Width = 60
            .Columns("Paid").CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit

            'Balance
            .Columns("Bal").Header.Caption = "Bal"
            .Columns("Bal").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Right
            .Columns("Bal").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Right
            .Columns("Bal").Header.VisiblePosition = 6
            .Columns("Bal").Width = 60
            .Columns("Bal").CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
            .Columns("Bal").ColumnChooserCaption = "Balance"

            'Amount Applied
            .Columns("AmtApplied").Header.Caption = "Amt Appl"
            .Columns("AmtApplied").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Right
            .Columns("AmtApplied").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Right
            .Columns("AmtApplied").Header.VisiblePosition = 7
            .Columns("AmtApplied").Width = 60
            .Columns("AmtApplied").CellAppearance.BackColor = Color.White
            .Columns("AmtApplied").CellAppearance.BackColor2 = Color.White
            ' The "c" format uses BQGlobal.BQNumberFormatInfo, so the editable cell shows currency
            ' in the application's number format.
            .Columns("AmtApplied").Format = "c"
            .Columns("AmtApplied").FormatInfo = BQGlobal.BQNumberFormatInfo
            .Columns("AmtApplied").ColumnChooserCaption = "Amount Applied"

            'Apply
            .Columns("ApplyTo").Header.Caption = "Apply"
            .Columns("ApplyTo").Header.VisiblePosition = 0
            .Columns("ApplyTo").Hidden = False
            .Columns("ApplyTo").Header.ToolTipText = "Mark to Apply payment"

            'Foreign
            .Columns("Foreign").CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
            .Columns("Foreign").Hidden = True

            'Journal button column
            .Columns.Add("ProjectJournal", "Journal")
            .Columns("ProjectJournal").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Left
            .Columns("ProjectJournal").Width = 45
            .Columns("ProjectJournal").CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
            .Columns("ProjectJournal").Header.ToolTipText = "Click on button to make Journal entry."
            .Columns("ProjectJournal").Style = Infragistics.Win.UltraWinGrid.ColumnStyle.Button
            .Columns("ProjectJournal").ButtonDisplayStyle = Infragistics.Win.UltraWinGrid.ButtonDisplayStyle.Always
            .Columns("ProjectJournal").CellButtonAppearance.Image = My.Resources.Journal_16x16
            .Columns("ProjectJournal").CellButtonAppearance.ImageHAlign = Infragistics.Win.HAlign.Center
            .Columns("ProjectJournal").CellButtonAppearance.Cursor = Cursors.Hand
            .Columns("ProjectJournal").Hidden = True
            .Columns("ProjectJournal").ColumnChooserCaption = "Journal"

        End With

        ' The color scheme is applied after the layout, and the column chooser is built from
        ' lsColumnList.
        gp_SetColorScheme(sender, False, False, True, True, 10, 0)
        lsColumnList = "BillAmt,Disc,RetApplied,Credit,WriteOff,Row,CurrentMultiplier,CurrencyDataFormat,ApplyTo,AmtApplied"
        gp_SetColumnChooser(gridP, lsColumnList, 0)
        ' Called with False at the end of layout. cmbClient_AfterCloseUp calls it with True before
        ' the grid is refilled.
        fp_SaveReadGridColumns(False)
    End Sub
#End Region


#Region " Combo Events"
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' When Selected client changes
    ''' 
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks>
    ''' </remarks>
    Friend Sub cmbClient_AfterCloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbClient.AfterCloseUp
        Dim larrDRows() As DataRow

        ' The payment rows are cleared first, so the grid stays empty until cmdRefresh_Click
        ' refills it for the new client.
        f_PaymenTable.Rows.Clear()

        ' Leaving edit mode ends any pending cell edit before the columns are saved and the data
        ' is replaced.
        gridP.PerformAction(Infragistics.Win.UltraWinGrid.UltraGridAction.ExitEditMode)
        fp_SaveReadGridColumns(True)

        cmbPay.Text = String.Empty
        mskPayAmt.Text = String.Empty
        lblNetBal.Text = String.Empty
        lblRemainder.Text = String.Empty

        If Trim(cmbClient.Text) <> "" Then
            ' Looks the client up in the cached combo table. Single quotes are doubled so the
            ' DataTable.Select filter parses.
            larrDRows = f_dsCombos.Tables("Client").Select("ClientID = '" & Trim(cmbClient.Text.Replace("'", "''")) & "'")
            If larrDRows.Length > 0 Then
                ' The memo is loaded as RTF. If it is not valid RTF, setting Rtf throws, and the
                ' same text is shown as plain text instead.
                Try
                    txtCliNotes.Rtf = larrDRows(0).Item("ClientMemo") & ""
                Catch ex As Exception
                    txtCliNotes.Text = larrDRows(0).Item("ClientMemo") & ""
                End Try
            Else
                ' An unknown client ID reverts to the text held when the combo got focus. That
                ' text may be blank, which leads to the empty-client branch below.
                cmbClient.Text = fs_GotFocus
            End If


            cmbProj.Text = ""
            lblProjName.Text = ""
            lblPN.Visible = False

            ' Builds the project filter. With no client, fb_SelfOnly limits it to the user's own
            ' projects, or there is no filter at all. With a client, the same optional limit is
            ' added to the client match.
            If cmbClient.Text = "" Then
                If fb_SelfOnly Then
                    fs_Where(3) = " WHERE (Project.EmployeeID = '" & gs_UserID.Replace("'", "''") & "') "
                Else
                    fs_Where(3) = String.Empty
                End If
            Else
                If fb_SelfOnly Then
                    fs_Where(3) = " WHERE ClientID = '" & cmbClient.Text.Replace("'", "''") & "' AND (Project.EmployeeID = '" & gs_UserID.Replace("'", "''") & "') "
                Else
                    fs_Where(3) = " WHERE ClientID = '" & cmbClient.Text.Replace("'", "''") & "' "
                End If
            End If
            fp_viewByClients()

            ' The accepted client becomes the fallback for the next invalid entry.
            fs_GotFocus = cmbClient.Text
            cmdRefresh_Click(False)
            Windows.Forms.Application.DoEvents()
        End If
    End Sub

    Private Sub cmbClient_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbClient.Enter
        ' Records the text on entry so that AfterCloseUp can restore it when an unknown client is
        ' typed.
        fs_GotFocus = cmbClient.Text
    End Sub

    Private Sub cmbmethod_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbMethod.Enter
        ' An empty method defaults to Check. The whole text is then selected, so typing replaces
        ' it.
        If Trim(cmbMethod.Text) = "" Then
            cmbMethod.Text = "Check"
        End If

        cmbMethod.Textbox.SelectionLength = Len(cmbMethod.Text)
    End Sub

    Private Sub cmbmethod_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbMethod.Leave
        ' Use Retainer needs a project ID chosen. Without one, the user is told and the method
        ' falls back to Check.
        If cmbMethod.Text.Trim.ToUpper = "USE RETAINER" And cmbProj.Text.Trim = String.Empty Then
            MsgBox("To apply Retainer as a payment, please select " & gs_Project_CusLabels(0) & " ID also.", MsgBoxStyle.Information, My.Resources.ApplicationName)
            cmbMethod.Text = "Check"
        End If

        If Trim(cmbMethod.Text) = "" Then
            cmbMethod.Text = "Check"
        End If

        ' Debit and NSF are the methods that AfterCellUpdate stores as negative amounts. For
        ' these, the retainer box is cleared and auto-apply is disabled.
        If cmbMethod.Text = "Debit" Or cmbMethod.Text = "NSF" Then
            chkRetainer.CheckState = CheckState.Unchecked
            chkAutoApply.Enabled = False
        Else
            chkAutoApply.Enabled = True
        End If
    End Sub
#End Region

End Class
