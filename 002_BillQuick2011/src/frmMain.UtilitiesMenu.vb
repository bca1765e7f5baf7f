' Handles Utilities menu clicks on the main form through one toolbar handler that branches on the
' clicked tool's key. Most branches follow the same path: a licence check on gvi_NumOfPaidUsers,
' often a call to fp_ViewAllLoggedUsers, then a security-array or confirmation check, and finally
' one of three actions: launching an executable from AppPath, opening a form instance, or running
' maintenance SQL. The two table-optimizing branches each run one reused OleDbCommand on the
' shared connection cnGlobal, issuing UPDATE statements in a fixed order where later statements
' depend on values earlier ones wrote. Progress appears in the first status-bar panel
' sbFrmMain.Items(0), and gs_DataProvider chooses between SQL Server-style and Jet-style
' statements.
Imports System.Data.OleDb
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinToolbars
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs once per tool click, and every Case reads e.Tool.Key; a key matching no Case passes
    ''' through the Select and does nothing. A guard inside a Case uses Exit Sub, which ends the
    ''' whole handler immediately rather than just the Case.
    ''' </summary>
    Public Sub mnuUtilities(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        '****************************************************************
        '*   Purpose:     this subroutine Provides Click event for the   *
        '*                Utilities Menu Items                            *
        '*   Parameters:  None                                            *
        '*   Returns:     Nothing                                         *
        '*                                                                *
        '*                                                                *
        '*   Assumption:  User must be an admin                           *
        '*   Date:        05/14/2002                                      *
        '*                                                                *
        '*                                                                *
        '******************************************************************
        If fb_IgnoreToolClick Then
            ' When fb_IgnoreToolClick is set, the click is dropped before any key is inspected, so
            ' no branch, message or side effect runs.
            Exit Sub
        End If
        ' s_substr holds the full path of an external executable built from AppPath; only the
        ' QuickUpdate and Import/Export branches use it.
        Dim s_substr As String
        'Check New_Menu.Item which was clicked.
        Select Case e.Tool.Key
            ' Licence gate: a count of 1 is rejected first with the lite message, then any count
            ' below 5 gets the basic message, so only 5 or more reaches the launch. Example: 3
            ' paid users passes the first test, fails the second, and exits with the basic
            ' message.
            Case Is = "mnuQuickUpdate" 'Quick Update
                '*******************************************************
                'Start QuickUpdate Program
                '*******************************************************
                If gvi_NumOfPaidUsers = 1 Then
                    MsgBox(My.Resources.LiteMessage, MsgBoxStyle.Information + MsgBoxStyle.OKOnly, My.Resources.ApplicationName)
                    Exit Sub
                End If
                ' Because 1 was handled above, this test catches 2 to 4, and also zero or negative
                ' counts, which are below 5 as well.
                If gvi_NumOfPaidUsers < 5 Then
                    MsgBox(My.Resources.BasicMessage, MsgBoxStyle.Information + MsgBoxStyle.OKOnly, My.Resources.ApplicationName)
                    Exit Sub
                End If
                'Save ConnectionString in the registry
                gf_SaveRegSetting("BQ2011", "QU2011", "ConnectionString", gs_ConnectString)
                'Save DataProvider in the registry
                gf_SaveRegSetting("BQ2011", "QU2011", "DataProvider", gs_DataProvider)
                ' The connection string and data provider were just written to registry section
                ' QU2011, so both are stored before the external executable starts; the path
                ' assumes the executable sits in AppPath.
                s_substr = IO.Path.Combine(AppPath, "QuickUpdate2011.exe")
                ' Process.Start returns at once; this handler does not wait for the launched
                ' program or look at its exit, and a missing file raises an exception that is not
                ' caught here.
                Process.Start(s_substr)
            ' Import/Export rejects only the lite licence count; unlike QuickUpdate it has no
            ' below-5 test.
            Case Is = "mnuImportExport" 'Import/Export
                '********************************************************
                'let's view the logged in users
                '********************************************************
                If gvi_NumOfPaidUsers = 1 Then
                    MsgBox(My.Resources.LiteMessage, MsgBoxStyle.Information + MsgBoxStyle.OKOnly, My.Resources.ApplicationName)
                    Exit Sub
                End If
                ' fp_ViewAllLoggedUsers runs before the permission test, so it is called even for
                ' a user who is then refused.
                Call fp_ViewAllLoggedUsers()
                'Security permission for import
                If gi_MainSec(24) = 0 And gi_MainSec(25) = 0 Then
                    ' Refused only when both gi_MainSec(24) and gi_MainSec(25) are 0; a nonzero
                    ' value in either one lets the user through to the launcher.
                    MessageBox.Show("You do not have permission to Import or Export data.", My.Resources.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                ' Same AppPath-relative launch as QuickUpdate, but with no registry settings
                ' written first.
                s_substr = IO.Path.Combine(AppPath, "Import2011.exe")
                Process.Start(s_substr)
            ' Backup runs only when gs_DataProvider equals "JET" exactly, since the comparison is
            ' case-sensitive; every other value, "SQL" included, gets the instructions message
            ' instead.
            Case Is = "mnuFileBackup" 'Backup Database
                '*******************************************************
                'Backup command
                '*******************************************************
                If gs_DataProvider = "JET" Then

                    ' The confirmation defaults to No (Button2), so pressing Enter cancels; only
                    ' Yes continues to the backup.
                    If MessageBox.Show("Are you sure you want to Backup?", My.Resources.ApplicationName, MessageBoxButtons.YesNo, MessageBoxIcon.Question _
                    , MessageBoxDefaultButton.Button2) = System.Windows.Forms.DialogResult.Yes Then

                        ' The first status-bar panel is cleared before the logged-in users are
                        ' listed and the backup runs.
                        sbFrmMain.Items(0).Text = ""
                        Call fp_ViewAllLoggedUsers()
                        ' Inside the JET branch this ToUpper test always holds, so gp_filebackup
                        ' is called whenever the user confirmed.
                        If gs_DataProvider.ToUpper <> "SQL" Then gp_filebackup()
                    End If
                Else
                    ' The message is built in pieces joined with vbNewLine so it displays as
                    ' several lines.
                    Dim ls_Msg As String
                    ls_Msg = "You can not use " & My.Resources.ApplicationName & " to Backup SQL Database." & vbNewLine
                    ls_Msg &= "You have to use SQL Management Studio or any other SQL Client Application to" & vbNewLine
                    ls_Msg &= "backup your Database. Using SQL Management Studio select your Database, right click" & vbNewLine
                    ls_Msg &= "on it, point to All Tasks then point to Backup, after that follow the dialog instructions to" & vbNewLine
                    ls_Msg &= "backup your SQL Database. We recommend that you use SQL Agent to automate your database backup process."

                    MsgBox(ls_Msg, MsgBoxStyle.Information + MsgBoxStyle.OKOnly, My.Resources.ApplicationName)
                End If

            ' Restore uses the same exact "JET" gate as backup, but this handler asks no
            ' confirmation before calling gp_FileRestore.
            Case Is = "mnuFileRestore" 'Restore Database
                '*******************************************************
                'run Restore command
                '*******************************************************
                If gs_DataProvider = "JET" Then
                    ' As in backup, the status panel is cleared and logged-in users are listed
                    ' before the restore call.
                    sbFrmMain.Items(0).Text = ""
                    Call fp_ViewAllLoggedUsers()
                    If gs_DataProvider.ToUpper <> "SQL" Then gp_FileRestore()
                Else
                    MsgBox("Restore feature not available when using SQL database", MsgBoxStyle.Information + MsgBoxStyle.OKOnly, My.Resources.ApplicationName)
                End If

            ' Archive and Restore: lite licence check, then the logged-in users list, and the form
            ' is offered only while the shared gb_Allow flag is True.
            Case Is = "mnuArchive" 'Archive&Restore
                '********************************************************
                'Let's load Archive and Restore
                '********************************************************
                Dim s_msg As String
                Dim frmArchiveRestoredef As frmArchiveRestore

                If gvi_NumOfPaidUsers = 1 Then
                    MsgBox(My.Resources.LiteMessage, MsgBoxStyle.Information + MsgBoxStyle.OKOnly, My.Resources.ApplicationName)
                    Exit Sub
                End If
                fp_ViewAllLoggedUsers()
                'start archive and restore
                If gb_Allow = True Then
                    ' The confirmation text is joined with vbLf; the blank line comes from the
                    ' doubled vbLf after the third sentence.
                    s_msg = "Prior to using the Archive and Restore function, please make" & vbLf
                    s_msg = s_msg & "sure no one else is using " & My.Resources.ApplicationName & ".  Also open" & vbLf
                    s_msg = s_msg & "screens will be closed prior to Archiving or Restoring Data." & vbLf & vbLf
                    s_msg = s_msg & "Click Ok when ready, else click Cancel" & vbLf
                    ' Any result other than OK, including closing the box, leaves the handler
                    ' without touching the archive form.
                    If MessageBox.Show(s_msg, "Confirmation ", MessageBoxButtons.OKCancel, MessageBoxIcon.Information) <> System.Windows.Forms.DialogResult.OK Then
                        Exit Sub
                    End If
                    ' Repaints the main form after the message box closes, before the archive form
                    ' is fetched.
                    Me.Refresh()
                    ' DefInstance supplies the shared instance; a Nothing result skips the block
                    ' silently.
                    frmArchiveRestoredef = frmArchiveRestore.DefInstance
                    If Not frmArchiveRestoredef Is Nothing Then
                        ' When the instance reports NoArchive it is disposed instead of shown, so
                        ' this click produces nothing further on screen.
                        If frmArchiveRestoredef.NoArchive Then
                            frmArchiveRestoredef.Dispose()
                        Else
                            ' fp_AssignParent is applied before Show; the form is shown modeless
                            ' and then raised above other windows.
                            fp_AssignParent(frmArchiveRestoredef)
                            frmArchiveRestoredef.Show()
                            frmArchiveRestoredef.BringToFront()
                        End If
                    End If
                End If
            ' Closing the global connection: the counter Num_of_open_Cn is reset to 0 whether the
            ' connection was already closed or is closed here, and the status panel then shows
            ' "Cn=0".
            Case Is = "mnuSettingsUtilsCloseGlobal" 'Close Database Connections
                ' Any exception from Close is swallowed, which also skips the status-panel update
                ' on that path.
                Try

                    If cnGlobal.State = ConnectionState.Closed Then
                        Num_of_open_Cn = 0
                    Else
                        cnGlobal.Close()
                        Num_of_open_Cn = 0
                    End If
                    sbFrmMain.Items.Item(0).Text = "Cn=" & Num_of_open_Cn
                Catch exp As Exception
                End Try
            ' The checked state read below decides the direction: unchecked loads the stored
            ' labels through gp_FloodCustomLabels("ALL"), checked restores the built-in default
            ' names.
            Case Is = "mnuCustomLabelsOff" 'Custom Labels
                '******************************************************************
                'Toggles between using the labels and not using them
                'if state is off and it is clicked, then we turn the labels ON
                '******************************************************************
                Dim lb_ChkState As Boolean
                ' GetStateButtonTool exposes the clicked tool as a state button so its Checked
                ' value can be read; the value is taken as it stands when this event runs.
                lb_ChkState = GetStateButtonTool(e.Tool).Checked
                If lb_ChkState = False Then
                    gp_FloodCustomLabels("ALL")
                Else
                    ' Only element 0 of each label array is reset to its default text; other
                    ' elements keep whatever they held.
                    gs_Project_CusLabels(0) = "Project"
                    gs_Employee_CusLabels(0) = "Employee"
                    gs_Client_CusLabels(0) = "Client"
                    gs_TimeEntry_CusLabels(0) = "Time Entry"
                    gs_ExpenseLog_CusLabels(0) = "Expense Log"
                    gs_Vendor_CusLabels(0) = "Vendor"
                    gs_ClientContact_CusLabels(0) = "Client Contact"
                    gs_ActivityCode_CusLabels(0) = "Activity"
                    gs_ExpenseCode_CusLabels(0) = "Expense"
                    gs_Company_CusLabels(0) = "Company"
                    gs_Budget_Cuslabels(0) = "Budget"
                    gs_Estimate_Cuslabels(0) = "Estimate"
                    gs_PO_Cuslabels(0) = "Purchase Order"
                    ' In this branch fp_DisplayCustomLabels runs here and again after the
                    ' navigator update below, so it runs twice; in the other branch it runs once.
                    fp_DisplayCustomLabels()
                End If
                ' Both branches then refresh the navigator labels and redisplay labels from the
                ' arrays as they now stand.
                fp_SetNavigatorCustomLabels()
                fp_DisplayCustomLabels()
            Case Is = "mnuSettingsUtilsRepair" 'Repair database
                '******************************************************************
                'Repair the database
                '******************************************************************

                fp_ViewAllLoggedUsers()
                ' Repair has no licence check or confirmation in this handler; it lists logged-in
                ' users and calls fp_UtiRepair directly.
                fp_UtiRepair()

            Case Is = "mnuSettingsRepairOtherTables" 'Repair other tables
                '****************************************************************************************
                'Repair Other Tables
                '****************************************************************************************
                Dim as_msg As String
                Dim ai_decision As Integer
                fp_ViewAllLoggedUsers()
                as_msg = "Prior to optimizing your data tables," & vbLf
                as_msg = as_msg & "make sure no one else is using " & My.Resources.ApplicationName & "." & vbLf
                as_msg = as_msg & "Click Yes to begin."
                ' CInt turns the MsgBoxResult into its numeric value so it can be compared with
                ' vbYes; any other answer exits before any work starts.
                ai_decision = CInt(MsgBox(as_msg, MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Confirm Repair"))
                If Not ai_decision = vbYes Then Exit Sub
                ' The wait cursor is set before the work and reset after it; there is no Try in
                ' this branch, so the cursor reset and success message are reached only if
                ' gp_RepairOtherTables returns without an exception.
                Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor
                gp_RepairOtherTables()
                Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
                MsgBox("Table Optimization Successfully Completed", MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, My.Resources.ApplicationName)

            Case Is = "kOptimizeViews" 'Optimize Views
                ' Runs gp_OptimizeViews with no licence, permission or confirmation check in this
                ' handler.
                gp_OptimizeViews()
            Case Is = "munUtilsRecalcAccount" 'Recalculate Client Balance
                ' Users are listed first, as in the other database-wide utilities.
                fp_ViewAllLoggedUsers()
                ' The Recalculate tool is disabled before fp_ReCalc starts; nothing in this
                ' handler enables it again.
                Me.MainMenu.Tools("munUtilsRecalcAccount").SharedProps.Enabled = False
                fp_ReCalc()
            ' Time-entry optimization: a fixed sequence of UPDATE statements on TimeEntry through
            ' one command on cnGlobal, each preceded by a status-panel message naming the step.
            Case Is = "mnuSettingsUtilsTime" 'Optimize Time entries
                '****************************************************************************************
                'Optimizing Time Entry table
                '****************************************************************************************
                Dim as_msg As String
                Dim ai_decision As Short
                ' gb_Allow is set True just before it is tested, so the block below is always
                ' entered; the shared flag also stays True for later clicks.
                gb_Allow = True

                If gb_Allow = True Then
                    as_msg = "Prior to optimizing your time entries," & vbLf
                    as_msg = as_msg & "make sure no one else is using " & My.Resources.ApplicationName & "." & vbLf
                    as_msg = as_msg & "Click Yes to begin."
                    ' MsgBox returns a MsgBoxResult that is converted implicitly to the Short
                    ' ai_decision; only Yes continues.
                    ai_decision = MsgBox(as_msg, MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Confirm Repair")
                    If ai_decision <> vbYes Then Exit Sub
                    Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor

                    Try
                        ' gp_cnGlobal(True) is called before cnGlobal is attached to the command,
                        ' and every statement below runs on that same connection.
                        gp_cnGlobal(True)
                        Dim cmOptimizeTime As New OleDbCommand
                        With cmOptimizeTime
                            .Connection = cnGlobal
                            .CommandType = CommandType.Text
                            ' The timeout in seconds comes from the registry value CommandTimeOut
                            ' with a default of "90"; a non-numeric stored value makes CInt throw,
                            ' which lands in the Catch before any UPDATE runs.
                            .CommandTimeout = CInt(gf_GetRegSetting("BQ2011", "GENERAL", "CommandTimeOut", "90"))
                        End With


                        sbFrmMain.Items(0).Text = "Updating Bill Status.."
                        Dim ls_SQLStmnt As String
                        ' Step 1 forces TEBillStatus to 'N' or 'P'. The Is Null clause is needed
                        ' because for a NULL status both Not comparisons yield unknown, not true.
                        ' Example: 'X' becomes 'N', NULL becomes 'N', and 'P' stays 'P'.
                        ls_SQLStmnt = "UPDATE TimeEntry SET TimeEntry.TEBillStatus = 'N' "
                        ls_SQLStmnt = ls_SQLStmnt & " WHERE (((TimeEntry.TEBillStatus) Is Null)) OR "
                        ls_SQLStmnt = ls_SQLStmnt & "(((Not (TimeEntry.TEBillStatus)='N' And Not (TimeEntry.TEBillStatus)='P')));"
                        cmOptimizeTime.CommandText = ls_SQLStmnt
                        cmOptimizeTime.ExecuteNonQuery()
                        ' Orphan cleanup differs by provider: the SQL branch selects TEIDs through
                        ' a RIGHT OUTER JOIN in a subquery and updates them by IN, while the other
                        ' branch uses the Jet form UPDATE ... RIGHT JOIN ... SET directly.
                        If gs_DataProvider = "SQL" Then
                            ls_SQLStmnt = "UPDATE TimeEntry "
                            ls_SQLStmnt &= "SET TimeEntry.TransactionID = NULL "
                            ' The subquery keeps rows whose TransactionID is set but finds no
                            ' TransactionTable row, and those IDs are set to NULL. Example: a time
                            ' entry pointing at a deleted transaction ends with TransactionID
                            ' NULL.
                            ls_SQLStmnt &= "WHERE TimeEntry.TEID IN( "
                            ls_SQLStmnt &= "SELECT TimeEntry.TEID "
                            ls_SQLStmnt &= "FROM TransactionTable RIGHT OUTER JOIN "
                            ls_SQLStmnt &= "TimeEntry ON TransactionTable.TransactionID = TimeEntry.TransactionID "
                            ls_SQLStmnt &= "WHERE (TimeEntry.TransactionID IS NOT NULL) AND (TransactionTable.TransactionID IS NULL)) "
                            cmOptimizeTime.CommandText = ls_SQLStmnt
                            cmOptimizeTime.ExecuteNonQuery()
                            ' Same cleanup for VendorBillID against VendorBill, run after the
                            ' transaction cleanup on the same command.
                            ls_SQLStmnt = "UPDATE TimeEntry "
                            ls_SQLStmnt &= "SET TimeEntry.VendorBillID = NULL "
                            ls_SQLStmnt &= "WHERE TimeEntry.TEID IN( "
                            ls_SQLStmnt &= "SELECT TimeEntry.TEID "
                            ls_SQLStmnt &= "FROM VendorBill RIGHT OUTER JOIN "
                            ls_SQLStmnt &= "TimeEntry ON VendorBill.VendorBillID = TimeEntry.VendorBillID "
                            ls_SQLStmnt &= "WHERE (TimeEntry.VendorBillID IS NOT NULL) AND (VendorBill.VendorBillID IS NULL)) "
                            cmOptimizeTime.CommandText = ls_SQLStmnt
                            cmOptimizeTime.ExecuteNonQuery()

                        Else

                            sbFrmMain.Items(0).Text = "Updating Transaction ID.."
                            ' The first WHERE clause matches a set TransactionID with no matching
                            ' transaction; the second compares the ID with a GUID literal as text
                            ' and also requires no match.
                            ls_SQLStmnt = "UPDATE TransactionTable RIGHT JOIN TimeEntry ON "
                            ls_SQLStmnt &= "TransactionTable.TransactionID = TimeEntry.TransactionID "
                            ls_SQLStmnt &= "SET TimeEntry.TransactionID = NULL "
                            ls_SQLStmnt &= "WHERE (((TimeEntry.TransactionID) Is Not Null) AND "
                            ls_SQLStmnt = ls_SQLStmnt & "((TransactionTable.TransactionID) Is Null)) OR "
                            ls_SQLStmnt = ls_SQLStmnt & "(((TimeEntry.TransactionID)>'{00000000-0000-0000-0000-000000000000}') AND ((TransactionTable.TransactionID) Is Null));"
                            cmOptimizeTime.CommandText = ls_SQLStmnt
                            cmOptimizeTime.ExecuteNonQuery()
                            ' Same two-clause pattern applied to VendorBillID and the VendorBill
                            ' table.
                            ls_SQLStmnt = "UPDATE VendorBill RIGHT JOIN TimeEntry ON "
                            ls_SQLStmnt &= "VendorBill.VendorBillID = TimeEntry.VendorBillID "
                            ls_SQLStmnt &= "SET TimeEntry.VendorBillID = NULL "
                            ls_SQLStmnt &= "WHERE (((TimeEntry.VendorBillID) Is Not Null) AND "
                            ls_SQLStmnt &= "((VendorBill.VendorBillID) Is Null)) OR "
                            ls_SQLStmnt &= "(((TimeEntry.VendorBillID)>'{00000000-0000-0000-0000-000000000000}') AND ((VendorBill.VendorBillID) Is Null));"
                            cmOptimizeTime.CommandText = ls_SQLStmnt
                            cmOptimizeTime.ExecuteNonQuery()

                        End If

                        sbFrmMain.Items(0).Text = "Updating Billed Time.."
                        ' Step 3 runs after the orphan cleanup, so IDs nulled there count as NULL
                        ' here. A row with a NULL TransactionID becomes 'N' unless its status is
                        ' 'P'. A row whose TransactionID equals the GUID literal becomes 'N'
                        ' whatever its status.
                        ls_SQLStmnt = "UPDATE TimeEntry SET TimeEntry.TEBillStatus = 'N' "
                        ls_SQLStmnt = ls_SQLStmnt & "WHERE (((TimeEntry.TransactionID)='{00000000-0000-0000-0000-000000000000}')) "
                        ls_SQLStmnt = ls_SQLStmnt & "OR ((TimeEntry.TransactionID IS NULL) AND (TimeEntry.TEBillStatus <> 'P'));"
                        cmOptimizeTime.CommandText = ls_SQLStmnt
                        cmOptimizeTime.ExecuteNonQuery()


                        sbFrmMain.Items(0).Text = "Updating A-Hours.."
                        ' Copies TEHours into aHours only where aHours is NULL; existing aHours
                        ' values are left unchanged.
                        ls_SQLStmnt = "UPDATE TimeEntry SET TimeEntry.aHours = TimeEntry.TEHours "
                        ls_SQLStmnt = ls_SQLStmnt & "WHERE (TimeEntry.aHours is Null);"
                        cmOptimizeTime.CommandText = ls_SQLStmnt
                        cmOptimizeTime.ExecuteNonQuery()

                        sbFrmMain.Items(0).Text = "Updating Tax1.."
                        ' This and the following steps replace NULL with 0 in one numeric column
                        ' per statement; rows that already hold a value are untouched.
                        ls_SQLStmnt = "UPDATE TimeEntry SET TimeEntry.TETax1 = 0 "
                        ls_SQLStmnt = ls_SQLStmnt & "WHERE (TimeEntry.TETax1 is Null);"
                        cmOptimizeTime.CommandText = ls_SQLStmnt
                        cmOptimizeTime.ExecuteNonQuery()

                        sbFrmMain.Items(0).Text = "Updating Tax2.."
                        ls_SQLStmnt = "UPDATE TimeEntry SET TimeEntry.TETax2 = 0 "
                        ls_SQLStmnt = ls_SQLStmnt & "WHERE (TimeEntry.TETax2 is Null);"
                        cmOptimizeTime.CommandText = ls_SQLStmnt
                        cmOptimizeTime.ExecuteNonQuery()

                        sbFrmMain.Items(0).Text = "Updating Tax3.."
                        ls_SQLStmnt = "UPDATE TimeEntry SET TimeEntry.TETax3 = 0 "
                        ls_SQLStmnt = ls_SQLStmnt & "WHERE (TimeEntry.TETax3 is Null);"
                        cmOptimizeTime.CommandText = ls_SQLStmnt
                        cmOptimizeTime.ExecuteNonQuery()

                        sbFrmMain.Items(0).Text = "Updating Bill Rate.."
                        ls_SQLStmnt = "UPDATE TimeEntry SET TimeEntry.TEBillRate = 0 "
                        ls_SQLStmnt = ls_SQLStmnt & "WHERE (TimeEntry.TEBillRate is Null);"
                        cmOptimizeTime.CommandText = ls_SQLStmnt
                        cmOptimizeTime.ExecuteNonQuery()

                        sbFrmMain.Items(0).Text = "Updating Cost Rate.."
                        ls_SQLStmnt = "UPDATE TimeEntry SET TimeEntry.TECostRate = 0 "
                        ls_SQLStmnt = ls_SQLStmnt & "WHERE (TimeEntry.TECostRate is Null);"
                        cmOptimizeTime.CommandText = ls_SQLStmnt
                        cmOptimizeTime.ExecuteNonQuery()

                        sbFrmMain.Items(0).Text = "Updating TEMemoExists.."
                        ls_SQLStmnt = "UPDATE TimeEntry SET TimeEntry.TEMemoExists = 0 "
                        ls_SQLStmnt = ls_SQLStmnt & "WHERE (TimeEntry.TEMemoExists is Null);"
                        cmOptimizeTime.CommandText = ls_SQLStmnt
                        cmOptimizeTime.ExecuteNonQuery()

                        sbFrmMain.Items(0).Text = "Updating TEBill.."
                        ' These three steps rewrite a flag stored as 1 to -1, the value VB and Jet
                        ' use for True; rows holding 0 or -1 are not matched. Example: TEBill 1
                        ' becomes -1, while TEBill 0 stays 0.
                        ls_SQLStmnt = "UPDATE TimeEntry SET TimeEntry.TEBill = -1 "
                        ls_SQLStmnt = ls_SQLStmnt & "WHERE (TimeEntry.TEBill = 1);"
                        cmOptimizeTime.CommandText = ls_SQLStmnt
                        cmOptimizeTime.ExecuteNonQuery()

                        sbFrmMain.Items(0).Text = "Updating TEXtraWork.."
                        ls_SQLStmnt = "UPDATE TimeEntry SET TimeEntry.TEXtraWork = -1 "
                        ls_SQLStmnt = ls_SQLStmnt & "WHERE (TimeEntry.TEXtraWork = 1);"
                        cmOptimizeTime.CommandText = ls_SQLStmnt
                        cmOptimizeTime.ExecuteNonQuery()

                        sbFrmMain.Items(0).Text = "Updating TEPosted.."
                        ls_SQLStmnt = "UPDATE TimeEntry SET TimeEntry.TEPosted = -1 "
                        ls_SQLStmnt = ls_SQLStmnt & "WHERE (TimeEntry.TEPosted = 1);"
                        cmOptimizeTime.CommandText = ls_SQLStmnt
                        cmOptimizeTime.ExecuteNonQuery()


                        ' Releases the reference, clears the status panel and restores the cursor;
                        ' this runs only on the success path.
                        cmOptimizeTime = Nothing
                        sbFrmMain.Items(0).Text = ""
                        Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
                        MsgBox("Time Entry table was optimized successfully", MsgBoxStyle.Information + MsgBoxStyle.OKOnly, My.Resources.ApplicationName)

                    Catch exp As Exception
                        ' On failure only the exception's stack trace is shown. Statements that
                        ' already ran stay applied because no transaction groups them, and the
                        ' wait cursor and status text stay as they were.
                        MessageBox.Show(exp.StackTrace)
                    End Try
                End If
            ' Expense optimization follows the time-entry sequence on ExpenseLog, with ELBilled as
            ' the status column and extra steps for units and ELXtra.
            Case Is = "mnuSettingsUtilsExpense" 'Optimize ExpenseLog
                '****************************************************************************************
                'Optimizing ExpenseLog table
                '****************************************************************************************
                Dim as_msg As String
                Dim ai_decision As Integer
                ' As in the time branch, gb_Allow is forced True before the test, so the block is
                ' always entered.
                gb_Allow = True

                If gb_Allow = True Then
                    as_msg = "Prior to optimizing your expense entries," & vbLf
                    as_msg = as_msg & "make sure no one else is using " & My.Resources.ApplicationName & "." & vbLf
                    as_msg = as_msg & "Click Yes to begin."
                    ai_decision = CInt(MsgBox(as_msg, MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Confirm Repair"))
                    If ai_decision <> vbYes Then Exit Sub
                    '********************************************************************************
                    Try
                        ' Failures in any statement below go to an empty Catch: no message is
                        ' shown, and statements that already ran stay applied.
                        gp_cnGlobal(True)
                        Dim cmOptimizeExp As New OleDbCommand
                        With cmOptimizeExp
                            .Connection = cnGlobal
                            .CommandType = CommandType.Text
                            .CommandTimeout = CInt(gf_GetRegSetting("BQ2011", "GENERAL", "CommandTimeOut", "90"))
                        End With

                        ' Here the wait cursor is set after the command is built, inside the Try.
                        Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor

                        Dim ls_SQLStmnt As String

                        sbFrmMain.Items(0).Text = "Updating EL Billed.."
                        ' Same NULL-safe normalization as the time branch: ELBilled ends as 'N' or
                        ' 'P'.
                        ls_SQLStmnt = "UPDATE Expenselog SET Expenselog.ELBilled = 'N' "
                        ls_SQLStmnt = ls_SQLStmnt & " WHERE (((Expenselog.ELBilled) Is Null)) OR "
                        ls_SQLStmnt = ls_SQLStmnt & "(((Not (Expenselog.ELBilled)='N' And Not (Expenselog.ELBilled)='P')));"
                        cmOptimizeExp.CommandText = ls_SQLStmnt
                        cmOptimizeExp.ExecuteNonQuery()

                        ' Unlike the time branch, this status text is shown for both providers.
                        sbFrmMain.Items(0).Text = "Updating Transaction ID.."
                        If gs_DataProvider = "SQL" Then

                            ls_SQLStmnt = "UPDATE ExpenseLog "
                            ls_SQLStmnt &= "SET ExpenseLog.TransactionID = NULL "
                            ls_SQLStmnt &= "WHERE ExpenseLog.ELID IN( "
                            ls_SQLStmnt &= "SELECT ExpenseLog.ELID "
                            ls_SQLStmnt &= "FROM TransactionTable RIGHT OUTER JOIN "
                            ls_SQLStmnt &= "ExpenseLog ON TransactionTable.TransactionID = ExpenseLog.TransactionID "
                            ls_SQLStmnt &= "WHERE (ExpenseLog.TransactionID IS NOT NULL) AND (TransactionTable.TransactionID IS NULL)) "
                            cmOptimizeExp.CommandText = ls_SQLStmnt
                            cmOptimizeExp.ExecuteNonQuery()

                            ls_SQLStmnt = "UPDATE ExpenseLog "
                            ls_SQLStmnt &= "SET ExpenseLog.VendorBillID = NULL "
                            ls_SQLStmnt &= "WHERE ExpenseLog.ELID IN( "
                            ls_SQLStmnt &= "SELECT ExpenseLog.ELID "
                            ls_SQLStmnt &= "FROM VendorBill RIGHT OUTER JOIN "
                            ls_SQLStmnt &= "ExpenseLog ON VendorBill.VendorBillID = ExpenseLog.VendorBillID "
                            ls_SQLStmnt &= "WHERE (ExpenseLog.VendorBillID IS NOT NULL) AND (VendorBill.VendorBillID IS NULL)) "
                            cmOptimizeExp.CommandText = ls_SQLStmnt
                            cmOptimizeExp.ExecuteNonQuery()



                        Else
                            ' Jet branch for expenses, using the same two-clause orphan test as
                            ' for time entries.
                            ls_SQLStmnt = "UPDATE TransactionTable RIGHT JOIN Expenselog ON "
                            ls_SQLStmnt = ls_SQLStmnt & "TransactionTable.TransactionID = Expenselog.TransactionID "
                            ls_SQLStmnt = ls_SQLStmnt & "SET Expenselog.TransactionID = NULL "
                            ls_SQLStmnt = ls_SQLStmnt & "WHERE (((Expenselog.TransactionID) Is Not Null) AND "
                            ls_SQLStmnt = ls_SQLStmnt & "((TransactionTable.TransactionID) Is Null)) OR "
                            ls_SQLStmnt = ls_SQLStmnt & "(((Expenselog.TransactionID)>'{00000000-0000-0000-0000-000000000000}') AND ((TransactionTable.TransactionID) Is Null));"
                            cmOptimizeExp.CommandText = ls_SQLStmnt
                            cmOptimizeExp.ExecuteNonQuery()
                            ls_SQLStmnt = "UPDATE VendorBill RIGHT JOIN Expenselog ON "
                            ls_SQLStmnt = ls_SQLStmnt & "VendorBill.VendorBillID = Expenselog.VendorBillID "
                            ls_SQLStmnt = ls_SQLStmnt & "SET Expenselog.VendorBillID = NULL "
                            ls_SQLStmnt = ls_SQLStmnt & "WHERE (((Expenselog.VendorBillID) Is Not Null) AND "
                            ls_SQLStmnt = ls_SQLStmnt & "((VendorBill.VendorBillID) Is Null)) OR "
                            ls_SQLStmnt = ls_SQLStmnt & "(((Expenselog.VendorBillID)>'{00000000-0000-0000-0000-000000000000}') AND ((VendorBill.VendorBillID) Is Null));"
                            cmOptimizeExp.CommandText = ls_SQLStmnt
                            cmOptimizeExp.ExecuteNonQuery()
                        End If

                        sbFrmMain.Items(0).Text = "Updating Billed Exp.."
                        ' Runs after orphan cleanup. A NULL TransactionID with ELBilled not 'P'
                        ' sets ELBilled to 'N', and so does a TransactionID equal to the GUID
                        ' literal.
                        ls_SQLStmnt = "UPDATE Expenselog SET Expenselog.ELBilled = 'N' "
                        ls_SQLStmnt = ls_SQLStmnt & "WHERE (((Expenselog.TransactionID)='{00000000-0000-0000-0000-000000000000}')) "
                        ls_SQLStmnt = ls_SQLStmnt & "OR ((Expenselog.TransactionID IS NULL) AND (ExpenseLog.ELBilled <> 'P'));"
                        cmOptimizeExp.CommandText = ls_SQLStmnt
                        cmOptimizeExp.ExecuteNonQuery()


                        sbFrmMain.Items(0).Text = "Updating Tax1.."
                        ' NULL tax, cost and markup values become 0, one column per statement.
                        ls_SQLStmnt = "UPDATE ExpenseLog SET ExpenseLog.ELTax1 = 0 "
                        ls_SQLStmnt = ls_SQLStmnt & "WHERE (ExpenseLog.ELTax1 is Null);"
                        cmOptimizeExp.CommandText = ls_SQLStmnt
                        cmOptimizeExp.ExecuteNonQuery()

                        sbFrmMain.Items(0).Text = "Updating Tax2.."
                        ls_SQLStmnt = "UPDATE ExpenseLog SET ExpenseLog.ELTax2 = 0 "
                        ls_SQLStmnt = ls_SQLStmnt & "WHERE (ExpenseLog.ELTax2 is Null);"
                        cmOptimizeExp.CommandText = ls_SQLStmnt
                        cmOptimizeExp.ExecuteNonQuery()

                        sbFrmMain.Items(0).Text = "Updating Tax3.."
                        ls_SQLStmnt = "UPDATE ExpenseLog SET ExpenseLog.ELTax3 = 0 "
                        ls_SQLStmnt = ls_SQLStmnt & "WHERE (ExpenseLog.ELTax3 is Null);"
                        cmOptimizeExp.CommandText = ls_SQLStmnt
                        cmOptimizeExp.ExecuteNonQuery()

                        sbFrmMain.Items(0).Text = "Updating Cost Amt.."
                        ls_SQLStmnt = "UPDATE ExpenseLog SET ExpenseLog.ELCost = 0 "
                        ls_SQLStmnt = ls_SQLStmnt & "WHERE (ExpenseLog.ELCost is Null);"
                        cmOptimizeExp.CommandText = ls_SQLStmnt
                        cmOptimizeExp.ExecuteNonQuery()

                        sbFrmMain.Items(0).Text = "Updating Markup.."
                        ls_SQLStmnt = "UPDATE ExpenseLog SET ExpenseLog.ELMarkup = 0 "
                        ls_SQLStmnt = ls_SQLStmnt & "WHERE (ExpenseLog.ELMarkup is Null);"
                        cmOptimizeExp.CommandText = ls_SQLStmnt
                        cmOptimizeExp.ExecuteNonQuery()

                        sbFrmMain.Items(0).Text = "Updating EL Units.."
                        ' Missing unit counts default to 1 rather than 0.
                        ls_SQLStmnt = "UPDATE ExpenseLog SET ExpenseLog.ELUnits = 1 "
                        ls_SQLStmnt = ls_SQLStmnt & "WHERE (ExpenseLog.ELUnits is Null);"
                        cmOptimizeExp.CommandText = ls_SQLStmnt
                        cmOptimizeExp.ExecuteNonQuery()

                        sbFrmMain.Items(0).Text = "Updating EL Xtra.."
                        ' ELXtra is filled from ELBillable in two statements: -1 where ELBillable
                        ' is -1, and 0 where it is 0. Both run before ELBillable 1 is rewritten to
                        ' -1, so a row with NULL ELXtra and ELBillable 1 matches neither and keeps
                        ' NULL ELXtra.
                        ls_SQLStmnt = "UPDATE ExpenseLog SET ExpenseLog.ELXtra = -1 "
                        ls_SQLStmnt = ls_SQLStmnt & "WHERE (ExpenseLog.ELXtra is Null) "
                        ls_SQLStmnt = ls_SQLStmnt & "AND (ELBillable = -1);"
                        cmOptimizeExp.CommandText = ls_SQLStmnt
                        cmOptimizeExp.ExecuteNonQuery()

                        sbFrmMain.Items(0).Text = "Updating EL Xtra.."
                        ls_SQLStmnt = "UPDATE ExpenseLog SET ExpenseLog.ELXtra = 0 "
                        ls_SQLStmnt = ls_SQLStmnt & "WHERE (ExpenseLog.ELXtra is Null) "
                        ls_SQLStmnt = ls_SQLStmnt & "AND (ELBillable = 0);"
                        cmOptimizeExp.CommandText = ls_SQLStmnt
                        cmOptimizeExp.ExecuteNonQuery()


                        sbFrmMain.Items(0).Text = "Updating ELBillable.."
                        ' From here the 1-to-minus-1 flag rewrite is applied to ELBillable,
                        ' ELPosted and ELTaxFlag.
                        ls_SQLStmnt = "UPDATE ExpenseLog SET ExpenseLog.ELBillable = -1 "
                        ls_SQLStmnt = ls_SQLStmnt & "WHERE (ExpenseLog.ELBillable = 1);"
                        cmOptimizeExp.CommandText = ls_SQLStmnt
                        cmOptimizeExp.ExecuteNonQuery()

                        sbFrmMain.Items(0).Text = "Updating ELPosted.."
                        ls_SQLStmnt = "UPDATE ExpenseLog SET ExpenseLog.ELPosted = -1 "
                        ls_SQLStmnt = ls_SQLStmnt & "WHERE (ExpenseLog.ELPosted = 1);"
                        cmOptimizeExp.CommandText = ls_SQLStmnt
                        cmOptimizeExp.ExecuteNonQuery()


                        sbFrmMain.Items(0).Text = "Updating ELTaxFlag.."
                        ls_SQLStmnt = "UPDATE ExpenseLog SET ExpenseLog.ELTaxFlag = -1 "
                        ls_SQLStmnt = ls_SQLStmnt & "WHERE (ExpenseLog.ELTaxFlag = 1);"
                        cmOptimizeExp.CommandText = ls_SQLStmnt
                        cmOptimizeExp.ExecuteNonQuery()

                        ' Unlike the time branch, the status panel text is not cleared on success.
                        cmOptimizeExp = Nothing
                        Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
                        MsgBox("Expense Entry table was optimized successfully", MsgBoxStyle.Information + MsgBoxStyle.OKOnly, My.Resources.ApplicationName)

                    Catch exp As Exception
                    End Try
                End If
            ' Lite-licence check only; then the import form's default instance is shown modeless
            ' and brought to front.
            Case Is = "mnuImportAC" 'Import from AC
                '***********************************************************************************
                'QB Add-on Import screen to be displayed
                '***********************************************************************************

                If gvi_NumOfPaidUsers = 1 Then
                    MsgBox(My.Resources.LiteMessage, MsgBoxStyle.Information + MsgBoxStyle.OKOnly, My.Resources.ApplicationName)
                    Exit Sub
                End If
                'Let's import something
                'Log import screen
                fp_AssignParent(frmACImport)
                frmACImport.DefInstance.Show()
                frmACImport.DefInstance.BringToFront()
            ' One branch serves the general change-ID tool and every per-type tool; the key
            ' decides which security array is checked and which option starts selected.
            Case Is = "mnuChange", "mnuChangeEmployeeID", "mnuChangeVendorID", "mnuChangeProjectID", "mnuChangeActivityID", _
                    "mnuChangeExpenseID", "mnuChangeExpenseID", "mnuChangeClientID", "mnuChangeSFSID", "mnuChangeEFSID", "mnuChangeBudgetID", _
                    "mnuChangeEstimateID"
                '********************************************************************************************************
                'Change FormType ID section
                'Redirect ctrl+shft+C menu item to here so the user does not have to go to tools screen to use this util
                '********************************************************************************************************
                gb_Allow = True
                ' gb_Allow is forced True just above, so this block always runs, but the lite
                ' licence check still applies.
                If gb_Allow = True Then
                    If gvi_NumOfPaidUsers = 1 Then
                        MsgBox(My.Resources.LiteMessage, MsgBoxStyle.Information + MsgBoxStyle.OKOnly, My.Resources.ApplicationName)
                        Exit Sub
                    End If

                    'Let's run utility,  first check user permissions
                    If e.Tool.Key = "mnuChangeEmployeeID" Then
                        'Employee name template
                        If gi_EmployeeSec(1) = 0 Then
                            ' Each type is checked with element 1 of its own security array, and 0
                            ' refuses and exits. Activity also needs gi_MainSec(1), and Expense
                            ' also needs gi_MainSec(21); either being 0 refuses.
                            MsgBox("You don't have proper security permission to use this utility", MsgBoxStyle.Information + MsgBoxStyle.OKOnly, My.Resources.ApplicationName)
                            Exit Sub
                        End If
                    ElseIf e.Tool.Key = "mnuChangeVendorID" Then
                        'Vendor Name
                        If gi_VendorSec(1) = 0 Then
                            MsgBox("You don't have proper security permission to use this utility", MsgBoxStyle.Information + MsgBoxStyle.OKOnly, My.Resources.ApplicationName)
                            Exit Sub
                        End If
                    ElseIf e.Tool.Key = "mnuChangeProjectID" Then
                        'ProjectName
                        If gi_ProjectSec(1) = 0 Then
                            MsgBox("You don't have proper security permission to use this utility", MsgBoxStyle.Information + MsgBoxStyle.OKOnly, My.Resources.ApplicationName)
                            Exit Sub
                        End If
                    ElseIf e.Tool.Key = "mnuChangeActivityID" Then
                        'name
                        If gi_ActivitySec(1) = 0 Or gi_MainSec(1) = 0 Then
                            MsgBox("You don't have proper security permission to use this utility", MsgBoxStyle.Information + MsgBoxStyle.OKOnly, My.Resources.ApplicationName)
                            Exit Sub
                        End If
                    ElseIf e.Tool.Key = "mnuChangeExpenseID" Then
                        'activity option, expense
                        If gi_ExpenseCodeSec(1) = 0 Or gi_MainSec(21) = 0 Then
                            MsgBox("You don't have proper security permission to use this utility", MsgBoxStyle.Information + MsgBoxStyle.OKOnly, My.Resources.ApplicationName)
                            Exit Sub
                        End If
                    ElseIf e.Tool.Key = "mnuChangeSFSID" Then
                        'ScheduleFees
                        If gi_FeeScheduleSec(1) = 0 Then
                            MsgBox("You don't have proper security permission to use this utility", MsgBoxStyle.Information + MsgBoxStyle.OKOnly, My.Resources.ApplicationName)
                            Exit Sub
                        End If
                    ElseIf e.Tool.Key = "mnuChangeEFSID" Then
                        'Expense Fee schedule
                        If gi_FeeScheduleExpSec(1) = 0 Then
                            MsgBox("You don't have proper security permission to use this utility", MsgBoxStyle.Information + MsgBoxStyle.OKOnly, My.Resources.ApplicationName)
                            Exit Sub
                        End If
                    ElseIf e.Tool.Key = "mnuChangeBudgetID" Then
                        'Budget
                        If gi_BudgetSec(1) = 0 Then
                            MsgBox("You don't have proper security permission to use this utility", MsgBoxStyle.Information + MsgBoxStyle.OKOnly, My.Resources.ApplicationName)
                            Exit Sub
                        End If
                    ElseIf e.Tool.Key = "mnuChangeEstimateID" Then
                        'Estimate
                        If gi_EstimateSec(1) = 0 Then
                            MsgBox("You don't have proper security permission to use this utility", MsgBoxStyle.Information + MsgBoxStyle.OKOnly, My.Resources.ApplicationName)
                            Exit Sub
                        End If
                    Else
                        'all other ID Changes are in client file
                        If gi_ClientSec(1) = 0 Then
                            ' Reached for mnuChange and mnuChangeClientID, both governed by client
                            ' security.
                            MsgBox("You don't have proper security permission to use this utility", MsgBoxStyle.Information + MsgBoxStyle.OKOnly, My.Resources.ApplicationName)
                            Exit Sub
                        End If
                    End If

                    ' The main form is repainted before the change form is set up.
                    Me.Refresh()
                    With frmChange.DefInstance
                        ' CType of an Integer to Boolean gives False for 0 and True for any other
                        ' value, so each option is enabled exactly when its security entry is
                        ' nonzero. Example: gi_EmployeeSec(1) = 2 enables optEmp.
                        .optEmp.Enabled = CType(gi_EmployeeSec(1), Boolean)
                        .optProj.Enabled = CType(gi_ProjectSec(1), Boolean)
                        .optActivity.Enabled = CType(gi_ActivitySec(1), Boolean)
                        .optExpense.Enabled = CType(gi_ExpenseCodeSec(1), Boolean)
                        .optClient.Enabled = CType(gi_ClientSec(1), Boolean)
                        .optVendor.Enabled = CType(gi_VendorSec(1), Boolean)
                        ' optSFS is driven by gi_ClientSec(1) and optEFS by gi_VendorSec(1); the
                        ' budget and estimate options are neither enabled nor disabled in this
                        ' block.
                        .optSFS.Enabled = CType(gi_ClientSec(1), Boolean)
                        .optEFS.Enabled = CType(gi_VendorSec(1), Boolean)
                        ' The option matching the clicked key is pre-selected; the general
                        ' mnuChange key falls to the last Else and selects optActivity.
                        If e.Tool.Key = "mnuChangeEmployeeID" Then
                            .optEmp.Checked = True
                        Else
                            If e.Tool.Key = "mnuChangeVendorID" Then
                                .optVendor.Checked = True
                            ElseIf e.Tool.Key = "mnuChangeProjectID" Then
                                .optProj.Checked = True
                            ElseIf e.Tool.Key = "mnuChangeActivityID" Then
                                .optActivity.Checked = True
                            ElseIf e.Tool.Key = "mnuChangeExpenseID" Then
                                .optExpense.Checked = True
                            ElseIf e.Tool.Key = "mnuChangeSFSID" Then
                                .optSFS.Checked = True
                            ElseIf e.Tool.Key = "mnuChangeEFSID" Then
                                .optEFS.Checked = True
                            ElseIf e.Tool.Key = "mnuChangeBudgetID" Then
                                .optBudgetID.Checked = True
                            ElseIf e.Tool.Key = "mnuChangeEstimateID" Then
                                .optEstimateID.Checked = True
                            ElseIf e.Tool.Key = "mnuChangeClientID" Then
                                .optClient.Checked = True
                            Else
                                .optActivity.Checked = True
                            End If
                        End If
                        .BringToFront()
                        ' Focus goes to cmbOldID before the form is shown.
                        .cmbOldID.Focus()
                        .BackColor = gc_FormColor
                    End With
                    ' ShowDialog blocks this handler until the change form closes.
                    frmChange.DefInstance.ShowDialog()
                End If
            ' Re-assign employee: a new frmProjDialog is created on every click, with its merge
            ' panel shown and DialogType set to REASSIGN_EMP.
            Case Is = "kReAssignEmployee"
                Dim l_frmProjDialog As New frmProjDialog
                With l_frmProjDialog
                    Cursor.Current = Cursors.WaitCursor
                    .pnlMerge.Visible = True
                    .pnlMerge.BringToFront()
                    .DialogType = frmProjDialog.DlgType.REASSIGN_EMP
                    ' The title uses element 0 of the employee custom labels, so it reflects
                    ' whatever the custom-labels toggle last set. Example: after labels are reset
                    ' it reads "Re-Assign Employee".
                    .Text = "Re-Assign " & gs_Employee_CusLabels(0)
                    ' Shown modally with the main form as owner; this handler resumes only after
                    ' the dialog closes.
                    .ShowDialog(Me)
                End With
        End Select
    End Sub

End Class
