' Opening or creating a company database, routing Edit menu commands to the active MDI child, and
' exporting that child's grid to Excel are handled here for the main window. Both database paths
' first clear the status bar and close every open form before touching the database, and a wait
' cursor covers the whole sequence until Finally restores it. openDatabase then opens the file,
' checks the licence result, applies security with one retry, loads the toolbar and custom labels,
' and shows the navigator. mnuEdit dispatches on the tool key and the active child's form name,
' falling back to SendKeys for the focused control, and shares the fbTEsCoppied flag and the Paste
' Special enabled state across calls.
#Region "Imports"
Imports System.Math
Imports CrystalDecisions.CrystalReports.Engine
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.UltraWinGrid
Imports Microsoft.Office.Interop
Imports CrystalDecisions.Shared
Imports System.IO
Imports System.Data.OleDb

#End Region

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Menu Handlers"

    ''' <summary>
    ''' The sender string is handed unchanged to fp_openDB, and again on every retry below, so both
    ''' retries reopen the same source. Forms are closed before the database is opened so no child
    ''' form keeps working against the previous data.
    ''' </summary>
    Private Sub openDatabase(ByVal sender As String)
        Cursor.Current = Cursors.WaitCursor
        Try
            With Me

                .sbFrmMain.Items(0).Text = "" 'clear the status bar
                'close all forms using the unload event because it triggers KeyPreview which traps ESC
                .fp_CloseOpenForms()

            End With

            'open the DB
            Call mdlGDatabase.fp_openDB(sender)
            ' The starting value 1 is replaced at once by the result of gf_LicKeyCheck60.
            Dim liCheckTimeError As Integer = 1
            liCheckTimeError = mdlGDatabase.gf_LicKeyCheck60

            ' Both 0 and 999 count as a pass. Any other code, for example 5, shows "...
            ' CheckTimeLock returned the error number 5" and runs the whole open sequence again
            ' with the same sender. After that inner run finishes, the company navigator is shown
            ' if it is not loaded, and this call returns without doing security or label work
            ' itself.
            If liCheckTimeError <> 0 And liCheckTimeError <> 999 Then
                MsgBox(My.Resources.ApplicationName & " CheckTimeLock returned the error number " & liCheckTimeError, MsgBoxStyle.Critical, "TimeLock Error")
                openDatabase(sender)
                If Not IsLoaded("frmNavCompany", False) Then
                    ' A ToolClickEventArgs built from the mnuViewNavigator tool makes mnuView
                    ' behave as if the user had clicked that menu item.
                    mnuView(MainMenu, New ToolClickEventArgs(MainMenu.Tools("mnuViewNavigator"), Nothing))
                End If
                Return
            End If

            'Are we restricting access to all data by any form of security?
            Call gp_SecurityCheck()
            'If login failed...try one more time then quit
            If gb_LoginFailed = True Then
                ' The status text is set through DefInstance rather than Me. The second attempt
                ' reopens the database and reruns the security check. If it also fails, End
                ' terminates the whole process immediately.
                frmMain.DefInstance.sbFrmMain.Items(0).Text = " Login failed ..."
                Call mdlGDatabase.fp_OpenDB(sender)
                Call gp_SecurityCheck()
                If gb_LoginFailed = True Then
                    End
                End If
            End If

            ' The toolbar is loaded unless hiding is on and the user is not SUPERVISOR. With
            ' hiding on and user "JDOE" the load is skipped, while "SUPERVISOR" still gets it. The
            ' comparison is case-sensitive, so "supervisor" is treated as an ordinary user.
            If gb_HideFeaturesThatIDontHaveAccess And gs_UserID <> "SUPERVISOR" Then
            Else

                'load toolbar according with login level
                Call mdlGProc.gp_LoadSaveToolbar(Me, True)
            End If

            'flood the label control arrays with custom label values
            Call mdlGProc.gp_FloodCustomLabels("ALL")
            ' These two calls follow the flood of all custom label values, in this order.
            fp_SetNavigatorCustomLabels()
            fp_DisplayCustomLabels()

            ' This check looks for frmNavRole, whereas the timelock branch above checks
            ' frmNavCompany before opening the navigator.
            If Not IsLoaded("frmNavRole", False) Then
                mnuView(MainMenu, New ToolClickEventArgs(MainMenu.Tools("mnuViewNavigator"), Nothing))
            End If

        Catch ex As Exception
            ' Any exception goes to the shared handler with both flags False. The Finally block
            ' still restores the default cursor.
            mdlGProc.gp_ExceptionHandler(ex, False, False)
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' The new file is created through fp_createNewFile with the given sender. The session then
    ''' runs as SUPERVISOR with security off, so no login or gp_SecurityCheck happens on this path.
    ''' </summary>
    Private Sub NewDatabase(ByVal sender As String)
        Cursor.Current = Cursors.WaitCursor

        Try
            With Me
                .sbFrmMain.Items(0).Text = "" 'clear the status bar
                'close all forms using the unload event because it triggers KeyPreview which traps ESC
                .fp_CloseOpenForms()
            End With

            Dim liAnswer As Integer = mdlGDatabase.fp_createNewFile(sender)
            ' An answer of 2 stops here, after the open forms have already been closed; Finally
            ' still resets the cursor.
            If liAnswer = 2 Then Return

            ' User and login IDs are both set to SUPERVISOR, and security is switched off before
            ' the security arrays are filled.
            gs_UserID = "SUPERVISOR"
            gs_LoginID = "SUPERVISOR"
            gb_SecurityOn = False

            'fill the security arrays to get the system out of read only mode
            Call mdlGDatabase.gp_fillSecurityArrays()

            ' The status message is visible only while gp_ModifyMainMenu runs and is cleared
            ' immediately afterwards.
            sbFrmMain.Items(0).Text = "Loading security, please wait..."

            'modify the menu construction according to user database security
            Call mdlGDatabase.gp_ModifyMainMenu("")
            sbFrmMain.Items(0).Text = ""

            If Not IsLoaded("frmNavCompany", False) Then
                mnuView(MainMenu, New ToolClickEventArgs(MainMenu.Tools("mnuViewNavigator"), Nothing))
                If IsLoaded("frmCompany", False) Then
                    ' OpenForms is looked up by name and can return Nothing, so it is tested
                    ' before BringToFront puts frmCompany above the navigator.
                    If Not System.Windows.Forms.Application.OpenForms("frmCompany") Is Nothing Then
                        System.Windows.Forms.Application.OpenForms("frmCompany").BringToFront()
                    End If
                End If
            End If
            'flood the label control arrays with custom label values
            Call mdlGProc.gp_FloodCustomLabels("ALL")
        Catch ex As Exception
            mdlGProc.gp_ExceptionHandler(ex, False, False)
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' Most cases need an active MDI child and leave the Select when there is none. Keys that call
    ''' SendKeys act on whatever control has focus.
    ''' </summary>
    Public Sub mnuEdit(ByVal sender As Object, ByVal e As ToolClickEventArgs)
        Select Case e.Tool.Key
            Case "mnuEditDelete"
                If Me.ActiveMdiChild Is Nothing Then Exit Select
                ' The calendar view deletes through its own routine, and the time card and expense
                ' log delete their selected grid rows. Any other form receives a Delete keystroke.
                If Me.ActiveMdiChild.Name = "frmCalView" Then
                    frmCalView.DefInstance.fp_DeleteEntry()

                ElseIf Me.ActiveMdiChild.Name = "frmTimeCard" Then
                    frmTimeCard.DefInstance.gridTE.DeleteSelectedRows()
                ElseIf Me.ActiveMdiChild.Name = "frmExpLog" Then

                    frmExpLog.DefInstance.gridEl.DeleteSelectedRows()
                Else
                    SendKeys.Send("{DELETE}")
                End If
            Case "mnuEditCut"
                SendKeys.Send("^X")
            Case "mnuEditPasteSpecial"
                If Me.ActiveMdiChild Is Nothing Then Exit Select
                ' The time card paste runs only while fbTEsCoppied is set. The flag is cleared
                ' afterwards whichever form is active.
                If Me.ActiveMdiChild.Name = "frmTimeCard" And fbTEsCoppied Then frmTimeCard.DefInstance.tbrTC_ToolClick(sender, e)
                If Me.ActiveMdiChild.Name = "frmExpLog" Then
                    Call frmExpLog.DefInstance.fp_PasteSpecial()
                    Me.MainMenu.Tools("mnuEditPasteSpecial").SharedProps.Enabled = False
                End If
                fbTEsCoppied = False

            Case "mnuEditPaste"
                If Me.ActiveMdiChild Is Nothing Then Exit Select
                ' The time card paste is gated on fbTEsCoppied, and the flag is cleared before the
                ' other forms are checked. PO is matched case-insensitively through ToUpper.
                ' Ctrl+V is sent in every case, including after a form-specific paste.
                If Me.ActiveMdiChild.Name = "frmTimeCard" And fbTEsCoppied Then frmTimeCard.DefInstance.tbrTC_ToolClick(sender, e)
                fbTEsCoppied = False
                If Me.ActiveMdiChild.Name = "frmExpLog" Then
                    frmExpLog.DefInstance.fp_PasteEntries()
                    Me.MainMenu.Tools("mnuEditPasteSpecial").SharedProps.Enabled = False
                End If
                If Me.ActiveMdiChild.Name.ToUpper = "FRMPO" Then
                    frmPO.lnkPaste_LinkClicked(Nothing, Nothing)
                End If
                If Me.ActiveMdiChild.Name = "frmVendorBills" Then
                    frmVendorBills.lnkPaste_LinkClicked(Nothing, Nothing)
                End If

                SendKeys.Send("^V")
            Case "mnuEditCopy"
                If Me.ActiveMdiChild Is Nothing Then Exit Select
                ' The time card copy needs more than one selected row and, when security is on,
                ' gi_TimeEntrySec(3) = 1. For example, 3 rows with security on and that element 0
                ' skip it; with security off, IIf yields True. Ctrl+C is always sent last.
                If Me.ActiveMdiChild.Name = "frmTimeCard" AndAlso frmTimeCard.DefInstance.gridTE.Selected.Rows.Count > 1 And IIf(gb_SecurityOn, gi_TimeEntrySec(3) = 1, True) Then frmTimeCard.DefInstance.tbrTC_ToolClick(sender, e)
                If Me.ActiveMdiChild.Name = "frmExpLog" Then
                    frmExpLog.DefInstance.fp_CopyEntries()
                    ' Enabling Paste Special after an expense log copy lets the user choose it on
                    ' the next paste.
                    Me.MainMenu.Tools("mnuEditPasteSpecial").SharedProps.Enabled = True
                End If
                If Me.ActiveMdiChild.Name.ToUpper = "FRMPO" Then
                    frmPO.lnkCopy_LinkClicked(Nothing, Nothing)
                End If
                If Me.ActiveMdiChild.Name = "frmVendorBills" Then
                    frmVendorBills.lnkCopy_LinkClicked(Nothing, Nothing)
                End If
                SendKeys.Send("^C")
            Case "mnuEditUndo"
                SendKeys.Send("^Z")
            Case "mnuRefresh"
                Try
                    Dim frmRefreshFrms As String
                    If Not Me.ActiveMdiChild Is Nothing Then
                        frmRefreshFrms = Me.ActiveMdiChild.Name
                        ' The two literals join into "frmTimeCard, frmCalView, frmExpLog,
                        ' frmBillRev,frmInvRev, frmPayment". Contains is a substring test, so
                        ' "frmBillRev" matches. A matching form receives Alt+R, and any exception
                        ' in this case is ignored.
                        Dim strValidForms As String = "frmTimeCard, frmCalView, frmExpLog, frmBillRev,"
                        strValidForms += "frmInvRev, frmPayment"
                        If strValidForms.Contains(frmRefreshFrms) Then
                            SendKeys.Send("%R")
                        End If
                    End If
                Catch ex As Exception
                End Try
            Case "mnuSelectAll"
                SendKeys.Send("^A")

            Case "kFieldChooser"
                'modified 30696
                If Me.ActiveMdiChild Is Nothing Then Exit Select

                ' Forms with tabs open the column chooser only when the trimmed tab key matches.
                ' Some forms are reached through Application.OpenForms by name instead of
                ' DefInstance. A form not listed here gets no chooser.
                Dim formName As String = Me.ActiveMdiChild.Name
                'call the field chooser for the active form

                Select Case formName

                    Case "frmTimeCard"
                        frmTimeCard.DefInstance.gridTE.ShowColumnChooser()
                    Case "frmExpLog"
                        frmExpLog.DefInstance.gridEl.ShowColumnChooser()
                    Case "frmActivity"
                        Dim SelectedTabKey As String = frmActivity.DefInstance.TabActivity.SelectedTab.Key.Trim()
                        If (SelectedTabKey = "Activity") Then
                            frmActivity.DefInstance.gridActivity.ShowColumnChooser()
                        End If
                    Case "frmExpense"
                        Dim SelectedTabKey As String = frmExpense.DefInstance.SSTab1.SelectedTab.Key.Trim()
                        If (SelectedTabKey = "Expense") Then
                            frmExpense.DefInstance.gridExpense.ShowColumnChooser()
                        End If
                    Case "frmBudg"
                        Dim SelectedTabKey As String = frmBudg.DefInstance.tabBudget.SelectedTab.Key.Trim()
                        If (SelectedTabKey = "Expense") Then
                            frmBudg.DefInstance.gridBudgetExpense.ShowColumnChooser()
                        End If
                    Case "frmEstimate"
                        Dim SelectedTabKey As String = frmEstimate.DefInstance.tabBudget.SelectedTab.Key.Trim()
                        If (SelectedTabKey = "Expense") Then
                            frmEstimate.DefInstance.gridBudgetExpense.ShowColumnChooser()
                        End If
                    Case "frmFeeShed"
                        frmFeeShed.DefInstance.gridFS.ShowColumnChooser()
                    Case "frmFeeSchedExp"
                        frmFeeSchedExp.DefInstance.gridFSExp.ShowColumnChooser()
                    Case "frmBillRev"
                        frmBillRev.DefInstance.gridBR.ShowColumnChooser()
                    Case "frmInvRev"
                        frmInvRev.DefInstance.gridIR.ShowColumnChooser()
                    Case "frmPayment"
                        frmPayment.DefInstance.gridP.ShowColumnChooser()
                    Case "frmSimpleTC"
                        CType(Application.OpenForms("frmSimpleTC"), frmSimpleTC).gridTESimple.ShowColumnChooser()
                    Case "frmReviewer"
                        CType(Application.OpenForms("frmReviewer"), frmReviewer).gridReviewer.ShowColumnChooser()
                    Case "frmAssign"
                        CType(Application.OpenForms("frmAssign"), frmAssign).gridAssign.ShowColumnChooser()
                    Case "frmSimpleEL"
                        CType(Application.OpenForms("frmSimpleEL"), frmSimpleEL).gridELSimple.ShowColumnChooser()
                    Case "frmLinkedDocuments"
                        CType(Application.OpenForms("frmLinkedDocuments"), frmLinkedDocuments).grdLinkedFiles.ShowColumnChooser()
                    Case "frmPTO"
                        CType(Application.OpenForms("frmPTO"), frmPTO).gridPTO.ShowColumnChooser()
                    Case "frmManInv"
                        CType(Application.OpenForms("frmManInv"), frmManInv).gridManInv.ShowColumnChooser()
                End Select
            Case "kChangePassword"
                Try
                    ' A new dialog instance is created on each click and shown modally. Errors go
                    ' to the shared handler.
                    Dim ChangePass As New frmChangeUserPassword
                    ChangePass.BringToFront()
                    ChangePass.ShowDialog()
                Catch ex As Exception
                    gp_ExceptionHandler(ex, False, False)
                End Try
            Case "kExportToExcel"
                fp_ExportToExcel()
            Case "mnuEditFind"
                ' The search screen is opened in its PROJECT mode.
                mdlGProc.gp_LoadSearchScreen("PROJECT")
        End Select
        ' This runs after every case except a paste on the expense log, so Paste Special is
        ' enabled again whenever this handler returns from any other action.
        If Not ((e.Tool.Key = "mnuEditPaste" OrElse e.Tool.Key = "mnuEditPasteSpecial") AndAlso Me.ActiveMdiChild IsNot Nothing AndAlso Me.ActiveMdiChild.Name = "frmExpLog") Then
            Me.MainMenu.Tools("mnuEditPasteSpecial").SharedProps.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' The active child's name selects the grid to export. Budget and estimate forms export the
    ''' activity grid when the tab key is "Service" and the expense grid for any other tab. The PO
    ''' form picks its grid by role: CREATE gives the detail grid and RECEIVE gives the receive
    ''' grid.
    ''' </summary>
    Private Sub fp_ExportToExcel()
        If Me.ActiveMdiChild Is Nothing Then Exit Sub

        Dim gridDEField As UltraGrid
        Dim formName As String = Me.ActiveMdiChild.Name
        'find the grid control
        Select Case formName

            Case "frmSearch"
                gridDEField = frmSearch.DefInstance.gridDetails
            Case "frmEmp"
                gridDEField = frmEmp.DefInstance.gridEmp
            Case "frmClient"
                gridDEField = frmClient.DefInstance.gridClient
            Case "frmActivity"
                gridDEField = frmActivity.DefInstance.gridActivity
            Case "frmExpense"
                gridDEField = frmExpense.DefInstance.gridExpense
            Case "frmFeeShed"
                gridDEField = frmFeeShed.DefInstance.gridFS
            Case "frmFeeSchedExp"
                gridDEField = frmFeeSchedExp.DefInstance.gridFSExp
            Case "frmVendor"
                gridDEField = frmVendor.DefInstance.gridVendor
            Case "frmCliCon"
                gridDEField = frmCliCon.DefInstance.grdCliCon
            Case "frmReminder"
                gridDEField = frmReminder.DefInstance.gridReminder
            Case "frmProject"
                gridDEField = frmProject.DefInstance.gridProject
            Case "frmBudg"
                If (frmBudg.DefInstance.tabBudget.SelectedTab.Key.Trim() = "Service") Then
                    gridDEField = frmBudg.DefInstance.gridBudgetActivity
                Else
                    gridDEField = frmBudg.DefInstance.gridBudgetExpense
                End If
            Case "frmEstimate"
                If (frmEstimate.DefInstance.tabBudget.SelectedTab.Key.Trim() = "Service") Then
                    gridDEField = frmEstimate.DefInstance.gridBudgetActivity
                Else
                    gridDEField = frmEstimate.DefInstance.gridBudgetExpense
                End If
            Case "frmTimeCard"
                gridDEField = frmTimeCard.DefInstance.gridTE
            Case "frmCalView"
                gridDEField = frmCalView.DefInstance.gridWV
            Case "frmExpLog"
                gridDEField = frmExpLog.DefInstance.gridEl
            Case "frmBillSched"
                gridDEField = frmBillSched.DefInstance.gridProgPay
            Case "frmBillRev"
                gridDEField = frmBillRev.DefInstance.gridBR
            Case "frmInvRev"
                gridDEField = frmInvRev.DefInstance.gridIR
            Case "frmManInv"
                gridDEField = frmManInv.DefInstance.gridManInv
            Case "frmPayment"
                gridDEField = frmPayment.DefInstance.gridP
            Case "frmArchiveRestore"
                gridDEField = frmArchiveRestore.DefInstance.GridProjCli
            Case "frmPO"
                Select Case CType(Application.OpenForms("frmPO"), frmPO).frmRole
                    Case frmPO.FormRole.CREATE
                        gridDEField = CType(Application.OpenForms("frmPO"), frmPO).gridPODetail
                    Case frmPO.FormRole.RECEIVE
                        gridDEField = CType(Application.OpenForms("frmPO"), frmPO).gridReciveItems
                End Select

            Case "frmVendorBills"
                gridDEField = CType(Application.OpenForms("frmVendorBills"), frmVendorBills).gridVendorBill
            Case "frmGrouping"
                gridDEField = frmGrouping.DefInstance.gridGrouped
            Case "frmMIED"
                gridDEField = frmMIED.DefInstance.gridED
            Case "frmMITD"
                gridDEField = frmMITD.DefInstance.gridTD
            Case "frmAutoComplete"
        End Select

        Dim lsResult As String
        ' gp_SendToExcel returns a string. An empty result ends the export, and any other value is
        ' passed to gp_Navigate with this form.
        lsResult = gp_SendToExcel(gridDEField)
        If lsResult <> "" Then gp_Navigate(Me, lsResult)

    End Sub

    'makes the form an MDI child, or shows it in the taskbar when non-MDI forms are wanted
    Friend Sub fp_AssignParent(ByRef pForm As Form)

        ' gb_NonMdi chooses between MDI parenting and a taskbar button.
        If gb_NonMdi = False Then
            pForm.MdiParent = Me
        Else 'they want a non-mdi form
            pForm.ShowInTaskbar = True
        End If

        ' The colour is applied in both modes. A minimised form is restored to Normal so it is
        ' visible once attached.
        pForm.BackColor = gc_FormColor
        If pForm.WindowState = FormWindowState.Minimized Then pForm.WindowState = FormWindowState.Normal
    End Sub

#End Region


End Class
