' Routes clicks on the wizards toolbar menu to the matching setup wizard; each wizard comes from
' its own library. The handler reads the key of the clicked tool. For most keys it first checks
' three permission entries in the shared security arrays when security is on. It then creates the
' wizard, copies the shared connection string, form color and user details into it, and calls its
' launch method. Any exception from building or launching a wizard goes to the shared exception
' handler and ends the handler. Installs with exactly one paid user are turned away before any key
' is read.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.Strings
Imports VB = Microsoft.VisualBasic
Imports System.Data.OleDb
Imports BillQuick2011.My.Resources
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Drawing.Printing
Imports BQActivityWiz2011
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Handles a toolbar tool click. Only the tool key in the event arguments decides what opens;
    ''' the sender is not used.
    ''' </summary>
    Public Sub mnuWizards(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)

        ' Only a count of exactly 1 stops here. A count of 0 or 2 goes on to the key switch. This
        ' check blocks every wizard below, including the invoice wizard and the company interview.
        If gvi_NumOfPaidUsers = 1 Then
            MsgBox(LiteMessage, MsgBoxStyle.Information, ApplicationName)
            Exit Sub
        End If

        Dim strtag As String
        ' The click arguments are cast to their ToolEventArgs base to reach the tool's Key. A key
        ' with no matching Case falls through the Select and does nothing.
        strtag = CType(e, Infragistics.Win.UltraWinToolbars.ToolEventArgs).Tool.Key

        Select Case strtag
            Case "kBQTS"
                gp_BQTSWizLaunch()

            Case "menuPhasedInv"
                ' When security is on, a zero in any one of the three entries refuses access. For
                ' example, gi_MainSec(4)=1, gi_BillReviewSec(0)=1 and gi_BillReviewSec(8)=0 show
                ' the permissions message and exit.
                If gb_SecurityOn And (CDbl(gi_MainSec(4)) = 0 Or CDbl(gi_BillReviewSec(0)) = 0 Or CDbl(gi_BillReviewSec(8)) = 0) Then
                    MessageBox.Show(MsgPermissions, ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                ' Runs only after the permission check passes, so a refused user never triggers
                ' the billing message check.
                gp_CheckForMessages(gs_UserID, MessageActionType.DOES_BILLING, "")

                Try
                    ' The journal form is not shown here. It is set up as an insert-mode journal
                    ' of type 6 with a blank project and link for the current user, then handed to
                    ' the phased-invoice wizard's constructor, which holds on to it.
                    Dim lfrmJournal As New frmProjectJournal(True)
                    Dim lPhasedInv As BQPhasedInv2011.FrmPhasedInv

                    lfrmJournal.bInsertMode = True
                    lfrmJournal.MaximizeBox = False
                    lfrmJournal.MinimizeBox = False
                    lfrmJournal.StartPosition = FormStartPosition.CenterScreen

                    lfrmJournal.ls_ProjectID = ""
                    lfrmJournal.ln_JournalType = 6
                    lfrmJournal.ls_EmployeeID = gs_UserID
                    lfrmJournal.ls_LinkID = ""

                    lPhasedInv = New BQPhasedInv2011.FrmPhasedInv(lfrmJournal)
                    lPhasedInv.ConnectString = gs_ConnectString
                    lPhasedInv.FormBackColor = gc_FormColor
                    ' Unlike the employee, client and project wizards, this one gets no parent
                    ' form. Instead the security flag and user ID are passed straight into its
                    ' launch call.
                    lPhasedInv.LaunchMe(True, gb_SecurityOn, gs_UserID, "BQ2011", "SOFTWARE\BQE\BQ2011\", gsHelpFilePath)
                    ' Clearing the variable only drops this method's reference to the wizard.
                    lPhasedInv = Nothing
                Catch ex As System.Exception
                    gp_ExceptionHandler(ex, False, False)
                    Exit Sub
                End Try

            Case "menuEmployee"
                ' Same three-entry permission pattern: main entry 9 plus employee entries 0 and 3.
                If gb_SecurityOn And (CDbl(gi_MainSec(9)) = 0 Or CDbl(gi_EmployeeSec(0)) = 0 Or CDbl(gi_EmployeeSec(3)) = 0) Then
                    MessageBox.Show(MsgPermissions, ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                Try
                    Dim lPhasedInv As BQEmployeeWiz2011.EmployeeWiz
                    lPhasedInv = New BQEmployeeWiz2011.EmployeeWiz
                    lPhasedInv.ConnectString = gs_ConnectString '- Provides DB connection string
                    lPhasedInv.ParentMDIForm = Me '- Provides the parent form to your child form
                    lPhasedInv.FormBackColor = gc_FormColor '- Background color
                    lPhasedInv.LaunchMe("BQ2011", "SOFTWARE\BQE\BQ2011\", gsHelpFilePath)
                    lPhasedInv = Nothing
                Catch ex As System.Exception
                    gp_ExceptionHandler(ex, False, False)
                    Exit Sub
                End Try

            Case "menuClient"
                ' Client access uses main entry 6 plus client entries 0 and 3.
                If gb_SecurityOn And (CDbl(gi_MainSec(6)) = 0 Or CDbl(gi_ClientSec(0)) = 0 Or CDbl(gi_ClientSec(3)) = 0) Then
                    MessageBox.Show(MsgPermissions, ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                Try
                    Dim lPhasedInv As BQClientWiz2011.ClientWiz
                    lPhasedInv = New BQClientWiz2011.ClientWiz
                    lPhasedInv.ConnectString = gs_ConnectString
                    lPhasedInv.ParentMDIForm = Me
                    lPhasedInv.FormBackColor = gc_FormColor
                    lPhasedInv.LaunchMe("BQ2011", "SOFTWARE\BQE\BQ2011\", gsHelpFilePath)
                    lPhasedInv = Nothing
                Catch ex As System.Exception
                    gp_ExceptionHandler(ex, False, False)
                    Exit Sub
                End Try

            Case "menuProject"
                ' Project access uses main entry 16 plus project entries 0 and 3.
                If gb_SecurityOn And (CDbl(gi_MainSec(16)) = 0 Or CDbl(gi_ProjectSec(0)) = 0 Or CDbl(gi_ProjectSec(3)) = 0) Then
                    MessageBox.Show(MsgPermissions, ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                Try
                    Dim lPhasedInv As BQProjectWiz2011.ProjectWiz
                    lPhasedInv = New BQProjectWiz2011.ProjectWiz()
                    lPhasedInv.ConnectString = gs_ConnectString '- Provides DB connection string
                    lPhasedInv.ParentMDIForm = Me '- Provides the parent form to your child form
                    lPhasedInv.FormBackColor = gc_FormColor '- Background color
                    lPhasedInv.LaunchMe("BQ2011", "SOFTWARE\BQE\BQ2011\", gsHelpFilePath)
                    lPhasedInv = Nothing
                Catch ex As System.Exception
                    gp_ExceptionHandler(ex, False, False)
                    Exit Sub
                End Try

            Case "mnuACWizard"
                ' Activity access uses main entry 1 plus activity entries 0 and 3.
                If gb_SecurityOn And (CDbl(gi_MainSec(1)) = 0 Or CDbl(gi_ActivitySec(0)) = 0 Or CDbl(gi_ActivitySec(3)) = 0) Then
                    MessageBox.Show(MsgPermissions, ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                Try
                    ' Besides the common settings, the activity wizard gets the data provider, the
                    ' logged-in user, the security flag and the paid-user count, all set before
                    ' LaunchMe.
                    Dim lActivityWiz As ActivityWiz = New ActivityWiz()
                    lActivityWiz.ConnectString = gs_ConnectString
                    lActivityWiz.ParentMDIForm = Me
                    lActivityWiz.DataProvider = gs_DataProvider
                    lActivityWiz.LoggedUser = gs_UserID
                    lActivityWiz.SecurityON = gb_SecurityOn
                    lActivityWiz.NumberOfPaidUsers = gvi_NumOfPaidUsers
                    lActivityWiz.FormBackColor = gc_FormColor
                    lActivityWiz.LaunchMe("BQ2011", "SOFTWARE\BQE\BQ2011\", gsHelpFilePath)
                    lActivityWiz = Nothing
                Catch ex As System.Exception
                    gp_ExceptionHandler(ex, False, False)
                    Exit Sub
                End Try
            Case "mnuExpWizard"
                ' Expense access uses main entry 21 plus expense-code entries 0 and 3.
                If gb_SecurityOn And (CDbl(gi_MainSec(21)) = 0 Or CDbl(gi_ExpenseCodeSec(0)) = 0 Or CDbl(gi_ExpenseCodeSec(3)) = 0) Then
                    MessageBox.Show(MsgPermissions, ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                Try
                    ' Set up the same way as the activity wizard, with provider, user, security
                    ' flag and paid-user count.
                    Dim lExpenseWiz As BQExpenseWiz2011.ExpenseWiz = New BQExpenseWiz2011.ExpenseWiz()
                    lExpenseWiz.ConnectString = gs_ConnectString
                    lExpenseWiz.ParentMDIForm = Me
                    lExpenseWiz.DataProvider = gs_DataProvider
                    lExpenseWiz.LoggedUser = gs_UserID
                    lExpenseWiz.SecurityON = gb_SecurityOn
                    lExpenseWiz.NumberOfPaidUsers = gvi_NumOfPaidUsers
                    lExpenseWiz.FormBackColor = gc_FormColor
                    lExpenseWiz.LaunchMe("BQ2011", "SOFTWARE\BQE\BQ2011\", gsHelpFilePath)
                    lExpenseWiz = Nothing
                Catch ex As System.Exception
                    gp_ExceptionHandler(ex, False, False)
                    Exit Sub
                End Try
            Case "mnuSFSWiz"
                ' Service fee schedule access uses main entry 11 plus fee-schedule entries 0 and
                ' 3.
                If gb_SecurityOn And (CDbl(gi_MainSec(11)) = 0 Or CDbl(gi_FeeScheduleSec(0)) = 0 Or CDbl(gi_FeeScheduleSec(3)) = 0) Then
                    MessageBox.Show(MsgPermissions, ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                Try
                    ' Launched like the phased-invoice wizard: no parent form, and security and
                    ' user passed in the launch call.
                    Dim lSFS As BQSFSWiz2011.FrmSFSWiz
                    lSFS = New BQSFSWiz2011.FrmSFSWiz
                    lSFS.ConnectString = gs_ConnectString
                    lSFS.FormBackColor = gc_FormColor
                    lSFS.LaunchMe(True, gb_SecurityOn, gs_UserID, "BQ2011", "SOFTWARE\BQE\BQ2011\", gsHelpFilePath)
                    lSFS = Nothing
                Catch ex As System.Exception
                    gp_ExceptionHandler(ex, False, False)
                    Exit Sub
                End Try

            Case "mnuEFSWiz"
                ' Expense fee schedule access uses main entry 12 plus expense fee-schedule entries
                ' 0 and 3.
                If gb_SecurityOn And (CDbl(gi_MainSec(12)) = 0 Or CDbl(gi_FeeScheduleExpSec(0)) = 0 Or CDbl(gi_FeeScheduleExpSec(3)) = 0) Then
                    MessageBox.Show(MsgPermissions, ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                Try
                    Dim lEFS As BQEFSWiz2011.FrmEFSWiz
                    lEFS = New BQEFSWiz2011.FrmEFSWiz
                    lEFS.ConnectString = gs_ConnectString
                    lEFS.FormBackColor = gc_FormColor
                    lEFS.LaunchMe(True, gb_SecurityOn, gs_UserID, "BQ2011", "SOFTWARE\BQE\BQ2011\", gsHelpFilePath)
                    lEFS = Nothing
                Catch ex As System.Exception
                    gp_ExceptionHandler(ex, False, False)
                    Exit Sub
                End Try

            Case "MnuInterview"

                ' The first status bar panel is cleared before the permission check, so it is
                ' blank even when access is refused.
                sbFrmMain.Items(0).Text = System.String.Empty

                ' Only company entry 0 is checked, and gb_SecurityOn is not consulted. A zero
                ' entry blocks the interview even with security off.
                If CDbl(gi_CompanySec(0)) = 0 Then
                    MessageBox.Show(MsgPermissions, ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                Try
                    ' These settings are assigned through the class name, not an instance, so they
                    ' are shared values that stay in place between launches. They must all be set
                    ' before StartWizard is called.
                    BQCompanyWiz2011.clsCompanyWiz.CurrentUser = gs_UserID
                    BQCompanyWiz2011.clsCompanyWiz.ConnectionString = gs_ConnectString
                    BQCompanyWiz2011.clsCompanyWiz.Provider = gs_DataProvider
                    ' Asks for a modal wizard, with the main form given as its parent just below.
                    BQCompanyWiz2011.clsCompanyWiz.ShowAsModal = True
                    BQCompanyWiz2011.clsCompanyWiz.ParentMDIForm = Me
                    BQCompanyWiz2011.clsCompanyWiz.FormBackColor = gc_FormColor
                    BQCompanyWiz2011.clsCompanyWiz.StartWizard("BQ2011", "SOFTWARE\BQE\BQ2011\", gsHelpFilePath)

                Catch ex As System.Exception
                    gp_ExceptionHandler(ex, False, False)
                    Exit Sub
                End Try
            Case "mnuBAWWiz"
                ' No permission check or exception handling happens here; the invoice wizard key
                ' is passed straight to the helper method.
                Call lp_CallInvoiceWizard()
        End Select
    End Sub

End Class
