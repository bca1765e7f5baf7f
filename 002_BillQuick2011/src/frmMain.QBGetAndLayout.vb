' Pulls lists and settings from QuickBooks into the application's tables through a bridge object.
' It also holds small main-form helpers for launching the report designer, recalculating project
' totals and limiting the main splitter. GetDataFromQB reuses the shared bridge in g_objBQQB when
' one exists. Otherwise it creates, connects and later disconnects its own bridge, so a shared
' connection stays open for the caller. The caller's index picks one table, and for grouped tables
' the matching group update runs right after the import.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports BQCALCMGRLib
Imports BQActivityWiz2011
Imports BQInstrument2011
Imports BQEmployeeWiz2011
Imports BQCalendar

Imports BQCompanyWiz2011
Imports BQInvoicesToLedesExportWiz2011
Imports BQPTSmartMatch2011

Imports Infragistics.Win.UltraWinTabbedMDI
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.UltraWinStatusBar
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinEditors
Imports Infragistics.Win.UltraWinTree
Imports Infragistics.Win.UltraWinExplorerBar
Imports Infragistics.Win.UltraWinTabControl
Imports Infragistics.Win.Misc
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region ""
    ''' <summary>
    ''' Index picks the table: 0 employees, 1 vendors, 2 clients, 3 projects, 4 activities, 5
    ''' expenses, 6 payroll employee types, 7 company info, 8 payroll expense, 9 company location,
    ''' 10 checking account, 11 sales taxes, 12 departments, 13 misc. The result is the bridge's
    ''' return value. Any other index imports nothing and returns False.
    ''' </summary>
    Private Function GetDataFromQB(ByVal Index As Short) As Boolean
        ' With one paid user the import is refused with the lite notice. This Return comes before
        ' the Try, so no bridge is made and the cleanup in Finally does not run.
        If gvi_NumOfPaidUsers = 1 Then
            MsgBox(My.Resources.LiteMessage, MsgBoxStyle.Information, My.Resources.ApplicationName)
            Return False
        End If

        Dim i_RetVal As Boolean
        Dim s_Msg As String
        Dim b_ShowMsg As Boolean = False
        Dim lfrm_DL As frmDL

        Dim localGobjBQQB As BQQBClient2011.CBQQBBridge

        Try

            Windows.Forms.Cursor.Current = Cursors.WaitCursor

            ' The same Nothing test on g_objBQQB decides three things: whether to build a bridge
            ' here, whether to connect it below, and whether Finally disconnects it.
            If g_objBQQB Is Nothing = True Then
                localGobjBQQB = New BQQBClient2011.CBQQBBridge

            Else
                localGobjBQQB = g_objBQQB
            End If

            With localGobjBQQB
                .UseBQSTable = True
                .ConnectString = gs_ConnectString
                .BQSettingsPath = Application.StartupPath & "\Sample_Datafile2009.bqs"

                .IsQBSingleMode = GetRegistrySettings.gf_GetRegSetting("BQ2011", "GENERAL", "QBFileModeSingle", "0")

                .IsSilentMode = False
                .UsePreferencesBQ = True
                .HelpFilePath = gsHelpFilePath
                .HelpID = 119

                ' Only a bridge built here is connected; the shared bridge is used as it is. If
                ' connecting fails the method returns False, and Finally still runs.
                If g_objBQQB Is Nothing = True Then
                    If .ConnectToQB(True) = False Then
                        localGobjBQQB = Nothing
                        Return False
                    End If
                End If

                Select Case Index

                    Case 0
                        i_RetVal = .GetDataFromQB(BQQBClient2011.enTables.enEmployees)
                        ' Only the employee and misc imports set b_ShowMsg, which shows the
                        ' default-rate notice further down.
                        b_ShowMsg = True

                        gp_UpdateGroupTables("", "Employee", "", True)

                    Case 1
                        i_RetVal = .GetDataFromQB(BQQBClient2011.enTables.enVendors)
                        gp_UpdateGroupTables("", "Vendor", "", True)

                    Case 2
                        i_RetVal = .GetDataFromQB(BQQBClient2011.enTables.enClients)

                        gp_UpdateGroupTables("", "Client", "", True)

                    Case 3
                        i_RetVal = .GetDataFromQB(BQQBClient2011.enTables.enProjects)
                        gp_UpdateGroupTables("", "Project", "", True)

                    Case 4
                        i_RetVal = .GetDataFromQB(BQQBClient2011.enTables.enActivities)
                        gp_UpdateGroupTables("", "Activity", "", True)

                    Case 5
                        i_RetVal = .GetDataFromQB(BQQBClient2011.enTables.enExpenses)

                        gp_UpdateGroupTables("", "Expense", "", True)

                    Case 7
                        i_RetVal = .GetDataFromQB(BQQBClient2011.enTables.enCompanyInfo)

                    Case 8
                        i_RetVal = .GetDataFromQB(BQQBClient2011.enTables.enPayrollExpense)

                    Case 9
                        i_RetVal = .GetDataFromQB(BQQBClient2011.enTables.enCompInfoLocation)

                    Case 10
                        i_RetVal = .GetDataFromQB(BQQBClient2011.enTables.enCheckingAcct)

                    Case 11
                        i_RetVal = .GetDataFromQB(BQQBClient2011.enTables.enSalesTaxes)

                    Case 12
                        i_RetVal = .GetDataFromQB(BQQBClient2011.enTables.enDepartments)

                    Case 6
                        i_RetVal = .GetDataFromQB(BQQBClient2011.enTables.enPayrollEmpTypes)

                    Case 13
                        ' The misc import refreshes every group table that the single-table cases
                        ' refresh. It also triggers the rate notice.
                        i_RetVal = .GetDataFromQB(BQQBClient2011.enTables.enMisc)
                        b_ShowMsg = True

                        gp_UpdateGroupTables("", "Activity", "", True)
                        gp_UpdateGroupTables("", "Expense", "", True)
                        gp_UpdateGroupTables("", "Client", "", True)
                        gp_UpdateGroupTables("", "Project", "", True)
                        gp_UpdateGroupTables("", "Employee", "", True)
                        gp_UpdateGroupTables("", "Vendor", "", True)

                End Select

                ' The completion box shows only on success and only when fb_QBMsgOff is False. The
                ' rate notice below does not check the result.
                If i_RetVal = True Then
                    If DefInstance.fb_QBMsgOff = False Then
                        MessageBox.Show("Get from QB task completed!", My.Resources.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                End If

                If b_ShowMsg = True Then
                    s_Msg = "For the new employees transferred from QuickBooks, a default Bill Rate and Cost " & vbNewLine
                    s_Msg = s_Msg & "Rate of $1.00 was assigned. It is recommended that you update these rates to" & vbNewLine
                    s_Msg = s_Msg & "their actual rates. This is done because QuickBooks does not have default rates" & vbNewLine
                    s_Msg = s_Msg & "for employees." & vbNewLine + vbNewLine
                    MsgBox(s_Msg, vbInformation + vbOKOnly, My.Resources.ApplicationName)
                    b_ShowMsg = False
                End If
            End With

            Return i_RetVal

        Finally

            ' A bridge built here is disconnected and released, while a shared g_objBQQB stays
            ' connected. Any exception in this cleanup is swallowed so the cursor reset still
            ' runs, including when the reference was already cleared after a failed connect.
            Try
                If g_objBQQB Is Nothing Then
                    localGobjBQQB.ConnectToQB(False)
                End If
                localGobjBQQB = Nothing
            Catch
                localGobjBQQB = Nothing
            End Try

            Windows.Forms.Cursor.Current = Cursors.Default
            ' Lets pending window messages run so the restored cursor and any repaint take effect
            ' before the caller continues.
            Windows.Forms.Application.DoEvents()
        End Try

    End Function

#End Region

    ''' <summary>
    ''' Runs crw32.exe from gs_ReportDesigner. When that setting is blank or only spaces, AppPath()
    ''' is used and stored back into it. Errors jump to Hell, which builds a message and shows it at
    ''' label 5503.
    ''' </summary>
    Private Sub fp_LaunchCRW()

        Dim s_ReportDesigner As String
        Dim ret_w As Integer
        Dim l_StartWith As VariantType

        On Error GoTo Hell
        If Trim(gs_ReportDesigner) = "" Then
            gs_ReportDesigner = AppPath()
        End If

        s_ReportDesigner = gs_ReportDesigner & "\crw32.exe "

        ' Window style 1 opens the program in a normal window with focus.
        l_StartWith = Shell(s_ReportDesigner, 1)
        Exit Sub

Hell:
        ' Error 53 is file not found, so a missing executable gets a hint to set the location in
        ' User Preferences. Any other error reports its number and text instead.
        If Err.Number = 53 Then
            s_ReportDesigner = gs_BQ4Wizard & " cannot locate the report designer application." & Chr(10)
            s_ReportDesigner = s_ReportDesigner & "Please specify the correct location of the report designer  " & Chr(10)
            s_ReportDesigner = s_ReportDesigner & "in your User Preferences screen. " & Chr(10) + vbNewLine
            s_ReportDesigner = s_ReportDesigner & "The following file is missing...  " & Chr(10)
            s_ReportDesigner = s_ReportDesigner & "CRW32.EXE" & Chr(10) + vbNewLine
            Resume 5503
        Else
            s_ReportDesigner = "An unknown Error occurred in fp_LaunchCRW." & Chr(10)
            s_ReportDesigner = s_ReportDesigner & " Please contact software vendor.  Error Num: " & Err.Number & ""
            s_ReportDesigner = s_ReportDesigner & " " & Chr(10) & ErrorToString(Err.Number)
            Resume 5503
        End If

5503:
        ' Reached only by Resume from the handler, because a successful launch exits above.
        ret_w = MsgBox(s_ReportDesigner)

    End Sub

    ''' <summary>
    ''' Passes the GETALLPROJECTS token so totals are refreshed for all projects, then enables the
    ''' munUtilsRecalcAccount tool on the main menu.
    ''' </summary>
    Private Sub fp_ReCalc()
        Dim ls_ProjStr As String

        ls_ProjStr = "GETALLPROJECTS"
        gp_RefreshProjectTotals(ls_ProjStr)
        DefInstance.MainMenu.Tools("munUtilsRecalcAccount").SharedProps.Enabled = True

    End Sub

    Public Sub L_LayoutLoad()

    End Sub

    Private Sub L_LayoutSave()

    End Sub

    ''' <summary>
    ''' Caps the splitter at 305: a drag to 400 is set back to 305, while 200 passes unchanged.
    ''' There is no lower limit.
    ''' </summary>
    Private Sub splMain_SplitterMoving(ByVal sender As Object, ByVal e As System.Windows.Forms.SplitterEventArgs)
        If (e.SplitX > 305) Then
            e.SplitX = 305
        End If
    End Sub

End Class
