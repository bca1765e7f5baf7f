Imports Infragistics.Win.UltraWinToolbars

''' <summary>
''' The program's start: the settings, the data file they name (registry BQ2011\GENERAL: DBDir, the data
''' file; DataProvider, "JET"), the licence check, the main window with the login over it, then the
''' steps frmMain's openDatabase takes after a login.
''' </summary>
Public Module mdlMain

    ''' <summary>The kind of database behind the data file: "JET" (the program's own data file).</summary>
    Public gs_DataProvider As String = "JET"

    <STAThread()>
    Public Sub Main()
        Dim lo_Main As frmMain
        Application.EnableVisualStyles()
        Try
            gs_CurrentTheme = gf_GetRegSetting("BQ2011", "GENERAL", "Theme", "Blue")
            gs_SkipExitWarn = gf_GetRegSetting("BQ2011", "GENERAL", "SkipExitWarn", "0")
            gb_HideFeaturesThatIDontHaveAccess = gf_GetRegSetting("BQ2011", "GENERAL", "HideFeatures", "0") = "1"
            gs_ReportDir = Application.StartupPath & "\Reports\"
            gsHelpFilePath = Application.StartupPath & "\BillQuick2011.chm"
            gs_BQ4Wizard = My.Resources.ApplicationName

            fp_openDB("")
            If cnGlobal.State <> ConnectionState.Open Then
                If MsgBox("No data file is open. Do you want to make a new data file?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, My.Resources.ApplicationName) <> MsgBoxResult.Yes _
                    OrElse fp_createNewFile("") = 2 Then End
            End If

            ' The licence check stays in force; an unlicensed copy goes on (999).
            Dim li_CheckTimeError As Integer = gf_LicKeyCheck60()
            If li_CheckTimeError <> 0 And li_CheckTimeError <> 999 Then
                MsgBox(My.Resources.ApplicationName & " CheckTimeLock returned the error number " & li_CheckTimeError, MsgBoxStyle.Critical, "TimeLock Error")
                End
            End If

            lo_Main = frmMain.DefInstance
            lo_Main.Show()
            ' A failed or cancelled login gets one more try, then the program quits (as openDatabase).
            gp_SecurityCheck()
            If gb_LoginFailed Then
                fp_openDB("")
                gp_SecurityCheck()
                If gb_LoginFailed Then End
            End If
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, False)
            End
        End Try

        Try
            If Not (gb_HideFeaturesThatIDontHaveAccess And gs_UserID <> "SUPERVISOR") Then gp_LoadSaveToolbar(lo_Main, True)
            gp_FloodCustomLabels("ALL")
            lo_Main.fp_SetNavigatorCustomLabels()
            lo_Main.fp_DisplayCustomLabels()
            If Not lo_Main.IsLoaded("frmNavRole", False) Then
                lo_Main.mnuView(lo_Main.MainMenu, New ToolClickEventArgs(lo_Main.MainMenu.Tools("mnuViewNavigator"), Nothing))
            End If
            ' Reminders open at login when their "Auto Load" tool was left checked (frmReminder saves
            ' START_REMINDER on close; any value but empty or "0" is on, as frmReminder reads it).
            Dim ls_StartReminder As String = GetRegistrySettings.gf_GetRegistryPrefs("GENERAL", "START_REMINDER") & ""
            If ls_StartReminder <> "" AndAlso ls_StartReminder <> "0" Then lo_Main.fp_viewReminders()
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, False)
        End Try
        Application.Run(lo_Main)
    End Sub

End Module
