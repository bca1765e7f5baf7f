' Routes the main window's Projects menu to the forms for projects, estimates, budgets, journals,
' assignments and allocations. One handler receives the tool clicks, returns at once while
' fb_IgnoreToolClick is set, and otherwise picks a branch by tool key. Most branches run the same
' gates in order before opening anything: first a licence tier test on gvi_NumOfPaidUsers or the
' product flavour, then, when gb_SecurityOn is set, a pair of permission flags. Only after both
' gates pass is a child form parented through fp_AssignParent, shown, restored if minimized and
' raised. Several branches grey out their toolbar tool while the form loads and re-enable it
' afterwards.
Option Strict Off
Option Explicit On

Imports Infragistics.Win.UltraWinToolbars
Imports System.Windows.Forms

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Project Menu"
    ' Debugging hook to ignore menu tool clicks
    ''' <summary>
    ''' Handles every Projects menu tool, dispatching on e.Tool.Key. Most items first check the paid
    ''' user count, then, when gb_SecurityOn is True, both a form-level and a main-menu permission
    ''' flag. A zero in either flag refuses the item.
    ''' </summary>
    Public Sub mnuProjects(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)

        ' The flag is tested before the key is read, so while it is True no branch runs and no
        ' form opens, whichever tool raised the event.
        If fb_IgnoreToolClick = True Then Exit Sub

        ' A key with no matching Case falls through the Select, and the click does nothing.
        Select Case e.Tool.Key
            Case "kNavBM"
                ' The navigator item has no tier or permission check here.
                fp_LoadNavigator("frmNavBM", "")
            ' This is the tier gate used by most branches. Exactly one paid user gets the Lite
            ' message, two to four users get the Basic message, and five or more pass. With 3
            ' users, the first test fails and 3 < 5 holds, so BasicMessage is shown. A count of 0
            ' or below also gets the Basic message.
            Case "mnuDocManagement"
                'If they do not have at least 5 users then give them the not available message.
                If gvi_NumOfPaidUsers = 1 Then
                    MsgBox(My.Resources.LiteMessage, MsgBoxStyle.Information, My.Resources.ApplicationName)
                    Exit Sub
                ElseIf gvi_NumOfPaidUsers < 5 Then
                    MsgBox(My.Resources.BasicMessage, MsgBoxStyle.Information, My.Resources.ApplicationName)
                    Exit Sub
                End If
                ' The tool is disabled while the form is built, so a second click cannot start a
                ' second load. The Finally below restores it on every exit from the Try, including
                ' the Catch.
                MainMenu.Tools("KDocMng").SharedProps.Enabled = False

                Try
                    ' fDocMang is kept between clicks, giving three cases. With no form yet, one
                    ' is built. If the form is still visible, it is only raised. If it exists but
                    ' is hidden or disposed, it is disposed and a new one is built.
                    If fDocMang Is Nothing Then
                        fDocMang = New frmDocManagement
                        fp_AssignParent(fDocMang)
                        fDocMang.Show()
                        If fDocMang.WindowState = FormWindowState.Minimized Then
                            fDocMang.WindowState = FormWindowState.Normal
                        End If
                        fDocMang.BringToFront()
                        ' Read permission is checked only after Show. When it is False, the form
                        ' is disposed but fDocMang still refers to it. A disposed form reports
                        ' Visible as False, so the next click takes the Else branch and builds a
                        ' fresh instance.
                        If fDocMang.fbAllowRead = False Then
                            fDocMang.Dispose()
                        End If

                    ElseIf fDocMang.Visible Then
                        fDocMang.BringToFront()
                    Else
                        ' The old form is disposed before the field is replaced, so the hidden
                        ' window's handle is released instead of lingering until collection.
                        fDocMang.Dispose()
                        fDocMang = Nothing
                        fDocMang = New frmDocManagement
                        fp_AssignParent(fDocMang)
                        fDocMang.Show()
                        If fDocMang.WindowState = FormWindowState.Minimized Then
                            fDocMang.WindowState = FormWindowState.Normal
                        End If
                        fDocMang.BringToFront()
                        If fDocMang.fbAllowRead = False Then
                            fDocMang.Dispose()
                        End If
                    End If
                Catch myException As System.Exception
                    ' The caught exception is neither shown nor kept; only this fixed text reaches
                    ' the user.
                    MsgBox("Problem Loading Document Management. Please Contact technical Support", MsgBoxStyle.Information, My.Resources.ApplicationName)
                Finally
                    MainMenu.Tools("KDocMng").SharedProps.Enabled = True
                End Try
            Case "mnuProjectsReview"
                ' The Review item runs no tier or permission check in this handler. DefInstance
                ' may return Nothing, in which case nothing is shown, but the tool is still
                ' re-enabled below.
                Dim LProj As frmProject
                MainMenu.Tools("kProj").SharedProps.Enabled = False
                LProj = frmProject.DefInstance()
                If LProj IsNot Nothing Then
                    fp_AssignParent(LProj)
                    LProj.Show()
                    ' Show leaves a minimized form minimized, so the state is set to Normal before
                    ' BringToFront. The same restore-then-raise pattern recurs in most branches.
                    If LProj.WindowState = FormWindowState.Minimized Then
                        LProj.WindowState = FormWindowState.Normal
                    End If
                    LProj.BringToFront()
                End If

                MainMenu.Tools("kProj").SharedProps.Enabled = True

            ' Estimates need five or more paid users and, when security is on, both
            ' gi_EstimateSec(0) and gi_MainSec(33) must be nonzero.
            Case "mnuProjectsEstimate"
                If gvi_NumOfPaidUsers = 1 Then
                    MessageBox.Show(My.Resources.LiteMessage, My.Resources.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                ElseIf gvi_NumOfPaidUsers < 5 Then
                    MessageBox.Show(My.Resources.BasicMessage, My.Resources.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                Else
                    ' VB's And and Or evaluate both sides, so both array elements are read even
                    ' when security is off, and both arrays must already hold those indexes. With
                    ' security on, EstimateSec(0)=1 and MainSec(33)=0 make the Or True, so the
                    ' message is shown and nothing opens.
                    If gb_SecurityOn = True And (gi_EstimateSec(0) = 0 Or gi_MainSec(33) = 0) Then
                        'Display message that user doesn't have permission
                        MessageBox.Show(My.Resources.MsgPermissions, My.Resources.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                    MainMenu.Tools("KEstimate").SharedProps.Enabled = False
                    ' The main window is repainted so that the disabled tool is drawn greyed
                    ' before the form's load begins.
                    Me.Refresh()
                    Dim lEstimate As frmEstimate

                    lEstimate = frmEstimate.DefInstance()
                    If lEstimate IsNot Nothing Then
                        fp_AssignParent(lEstimate)
                        lEstimate.Show()
                        If lEstimate.WindowState = FormWindowState.Minimized Then
                            lEstimate.WindowState = FormWindowState.Normal
                        End If
                        lEstimate.BringToFront()
                    End If

                    ' The tool is re-enabled whether or not DefInstance returned a form.
                    MainMenu.Tools("KEstimate").SharedProps.Enabled = True
                End If

            ' Budgets refuse only the single-user tier. Two to four users go on to the permission
            ' check, unlike the Estimate branch, which stops them with the Basic message.
            Case "mnuProjectsBudget"
                If gvi_NumOfPaidUsers = 1 Then
                    MessageBox.Show(My.Resources.LiteMessage, My.Resources.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    ' gb_formLoaded is cleared on both refusal paths of this branch, while the
                    ' success path leaves it alone here.
                    gb_formLoaded = False
                    Exit Sub

                Else
                    'Is SecurityOn and if so then if not an admin with no rights to Budgets or rights to budgets but permissions denies rights to Forms
                    If gb_SecurityOn = True And (gi_MainSec(5) = 0 Or gi_BudgetSec(0) = 0) Then
                        'Display message that user doesn't have permission
                        MessageBox.Show(My.Resources.MsgPermissions, My.Resources.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        gb_formLoaded = False
                        Exit Sub
                    End If
                    MainMenu.Tools("kBudget").SharedProps.Enabled = False
                    Me.Refresh()
                    Dim lBudget As frmBudg

                    lBudget = frmBudg.DefInstance()
                    If lBudget IsNot Nothing Then
                        fp_AssignParent(lBudget)
                        lBudget.Show()
                        If lBudget.WindowState = FormWindowState.Minimized Then
                            lBudget.WindowState = FormWindowState.Normal
                        End If
                        lBudget.BringToFront()
                    End If

                    MainMenu.Tools("kBudget").SharedProps.Enabled = True
                End If
            Case "mnuProjectControl"
                ' Project Control also refuses only the single-user tier, and it has no
                ' security-flag check in this handler.
                If gvi_NumOfPaidUsers = 1 Then
                    MsgBox(My.Resources.LiteMessage, MsgBoxStyle.Information, My.Resources.ApplicationName)
                    Exit Sub
                Else
                    MainMenu.Tools("kProjCtrl").SharedProps.Enabled = False
                    Me.Refresh()

                    Dim lProjMan As frmprojectCtrl

                    ' DefInstance is called with False here. The returned form reports through
                    ' NoProjects whether the database holds any project.
                    lProjMan = frmprojectCtrl.DefInstance(False)
                    If lProjMan IsNot Nothing Then
                        fp_AssignParent(lProjMan)
                        'If NoProjects is set then there isn't a project in the database
                        If lProjMan.NoProjects = True Then
                            ' gs_Project_CusLabels(0) is the label shown for a project, made
                            ' plural by appending "s". A label of Job gives "There are no Jobs in
                            ' the database".
                            MsgBox("There are no " & gs_Project_CusLabels(0) & "s in the database", MsgBoxStyle.Information, My.Resources.ApplicationName)
                            ' The form is disposed at once, so no empty control window is left
                            ' behind. The tool is still re-enabled below.
                            lProjMan.Dispose()
                        Else
                            lProjMan.RoleisEmpControl = False
                            ' The first view row is chosen before Show, and after Show the combo
                            ' is hidden, so this entry point always opens in that view. The
                            ' caption uses the same custom label, for example "Job Control".
                            lProjMan.cmbViewBy.SelectedRow = lProjMan.cmbViewBy.Rows(0)
                            lProjMan.Text = gs_Project_CusLabels(0) & " Control"
                            lProjMan.Show()
                            lProjMan.cmbViewBy.Visible = False

                            If lProjMan.WindowState = FormWindowState.Minimized Then
                                lProjMan.WindowState = FormWindowState.Normal
                            End If
                            lProjMan.BringToFront()
                        End If
                    End If
                    MainMenu.Tools("kProjCtrl").SharedProps.Enabled = True
                End If
            Case "mnuProjectJournal"
                'If they do not have at least 5 users then give them the not available message.
                If gvi_NumOfPaidUsers = 1 Then
                    MsgBox(My.Resources.LiteMessage, MsgBoxStyle.Information, My.Resources.ApplicationName)
                    Exit Sub
                ElseIf gvi_NumOfPaidUsers < 5 Then
                    MsgBox(My.Resources.BasicMessage, MsgBoxStyle.Information, My.Resources.ApplicationName)
                    Exit Sub
                End If
                If gb_SecurityOn = True And (gi_ProjectJournalSec(0) = 0 Or gi_MainSec(42) = 0) Then
                    'Display message that user doesn't have permission
                    MessageBox.Show(My.Resources.MsgPermissions, My.Resources.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                ' The journal branch neither disables its tool nor restores a minimized window,
                ' unlike the branches around it.
                fp_AssignParent(frmViewProjectJournal)
                frmViewProjectJournal.Show()
                frmViewProjectJournal.BringToFront()
            Case "kJrnlCategory"
                If gvi_NumOfPaidUsers = 1 Then
                    MessageBox.Show(My.Resources.LiteMessage, My.Resources.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                ElseIf gvi_NumOfPaidUsers < 5 Then
                    MessageBox.Show(My.Resources.BasicMessage, My.Resources.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                Else
                    If gb_SecurityOn = True And (gi_PJCategorySec(0) = 0 Or gi_MainSec(48) = 0) Then
                        'Display message that user doesn't have permission
                        MessageBox.Show(My.Resources.MsgPermissions, My.Resources.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If

                    ' A new form is created on every click, so repeated clicks open several
                    ' category windows.
                    Dim lProjJournalCategory As New frmProjectJournalCategory
                    fp_AssignParent(lProjJournalCategory)
                    lProjJournalCategory.Show()

                    If lProjJournalCategory.WindowState = FormWindowState.Minimized Then
                        lProjJournalCategory.WindowState = FormWindowState.Normal
                    End If
                    lProjJournalCategory.BringToFront()
                End If

            ' Five keys share this form and this permission pair, gi_AssignSec(0) with
            ' gi_MainSec(52). They also share the same five-user tier gate.
            Case "kAssign"
                'If they do not have at least 5 users then give them the not available message.
                If gvi_NumOfPaidUsers = 1 Then
                    MsgBox(My.Resources.LiteMessage, MsgBoxStyle.Information, My.Resources.ApplicationName)
                    Exit Sub
                ElseIf gvi_NumOfPaidUsers < 5 Then
                    MsgBox(My.Resources.BasicMessage, MsgBoxStyle.Information, My.Resources.ApplicationName)
                    Exit Sub
                End If
                If gb_SecurityOn = True And (gi_AssignSec(0) = 0 Or gi_MainSec(52) = 0) Then
                    'Display message that user doesn't have permission
                    MessageBox.Show(My.Resources.MsgPermissions, My.Resources.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                fp_AssignParent(frmAssign)
                ' The shared connection cnGlobal is handed to the form before Show, so it is in
                ' place by the time the form is displayed.
                frmAssign.myConn = cnGlobal
                frmAssign.Show()
                If frmAssign.WindowState = FormWindowState.Minimized Then
                    frmAssign.WindowState = FormWindowState.Normal
                Else
                    ' A minimized form is restored without a BringToFront call. Otherwise the form
                    ' is raised only if it is visible.
                    If frmAssign.Visible Then frmAssign.BringToFront()
                End If
                Me.Refresh()

            ' This branch repeats kAssign's gates and connection. The four view keys differ only
            ' in the cmbViewBy row they select after Show: SFS row 0, EFS row 1, Budget row 2 and
            ' Estimate row 3. kAssign selects no row.
            Case "kProjectSFS"
                'If they do not have at least 5 users then give them the not available message.
                If gvi_NumOfPaidUsers = 1 Then
                    MsgBox(My.Resources.LiteMessage, MsgBoxStyle.Information, My.Resources.ApplicationName)
                    Exit Sub
                ElseIf gvi_NumOfPaidUsers < 5 Then
                    MsgBox(My.Resources.BasicMessage, MsgBoxStyle.Information, My.Resources.ApplicationName)
                    Exit Sub
                End If
                If gb_SecurityOn = True And (gi_AssignSec(0) = 0 Or gi_MainSec(52) = 0) Then
                    'Display message that user doesn't have permission
                    MessageBox.Show(My.Resources.MsgPermissions, My.Resources.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                fp_AssignParent(frmAssign)
                frmAssign.myConn = cnGlobal
                frmAssign.Show()
                frmAssign.cmbViewBy.SelectedRow = frmAssign.cmbViewBy.Rows(0)
                If frmAssign.WindowState = FormWindowState.Minimized Then
                    frmAssign.WindowState = FormWindowState.Normal
                Else
                    If frmAssign.Visible Then frmAssign.BringToFront()
                End If
                Me.Refresh()

            Case "KProjectEFS"
                'If they do not have at least 5 users then give them the not available message.
                If gvi_NumOfPaidUsers = 1 Then
                    MsgBox(My.Resources.LiteMessage, MsgBoxStyle.Information, My.Resources.ApplicationName)
                    Exit Sub
                ElseIf gvi_NumOfPaidUsers < 5 Then
                    MsgBox(My.Resources.BasicMessage, MsgBoxStyle.Information, My.Resources.ApplicationName)
                    Exit Sub
                End If
                If gb_SecurityOn = True And (gi_AssignSec(0) = 0 Or gi_MainSec(52) = 0) Then
                    'Display message that user doesn't have permission
                    MessageBox.Show(My.Resources.MsgPermissions, My.Resources.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                fp_AssignParent(frmAssign)
                frmAssign.myConn = cnGlobal
                frmAssign.Show()
                frmAssign.cmbViewBy.SelectedRow = frmAssign.cmbViewBy.Rows(1)
                If frmAssign.WindowState = FormWindowState.Minimized Then
                    frmAssign.WindowState = FormWindowState.Normal
                Else
                    If frmAssign.Visible Then frmAssign.BringToFront()
                End If
                Me.Refresh()

            Case "kProjectBudget"
                'If they do not have at least 5 users then give them the not available message.
                If gvi_NumOfPaidUsers = 1 Then
                    MsgBox(My.Resources.LiteMessage, MsgBoxStyle.Information, My.Resources.ApplicationName)
                    Exit Sub
                ElseIf gvi_NumOfPaidUsers < 5 Then
                    MsgBox(My.Resources.BasicMessage, MsgBoxStyle.Information, My.Resources.ApplicationName)
                    Exit Sub
                End If
                If gb_SecurityOn = True And (gi_AssignSec(0) = 0 Or gi_MainSec(52) = 0) Then
                    'Display message that user doesn't have permission
                    MessageBox.Show(My.Resources.MsgPermissions, My.Resources.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                fp_AssignParent(frmAssign)
                frmAssign.myConn = cnGlobal
                frmAssign.Show()
                frmAssign.cmbViewBy.SelectedRow = frmAssign.cmbViewBy.Rows(2)
                If frmAssign.WindowState = FormWindowState.Minimized Then
                    frmAssign.WindowState = FormWindowState.Normal
                Else
                    If frmAssign.Visible Then frmAssign.BringToFront()
                End If
                Me.Refresh()
            Case "kProjectEstimate"
                'If they do not have at least 5 users then give them the not available message.
                If gvi_NumOfPaidUsers = 1 Then
                    MsgBox(My.Resources.LiteMessage, MsgBoxStyle.Information, My.Resources.ApplicationName)
                    Exit Sub
                ElseIf gvi_NumOfPaidUsers < 5 Then
                    MsgBox(My.Resources.BasicMessage, MsgBoxStyle.Information, My.Resources.ApplicationName)
                    Exit Sub
                End If
                If gb_SecurityOn = True And (gi_AssignSec(0) = 0 Or gi_MainSec(52) = 0) Then
                    'Display message that user doesn't have permission
                    MessageBox.Show(My.Resources.MsgPermissions, My.Resources.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                fp_AssignParent(frmAssign)
                frmAssign.myConn = cnGlobal
                frmAssign.Show()
                ' Rows(3) is read after Show, so by then the combo must hold at least four rows,
                ' or the index fails.
                frmAssign.cmbViewBy.SelectedRow = frmAssign.cmbViewBy.Rows(3)
                If frmAssign.WindowState = FormWindowState.Minimized Then
                    frmAssign.WindowState = FormWindowState.Normal
                Else
                    If frmAssign.Visible Then frmAssign.BringToFront()
                End If
                Me.Refresh()
            ' Allocation gates on the product flavour rather than the five-user count. One paid
            ' user still gets the Lite message, but any other count passes unless gs_ProdFlavor is
            ' "BAS". A 3-user licence of another flavour therefore reaches the permission check.
            Case "kAllocateUnits"
                If gvi_NumOfPaidUsers = 1 Then
                    MsgBox(My.Resources.LiteMessage, MsgBoxStyle.Information, My.Resources.ApplicationName)
                    Exit Sub
                ElseIf TimeLockRegLic.gs_ProdFlavor = "BAS" Then
                    MsgBox(My.Resources.BasicMessage, MsgBoxStyle.Information, My.Resources.ApplicationName)
                    Exit Sub
                End If
                ' The allocation permission pair is gi_AllocateHoursUnits(0) with gi_MainSec(54),
                ' and either one being 0 refuses the item when security is on.
                If gb_SecurityOn = True And (gi_AllocateHoursUnits(0) = 0 Or gi_MainSec(54) = 0) Then
                    'Display message that user doesn't have permission
                    MessageBox.Show(My.Resources.MsgPermissions, My.Resources.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                fp_AssignParent(frmAllocate)
                frmAllocate.Show()
                If frmAllocate.WindowState = FormWindowState.Minimized Then
                    frmAllocate.WindowState = FormWindowState.Normal
                Else
                    If frmAllocate.Visible Then frmAllocate.BringToFront()
                End If
                ' The main window is repainted after the child form has been shown, restored or
                ' raised.
                Me.Refresh()

        End Select
    End Sub
#End Region


End Class
