' Switches the main window's navigator forms and rebuilds several menus that come from the
' database. fp_LoadNavigator settles on a navigator name, using fp_GetDefaultNavigator when none
' is given. It then closes the first other navigator it finds, keeping that form's position, and
' shows the requested one. It records the name in fs_CurrentNavigator so that a repeat request for
' an open navigator returns early. lp_CallInvoiceWizard checks bill-review permissions, copies
' global settings into the shared clsBAWiz properties, calls its start and then shows frmBillRev.
' The three fp_Add routines each empty one popup menu and refill it from a query.
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Drawing.Printing
Imports Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6
Imports System.Data.SqlClient
Imports BQMessageBox2011.clsBQMsgBox
Imports BQMessageBox2011
Imports Infragistics.Win.UltraWinToolbars
Imports BQInstrument2011

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads the saved default navigator name. It keeps that name only when the navigator's own
    ''' settings section has chkDefault set to something other than "0", and otherwise returns
    ''' frmNavRole. Example: a saved name of "frmNavBM" whose chkDefault is "0" returns
    ''' "frmNavRole".
    ''' </summary>
    Friend Function fp_GetDefaultNavigator() As String
        Dim lDefaultNavName As String = "frmNavRole"

        lDefaultNavName = GetRegistrySettings.gf_GetRegSetting("BQ2011", "GENERAL", "DefaultNavigator", "frmNavRole")

        'decide to use the previous defaults if user does not have the new style
        If GetRegistrySettings.gf_GetRegSetting("BQ2011", lDefaultNavName, "chkDefault", "0") = "0" Then
            lDefaultNavName = "frmNavRole"
        End If

        Return lDefaultNavName
    End Function

    ''' <summary>
    ''' Shows the requested navigator as a child of this window. A blank name or "Default" means the
    ''' saved default. A blank pRole means the current user's role, and pRole is only passed on when
    ''' building frmNavRole.
    ''' </summary>
    Friend Sub fp_LoadNavigator(ByVal sNavName As String, Optional ByVal pRole As String = "")
        Dim iTop As Integer
        Dim iLeft As Integer

        'Most users will always have "" value because for the most part
        'it is handled in gf_Initialize and cleared upon start-up. We will attempt to
        'set the current role here.
        'Attempt to minimize on switching views
        If Me.ActiveMdiChild IsNot Nothing Then
            ' Restoring a maximized child comes before any early exit, so it also happens when the
            ' requested navigator is already showing.
            If Me.ActiveMdiChild.WindowState = FormWindowState.Maximized Then
                Me.ActiveMdiChild.WindowState = FormWindowState.Normal
            End If
        End If

        If sNavName = "" Or sNavName = "Default" Then
            sNavName = fp_GetDefaultNavigator()
        End If

        If pRole = "" Then
            pRole = gf_GetMyRole(gs_UserID)
        End If
        ' The name is upper-cased before comparing, so every spelling of the accounting navigator
        ' is blocked below 2 paid users. In that case only the message is shown and nothing else
        ' changes.
        If sNavName.ToUpper = "FRMNAVACCOUNTING" AndAlso gvi_NumOfPaidUsers < 2 Then
            MsgBox(My.Resources.LiteMessage, MsgBoxStyle.Information, My.Resources.ApplicationName)
        Else
            ' fs_CurrentNavigator is set only by the five named navigator cases below. Loading
            ' frmNavRole or frmDashboard leaves it holding the previous name.
            If (fs_CurrentNavigator = sNavName) AndAlso (IsLoaded(fs_CurrentNavigator, True)) Then Exit Sub
            ' Non-MDI mode looks through every open form, while MDI mode looks only at this
            ' window's children. If no navigator is found, iTop and iLeft stay 0.
            If gb_NonMdi = True Then
                Dim ol_Form As Form
                For Each ol_Form In Application.OpenForms
                    ' Only frmNavRole is excluded, so a request for frmDashboard also closes the
                    ' current navigator. frmNavRole opens alongside it instead. Exit For stops
                    ' after the first match, so at most one navigator is closed per call.
                    If (((ol_Form.Name = "frmNavCompany") Or (ol_Form.Name = "frmNavBM") Or (ol_Form.Name = "frmNavTE") Or (ol_Form.Name = "frmNavBilling") Or (ol_Form.Name = "frmNavAccounting")) And Not (sNavName = "frmNavRole")) Then
                        'Closing prior Nav
                        iTop = ol_Form.Top
                        iLeft = ol_Form.Left
                        ol_Form.Close()
                        ol_Form.Dispose()
                        Exit For
                    End If
                Next ol_Form
            Else
                Dim ol_Form As Form
                For Each ol_Form In Me.MdiChildren
                    If (((ol_Form.Name = "frmNavCompany") Or (ol_Form.Name = "frmNavBM") Or (ol_Form.Name = "frmNavTE") Or (ol_Form.Name = "frmNavBilling") Or (ol_Form.Name = "frmNavAccounting")) And Not (sNavName = "frmNavRole")) Then
                        'Closing prior Nav
                        iTop = ol_Form.Top
                        iLeft = ol_Form.Left
                        ol_Form.Close()
                        ol_Form.Dispose()
                        Exit For
                    End If
                Next ol_Form
            End If
            ' Each of the five named navigators reuses its DefInstance and becomes a child of this
            ' window. It takes the closed navigator's position only when tabbed MDI is off.
            ' Example: switching from frmNavBM at Top 120, Left 40 to frmNavTE places frmNavTE at
            ' 120, 40.
            Select Case sNavName
                Case "frmNavCompany"
                    Dim frmNavCompany As frmNavCompany = frmNavCompany.DefInstance
                    frmNavCompany.MdiParent = Me
                    If gb_TabMdi = False Then
                        frmNavCompany.Top = iTop
                        frmNavCompany.Left = iLeft
                    End If
                    frmNavCompany.BackColor = gc_FormColor
                    frmNavCompany.Show()
                    frmNavCompany.BringToFront()
                    fs_CurrentNavigator = "frmNavCompany"
                Case "frmNavBM"
                    Dim frmNavBM As frmNavBM = frmNavBM.DefInstance
                    frmNavBM.MdiParent = Me
                    If gb_TabMdi = False Then
                        frmNavBM.Top = iTop
                        frmNavBM.Left = iLeft
                    End If
                    frmNavBM.BackColor = gc_FormColor
                    frmNavBM.Show()
                    frmNavBM.BringToFront()
                    fs_CurrentNavigator = "frmNavBM"
                Case "frmNavTE"
                    Dim frmNavTE As frmNavTE = frmNavTE.DefInstance
                    frmNavTE.MdiParent = Me
                    If gb_TabMdi = False Then
                        frmNavTE.Top = iTop
                        frmNavTE.Left = iLeft
                    End If
                    frmNavTE.BackColor = gc_FormColor
                    frmNavTE.Show()
                    frmNavTE.BringToFront()
                    fs_CurrentNavigator = "frmNavTE"
                Case "frmNavBilling"
                    Dim frmNavBilling As frmNavBilling = frmNavBilling.DefInstance
                    frmNavBilling.MdiParent = Me
                    If gb_TabMdi = False Then
                        frmNavBilling.Top = iTop
                        frmNavBilling.Left = iLeft
                    End If
                    frmNavBilling.BackColor = gc_FormColor
                    frmNavBilling.Show()
                    frmNavBilling.BringToFront()
                    fs_CurrentNavigator = "frmNavBilling"
                ' Both spellings are accepted. The name is recorded in the one spelling that the
                ' closing loops and fp_SetNavigatorCustomLabels compare against.
                Case "frmNAVAccounting", "frmNavAccounting"
                    Dim frmAccounting As frmNAVAccounting = frmNAVAccounting.DefInstance
                    frmAccounting.MdiParent = Me
                    If gb_TabMdi = False Then
                        frmAccounting.Top = iTop
                        frmAccounting.Left = iLeft
                    End If
                    frmAccounting.BackColor = gc_FormColor
                    frmAccounting.Show()
                    frmAccounting.BringToFront()
                    fs_CurrentNavigator = "frmNavAccounting"
                Case "frmNavRole"
                    If IsLoaded("frmNavRole", False) Then
                        'The above IsLoaded is to ensure - when using the Mdi
                        'File > New Navigator menu - that more than one
                        'frmNavRole is NOT loaded.  Prevents duplicate classifications.
                        Exit Sub
                    Else
                        'set to instance of frmMain
                        Dim frmNavRole As New frmNavRole(pRole)
                        ' A new frmNavRole is built for each request, carrying the role. It is
                        ' parented to frmMain.DefInstance rather than Me.
                        frmNavRole.MdiParent = frmMain.DefInstance
                        frmNavRole.BackColor = gc_FormColor
                        frmNavRole.Show()
                    End If
                    'again keep this for free users and for testing purposes
                Case "frmDashboard"
                    If IsLoaded("frmDashboard", False) Then
                        'The above IsLoaded is to ensure - when using the Mdi
                        'File > New Navigator menu - that more than one
                        'frmDashboard is NOT loaded.  Prevents duplicate classifications.
                        Exit Sub
                    Else
                        ' Like frmNavRole, the dashboard is a new instance each time and is not
                        ' recorded in fs_CurrentNavigator.
                        Dim frmDashboard As New frmDashboard
                        frmDashboard.MdiParent = frmMain.DefInstance
                        frmDashboard.BackColor = gc_FormColor
                        frmDashboard.Show()
                    End If

            End Select

        End If
    End Sub

    ''' <summary>
    ''' Refreshes custom labels on the first loaded navigator, checked in a fixed order. Any later
    ''' navigators in that order are not refreshed.
    ''' </summary>
    Friend Sub fp_SetNavigatorCustomLabels()

        If IsLoaded("frmNavCompany", False) Then
            frmNavCompany.DefInstance.fp_DisplayCustomLabels()
        ElseIf IsLoaded("frmNavBM", False) Then
            frmNavBM.DefInstance.fp_DisplayCustomLabels()
        ElseIf IsLoaded("frmNavTE", False) Then
            frmNavTE.DefInstance.fp_DisplayCustomLabels()
        ElseIf IsLoaded("frmNavBilling", False) Then
            frmNavBilling.DefInstance.fp_DisplayCustomLabels()
        ElseIf IsLoaded("frmNavAccounting", False) Then
            frmNAVAccounting.DefInstance.fp_DisplayCustomLabels()
        End If

    End Sub


    Private Sub lp_CallInvoiceWizard()
        'Reviser routine to perform reivision of bill prior to QBing

        Dim lb_AllowReview As Boolean

        'Test if user has security to revise bills
        If gb_SecurityOn = True And gs_UserID.ToUpper <> "SUPERVISOR" Then
            ' This check runs only when security is on and the user is not SUPERVISOR. Entries 0,
            ' 2 and 7 of gi_BillReviewSec must all be nonzero, or the wizard does not start.
            If gi_BillReviewSec(0) = 0 Or gi_BillReviewSec(2) = 0 Or gi_BillReviewSec(7) = 0 Then
                MessageBox.Show(My.Resources.MsgPermissions, My.Resources.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
        End If


        gp_CheckForMessages(gs_UserID, MessageActionType.DOES_BILLING, "")

        Dim frmBillRev As frmBillRev

        ' An empty stored discount setting is saved as "0" before the wizard is configured.
        If GetRegistrySettings.gf_GetSettings("GENERAL", "APPLYDISCOUNTTOPRETAXAMOUNT", "String", "") = "" Then
            ff_WriteSettings("GENERAL", "APPLYDISCOUNTTOPRETAXAMOUNT", "0")
        End If

        ' clsBAWiz is set up through properties on the class itself, so they must all be assigned
        ' before start is called below. The printer values come from frmMain.DefInstance's printer
        ' settings.
        BillingAgentWiz2011.clsBAWiz.Provider = gs_DataProvider
        BillingAgentWiz2011.clsBAWiz.ConnectionString = gs_ConnectString
        BillingAgentWiz2011.clsBAWiz.HelpFile = gsHelpFilePath
        BillingAgentWiz2011.clsBAWiz.HelpIndex = 49
        BillingAgentWiz2011.clsBAWiz.BQUserName = gs_UserID
        BillingAgentWiz2011.clsBAWiz.ReportsFolder = gs_ReportDir
        BillingAgentWiz2011.clsBAWiz.InvoiceFolder = gs_InvoiceDir
        BillingAgentWiz2011.clsBAWiz.DefaultManInv = gs_ManualInvDef
        BillingAgentWiz2011.clsBAWiz.UsePrinter = gb_UserPrinter
        BillingAgentWiz2011.clsBAWiz.PrinterSettingIsValid = frmMain.DefInstance.BillQuickPrinter.PrinterSettings.IsValid
        BillingAgentWiz2011.clsBAWiz.PrinterName = frmMain.DefInstance.BillQuickPrinter.PrinterSettings.PrinterName
        BillingAgentWiz2011.clsBAWiz.Copies = frmMain.DefInstance.BillQuickPrinter.PrinterSettings.Copies
        BillingAgentWiz2011.clsBAWiz.DefaultGENCOMP = gs_DefaultGENCOMP
        BillingAgentWiz2011.clsBAWiz.DefaultGENHOL = gs_DefaultGENHOL
        BillingAgentWiz2011.clsBAWiz.DefaultGENSICK = gs_DefaultGENSICK
        BillingAgentWiz2011.clsBAWiz.DefaultGENVAC = gs_DefaultGENVAC
        BillingAgentWiz2011.clsBAWiz.CoName = gs_CoName
        BillingAgentWiz2011.clsBAWiz.CoAddress = gs_CoAddress
        BillingAgentWiz2011.clsBAWiz.CoCity = gs_CoCity
        BillingAgentWiz2011.clsBAWiz.CoState = gs_CoState
        BillingAgentWiz2011.clsBAWiz.CoZip = gs_CoZip
        BillingAgentWiz2011.clsBAWiz.CoPhone = gs_CoPhone
        BillingAgentWiz2011.clsBAWiz.CoFax = gs_CoFax

        ' The project journal opens in insert mode as a fixed, centred window for the current
        ' user. It is passed to the wizard rather than shown here.
        Dim frmProjectJournal As New frmProjectJournal(True)
        frmProjectJournal.bInsertMode = True

        'Reset dimensions for frm Project Journal 
        frmProjectJournal.MaximizeBox = False
        frmProjectJournal.MinimizeBox = False
        frmProjectJournal.StartPosition = FormStartPosition.CenterScreen

        frmProjectJournal.ls_EmployeeID = gs_UserID

        BillingAgentWiz2011.clsBAWiz.ProjectJournal = frmProjectJournal

        'True-->User has authrority to view the invoices w/o being QBed
        lb_AllowReview = True

        ' With fewer than 5 paid users, review is always allowed. Otherwise entry 12 decides.
        ' Example: 6 paid users with entry 12 = 0 gives False.
        If gvi_NumOfPaidUsers < 5 Then
            lb_AllowReview = True
        Else
            If gi_BillReviewSec(12) = 0 Then
                lb_AllowReview = False
            Else
                lb_AllowReview = True
            End If
        End If

        ' IIf returns the text "True" or "False", which Convert.ToBoolean turns into a Boolean.
        ' The second argument is inverted: it is True when entry 4 is 0. The later flags are True
        ' when entries 9, 10, 8, 11 and 6 equal 1. frmBillRev is shown only when start returns
        ' True.
        If BillingAgentWiz2011.clsBAWiz.start("", Convert.ToBoolean(IIf(gi_BillReviewSec(4) = 0, "True", "False")), False, Convert.ToBoolean(IIf(gi_BillReviewSec(9) = 1, "True", "False")), Convert.ToBoolean(IIf(gi_BillReviewSec(10) = 1, "True", "False")), Convert.ToBoolean(IIf(gi_BillReviewSec(8) = 1, "True", "False")), Convert.ToBoolean(IIf(gi_BillReviewSec(11) = 1, "True", "False")), Convert.ToBoolean(IIf(gi_BillReviewSec(6) = 1, "True", "False")), lb_AllowReview, "BQ2011", "SOFTWARE\BQE\BQ2011\", gsHelpFilePath) Then
            Me.Refresh()

            frmBillRev = frmBillRev.DefInstance

            ' DefInstance may be Nothing here, and then nothing is shown.
            If frmBillRev IsNot Nothing Then
                Me.fp_AssignParent(frmBillRev)
                frmBillRev.Show()
                frmBillRev.BringToFront()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the memorized-reports menu. Queries with no group become direct buttons, and each
    ''' group becomes a submenu of its queries. Under On Error Resume Next, any failing statement is
    ''' skipped and the routine carries on with the next one.
    ''' </summary>
    Friend Sub fp_AddMemorizedReports()
        On Error Resume Next
        Dim lsSQL As String
        Dim lrsReports As DataTable
        Dim lrsGroupItems As DataTable
        Dim mnuNewItem As ButtonTool
        Dim mnuItem As ToolBase
        Dim iIndex As Integer
        Dim ltb_Sub As ToolBase
        Dim ltr_Sub As PopupMenuTool
        Dim mnuSubItem As ButtonTool
        Dim lSubII As Integer

        ' Tools are removed from the root MainMenu.Tools collection. The loop ends only when that
        ' removal also empties the popup, and submenus are emptied before they are removed
        ' themselves.
        While CType(MainMenu.Tools.Item("mnuMemorizedReports"), PopupMenuTool).Tools.Count > 0
            mnuItem = CType(MainMenu.Tools.Item("mnuMemorizedReports"), PopupMenuTool).Tools.Item(0)

            ' A popup submenu is recognised by its type name text rather than by a type check.
            If mnuItem.ToString.ToUpper.Contains("POPUPMENUTOOL") = True Then
                ' loop through popupmenus and delete all items
                While CType(mnuItem, PopupMenuTool).Tools.Count > 0
                    ltb_Sub = CType(mnuItem, PopupMenuTool).Tools.Item(0)
                    MainMenu.Tools.Remove(ltb_Sub)
                End While

                MainMenu.Tools.Remove(mnuItem)
            Else
                MainMenu.Tools.Remove(mnuItem)
            End If
        End While

        Dim sMaxStr As String
        ' Under JET, MAX is applied to QueryID directly. Other providers cast QueryID to text
        ' first so MAX can be applied. Either way the value is only a placeholder key for the
        ' group row.
        If gs_DataProvider.ToUpper = "JET" Then
            sMaxStr = "MAX(QueryID)"
        Else
            sMaxStr = "MAX(CAST(QueryID AS VARCHAR(48)))"
        End If
        ' Returns one row per named group (ISGROUP 1) plus one row per ungrouped query (ISGROUP
        ' 0), sorted together by name. Example: query A with no group, and B and C in group
        ' "Sales", give rows "A" (0) and "Sales" (1).
        lsSQL = "SELECT MAX(MemorizedGroup) AS Name," & sMaxStr & " AS [QueryID],1 AS ISGROUP FROM Query WHERE MemorizedGroup IS NOT NULL AND MemorizedGroup <> '' GROUP BY MemorizedGroup "
        lsSQL = lsSQL & "UNION "
        lsSQL = lsSQL & "SELECT DISTINCT QueryName AS Name,QueryID AS [QueryID],0 AS ISGROUP FROM Query WHERE MemorizedGroup IS  NULL OR MemorizedGroup ='' "
        lsSQL = lsSQL & "ORDER BY Name"
        lrsReports = gf_GetDataTable(lsSQL, cnGlobal)

        If lrsReports Is Nothing = False Then
            ' An empty result disables the menu. A Nothing result leaves the menu empty without
            ' changing whether it is enabled.
            If lrsReports.Rows.Count = 0 Then
                MainMenu.Tools.Item("mnuMemorizedReports").SharedProps.Enabled = False
                Exit Sub
            Else
                MainMenu.Tools.Item("mnuMemorizedReports").SharedProps.Enabled = True
            End If
            For iIndex = 0 To lrsReports.Rows.Count - 1
                If lrsReports.Rows(iIndex).Item("ISGROUP") = 0 Then
                    ' The button key is the QueryID text. Each tool is added to the root
                    ' collection and then placed in the popup.
                    mnuNewItem = New ButtonTool(lrsReports.Rows(iIndex).Item("QueryID").ToString())
                    mnuNewItem.SharedProps.Caption = lrsReports.Rows(iIndex).Item("Name") & ""
                    MainMenu.Tools.AddRange(New ToolBase() {mnuNewItem})
                    CType(MainMenu.Tools.Item("mnuMemorizedReports"), PopupMenuTool).Tools.AddRange(New ToolBase() {mnuNewItem})
                Else
                    ' add a popup menu group
                    ltr_Sub = New PopupMenuTool(lrsReports.Rows(iIndex).Item("Name").ToString())
                    ltr_Sub.SharedProps.Caption = lrsReports.Rows(iIndex).Item("Name") & ""
                    MainMenu.Tools.AddRange(New ToolBase() {ltr_Sub})
                    CType(MainMenu.Tools.Item("mnuMemorizedReports"), PopupMenuTool).Tools.AddRange(New ToolBase() {ltr_Sub})
                    ' go fetch and add group items
                    lsSQL = "SELECT QueryID, QueryName FROM Query WHERE MemorizedGroup='" & gf_CleanString(lrsReports.Rows(iIndex).Item("Name")) & "' ORDER BY QueryName;"
                    lrsGroupItems = gf_GetDataTable(lsSQL, cnGlobal)
                    If lrsGroupItems Is Nothing = False Then
                        For lSubII = 0 To lrsGroupItems.Rows.Count - 1
                            mnuSubItem = New ButtonTool(lrsGroupItems.Rows(lSubII).Item("QueryID").ToString())
                            mnuSubItem.SharedProps.Caption = lrsGroupItems.Rows(lSubII).Item("QueryName") & ""
                            MainMenu.Tools.AddRange(New ToolBase() {mnuSubItem})
                            ltr_Sub.Tools.AddRange(New ToolBase() {mnuSubItem})
                            ' add event handler
                            AddHandler mnuSubItem.ToolClick, AddressOf GroupItem_ToolClick
                        Next
                    End If
                End If
            Next
        End If
    End Sub

    Private Sub GroupItem_ToolClick(ByVal sender As Object, ByVal e As ToolClickEventArgs)
        mnuMemorizedReports(sender, e)
    End Sub

    ''' <summary>
    ''' Rebuilds the favourites menu from the reports linked to the current user in MyReports,
    ''' sorted by name and keyed by ReportID. The menu is disabled when the user has none.
    ''' </summary>
    Friend Sub fp_AddFavoriteReports()
        On Error Resume Next
        Dim lsSQL As String
        Dim lrsReports As DataTable
        Dim mnuNewItem As ButtonTool
        Dim mnuItem As ToolBase
        Dim iIndex As Integer

        ' As with memorized reports, the loop ends only when removing a tool from the root
        ' collection also removes it from the popup.
        While CType(MainMenu.Tools.Item("mnuFavorites"), PopupMenuTool).Tools.Count > 0
            mnuItem = CType(MainMenu.Tools.Item("mnuFavorites"), PopupMenuTool).Tools(0)
            MainMenu.Tools.Remove(mnuItem)
        End While


        lsSQL = "SELECT ReportList.ReportID,ReportName FROM ReportList INNER JOIN MyReports ON ReportList.ReportID=MyReports.ReportID WHERE EmployeeID='" & gf_CleanString(gs_UserID) & "' ORDER BY ReportName;"
        lrsReports = gf_GetDataTable(lsSQL, cnGlobal)

        If lrsReports Is Nothing = False Then
            If lrsReports.Rows.Count = 0 Then
                MainMenu.Tools.Item("mnuFavorites").SharedProps.Enabled = False
                Exit Sub
            Else
                MainMenu.Tools.Item("mnuFavorites").SharedProps.Enabled = True
            End If

            For iIndex = 0 To lrsReports.Rows.Count - 1
                mnuNewItem = New ButtonTool(lrsReports.Rows(iIndex).Item("ReportID").ToString())
                mnuNewItem.SharedProps.Caption = lrsReports.Rows(iIndex).Item("ReportName") & ""
                MainMenu.Tools.AddRange(New ToolBase() {mnuNewItem})
                CType(MainMenu.Tools.Item("mnuFavorites"), PopupMenuTool).Tools.AddRange(New ToolBase() {mnuNewItem})
            Next
        End If
    End Sub

    ''' <summary>
    ''' Fills the register menu with active accounts whose type is 0, 1 or 2, highest type first.
    ''' Unlike the other menus, it is not disabled when no accounts are found.
    ''' </summary>
    Friend Sub fp_AddAccountRegisterMenuItems()
        On Error Resume Next
        Dim lsSQL As String
        Dim lrsReports As DataTable
        Dim mnuNewItem As ButtonTool
        Dim mnuItem As ToolBase
        Dim iIndex As Integer

        While CType(MainMenu.Tools.Item("kUseRegister"), PopupMenuTool).Tools.Count > 0
            mnuItem = CType(MainMenu.Tools.Item("kUseRegister"), PopupMenuTool).Tools(0)
            MainMenu.Tools.Remove(mnuItem)
        End While

        lsSQL = "SELECT AccountID,AccountName,AccountTypeName FROM AccountList " & _
                "INNER JOIN AccountTypeList ON AccountList.AccountTypeID=AccountTypeList.AccountTypeID " & _
                "WHERE (AccountList.AccountTypeID=0 OR AccountList.AccountTypeID=1 OR AccountList.AccountTypeID=2) " & _
                    "AND (AccountList.IsInActive=0) " & _
                "ORDER BY AccountList.AccountTypeID DESC ;"
        lrsReports = gf_GetDataTable(lsSQL, cnGlobal)

        If lrsReports Is Nothing = False Then

            For iIndex = 0 To lrsReports.Rows.Count - 1
                mnuNewItem = New ButtonTool(lrsReports.Rows(iIndex).Item("AccountID").ToString())
                ' The caption joins the ID and name, and the Tag holds the account type name.
                ' Example: AccountID 1010 named Checking shows "1010-Checking".
                mnuNewItem.SharedProps.Caption = lrsReports.Rows(iIndex).Item("AccountID").ToString & "-" & lrsReports.Rows(iIndex).Item("AccountName") & ""
                mnuNewItem.SharedProps.Tag = lrsReports.Rows(iIndex).Item("AccountTypeName") & ""
                MainMenu.Tools.AddRange(New ToolBase() {mnuNewItem})
                CType(MainMenu.Tools.Item("kUseRegister"), PopupMenuTool).Tools.AddRange(New ToolBase() {mnuNewItem})
            Next
        End If
    End Sub

    ''' <summary>
    ''' Copies the tab container's Enabled state into gb_TabMdi on any property change.
    ''' fp_LoadNavigator reads gb_TabMdi to decide whether to reuse the previous navigator's
    ''' position.
    ''' </summary>
    Private Sub MainTabbedCtr_PropertyChanged(ByVal sender As Object, ByVal e As Infragistics.Win.PropertyChangedEventArgs) Handles MainTabbedCtr.PropertyChanged
        If MainTabbedCtr.Enabled = True Then
            gb_TabMdi = True
        Else
            gb_TabMdi = False
        End If

    End Sub
End Class
