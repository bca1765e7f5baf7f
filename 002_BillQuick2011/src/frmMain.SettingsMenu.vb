' Handles the main form's Settings toolbar menu and the security on/off switch. mnuSettings
' branches on the clicked tool's key, checks the license tier (gvi_NumOfPaidUsers) and permission
' arrays where the branch needs them, and opens the matching settings window as a child of the
' main form through fp_AssignParent. fp_TurnSecurityOnOff either only syncs the toggle tool's
' caption and enabled state with gb_SecurityOn, or flips security and writes the new flag into the
' supervisor's module-0 row of SecurityTable. The toggle reads its direction from the tool
' caption, so that caption must already match gb_SecurityOn, which the check-only mode ensures.
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Runtime.InteropServices
Imports BQQBWizard2011

Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinToolbars ' V 2.2

Imports Infragistics.Win
Imports System.Linq

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    '-------------------------------------------
    ''' <summary>
    ''' mnuSettings_Click
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Public Sub mnuSettings(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        Dim lsKey As String
        Dim lFrm As System.Windows.Forms.Form
        lsKey = e.Tool.Key

        ' Keys not listed here fall through and do nothing.
        Select Case lsKey
            Case "mnuEmpControl"
                ' License gate: 1 paid user gets the Lite message and 2 to 4 get the Basic
                ' message, so only 5 or more reach the screen. For example, 3 users show the Basic
                ' message and exit.
                If gvi_NumOfPaidUsers = 1 Then
                    MsgBox(My.Resources.LiteMessage, MsgBoxStyle.Information, My.Resources.ApplicationName)
                    Exit Sub
                ElseIf gvi_NumOfPaidUsers < 5 Then
                    MsgBox(My.Resources.BasicMessage, MsgBoxStyle.Information, My.Resources.ApplicationName)
                    Exit Sub
                End If

                ' Unlike the currency multiplier branch, this check does not look at
                ' gb_SecurityOn, so both rights are needed even with security off.
                ' Non-short-circuit Or evaluates both array lookups.
                If gi_ProjectControlSec(0) = False Or gi_MainSec(31) = False Then
                    MessageBox.Show("You need a higher level of permissions to access this screen.", "Security Message", _
                              MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If


                Dim gPCFrm As frmprojectCtrl
                gPCFrm = frmprojectCtrl.DefInstance(True)
                If Not gPCFrm Is Nothing Then
                    lFrm = gPCFrm
                    Call fp_AssignParent(lFrm)
                    gPCFrm = lFrm
                    ' A control form that found no projects is disposed rather than shown.
                    If gPCFrm.NoProjects = True Then
                        gPCFrm.Dispose()
                        Exit Sub
                    End If
                    gPCFrm.RoleisEmpControl = True
                    'Emp Control prj only
                    gPCFrm.cmbViewBy.SelectedRow = gPCFrm.cmbViewBy.Rows(1)

                    ' The title uses custom label 0, so it follows the user's renamed employee
                    ' label.
                    gPCFrm.Text = gs_Employee_CusLabels(0) & " Control"

                    gPCFrm.Show()
                    gPCFrm.cmbViewBy.Visible = False
                    If gPCFrm.WindowState = FormWindowState.Minimized Then gPCFrm.WindowState = FormWindowState.Normal
                    gPCFrm.BringToFront()
                End If
            Case "mnuSettingsPreferences"
                ' The tool stays disabled while the window is obtained and shown, and is enabled
                ' again below whatever the outcome.
                Me.MainMenu.Tools.Item("kPrefs").SharedProps.Enabled = False
                Me.Refresh()

                Dim lFrmPref As frmPrefrences
                lFrmPref = frmPrefrences.DefInstance

                If Not lFrmPref Is Nothing Then
                    lFrm = lFrmPref
                    Call fp_AssignParent(lFrm)
                    lFrmPref = lFrm
                    lFrmPref.Show()
                    lFrmPref.BringToFront()
                End If
                Me.MainMenu.Tools.Item("kPrefs").SharedProps.Enabled = True
            Case "mnuSettingsSystem"
                Me.MainMenu.Tools("kSet").SharedProps.Enabled = False
                Me.Refresh()

                Dim lFrmSetting As frmSettings
                lFrmSetting = frmSettings.DefInstance

                If Not lFrmSetting Is Nothing Then
                    lFrm = lFrmSetting
                    Call fp_AssignParent(lFrm)
                    lFrmSetting = lFrm
                    lFrmSetting.Show()
                    lFrmSetting.BringToFront()
                End If
                Me.MainMenu.Tools("kSet").SharedProps.Enabled = True
            Case "mnuCustomLabel"
                ' Only the Lite tier is blocked here; Basic users may edit custom labels.
                If gvi_NumOfPaidUsers = 1 Then
                    MsgBox(My.Resources.LiteMessage, MsgBoxStyle.Information, My.Resources.ApplicationName)
                    Exit Sub
                End If

                Me.MainMenu.Tools("kCustLabel").SharedProps.Enabled = False
                Me.Refresh()

                Dim lFrmCustomLabel As frmCustomLabel
                lFrmCustomLabel = frmCustomLabel.DefInstance

                If Not lFrmCustomLabel Is Nothing Then
                    lFrm = lFrmCustomLabel
                    Call fp_AssignParent(lFrm)
                    lFrmCustomLabel = lFrm
                    ' The form reports NoAccess itself, and such an instance is disposed instead
                    ' of shown.
                    If lFrmCustomLabel.NoAccess = True Then
                        lFrmCustomLabel.Dispose()
                    Else
                        lFrmCustomLabel.Show()
                        lFrmCustomLabel.BringToFront()
                    End If

                End If
                Me.MainMenu.Tools("kCustLabel").SharedProps.Enabled = True

            Case "kCurrencyMultiplier"

                If gvi_NumOfPaidUsers = 1 Then
                    MsgBox(My.Resources.LiteMessage, MsgBoxStyle.Information, My.Resources.ApplicationName)
                    Exit Sub
                ElseIf gvi_NumOfPaidUsers < 5 Then
                    MsgBox(My.Resources.BasicMessage, MsgBoxStyle.Information, My.Resources.ApplicationName)
                    Exit Sub
                End If

                ' The permission check applies only when security is on and needs both currency
                ' right 0 and main right 36.
                If (gb_SecurityOn = True And (gi_CurrencyMultiplierSec(0) = False Or gi_MainSec(36) = False)) Then
                    MessageBox.Show(My.Resources.MsgPermissions, My.Resources.ApplicationName, _
                              MessageBoxButtons.OK, MessageBoxIcon.Information)

                Else
                    ' fCurMulti is a field, so it outlives this call and has three states: no form
                    ' yet creates one, a visible form is brought forward, and a hidden one is
                    ' disposed and rebuilt.
                    If fCurMulti Is Nothing Then
                        fCurMulti = New frmCurrencyMultiplier
                        lFrm = fCurMulti
                        Call fp_AssignParent(lFrm)
                        fCurMulti = lFrm
                        fCurMulti.Show()
                        fCurMulti.BringToFront()
                        ' The form decides read access itself, so the check happens after Show and
                        ' a form without read rights is disposed.
                        If fCurMulti.fbAllowRead = False Then
                            fCurMulti.Dispose()
                        End If
                    ElseIf fCurMulti.Visible = True Then
                        fCurMulti.BringToFront()
                    Else
                        fCurMulti.Dispose()
                        fCurMulti = Nothing

                        fCurMulti = New frmCurrencyMultiplier
                        lFrm = fCurMulti
                        Call fp_AssignParent(lFrm)
                        fCurMulti = lFrm
                        fCurMulti.Show()
                        fCurMulti.BringToFront()

                        If fCurMulti.fbAllowRead = False Then
                            fCurMulti.Dispose()
                        End If
                    End If
                End If

            Case "kAutoComplete"
                If gvi_NumOfPaidUsers = 1 Then
                    MsgBox(My.Resources.LiteMessage, MsgBoxStyle.Information, My.Resources.ApplicationName)
                    Exit Sub
                End If

                ' A user named SUPERVISOR, in any letter case, skips the auto-complete right
                ' check, and the check runs only while security is on.
                If (gb_SecurityOn = True And (gi_AutoCompleteSec(0) = False And mdlSecurity.gs_UserID.ToUpper <> "SUPERVISOR")) Then
                    MessageBox.Show(My.Resources.MsgPermissions, My.Resources.ApplicationName, _
                              MessageBoxButtons.OK, MessageBoxIcon.Information)

                Else

                    ' A new auto-complete window is built on every click, and the connection, user
                    ' and help path are passed in.
                    Dim loAutoComplete As New BQAutoComplete2011.frmAutoComplete(gs_ConnectString, cnGlobal, gs_UserID, "BQ2011", "SOFTWARE\BQE\BQ2011\", gsHelpFilePath, Nothing)
                    lFrm = loAutoComplete
                    Call fp_AssignParent(lFrm)
                    loAutoComplete = lFrm
                    ' The shared auto-complete object and form colour are handed over before Show.
                    loAutoComplete.obj_AutoCompFunction = g_objAutoComp
                    loAutoComplete.gc_FormColor = gc_FormColor
                    loAutoComplete.Show()
                End If

            Case "kSetSecurity"
                Me.MainMenu.Tools("kSecurity").SharedProps.Enabled = False
                Me.Refresh()

                Dim lFrmSecurity As frmSecurity
                ' An already open security form is looked up by name first, and DefInstance is
                ' used only if none is open.
                lFrmSecurity = CType(System.Windows.Forms.Application.OpenForms("frmSecurity"), frmSecurity)
                If lFrmSecurity Is Nothing Then
                    lFrmSecurity = frmSecurity.DefInstance
                End If
                If Not lFrmSecurity Is Nothing Then
                    lFrm = lFrmSecurity
                    Call fp_AssignParent(lFrm)
                    lFrmSecurity = lFrm
                    lFrmSecurity.Show()
                    lFrmSecurity.BringToFront()
                End If
                Me.MainMenu.Tools("kSecurity").SharedProps.Enabled = True
            Case "kTurnSecurityOnOff"
                ' False means toggle rather than just refresh the caption.
                Call fp_TurnSecurityOnOff(False)
        End Select
    End Sub
    ''' <summary>
    ''' fp_TurnSecurityOnOff
    ''' </summary>
    ''' <param name="lbCheckOnly"></param>
    ''' <remarks>This is used to turn security on or off for all the modules</remarks>
    Private Sub fp_TurnSecurityOnOff(ByVal lbCheckOnly As Boolean)
        Dim ls_Message As String
        Dim ls_OldModuleSettings As String
        Dim ls_OldGeneralSettings As String
        Dim ls_OldOptionSettings As String
        Dim ls_Query As String
        Dim li_Kount As Short
        Dim ls_Result As String
        Dim ls_ModuleSecurity As String

        ' Check-only mode touches no data. It sets the caption from gb_SecurityOn and enables the
        ' tool only for the supervisor.
        If lbCheckOnly = True Then
            If gb_SecurityOn = False Then
                Me.MainMenu.Tools("kTurnSecurityOnOff").SharedProps.Caption = "Turn Security On"
            Else
                Me.MainMenu.Tools("kTurnSecurityOnOff").SharedProps.Caption = "Turn Security Off"
            End If
            If gs_UserID.ToLower <> "supervisor" Then
                Me.MainMenu.Tools("kTurnSecurityOnOff").SharedProps.Enabled = False
            Else
                Me.MainMenu.Tools("kTurnSecurityOnOff").SharedProps.Enabled = True
            End If
        Else
            ' The tool stays disabled during the update and is re-enabled at the end only for the
            ' supervisor.
            Me.MainMenu.Tools("kTurnSecurityOnOff").SharedProps.Enabled = False
            ' The supervisor's module-0 Settings string holds a first field, then a pipe, a
            ' one-character general security flag, another pipe, and then the module flags.
            ls_OldModuleSettings = "SELECT Settings FROM SecurityTable WHERE ModuleID=0 AND EmployeeID='SUPERVISOR';"
            ls_OldModuleSettings = gf_ExecuteQueryScalar(ls_OldModuleSettings, cnGlobal, False)

            'in some cases the supervisor's record does not exist.  this sub creates it.  
            If ls_OldModuleSettings.Trim = "" Then
                ' The default record has the encrypted user ID, general flag 0 (security off), and
                ' 71 module flags of 1 (loop 0 to 70).
                ls_OldModuleSettings = DoEncrypt("SUPERVISOR") & "|"
                ls_OldModuleSettings = ls_OldModuleSettings & "0|"
                For li_Kount = 0 To 70
                    ls_OldModuleSettings = ls_OldModuleSettings & "1|"
                Next
                'this sub takes care of creating record.
                gf_setSecuritySettings(0, "SUPERVISOR", ls_OldModuleSettings, ls_Result)
            End If

            ' Worked example: for "X|0|1|1|" this gives option "X", general "0" and module "1|1|".
            ' The +3 skips the pipe, the flag and the second pipe, so the string must contain a
            ' pipe followed by at least two characters.
            ls_OldOptionSettings = ls_OldModuleSettings.Substring(0, ls_OldModuleSettings.IndexOf("|"))
            ls_OldGeneralSettings = ls_OldModuleSettings.Substring(ls_OldModuleSettings.IndexOf("|") + 1, 1)
            ls_ModuleSecurity = ls_OldModuleSettings.Substring(ls_OldModuleSettings.IndexOf("|") + 3)
            ls_Message = "Security is "

            'set the new general security setting.
            If Me.MainMenu.Tools("kTurnSecurityOnOff").SharedProps.Caption = "Turn Security On" Then
                ls_OldGeneralSettings = "1"
                ls_Message = ls_Message & "on now."
                Me.MainMenu.Tools("kTurnSecurityOnOff").SharedProps.Caption = "Turn Security Off"
                ' Panel 2 of the main status bar shows the current security state.
                frmMain.DefInstance.sbFrmMain.Items(2).Text = "Security On"
                gb_SecurityOn = True
            Else
                ls_OldGeneralSettings = "0"
                ls_Message = ls_Message & "off now."
                Me.MainMenu.Tools("kTurnSecurityOnOff").SharedProps.Caption = "Turn Security On"
                frmMain.DefInstance.sbFrmMain.Items(2).Text = "Security Off"
                gb_SecurityOn = False
            End If

            ''write the data back.
            ''------------------------------------'
            ls_Result = ""
            ' The string is rebuilt in the same layout with only the general flag replaced.
            ls_Result = ls_OldOptionSettings & "|" & ls_OldGeneralSettings & "|" & ls_ModuleSecurity
            ' Single quotes are doubled so the value stays inside the SQL string literal.
            ls_Query = "Update SecurityTable set Settings='" & ls_Result.Replace("'", "''") & "'"

            Try
                ' LastUpdated is stored in UTC, as a quoted ISO date for SQL and as a bare decimal
                ' date for other providers. If the conversion throws, the exception is swallowed
                ' and the update runs without LastUpdated.
                If gs_DataProvider = "SQL" Then
                    ls_Query = ls_Query & " ,LastUpdated = '" & gf_ConvertDateToISOFormat(TimeZone.CurrentTimeZone.ToUniversalTime(Now)) & "'"
                Else
                    ls_Query = ls_Query & " ,LastUpdated = " & gf_GetDecimalDate(TimeZone.CurrentTimeZone.ToUniversalTime(Now))
                End If
            Catch ex As Exception
                'do nothing.
            End Try
            ' Only the supervisor's module-0 row is changed, and that row carries the global
            ' on/off flag.
            ls_Query = ls_Query & " WHERE ModuleID=0 AND EmployeeID='SUPERVISOR' "
            ls_Query = ls_Query & " ;"

            'code used to be that you needed to exit the prog for changes to take effect, but that changes is now changing
            'on the fly

            gf_ExecuteQuery(ls_Query, cnGlobal)
            ' The message is shown after the update has been executed, and gb_SecurityOn and the
            ' caption have already been changed above.
            MessageBox.Show(ls_Message, My.Resources.ApplicationName, _
                                MessageBoxButtons.OK, MessageBoxIcon.Information)

            If gs_UserID.ToLower = "supervisor" Then
                Me.MainMenu.Tools("kTurnSecurityOnOff").SharedProps.Enabled = True
            End If

        End If


    End Sub

End Class
