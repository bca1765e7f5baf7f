' Menu and window helpers for the main form. It stops explorer-bar items from being edited in
' place, and lists users logged in from other machines before a database-wide task. Each time a
' main menu opens, it enables or disables that menu's tools. It does this from the data provider,
' the active MDI child, copy state and the global security arrays. It also resets the shared
' refresh timestamps, checks whether a form is open by name, and warns when only one paid user is
' licensed. All of these work through global state such as gb_NonMdi, gb_Allow, cnGlobal and the
' gi_*Sec arrays rather than through return values passed between them.
Option Strict Off

Imports BQAutoComplete2011
Imports System.Security.Permissions
Imports System.Security
Imports BQInstrument2011
Imports BillQuick2011.Main
Imports BQQBClient2011
Imports Infragistics.Win
Imports BQEFSWiz2011
Imports BQEmployeeWiz2011
Imports BQClientWiz2011
Imports BQSFSWiz2011
Imports BQExpenseWiz2011
Imports BQProjectWiz2011
Imports BQUserManagment2011
Imports BQCompanyWiz2011
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.UltraWinGrid
Imports BQActivityWiz2011
Imports BQPhasedInv2011
Imports BQInvoicesToLedesExportWiz2011
Imports ZenbeVo
Imports BQMessageBox2011
Imports BQQBWizard2011
Imports BQPTSmartMatch2011
Imports BQMYOBSmartMatch2011
Imports BillingAgentWiz2011
Imports BQQBClient2011Net

Partial Public Class frmMain

    Inherits System.Windows.Forms.Form
#Region "Declarations"

#End Region

#Region "Expand your bar event block"


    Private Sub MainExpBar_ItemEnteringEditMode(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinExplorerBar.CancelableItemEventArgs) Handles MainExpBar.ItemEnteringEditMode
        ' Cancelling every request means no explorer bar item can ever enter edit mode, so item
        ' captions cannot be renamed by the user.
        e.Cancel = True
    End Sub

#End Region

#Region "View Logged Users"
    ' *************************************************************
    ' * This procedure will show how many users are logged into BQ.
    ' *************************************************************
    Private Sub fp_ViewAllLoggedUsers()
        Dim LoggedUsers As OleDb.OleDbCommand ' LoggedUsers variable.
        Dim LoggedReader As OleDb.OleDbDataReader ' LoggedReader variable.
        Dim msName As String ' User's Name.
        Dim msPCName As String ' Machine name.
        Dim msCrLf As String ' Carriage return variable.
        '
        ' * Blank out Form's status bar.
        '
        sbFrmMain.Items(0).Text = ""
        ' gb_Allow is set to True only when the query returns no rows; on an exception or when
        ' other users are listed it is left at whatever value it held before, so callers must set
        ' it before calling.
        Try
            msCrLf = ""
            msPCName = ""
            msName = ""
            '
            ' * Open connection to DB.
            '
            gp_cnGlobal(True)
            Dim msMsg As String
            ' The local computer name is used as the filter, so sessions recorded from this
            ' machine are excluded and only users on other machines are listed.
            Dim msLoginListTable As String = System.Windows.Forms.SystemInformation.ComputerName
            Dim msSQL As String = "SELECT BQUsers.EmployeeID, BQUsers.Misc1, BQUsers.Misc2, BQUsers.LoginTime FROM BQUsers "
            msSQL = msSQL & "WHERE BQUsers.Misc2 <> ?;"
            LoggedUsers = New OleDb.OleDbCommand(msSQL, cnGlobal)
            ' OleDb placeholders are positional, so the "?" name is ignored and the single value
            ' binds to the one placeholder in the WHERE clause.
            LoggedUsers.Parameters.AddWithValue("?", msLoginListTable)
            LoggedReader = LoggedUsers.ExecuteReader
            While LoggedReader.Read()
                '
                ' * Assign User's Database data.
                '
                msName = LoggedReader("Misc1") & ""
                ' Concatenating with an empty string turns a DBNull column into "", so a missing
                ' Misc1 or Misc2 does not throw.
                msPCName = LoggedReader("Misc2") & ""
                ' Parentheses are added only when a machine name exists, so a row without one
                ' shows just the employee ID.
                If msPCName <> "" Then msPCName = "(" & msPCName & ")"
                ' Each row becomes one line, e.g. EmployeeID "E1", Misc2 "WS2", Misc1 "Pat" gives
                ' "E1(WS2)<tab>Pat<tab><login time>" plus a line feed; msCrLf accumulates every
                ' row, so an empty result means nobody else is logged in.
                msCrLf = msCrLf & LoggedReader("EmployeeID") & msPCName & vbTab & msName & vbTab & LoggedReader("LoginTime") & vbLf
            End While
            '
            ' * If any rows for display, then show MessageBox.
            '
            If msCrLf <> "" Then

                msMsg = "It appears the following users are using your database. Please make" & vbLf
                msMsg = msMsg & "sure they are logged out prior to using this function." & vbLf & vbLf
                msMsg = msMsg & msCrLf
                MessageBox.Show(msMsg, "Logged User List", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                ' Reaching this branch means no rows came back, which is the only path here that
                ' allows the caller's operation to proceed.
                gb_Allow = True
            End If
        Catch ex As Exception
            ' Only the stack trace is shown, and gb_Allow is not touched on this path.
            MsgBox(ex.StackTrace)
        Finally
            ' The reader is closed whether or not the query succeeded; the connection opened by
            ' gp_cnGlobal is left open for other code to use.
            If LoggedReader IsNot Nothing Then LoggedReader.Close()
            LoggedReader = Nothing
        End Try

    End Sub
#End Region

#Region "BeforeToolDropdown Event"
    ''' <summary>
    ''' Runs just before any main menu drops down, so tool states are recomputed from current
    ''' conditions every time a menu opens rather than kept in sync elsewhere.
    ''' </summary>
    Private Sub MainMenu_BeforeToolDropdown(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinToolbars.BeforeToolDropdownEventArgs) Handles MainMenu.BeforeToolDropdown
        Try
            ' The repair item is enabled for every provider except "SQL" (case-insensitive via
            ' ToUpper), so it stays available for the file-based database.
            If e.Tool.Key = "menuRepairDB" Then
                If gs_DataProvider.ToUpper = "SQL" Then
                    ' * Since this functionality does not pertain to SQL server, so don't enable it.
                    MainMenu.Tools("mnuSettingsUtilsRepair").SharedProps.Enabled = False
                Else
                    MainMenu.Tools("mnuSettingsUtilsRepair").SharedProps.Enabled = True
                End If
            End If
            If e.Tool.Key = "mnuEdit" Then
                ' Any exception in this handler is caught and ignored below, and the menu states
                ' already set stay as they are. A missing active window is tested for here.
                If ActiveMdiChild IsNot Nothing AndAlso ActiveMdiChild.Name = "frmTimeCard" And fbTEsCoppied Then
                    MainMenu.Tools("mnuEditPasteSpecial").SharedProps.Enabled = True
                Else
                    MainMenu.Tools("mnuEditPasteSpecial").SharedProps.Enabled = False
                End If

                ' lb_enable starts False, so with no MDI children open all edit tools are
                ' disabled. With one child, it is False if that child's name starts with "frmNav"
                ' or "frmDash", otherwise True. With two or more children it is always True,
                ' whatever they are.
                Dim lb_enable As Boolean
                If MdiChildren.Length > 1 Then 'determines number of docs open
                    lb_enable = True
                ElseIf MdiChildren.Length > 0 Then
                    If MdiChildren(0).Name.StartsWith("frmNav") Or MdiChildren(0).Name.StartsWith("frmDash") Then
                        lb_enable = False
                    Else
                        lb_enable = True
                    End If
                End If

                MainMenu.Tools("mnuEditDelete").SharedProps.Enabled = lb_enable
                MainMenu.Tools("mnuEditCut").SharedProps.Enabled = lb_enable
                MainMenu.Tools("mnuEditPasteSpecial").SharedProps.Enabled = lb_enable
                MainMenu.Tools("mnuEditPaste").SharedProps.Enabled = lb_enable
                MainMenu.Tools("mnuEditCopy").SharedProps.Enabled = lb_enable
                MainMenu.Tools("mnuEditUndo").SharedProps.Enabled = lb_enable
                MainMenu.Tools("mnuRefresh").SharedProps.Enabled = lb_enable
                MainMenu.Tools("mnuSelectAll").SharedProps.Enabled = lb_enable
                MainMenu.Tools("kFieldChooser").SharedProps.Enabled = lb_enable


                ' SMDI Field Chooser button enabled only for certain forms


                Dim ls_EnableFieldChooser As String

                ' The active form is tested with IndexOf, a case-sensitive substring search of
                ' this whole string, so separators do not matter. Any form name contained in the
                ' list matches, e.g. "frmBudg" is found.
                ls_EnableFieldChooser = " frmTimeCard,frmExpLog,frmActivity,frmExpense,frmBudg,"
                ls_EnableFieldChooser = ls_EnableFieldChooser & "frmEstimate,frmFeeShed,frmFeeSchedExp,frmBillRev,frmInvRev,frmPayment,frmSimpleTC,frmReviewer,frmAssign,frmSimpleEL,"
                ls_EnableFieldChooser = ls_EnableFieldChooser & "frmLinkedDocuments,frmPTO"
                ls_EnableFieldChooser = ls_EnableFieldChooser & "frmManInv"

                ' In non-MDI mode the field chooser is always disabled, overriding the lb_enable
                ' value set above.
                If gb_NonMdi = False Then
                    If ActiveMdiChild IsNot Nothing AndAlso ls_EnableFieldChooser.IndexOf(ActiveMdiChild.Name) >= 0 Then
                        MainMenu.Tools("kFieldChooser").SharedProps.Enabled = True
                    Else
                        MainMenu.Tools("kFieldChooser").SharedProps.Enabled = False
                    End If
                Else
                    MainMenu.Tools("kFieldChooser").SharedProps.Enabled = False
                End If

                If gb_NonMdi = False Then
                    ' Export starts disabled. Each case then copies the enabled state of the
                    ' active form's own export tool, so the main menu item mirrors that form.
                    ' Cases with no body, such as frmProject, frmPayment and frmAutoComplete,
                    ' leave it disabled.
                    MainMenu.Tools("kExportToExcel").SharedProps.Enabled = False
                    ' The If() guard gives an empty name when no child is active, which matches no
                    ' case and keeps export disabled.
                    Select Case If(ActiveMdiChild IsNot Nothing, ActiveMdiChild.Name, "")
                        Case "frmSearch"
                            ' For the search form the export state follows a label's Enabled flag
                            ' instead of a toolbar tool.
                            MainMenu.Tools("kExportToExcel").SharedProps.Enabled = frmSearch.DefInstance.lblSeacrch.Enabled
                        Case "frmEmp"
                            MainMenu.Tools("kExportToExcel").SharedProps.Enabled = frmEmp.DefInstance.TB.Tools("Excel").SharedProps.Enabled
                        Case "frmClient"
                            MainMenu.Tools("kExportToExcel").SharedProps.Enabled = frmClient.DefInstance.TB.Tools("Excel").SharedProps.Enabled
                        Case "frmActivity"
                            MainMenu.Tools("kExportToExcel").SharedProps.Enabled = frmActivity.DefInstance.TB.Tools("Export").SharedProps.Enabled
                        Case "frmExpense"
                            MainMenu.Tools("kExportToExcel").SharedProps.Enabled = frmExpense.DefInstance.TB.Tools("Export").SharedProps.Enabled
                        Case "frmFeeShed"
                            MainMenu.Tools("kExportToExcel").SharedProps.Enabled = frmFeeShed.DefInstance.MnuSFS.Tools("Export").SharedProps.Enabled
                        Case "frmFeeSchedExp"
                            MainMenu.Tools("kExportToExcel").SharedProps.Enabled = frmFeeSchedExp.DefInstance.MnuEFS.Tools("kExport").SharedProps.Enabled
                        Case "frmVendor"
                            MainMenu.Tools("kExportToExcel").SharedProps.Enabled = frmVendor.DefInstance.TB.Tools("Excel").SharedProps.Enabled
                        Case "frmCliCon"
                            MainMenu.Tools("kExportToExcel").SharedProps.Enabled = frmCliCon.DefInstance.TB.Tools("Excel").SharedProps.Enabled
                        Case "frmReminder"
                            MainMenu.Tools("kExportToExcel").SharedProps.Enabled = frmReminder.DefInstance.TB.Tools("kExcel").SharedProps.Enabled
                        Case "frmProject"

                        Case "frmBudg"
                            MainMenu.Tools("kExportToExcel").SharedProps.Enabled = frmBudg.DefInstance.TB.Tools("Export").SharedProps.Enabled
                        Case "frmEstimate"
                            MainMenu.Tools("kExportToExcel").SharedProps.Enabled = frmEstimate.DefInstance.TB.Tools("Export").SharedProps.Enabled
                        Case "frmTimeCard"
                            MainMenu.Tools("kExportToExcel").SharedProps.Enabled = frmTimeCard.DefInstance.tbrTC.Tools("Excel").SharedProps.Enabled
                            ' A zero in element 2 of the time entry security array converts to
                            ' False and disables Delete, even though lb_enable turned it on above;
                            ' any nonzero value leaves Delete as set.
                            If Not CBool(gi_TimeEntrySec(2)) Then
                                MainMenu.Tools("mnuEditDelete").SharedProps.Enabled = False
                            End If
                        Case "frmCalView"
                            MainMenu.Tools("kExportToExcel").SharedProps.Enabled = frmCalView.DefInstance.TB.Tools("Excel").SharedProps.Enabled
                            If Not CBool(gi_TimeEntrySec(2)) Then
                                MainMenu.Tools("mnuEditDelete").SharedProps.Enabled = False
                            End If
                        Case "frmExpLog"
                            MainMenu.Tools("kExportToExcel").SharedProps.Enabled = frmExpLog.DefInstance.tbrEL.Tools("Excel").SharedProps.Enabled
                        Case "frmBillSched"
                            MainMenu.Tools("kExportToExcel").SharedProps.Enabled = frmBillSched.DefInstance.TB.Tools("kExport").SharedProps.Enabled
                        Case "frmBillRev"
                            MainMenu.Tools("kExportToExcel").SharedProps.Enabled = frmBillRev.DefInstance.tbrBR.Tools("Send to Excel").SharedProps.Enabled
                        Case "frmInvRev"
                            MainMenu.Tools("kExportToExcel").SharedProps.Enabled = frmInvRev.DefInstance.TB.Tools("Export").SharedProps.Enabled
                        Case "frmManInv"
                            MainMenu.Tools("kExportToExcel").SharedProps.Enabled = frmManInv.DefInstance.PopUpMI.Tools("Export").SharedProps.Enabled
                        Case "frmPayment"

                        Case "frmArchiveRestore"
                            MainMenu.Tools("kExportToExcel").SharedProps.Enabled = frmArchiveRestore.DefInstance.tbrAR.Tools("Send to Excel").SharedProps.Enabled
                        Case "frmPO"
                            ' These two forms are fetched by name from Application.OpenForms
                            ' rather than through DefInstance, so the form must already be open
                            ' under that exact name for the cast and tool lookup to succeed.
                            MainMenu.Tools("kExportToExcel").SharedProps.Enabled = CType(Application.OpenForms("frmPO"), frmPO).TB.Tools("kExporttoExcel").SharedProps.Enabled
                        Case "frmVendorBills"
                            MainMenu.Tools("kExportToExcel").SharedProps.Enabled = CType(Application.OpenForms("frmVendorBills"), frmVendorBills).TB.Tools("kExporttoExcel").SharedProps.Enabled
                        Case "frmGrouping"
                            MainMenu.Tools("kExportToExcel").SharedProps.Enabled = frmGrouping.DefInstance.TB.Tools("Export").SharedProps.Enabled
                        Case "frmMIED"
                            MainMenu.Tools("kExportToExcel").SharedProps.Enabled = frmMIED.DefInstance.tbrMIED.Tools("Send to Excel").SharedProps.Enabled
                        Case "frmMITD"
                            MainMenu.Tools("kExportToExcel").SharedProps.Enabled = frmMITD.DefInstance.tbrMITD.Tools("Send to Excel").SharedProps.Enabled
                        Case "frmAutoComplete"
                    End Select
                Else
                    MainMenu.Tools("kExportToExcel").SharedProps.Enabled = False
                End If


            End If

            If e.Tool.Key = "mnuProjects" Then
                ' Elements 3 to 6 of the assignment security array each gate one project tool: a
                ' value of 0 disables it, and any other value enables it.
                If gi_AssignSec(3) = 0 Then
                    MainMenu.Tools("kProjectSFS").SharedProps.Enabled = False
                Else
                    MainMenu.Tools("kProjectSFS").SharedProps.Enabled = True
                End If
                If gi_AssignSec(4) = 0 Then
                    MainMenu.Tools("kProjectEFS").SharedProps.Enabled = False
                Else
                    MainMenu.Tools("kProjectEFS").SharedProps.Enabled = True
                End If
                If gi_AssignSec(5) = 0 Then
                    MainMenu.Tools("kProjectBudget").SharedProps.Enabled = False
                Else
                    MainMenu.Tools("kProjectBudget").SharedProps.Enabled = True
                End If
                If gi_AssignSec(6) = 0 Then
                    MainMenu.Tools("kProjectEstimate").SharedProps.Enabled = False
                Else
                    MainMenu.Tools("kProjectEstimate").SharedProps.Enabled = True
                End If
            ElseIf e.Tool.Key = "mnuSecurity" Then
                ' The security menu's item states are decided entirely by fp_TurnSecurityOnOff,
                ' called with True.
                fp_TurnSecurityOnOff(True)
            ElseIf e.Tool.Key = "mnuView" Then
                ' Element 55 of the main security array controls the to-do tasks view item in the
                ' same 0-disables, nonzero-enables way.
                If gi_MainSec(55) = 0 Then
                    MainMenu.Tools("kToDoTasks").SharedProps.Enabled = False
                Else
                    MainMenu.Tools("kToDoTasks").SharedProps.Enabled = True
                End If
            End If


        Catch ex As Exception

        End Try


    End Sub
#End Region

#Region "initialization of global variables"
    ''' <summary>
    ''' Sets each shared refresh timestamp to the current time. Now is read separately for each
    ''' assignment, so the stored values can differ by a few ticks.
    ''' </summary>
    Private Sub subSetRefreshVars()
        g_dtEmployee = Now
        g_dtClient = Now
        g_dtProject = Now
        g_dtEG = Now
        g_dtCG = Now
        g_dtPG = Now
        g_dtAG = Now
        g_dtEXG = Now
        g_dtFeeSchedule = Now
        g_dtFeeScheduleExp = Now
        g_dtBudget = Now
        g_dtCliContact = Now
        g_dtSetting = Now
        g_dtCurrency = Now
        g_dtActivity = Now
        g_dtExpense = Now
        g_dtTerms = Now
        g_dtBillRev = Now
        g_dtEstimate = Now
        g_dtVendorBills = Now

    End Sub
#End Region

#Region "IsLoaded"

    ''' <summary>
    ''' Looks up a form by name, ignoring case through ToUpper on both sides. In non-MDI mode it
    ''' searches every open form in the application; otherwise it searches only this window's MDI
    ''' children, so a form open outside the MDI set is not found then.
    ''' </summary>
    Public Function IsLoaded(ByVal frmName As String, Optional ByVal pBringToFront As Boolean = False) As Boolean
        'puts focus on form if loaded
        Dim frmTmp As Form
        Dim bFound As Boolean = False

        If gb_NonMdi = True Then
            For Each frmTmp In System.Windows.Forms.Application.OpenForms
                If frmTmp.Name.ToUpper = frmName.ToUpper Then
                    bFound = True
                    ' Only the first match is brought to the front, and only when pBringToFront is
                    ' True; by default the lookup has no visible effect.
                    If pBringToFront Then frmTmp.BringToFront()
                    Exit For 'can only find the name once
                End If
            Next

        Else
            With Me
                For Each frmTmp In .MdiChildren
                    If frmTmp.Name.ToUpper = frmName.ToUpper Then
                        bFound = True
                        If pBringToFront Then frmTmp.BringToFront()
                        Exit For 'can only find the name once
                    End If
                Next frmTmp
            End With
        End If
        ' False means no form with that name was found in the searched collection.
        Return bFound
    End Function

#End Region

    ''' <summary>
    ''' Returns True and shows the lite-edition message only when exactly one paid user is recorded.
    ''' A count of 0 or of more than one returns False with no message.
    ''' </summary>
    Private Function lf_IsBQLite() As Boolean
        If gvi_NumOfPaidUsers = 1 Then
            MsgBox(My.Resources.LiteMessage, MsgBoxStyle.Information, My.Resources.ApplicationName)
            Return True
        Else
            Return False
        End If
    End Function


End Class
