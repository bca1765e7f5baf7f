' Handles the payment form's toolbar commands, combo and notes interactions, and the over-payment
' check that turns a leftover remainder into a retainer payment. fp_chkOverPayment reads the
' remainder label and asks the user; on Yes it writes a TransactionTable row and a Payment row
' that share one new pay ID, then lowers the payment amount by the remainder. TB_ToolClick routes
' toolbar keys to command handlers elsewhere in the form. lp_ViewChanged sets which combos are
' enabled and how the invoice list is filtered for the chosen view, then clears the grid and
' starts a new entry. chkClient_CheckedChanged refills the dropdowns and calls it, but only once
' the form is loaded.
Partial Public Class frmPayment
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True when there is no positive remainder, when the retainer box is already checked,
    ''' or after a retainer was recorded. Returns False when the user declines. After an exception
    ''' it falls through and returns the Boolean default, False.
    ''' </summary>
    Public Function fp_chkOverPayment() As Boolean
        ' s_CurMFID becomes the TransactionID, a fresh GUID on each call. s_FromCur is passed to
        ' gp_subGetCurMF and then written into the insert as CurrentMultiplier.
        Dim s_FromCur As Single, s_CurMFID As String = System.Guid.NewGuid.ToString
        ' The same PayID goes into both the TransactionTable row and the Payment row, which links
        ' the two records.
        Dim s_PayID As String = System.Guid.NewGuid.ToString
        Dim rs_Temp As OleDb.OleDbCommand = Nothing
        Dim sSQL As String = String.Empty, str_PayDate As String, i_Ans As DialogResult
        Dim str_PayAmt As String, str_Cur As String
        Dim guidClientCurrency As System.Guid, guidProjCurrency As System.Guid
        Dim objTemp As Object

        Try

            ' Only the client view also sets ls_Client. The project view and other views store the
            ' project text untrimmed. ls_ProjID is later bound as ProjectID in the project
            ' retainer insert.
            If cmbViewBy.Text.Trim = gs_Project_CusLabels(0) Then
                ls_ProjID = cmbProj.Text
            ElseIf cmbViewBy.Text.Trim = gs_Client_CusLabels(0) Then
                ls_Client = cmbClient.Text.Trim
                ls_ProjID = cmbProj.Text.Trim
            Else
                ls_ProjID = cmbProj.Text
            End If
            ' An empty label is treated as zero, built with the locale's decimal separator, so
            ' that CDbl does not fail.
            If lblRemainder.Text = "" Then lblRemainder.Text = "0" & DecimalSeperator & "0"
            ldb_overPayment = CDbl(lblRemainder.Text)
            ' Rounds through FormatCurrency to DecimalPlaces and back to Double. For example, a
            ' remainder of 12.3456 with two places becomes 12.35.
            ldb_overPayment = CDbl(FormatCurrency(CDec(lblRemainder.Text), DecimalPlaces))

            ' Zero or negative remainders, or a checked retainer box, skip the prompt and reach
            ' the final Return True.
            If ldb_overPayment > 0 And chkRetainer.CheckState = System.Windows.Forms.CheckState.Unchecked Then

                ' When a project is selected, the remainder becomes a project retainer. When the
                ' project combo is empty, it becomes a client retainer.
                If cmbProj.Text <> String.Empty Then
                    i_Ans = System.Windows.Forms.MessageBox.Show("There is a Remainder of  " _
                                  & Math.Abs(ldb_overPayment) & vbNewLine & "Do you want to apply it as " & gs_Project_CusLabels(0) & " Retainer?", "Over Payment !!", System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Question)
                    If i_Ans = System.Windows.Forms.DialogResult.Yes Then
                        ' Retainer transactions carry '0' as their invoice number, since no
                        ' invoice is involved.
                        str_PayAmt = "0"
                        str_PayDate = FormatDateTime(datePay.Value, DateFormat.ShortDate)
                        ' The date literal is delimited with quotes for the SQL provider and with
                        ' # otherwise. MakeUSDATE reorders the short date first.
                        If UCase(gs_DataProvider) = "SQL" Then
                            str_PayDate = "'" & MakeUSDATE(str_PayDate, False) & "'"
                        Else
                            str_PayDate = "#" & MakeUSDATE(str_PayDate, False) & "#"
                        End If
                        '******Get currency id and MF from project ********
                        rs_Temp = New OleDb.OleDbCommand
                        With rs_Temp
                            .Connection = cnGlobal
                            .CommandType = CommandType.Text
                            ' The timeout is read from the registry and defaults to 90.
                            .CommandTimeout = CInt(gf_GetRegSetting("BQ2011", "GENERAL", "CommandTimeOut", "90"))
                            .CommandText = "SELECT CurrencyID FROM Project WHERE ProjectID=?;"
                            .Parameters.AddWithValue("@ProjectID", cmbProj.Text.Trim)
                        End With

                        objTemp = rs_Temp.ExecuteScalar()


                        ' A DBNull currency is mapped to Guid.Empty, so gp_subGetCurMF always
                        ' receives a GUID string.
                        If Not IsDBNull(objTemp) Then
                            guidProjCurrency = objTemp
                        Else
                            guidProjCurrency = System.Guid.Empty
                        End If

                        ' The currency values it yields feed CurrentMultiplier and
                        ' CurrencyDataFormat in the insert below.
                        gp_subGetCurMF(guidProjCurrency.ToString, s_FromCur, str_Cur)

                        '***************End Getting values**************
                        sSQL = "INSERT INTO TransactionTable (TransactionID, PayID,TransactionInvNum,TransactionDate,ClientID,ProjectID,TransactionPayAmtApplied, CurrentMultiplier, CurrencyDataFormat ) "
                        ' The SQL provider embeds the GUIDs as quoted strings; the other provider
                        ' uses the {guid {...}} literal. The three ? placeholders are bound by
                        ' position: ClientID, ProjectID, then CurrencyDataFormat.
                        If gs_DataProvider = "SQL" Then
                            ' The applied amount is the absolute remainder passed through
                            ' gf_CleanNumber. A remainder of 150 is stored as
                            ' TransactionPayAmtApplied 150.
                            sSQL = sSQL & "VALUES ('" & s_CurMFID & "', '" & s_PayID & "','" & str_PayAmt & "'," & str_PayDate & ",?,?," & gf_CleanNumber(Math.Abs(ldb_overPayment)) & "," & s_FromCur & ",?);"

                        Else
                            sSQL = sSQL & "VALUES ({guid {" & s_CurMFID & "}}, {guid {" & s_PayID & "}},'" & str_PayAmt & "'," & str_PayDate & ",?,?," & gf_CleanNumber(Math.Abs(ldb_overPayment)) & "," & s_FromCur & ",?);"
                        End If
                        ' The parameters below must be added in placeholder order, because OleDb
                        ' binds ? markers positionally.
                        rs_Temp = New OleDb.OleDbCommand(sSQL, cnGlobal)
                        rs_Temp.Parameters.AddWithValue("@ClientID", cmbClient.Text.Trim)
                        rs_Temp.Parameters.AddWithValue("@ProjectID", If(ls_ProjID, String.Empty))
                        rs_Temp.Parameters.AddWithValue("@CurrencyDataFormat", If(str_Cur, String.Empty))
                        rs_Temp.ExecuteNonQuery()
                        rs_Temp.Dispose()

                        ' The Payment row reuses s_PayID. PayRetainer is written as -1, the VB
                        ' True value, to mark the row as a retainer.
                        sSQL = "INSERT INTO Payment (PayID, PayDate, ClientID, PayAmt, PayMethod, PayRetainer ) "
                        If gs_DataProvider = "SQL" Then
                            sSQL = sSQL & "VALUES ('" & s_PayID & "'," & str_PayDate & ",?," & gf_CleanNumber(Math.Abs(ldb_overPayment)) & " ,?,-1);"
                        Else
                            sSQL = sSQL & "VALUES ({guid {" & s_PayID & "}}," & str_PayDate & ",?," & gf_CleanNumber(Math.Abs(ldb_overPayment)) & " ,?,-1);"
                        End If
                        rs_Temp = New OleDb.OleDbCommand(sSQL, cnGlobal)
                        rs_Temp.Parameters.AddWithValue("@ClientID", cmbClient.Text.Trim)
                        ' Two positional placeholders: ClientID, then the method value from
                        ' lf_PayMethodValue, which becomes an empty string if it returns Nothing.
                        rs_Temp.Parameters.AddWithValue("@PayMethod", If(lf_PayMethodValue(cmbMethod.Text.Trim), String.Empty))
                        rs_Temp.ExecuteNonQuery()
                        rs_Temp.Dispose()
                        ' Removes the remainder from the entered amount. For example, 1000 paid
                        ' with a 150 remainder leaves 850, and the remainder label resets to 0.
                        mskPayAmt.Text = (CDbl(mskPayAmt.Text) - CDbl(lblRemainder.Text))
                        lblRemainder.Text = "0"
                        Return True
                    End If
                    ' Declining writes nothing and leaves the amount and the remainder as they
                    ' were.
                    Return False
                Else
                    i_Ans = System.Windows.Forms.MessageBox.Show("There is a Remainder of " _
                                & Math.Abs(ldb_overPayment) & vbNewLine & " Do you want to apply it as " & gs_Client_CusLabels(0) & " Retainer?", "Over Payment !!", System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Question)
                    If i_Ans = System.Windows.Forms.DialogResult.Yes Then
                        str_PayAmt = "0"
                        str_PayDate = FormatDateTime(datePay.Value, DateFormat.ShortDate)
                        If UCase(gs_DataProvider) = "SQL" Then
                            str_PayDate = "'" & MakeUSDATE(str_PayDate, False) & "'"
                        Else
                            str_PayDate = "#" & MakeUSDATE(str_PayDate, False) & "#"
                        End If
                        '******Get currency id and MF from client ********
                        rs_Temp = New OleDb.OleDbCommand
                        With rs_Temp
                            .Connection = cnGlobal
                            .CommandType = CommandType.Text
                            .CommandTimeout = CInt(gf_GetRegSetting("BQ2011", "GENERAL", "CommandTimeOut", "90"))
                            .CommandText = "SELECT CurrencyID FROM Client WHERE ClientID=?;"
                            .Parameters.AddWithValue("@ClientID", cmbClient.Text.Trim)
                        End With

                        objTemp = rs_Temp.ExecuteScalar()

                        If Not IsDBNull(objTemp) Then
                            guidClientCurrency = objTemp
                        Else
                            guidClientCurrency = System.Guid.Empty
                        End If

                        gp_subGetCurMF(guidClientCurrency.ToString, s_FromCur, str_Cur)

                        '***************End Getting values**************
                        sSQL = "INSERT INTO TransactionTable (TransactionID, PayID,TransactionInvNum,TransactionDate,ClientID,ProjectID,TransactionPayAmtApplied, CurrentMultiplier, CurrencyDataFormat ) "
                        If gs_DataProvider = "SQL" Then
                            ' The client branch writes the literal '{CLIENT RETAINER}' as
                            ' ProjectID, so it has only two placeholders: ClientID and
                            ' CurrencyDataFormat.
                            sSQL = sSQL & "VALUES ('" & s_CurMFID & "', '" & s_PayID & "','" & str_PayAmt & "'," & str_PayDate & ",?,'{CLIENT RETAINER}'," & gf_CleanNumber(Math.Abs(ldb_overPayment)) & "," & s_FromCur & ",?);"
                        Else
                            sSQL = sSQL & "VALUES ({guid {" & s_CurMFID & "}}, {guid {" & s_PayID & "}},'" & str_PayAmt & "'," & str_PayDate & ",?,'{CLIENT RETAINER}'," & gf_CleanNumber(Math.Abs(ldb_overPayment)) & "," & s_FromCur & ",?);"
                        End If

                        rs_Temp = New OleDb.OleDbCommand(sSQL, cnGlobal)
                        rs_Temp.Parameters.AddWithValue("@ClientID", cmbClient.Text.Trim)
                        rs_Temp.Parameters.AddWithValue("@CurrencyDataFormat", If(str_Cur, String.Empty))
                        rs_Temp.ExecuteNonQuery()
                        rs_Temp.Dispose()

                        sSQL = "INSERT INTO Payment (PayID, PayDate, ClientID, PayAmt, PayMethod, PayRetainer ) "
                        If gs_DataProvider = "SQL" Then
                            sSQL = sSQL & "VALUES ('" & s_PayID & "'," & str_PayDate & ",?," & gf_CleanNumber(Math.Abs(ldb_overPayment)) & " ,?,-1);"
                        Else
                            sSQL = sSQL & "VALUES ({guid {" & s_PayID & "}}," & str_PayDate & ",?," & gf_CleanNumber(Math.Abs(ldb_overPayment)) & " ,?,-1);"
                        End If
                        rs_Temp = New OleDb.OleDbCommand(sSQL, cnGlobal)
                        rs_Temp.Parameters.AddWithValue("@ClientID", cmbClient.Text.Trim)
                        rs_Temp.Parameters.AddWithValue("@PayMethod", If(lf_PayMethodValue(cmbMethod.Text.Trim), String.Empty))
                        rs_Temp.ExecuteNonQuery()
                        rs_Temp.Dispose()
                        mskPayAmt.Text = (CDbl(mskPayAmt.Text) - CDbl(lblRemainder.Text))
                        lblRemainder.Text = "0"
                        ' Only the client branch shows a confirmation and writes an event-log
                        ' entry. The log's fields are separated by "~", Chr(246), "~".
                        gp_ShowConfirmMessage("Payment Recorded Successful!", True, True)
                        WriteToEventLogFile(gs_UserID & "~" & Chr(246) & "~Payment~" & Chr(246) & "~New~" & Chr(246) & "~Retainer Amount Applied = " & Math.Abs(ldb_overPayment) & " For " & cmbClient.Text.Trim)
                        Return True
                    End If
                    Return False
                End If

            End If

            ' This is reached when no retainer prompt was needed.
            Return True
        Catch ex As Exception
            ' The exception is reported without rethrowing, so callers only see the False result.
            gp_ExceptionHandler(ex, False, False)
        Finally
            ' Disposes whichever command was assigned last, including when an exception interrupts
            ' the inserts.
            If rs_Temp IsNot Nothing Then rs_Temp.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Dispatches on the clicked tool's Key. Unknown keys do nothing.
    ''' </summary>
    Private Sub TB_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles TB.ToolClick
        Dim sKey As String
        ' Moves focus away from the control being edited before any command runs.
        lnkHelp.Focus()
        sKey = e.Tool.Key
        Select Case sKey
            Case "kHelp"
                cmdHelp_Click()
            Case "kPrint"
                cmdPrint_Click()
            Case "kRefresh"
                cmdRefresh_Click(True)
            Case "kSave"
                ' Commits the grid row being edited so that the save sees its values.
                If Me.gridP.ActiveCell IsNot Nothing Then
                    Me.gridP.PerformAction(Infragistics.Win.UltraWinGrid.UltraGridAction.CommitRow)
                End If
                cmdUpdate_Click(False)
            Case "kDelete"
                cmdDelete_Click()
            Case "kNew"
                cmdNew_Click()
            Case "kClose"
                cmdClose_Click()
            Case "kQuickBooks"
                ' With a single paid user, the QuickBooks and MYOB exports show the lite-version
                ' message instead of running.
                If mdlGDecl.gvi_NumOfPaidUsers = 1 Then
                    MsgBox(My.Resources.LiteMessage, MsgBoxStyle.Information, My.Resources.ApplicationName)
                Else : cmdSentoQB_Click()
                End If
            Case "kMYOB"
                If mdlGDecl.gvi_NumOfPaidUsers = 1 Then
                    MsgBox(My.Resources.LiteMessage, MsgBoxStyle.Information, My.Resources.ApplicationName)
                Else : fp_SendtoMYOB()
                End If
            Case "kAutofit"
                chkAutoFitColumns_CheckedChanged()
            Case "kBestFit"
                fp_BestFit()
            Case "kCancel"
                cmdCancel_Click()
            Case "kClientMemo"
                chkClientMemo_CheckedChanged()
        End Select
    End Sub

    ''' <summary>
    ''' kBestFit is a state button. Checking it unchecks the auto-fit tool and best-fits gridP's
    ''' columns. Unchecking it turns the grid's auto-fit style off.
    ''' </summary>
    Private Sub fp_BestFit()
        Dim rsScale As Infragistics.Win.UltraWinToolbars.StateButtonTool

        rsScale = CType(TB.Tools("kBestFit"), Infragistics.Win.UltraWinToolbars.StateButtonTool)
        If rsScale.Checked Then
            CType(TB.Tools("kAutoFit"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = False
            Dim objScale As New clsCustomizeGridControl : objScale.PerformBestFit(gridP, True)
        Else
            gridP.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.None
        End If
    End Sub

    ''' <summary>
    ''' Shrinks the grid by 70 pixels when the memo tool is checked and restores those 70 when it is
    ''' unchecked. Heights stay balanced only if each toggle alternates.
    ''' </summary>
    Private Sub chkClientMemo_CheckedChanged()
        If CType(TB.Tools("kClientMemo"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = True Then
            gridP.Height = gridP.Height - 70
        Else
            gridP.Height = gridP.Height + 70
        End If
    End Sub

    Private Sub cmbPay_AfterDropDown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbPay.AfterDropDown
        ' Selects the combo text from its start for its full length, on both drop-down and click.
        cmbPay.Textbox.SelectionLength = Len(cmbPay.Text)
    End Sub

    Private Sub cmbPay_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbPay.Click
        cmbPay.Textbox.SelectionLength = Len(cmbPay.Text)
    End Sub

    Private Sub cmbALL_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbClient.Leave, cmbProj.Leave, cmbInv.Leave
        Try
            ' Leaving a client, project or invoice combo with text in it triggers a refresh. Any
            ' error there is ignored.
            If sender.Text <> "" Then cmdRefresh_Click(False)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub cmbClient_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbClient.KeyDown, cmbProj.KeyDown, cmbInv.KeyDown
        ' One key handler is shared by the three combos and forwarded to gp_ddkeyup.
        gp_ddkeyup(e, sender, True)
    End Sub

    ''' <summary>
    ''' The cases match the view combo against the custom client and project labels, or the literal
    ''' "Invoice" and "Reference No". Any other text only runs the shared reset that follows.
    ''' </summary>
    Public Sub lp_ViewChanged()

        Try
            Select Case cmbViewBy.Text.Trim
                Case gs_Client_CusLabels(0)
                    Label2.Text = gs_Client_CusLabels(0) & " ID"
                    cmbClient.Enabled = True
                    cmbProj.Enabled = True
                    cmbInv.Enabled = False
                    chkClient.Enabled = True
                    chkProject.Enabled = True
                    cmbInv.SendToBack()
                    fp_viewByClients()
                Case gs_Project_CusLabels(0)
                    cmbInv.Enabled = False
                    cmbProj.Enabled = True
                    If fb_SelfOnly = True Then
                        ' With self-only on, projects are limited to the current user's
                        ' EmployeeID, with single quotes doubled for the SQL literal.
                        fs_Where(3) = " WHERE (Project.EmployeeID = '" & Replace(gs_UserID, "'", "''") & "') "
                    Else
                        fs_Where(3) = String.Empty
                    End If
                    fp_viewByProjects()
                    chkClient.Enabled = False
                    chkProject.Enabled = True
                Case "Invoice"
                    Label2.Text = "Invoice #"
                    cmbProj.Enabled = False
                    cmbClient.Enabled = False
                    cmbInv.Enabled = True
                    cmbClient.SendToBack()
                    chkClient.Enabled = False
                    chkProject.Enabled = False
                    cmbInv.Text = ""
                    ' Shows invoices with nothing applied or with a positive balance. For example,
                    ' billed 500 with 200 applied leaves 300, so the invoice is listed; a fully
                    ' paid invoice is hidden.
                    f_dsCombos.Tables("Invoice").DefaultView.RowFilter = "(AmtApplied IS NULL) or (AmtBilled - AmtApplied > 0)"
                Case "Reference No"
                    Label2.Text = "Reference #"
                    cmbProj.Enabled = False
                    cmbClient.Enabled = False
                    cmbInv.Enabled = True
                    cmbClient.SendToBack()
                    chkClient.Enabled = False
                    chkProject.Enabled = False
                    cmbInv.Text = ""
                    ' Applies the same balance rule but also requires a non-empty ReferenceNo.
                    f_dsCombos.Tables("Invoice").DefaultView.RowFilter = "(((ReferenceNo IS NOT NULL) AND (ReferenceNo<>'')) AND ((AmtApplied IS NULL) or (AmtBilled - AmtApplied > 0))) "
            End Select
            ' Every view change clears the totals and payment rows and leaves grid edit mode
            ' before the grid is rebuilt.
            lblNetBal.Text = String.Empty
            lblRemainder.Text = String.Empty
            f_PaymenTable.Clear()
            gridP.PerformAction(Infragistics.Win.UltraWinGrid.UltraGridAction.ExitEditMode)
            ' Runs while gridP is still bound, before its DataSource is removed.
            fp_SaveReadGridColumns(True)

            gridP.DataSource = Nothing
            cmdNew_Click()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub txtCliNotes_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCliNotes.GotFocus
        Dim p As Point
        TBSpell.Toolbars(0).Visible = True
        ' The spelling toolbar floats 10 pixels right of the notes box and one toolbar height
        ' above it, converted to screen coordinates.
        p = New Point(txtCliNotes.Location.X + 10, txtCliNotes.Location.Y - TBSpell.Toolbars(0).Height)
        TBSpell.Toolbars(0).FloatingLocation = PointToScreen(p)
    End Sub

    Private Sub txtCliNotes_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCliNotes.KeyDown
        ' Each key pressed in the notes box is passed to the shared auto-complete object.
        g_objAutoComp.cf_traceKey(txtCliNotes, e)
    End Sub

    Private Sub chkClient_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkClient.CheckedChanged, chkProject.CheckedChanged
        ' blnIsLoaded keeps these checkbox events from acting while the form is still loading.
        If blnIsLoaded = True Then
            cmbInv.Text = ""
            Dim strSql As String = "SELECT ClientID FROM Client WHERE Status = 'Active';"
            ' An empty scalar result means no client has Status 'Active'.
            If gf_ExecuteQueryScalar(strSql, Nothing, False) = "" Then
                If blnNoActiveClient = False Then ' to avoid message when clicking 'view only self entered' check box.
                    MessageBox.Show("There are no Active " & gs_Client_CusLabels(0), My.Resources.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
                ' The flag makes the message appear only once per run of no active clients, and it
                ' is reset once an active client exists.
                blnNoActiveClient = True
            Else
                blnNoActiveClient = False
                fp_FillDropDowns()
                lp_ViewChanged()
            End If
        End If

    End Sub

    Private Sub MenuItem4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem4.Click
        gp_ShowHelp(345, Me)
    End Sub

    Private Sub MenuItem8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem8.Click
        gp_ShowHelp(143, Me)
    End Sub

    Private Sub MenuItem9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem9.Click
        gp_ShowHelp(284, Me)
    End Sub

    Private Sub lnkHelp_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lnkHelp.MouseDown
        ' Opens the help context menu at offset (3, 15) relative to the help link.
        cmHelp.Show(lnkHelp, New Point(3, 15))
    End Sub

End Class
