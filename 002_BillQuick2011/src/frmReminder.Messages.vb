' Builds the reminder lists for this form and lets the user start a message to the employees
' picked from them. The two loaders run queries on the shared cnGlobal connection. Each adds
' detail rows to f_dtReminderDetails and at most one summary row to f_dtReminderSummary, so those
' tables need at least five and two columns. cmdMsg_Click checks permission and the grid
' selection, then calls fp_messageScreen. fp_messageScreen opens the message form and pre-selects
' the employees matching the selected reminder rows. Errors go to gp_ExceptionHandler and are not
' raised to the caller.
Option Strict Off
Option Explicit On

Imports System.Data.OleDb
Partial Public Class frmReminder
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The inner subquery finds the latest LastUpdated for each linked record and workflow type.
    ''' Joining back to WorkFlow keeps only that latest row, filtered to EntryType 16 and action 1
    ''' or 3. Joining to PTORequests and grouping then gives one row per employee and workflow type,
    ''' with the number of requests.
    ''' </summary>
    Private Sub fp_GetNonAppPTOEntries()
        Dim lrs_PTOItems As OleDbDataReader
        Dim lcmd_PTORequest As New OleDbCommand
        Dim lcmd_WorkFlow As New OleDbCommand
        Dim li_PTOCount As Integer
        Dim li_itemcount As Integer
        Dim lr_row As DataRow

        Const C_MESSAGE As String = "PTO request waiting for your [@] approval "
        Dim ls_messageDetails As String
        Dim ls_empID As String
        Dim ls_itemCode As String

        gp_cnGlobal(True)
        Try
            Dim sqlCat As String
            sqlCat = "SELECT  Count(*) as CountPTO, PTORequests.EmployeeID  , Workflow.WorkFlowType"
            sqlCat = sqlCat & " FROM PTORequests INNER JOIN "
            sqlCat = sqlCat & " (SELECT WorkFlow.LinkedRecordID, Workflow.WorkFlowType FROM WorkFlow INNER JOIN"
            sqlCat = sqlCat & " (SELECT WorkFlow.LinkedRecordID, WorkFlow.WorkFlowType, Max(WorkFlow.LastUpdated) AS MaxOfLastUpdated"
            sqlCat = sqlCat & " FROM WorkFlow GROUP BY WorkFlow.LinkedRecordID, WorkFlow.WorkFlowType) LastWFItems"
            sqlCat = sqlCat & " ON (WorkFlow.LinkedRecordID = LastWFItems.LinkedRecordID AND WorkFlow.WorkFlowType = LastWFItems.WorkFlowType AND WorkFlow.LastUpdated ="
            sqlCat = sqlCat & " LastWFItems.MaxofLastUpdated)"
            sqlCat = sqlCat & " WHERE (WorkFlow.EntryType = 16) AND (WorkFlow.WorkFlowAction=1 OR WorkFlow.WorkFlowAction=3) "

            ' A SUPERVISOR user sees pending items for everyone; anyone else sees only items
            ' SentTo them. The parameter added below follows the same test. OLE DB binds "?" by
            ' position, so the placeholder and the parameter must be added together or the command
            ' fails.
            If gs_UserID.ToUpper = "SUPERVISOR" Then
            Else
                sqlCat = sqlCat & " AND (WorkFlow.SentTo=?)"
            End If

            ' The filtered subquery is aliased WorkFlow, so the outer SELECT, ON and GROUP BY use
            ' this derived set, not the base table.
            sqlCat = sqlCat & " ) WorkFlow "
            sqlCat = sqlCat & " ON PTORequests.PTOID = WorkFlow.LinkedRecordID "
            sqlCat = sqlCat & "  GROUP BY PTORequests.EmployeeID, Workflow.WorkFlowType;"

            ' Define PTO Reminder message 
            ls_messageDetails = C_MESSAGE
            'Open recordset for the PTO Items 

            lcmd_PTORequest = New OleDbCommand(sqlCat, cnGlobal)
            If gs_UserID.ToUpper <> "SUPERVISOR" Then
                lcmd_PTORequest.Parameters.AddWithValue("@SentTo", gs_UserID)
            End If
            lrs_PTOItems = lcmd_PTORequest.ExecuteReader()

            Do While lrs_PTOItems.Read()
                li_itemcount = li_itemcount + 1

                lr_row = f_dtReminderDetails.NewRow()

                ' Concatenating "" turns the field into a string, which Option Strict Off then
                ' converts back to Integer.
                li_PTOCount = lrs_PTOItems("CountPTO") & ""

                ' A zero count ends the whole read loop, not just this row. li_itemcount has
                ' already been incremented, and the new row is left unadded.
                If li_PTOCount = 0 Then Exit Do

                ' The "@" in the message becomes the workflow type and the employee ID is added
                ' after it. For type 2 and employee E01 the text is "PTO request waiting for your
                ' [2] approval  E01", with two spaces because the constant ends in one.
                ls_empID = lrs_PTOItems("EmployeeID") & ""

                'replace code in the old message 
                ls_itemCode = ls_messageDetails.Replace("@", CStr(lrs_PTOItems("WorkFlowType"))) & " " & ls_empID

                ' Pass a datarow to the drTable Row Array.
                lr_row(0) = ls_itemCode
                ' Detail row layout: message, count, category, employee ID, then the summary key.
                ' The key must equal column 0 of the summary row added below.
                lr_row(1) = li_PTOCount
                lr_row(2) = "PTO"
                lr_row(3) = ls_empID
                lr_row(4) = "PTO request Reminder"
                f_dtReminderDetails.Rows.Add(lr_row)
                ls_itemCode = ""
            Loop

            ' The caption counts grouped rows, not requests. Two employees with 3 and 4 pending
            ' requests give "PTO request Reminders (2)".
            If li_itemcount > 0 Then
                lr_row = f_dtReminderSummary.NewRow()
                lr_row(0) = "PTO request Reminder"
                lr_row(1) = "PTO request Reminders" & " (" & li_itemcount & ")"
                f_dtReminderSummary.Rows.Add(lr_row)
            End If
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, False)
        Finally
            ' The reader is Nothing if an error happens before ExecuteReader. It is closed before
            ' its command is disposed.
            If lrs_PTOItems IsNot Nothing Then
                lrs_PTOItems.Close()
            End If
            If lcmd_PTORequest IsNot Nothing Then
                lcmd_PTORequest.Dispose()
            End If
            lr_row = Nothing
        End Try
    End Sub
    ''' <summary>
    ''' Each result row is one invoice number: the sum of its amounts over rows flagged sent ('Y'),
    ''' not draft (IsDraft 0 or null), numbered other than '0', with no PayID. The loop counts these
    ''' invoices and adds up their totals.
    ''' </summary>
    Private Sub fp_getUnprintedInv()
        Dim lcmd_TransUnPrintedInv As New OleDbCommand
        Dim lrs_TransUnPrintedInv As OleDbDataReader
        Dim lr_row As DataRow
        Dim ll_TransactionBillAmt As Double = 0
        Dim ls_CurrentTransAmt As String
        Dim li_itemcount As Integer = 0
        Dim ls_messageDetails As String
        Dim ls_empID As String
        Dim ls_itemCode As String

        Try

            mdlGDatabase.gp_cnGlobal(True)

            Dim lcmd_TransUnpostInv As String
            lcmd_TransUnpostInv = "SELECT Sum(TransactionTable.TransactionInvBillAmt) AS cAmount "
            lcmd_TransUnpostInv = lcmd_TransUnpostInv & "FROM TransactionTable "
            lcmd_TransUnpostInv = lcmd_TransUnpostInv & "WHERE (((TransactionTable.TransactionInvSendBillFlag)='Y') AND "
            lcmd_TransUnpostInv = lcmd_TransUnpostInv & "((TransactionTable.IsDraft)=0 Or (TransactionTable.IsDraft) Is Null) AND "
            lcmd_TransUnpostInv = lcmd_TransUnpostInv & "((TransactionTable.TransactionInvNum)<>'0') AND ((TransactionTable.PayID) Is Null)) "
            lcmd_TransUnpostInv = lcmd_TransUnpostInv & "GROUP BY TransactionTable.TransactionInvNum;"

            ' The timeout comes from the registry value CommandTimeOut, or "90" if it is not set.
            ' CInt fails on a value that is not numeric.
            With lcmd_TransUnPrintedInv
                .CommandType = CommandType.Text
                .Connection = mdlGDatabase.cnGlobal
                .CommandText = lcmd_TransUnpostInv
                'Timeout set to 90 seconds either set in registry or by default
                .CommandTimeout = CInt(GetRegistrySettings.gf_GetRegSetting("BQ2011", "GENERAL", "CommandTimeOut", "90"))
                lrs_TransUnPrintedInv = .ExecuteReader
            End With
            While lrs_TransUnPrintedInv.Read
                li_itemcount = li_itemcount + 1
                ll_TransactionBillAmt = ll_TransactionBillAmt + lrs_TransUnPrintedInv.Item(0)
            End While

            ' The reader is closed here so the rows can be built after the loop. Finally closes it
            ' again for the error path.
            lrs_TransUnPrintedInv.Close()

            If li_itemcount > 0 Then
                lr_row = f_dtReminderDetails.NewRow()

                ' The Integer count is stored through a string variable. Three invoices totalling
                ' 1250.5 give " You have 3 unposted Invoices", and Format "Currency" writes 1250.5
                ' in the current culture, for example $1,250.50 in en-US.
                ls_empID = li_itemcount
                ls_messageDetails = " You have " & ls_empID & " unposted Invoices"
                ls_CurrentTransAmt = ll_TransactionBillAmt
                ls_CurrentTransAmt = Format(ls_CurrentTransAmt, "Currency")
                ls_itemCode = "Invoice"
                ls_empID = "None"

                ls_itemCode = ls_messageDetails & vbTab & ls_CurrentTransAmt & vbTab & ls_itemCode & vbTab & ls_empID
                lr_row(0) = ls_messageDetails
                lr_row(1) = ls_CurrentTransAmt
                lr_row(2) = "Invoice"
                lr_row(3) = "None"
                lr_row(4) = "Unposted Invoices"
                f_dtReminderDetails.Rows.Add(lr_row)
            End If

            ' The summary caption counts invoices, matching the count in the detail message.
            If li_itemcount > 0 Then
                lr_row = f_dtReminderSummary.NewRow()
                lr_row(0) = "Unposted Invoices"
                lr_row(1) = "Unposted Invoices" & " (" & li_itemcount & ")"
                f_dtReminderSummary.Rows.Add(lr_row)
            End If

        Catch ex As Exception
            gp_ExceptionHandler(ex, False, False)
        Finally
            If lrs_TransUnPrintedInv IsNot Nothing Then
                lrs_TransUnPrintedInv.Close()
            End If
            If lcmd_TransUnPrintedInv IsNot Nothing Then
                lcmd_TransUnPrintedInv.Dispose()
            End If
        End Try
    End Sub

    Private Sub cmdMsg_Click()
        ' Security blocks the screen when gi_MessageSec(0) is 0 and security is on. A SUPERVISOR
        ' user is never blocked; the name is compared trimmed and in upper case.
        If gi_MessageSec(0) = 0 And gb_SecurityOn = True And Not (gs_UserID.Trim.ToUpper = "SUPERVISOR") Then
            MsgBox("You do not have proper permission to open this screen", MsgBoxStyle.Information, My.Resources.ApplicationName)
            Exit Sub
        End If

        If gridReminder.Rows.Count = 0 Then
            Exit Sub
        End If

        ' With nothing selected, the active row is used as the selection; with no active row
        ' either, nothing happens.
        If gridReminder.Selected.Rows.Count = 0 Then
            If Not (gridReminder.ActiveRow Is Nothing) Then
                gridReminder.ActiveRow.Selected = True
            Else
                Exit Sub
            End If
        End If

        ' Band 0 holds the category rows. Choosing one expands its detail rows instead of opening
        ' a message.
        If gridReminder.Selected.Rows(0).Band.Index = 0 Then

            gridReminder.Selected.Rows(0).ExpandAll()

            Exit Sub
        End If
        Dim ls_empID As String

        If gridReminder.Selected.Rows.Count > 0 Then
            ls_empID = Trim(gridReminder.Selected.Rows(0).Cells(2).Value)
        Else
            MsgBox(" Please click on the item that you like to send message ", MsgBoxStyle.Exclamation, "Warning")
            Exit Sub
        End If

        Try
            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
            fp_messageScreen()
            System.Windows.Forms.Cursor.Current = Cursors.Default
        Catch Ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' The message form opens only when gvi_NumOfPaidUsers is 5 or more. A value of 1 shows the
    ''' Lite notice, and any other value below 5, including 0, shows the Basic notice.
    ''' </summary>
    Private Sub fp_messageScreen()
        Dim lfrm_message As frmMessage
        Dim li_j As Integer
        Dim li_k As Integer
        Try
            If gvi_NumOfPaidUsers = 1 Then
                MsgBox(My.Resources.LiteMessage, MsgBoxStyle.Information, My.Resources.ApplicationName)
            ElseIf gvi_NumOfPaidUsers < 5 Then
                MsgBox(My.Resources.BasicMessage, MsgBoxStyle.Information, My.Resources.ApplicationName)
            Else
                Refresh()

                'Open message screen
                lfrm_message = frmMessage.DefInstance
                If Not lfrm_message Is Nothing Then
                    ' In MDI mode the form becomes a child of the main window; otherwise it gets
                    ' its own taskbar entry.
                    If gb_NonMdi = False Then
                        lfrm_message.MdiParent = frmMain.DefInstance
                    Else
                        lfrm_message.ShowInTaskbar = True
                    End If

                    lfrm_message.EmployeeID = ""
                    lfrm_message.MessageAction = frmMessage.myMessageActionType.LOGS_IN
                    lfrm_message.Show()
                    lfrm_message.BringToFront()
                    lfrm_message.fp_ResetToolBar(True)
                    ' Each selected reminder row is matched by the trimmed text of cell 3 against
                    ' cell 0 of the employee grid. Exit For stops at the first match, so one
                    ' reminder row selects at most one employee.
                    For li_j = 0 To gridReminder.Selected.Rows.Count - 1
                        For li_k = 0 To lfrm_message.gridEmployee.Rows.Count - 1
                            If lfrm_message.gridEmployee.Rows(li_k).Cells(0).Text.Trim = gridReminder.Selected.Rows(li_j).Cells(3).Text.Trim Then
                                lfrm_message.gridEmployee.Rows(li_k).Selected = True
                                lfrm_message.gridEmployee.Rows(li_k).Cells("Selected").Value = True
                                Exit For
                            End If
                        Next
                    Next

                    ' Several matches show a count in txtEmp and one match shows that ID. With no
                    ' match, txtEmp keeps its text.
                    If lfrm_message.gridEmployee.Selected.Rows.Count > 1 Then
                        lfrm_message.txtEmp.Text = lfrm_message.gridEmployee.Selected.Rows.Count.ToString & " items(s) selected"
                    ElseIf lfrm_message.gridEmployee.Selected.Rows.Count = 1 Then
                        lfrm_message.txtEmp.Text = lfrm_message.gridEmployee.Selected.Rows(0).Cells(0).Value.ToString
                    End If
                End If
            End If
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, False)
        End Try
    End Sub


End Class
