' Loads and displays payments for the payment form's invoice view, and handles several of the
' form's grid, toolbar, check box and button events. fp_viewByInvoice builds its SQL from slot 2
' of the form's shared fs_Select, fs_From, fs_Where and fs_Orderby arrays. It optionally unions
' voided payments, fills the "Payment" table of f_dsCombos and copies those rows into
' f_PayComboTable. The gridP handlers set each invoice row's applied amount against lblRemainder,
' and open a journal entry dialog per row. chkShowVoid both widens the query and, through
' cmbPay_InitializeRow, grays voided rows.
Imports BQAutoComplete2011
Imports System.Data.OleDb
Imports System.Math
Partial Public Class frmPayment
    Inherits System.Windows.Forms.Form
#Region "Variables/Procdure declaration"

    ''' <summary>
    ''' Rebuilds f_PayComboTable from a fresh query for the invoice typed in cmbInv. Any failure is
    ''' reported in a message box with its stack trace instead of being rethrown, so callers
    ''' continue with whatever the table held.
    ''' </summary>
    Private Sub fp_viewByInvoice()
        Dim cmdPayment As New OleDbCommand
        Try
            Dim strSql As String
            Dim c As Integer

            Dim drPayment As DataRow

            Cursor.Current = Cursors.WaitCursor


            With cmdPayment
                .CommandType = CommandType.Text
                .Connection = cnGlobal
                ' The timeout comes from a stored setting, falling back to the string "90" when
                ' none is found, and CInt throws if the stored text is not numeric.
                .CommandTimeout = CInt(gf_GetRegSetting("BQ2011", "GENERAL", "CommandTimeOut", "90"))
            End With

            ' An empty invoice box leaves both WHERE slots empty, so the query returns every
            ' payment rather than none.
            If cmbInv.Text = "" Then
                fs_Where(2) = String.Empty
                fs_WhereVoid(2) = String.Empty

            Else
                ' Single quotes are doubled so an invoice number such as O'Neil stays inside the
                ' SQL string literal. The same filter is written for both tables because the UNION
                ' branch needs its own WHERE.
                fs_Where(2) = " WHERE TransactionTable.TransactionInvNum = '" & cmbInv.Text.Replace("'", "''") & "' "
                fs_WhereVoid(2) = " WHERE TransactionArchive.TransactionInvNum = '" & cmbInv.Text.Replace("'", "''") & "' "

            End If
            strSql = fs_Select(2) & fs_From(2) & fs_Where(2)
            ' Voided payments come from TransactionArchive and are appended with UNION only when
            ' the box is checked. The order comes after the UNION (it stood before it, where it is
            ' not valid SQL).
            If chkShowVoid.Checked = True Then
                strSql = strSql & " UNION "
                strSql = strSql & fs_SelectVoid(2) & fs_FromVoid(2) & fs_WhereVoid(2)
                strSql = strSql & fs_Orderby(2) & ";"
            Else
                strSql = strSql & fs_Orderby(2) & ";"
            End If

            cmdPayment.CommandText = strSql
            f_daPayment.SelectCommand = cmdPayment
            ' Fill adds rows to an existing table, so the table is emptied first; otherwise each
            ' refresh would append duplicates of the earlier results.
            If f_dsCombos.Tables("Payment") IsNot Nothing Then
                f_dsCombos.Tables("Payment").Clear()

            End If

            f_daPayment.Fill(f_dsCombos, "Payment")
            f_PayComboTable.Clear()
            With f_dsCombos.Tables("Payment")
                ' Each row is copied field by field, and the source columns named here must exist
                ' in the query result or the loop throws and the catch below shows the error.
                For c = 0 To .Rows.Count - 1
                    drPayment = f_PayComboTable.NewRow
                    ' PaymentID is a 1-based sequence in result order, for example the third
                    ' returned payment gets 3, not a database key.
                    drPayment("PaymentID") = c + 1
                    ' Concatenating with an empty string turns DBNull into "" so a null column
                    ' copies as empty text instead of failing the assignment.
                    drPayment("ClientID") = .Rows(c).Item("ClientID") & ""
                    drPayment("PayID") = .Rows(c).Item("PayID")
                    drPayment("PayDate") = .Rows(c).Item("PayDate") & ""
                    drPayment("PayAmt") = .Rows(c).Item("PayAmt") & ""
                    drPayment("PayRef") = .Rows(c).Item("PayRef") & ""
                    drPayment("PayMethod") = .Rows(c).Item("PayMethod") & ""
                    drPayment("PayMemo") = .Rows(c).Item("PayMemo") & ""
                    drPayment("TransactionInvNum") = .Rows(c).Item("TransactionInvNum") & ""
                    drPayment("IsVoid") = .Rows(c).Item("IsVoid") & ""
                    drPayment("TransactionPayAmtApplied") = .Rows(c).Item("TransactionPayAmtApplied") & ""
                    ' PayRetainer is only set when present, so a null leaves the new row's default
                    ' in that column rather than an empty string.
                    If Not IsDBNull(.Rows(c).Item("PayRetainer")) Then
                        drPayment("PayRetainer") = .Rows(c).Item("PayRetainer") & ""
                    End If
                    f_PayComboTable.Rows.Add(drPayment)
                Next c
            End With

        Catch exc As Exception
            MessageBox.Show(exc.Message & vbCrLf & "(" & exc.StackTrace & ")" & vbCrLf, My.Resources.ApplicationName)
        Finally
            cmdPayment.Dispose()
            Cursor.Current = Cursors.Default
        End Try
    End Sub


    Private Sub chkClient_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkClient.Leave
        If blnNoActiveClient = True Then
            chkClient.Checked = False
        End If
    End Sub


    Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
        mdlGProc.gp_ShowHelp(95, Me)

    End Sub
    ''' <summary>
    ''' Only changes to the ApplyTo column are handled; any exception, such as non-numeric text in
    ''' lblRemainder, cancels the cell edit.
    ''' </summary>
    Private Sub gridP_CellChange(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles gridP.CellChange
        Try
            'compute Applyed Amount based on user input (checked for selectd column)
            Dim strColHead As String = e.Cell.Column.Key

            If strColHead = "ApplyTo" Then
                If e.Cell.Text = "True" Or e.Cell.Value = True Then
                    ' Debit and NSF replace the applied amount with the smaller of the net bill
                    ' amount and the remainder. Other methods add the smaller of the balance and
                    ' the remainder to what is already applied.
                    If cmbMethod.Text = "Debit" Or cmbMethod.Text = "NSF" Then

                        If CDbl(fs_NetBillAmt(CShort(gridP.ActiveRow.Cells("Row").Text))) > CDbl(lblRemainder.Text) Then
                            gridP.ActiveRow.Cells("AmtApplied").Value = FormatCurrency(CDbl(lblRemainder.Text), BQGlobal.DecimalPlaces)
                        Else
                            gridP.ActiveRow.Cells("AmtApplied").Value = FormatCurrency(CDbl(fs_NetBillAmt(CShort(gridP.ActiveRow.Cells("Row").Text))), BQGlobal.DecimalPlaces)
                        End If
                    Else
                        ' Example: balance 250, remainder 100, already applied 20; since 250 > 100
                        ' the cell becomes 120 formatted as currency.
                        If CDbl(fs_Bal(CShort(gridP.ActiveRow.Cells("Row").Text))) > CDbl(lblRemainder.Text) Then
                            gridP.ActiveRow.Cells("AmtApplied").Value = FormatCurrency(CDbl(lblRemainder.Text) + gridP.ActiveRow.Cells("AmtApplied").Value, BQGlobal.DecimalPlaces)
                        Else
                            gridP.ActiveRow.Cells("AmtApplied").Value = FormatCurrency(CDbl(fs_Bal(CShort(gridP.ActiveRow.Cells("Row").Text))) + gridP.ActiveRow.Cells("AmtApplied").Value, BQGlobal.DecimalPlaces)
                        End If
                    End If


                Else
                    ' Unchecking ApplyTo always resets the applied amount to zero, whatever the
                    ' method.
                    gridP.ActiveRow.Cells("AmtApplied").Value = FormatCurrency(0, BQGlobal.DecimalPlaces)
                End If
            End If
        Catch Exc As Exception
            e.Cell.CancelUpdate()
        End Try
    End Sub
    ''' <summary>
    ''' Maps a method name, compared case-insensitively after upper-casing, to its stored code.
    ''' Matching is exact, so "Credit" and "Credit Card" give different codes and extra spaces fall
    ''' to the default.
    ''' </summary>
    Public Function lf_PayMethodValue(ByVal strMethodString As String) As String
        Dim strPayMethodVal As String
        Dim strMethodName As String

        strMethodName = strMethodString.ToUpper
        Select Case strMethodName
            Case Is = "CASH"
                strPayMethodVal = "2"
            Case Is = "CHECK"
                strPayMethodVal = "1"
            Case Is = "CREDIT"
                strPayMethodVal = "3"
            Case Is = "CREDIT CARD"
                strPayMethodVal = "7"
            Case Is = "DEBIT"
                strPayMethodVal = "6"
            Case Is = "NSF"
                strPayMethodVal = "11"
            Case Is = "EFT"
                strPayMethodVal = "8"
            Case Is = "MONEY ORDER"
                strPayMethodVal = "9"
            Case Is = "WRITEOFF"
                strPayMethodVal = "4"
            Case Is = "OTHER"
                strPayMethodVal = "5"
            Case Is = "USE RETAINER"
                strPayMethodVal = "A"
            ' Unknown names get 1, converted to the string "1", the same code as CHECK.
            Case Else
                strPayMethodVal = 1
        End Select

        lf_PayMethodValue = strPayMethodVal

    End Function

    Private Sub gridP_ClickCellButton(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles gridP.ClickCellButton
        Dim frmDetail As frmProjectJournal
        ' The handler returns silently when the first payment permission slot is zero, and shows
        ' the limited-edition message when there is a single paid user.
        If gi_PaymentSec(1) = 0 Then Exit Sub
        If gvi_NumOfPaidUsers = 1 Then
            MsgBox(My.Resources.LiteMessage, MsgBoxStyle.Information, My.Resources.ApplicationName)
            Exit Sub
        End If
        Try
            frmDetail = New frmProjectJournal(False)
            frmDetail.bInsertMode = True
            frmDetail.MaximizeBox = False
            frmDetail.MinimizeBox = False
            frmDetail.StartPosition = FormStartPosition.CenterScreen
            frmDetail.ls_ProjectID = gridP.ActiveRow.Cells("ProjectID").Value & ""

            frmDetail.ln_JournalType = 3
            frmDetail.ls_EmployeeID = gs_UserID
            ' The row's "row" cell text plus "{}" is passed as the link to the journal being
            ' inserted.
            frmDetail.ls_LinkID = gridP.ActiveRow.Cells("row").Text.Trim & "{}"
            frmDetail.ShowDialog()
            frmDetail.Dispose()
            ' The flag is set after the dialog closes, whether or not an entry was saved; errors
            ' while opening the dialog are ignored.
            fb_DeleteJournalEntries = True
        Catch exc As Exception
        End Try
    End Sub

    Private Sub cmdCC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCC.Click
        ' Fewer than 2 paid users gets the lite message and 2 to 4 get the basic message; card
        ' processing needs at least 5 and the method text exactly "Credit Card".
        If gvi_NumOfPaidUsers < 2 Then
            MsgBox(My.Resources.LiteMessage, MsgBoxStyle.Information, My.Resources.ApplicationName)
            Exit Sub
        ElseIf gvi_NumOfPaidUsers < 5 Then
            MsgBox(My.Resources.BasicMessage, MsgBoxStyle.Information, My.Resources.ApplicationName)
            Exit Sub
        ElseIf cmbMethod.Text <> "Credit Card" Then
            Dim strMessage As String
            strMessage = My.Resources.ApplicationName & " allows you to process payments via credit card. To do so," & vbCrLf
            strMessage += "please make sure the payment method selected is ""Credit Card"" and" & vbCrLf
            strMessage += "you have applied the payment amount to open invoices." & vbCrLf
            MsgBox(strMessage, MsgBoxStyle.Information, My.Resources.ApplicationName)
            Exit Sub
        End If

        ' The save routine is called with True only when a merchant account is reported; otherwise
        ' the click does nothing further.
        If gf_HasMerchantAccount() Then
            cmdUpdate_Click(True)
        End If
    End Sub

    Private Sub cmbPay_InitializeRow(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeRowEventArgs) Handles cmbPay.InitializeRow
        If chkShowVoid.Checked Then
            ' Voided rows are grayed only while voids are shown, since otherwise the query returns
            ' no archived rows.
            If e.Row.Cells("IsVoid").Value = "1" Then
                e.Row.Appearance.ForeColor = System.Drawing.Color.Gray
            End If
        End If
    End Sub

    Private Sub cmbProj_BeforeDropDown(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmbProj.BeforeDropDown, cmbInv.BeforeDropDown, cmbMethod.BeforeDropDown
        ' One handler serves three combos; each drop-down list is sized to its own control's width
        ' through late binding on sender.
        sender.DropDownWidth = sender.Width
    End Sub

    Private Sub gridP_BeforeColumnChooserDisplayed(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.BeforeColumnChooserDisplayedEventArgs) Handles gridP.BeforeColumnChooserDisplayed
        '--- For showing the header names in correct order when ColumnChooser is being shown
        gp_CustomizeColChooserDialog(e, 300, "")
    End Sub

    Private Sub TBSpell_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles TBSpell.ToolClick
        Try
            gp_SpellCheckToolClick(sender, e, txtCliNotes, TBSpell, fntStyle, ls_fontName, li_fontsize)
        Catch exc As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Font size and font list value changes are wrapped as click arguments so the same spell-check
    ''' routine handles them as tool clicks.
    ''' </summary>
    Private Sub TBSpell_ToolValueChanged(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolEventArgs) Handles TBSpell.ToolValueChanged
        Dim tci As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs
        Try
            Select Case e.Tool.Key

                Case Is = "kFontSize", "kFontList"
                    tci = New Infragistics.Win.UltraWinToolbars.ToolClickEventArgs(e.Tool, Nothing)
                    gp_SpellCheckToolClick(Nothing, tci, txtCliNotes, TBSpell, fntStyle, ls_fontName, li_fontsize)
            End Select

        Catch exc As Exception

        End Try
    End Sub

    Private Sub txtCliNotes_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCliNotes.Validated
        Try
            ' The notes formatting toolbar is hidden once the notes box has been validated; a
            ' failure here is ignored.
            TBSpell.Toolbars(0).Visible = False
        Catch exc As Exception
        End Try
    End Sub

    Private Sub chkShowVoid_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkShowVoid.Click
        ' The client refresh runs when the view-by text equals the client label. The
        ' project refresh runs when it equals the project label.
        If cmbViewBy.Text.Trim = gs_Client_CusLabels(0) Then
            cmbClient_AfterCloseUp(Nothing, Nothing)
        ElseIf cmbViewBy.Text.Trim = gs_Project_CusLabels(0) Then
            cmbProj_AfterCloseUp(Nothing, Nothing)
        End If
    End Sub
#End Region
End Class
