' Handles two groups of main-window toolbar clicks, each dispatched on the clicked tool's Key.
' mnuHelp opens the splash form as an about box, shows help topics or the help index, opens
' support pages in the default browser, or runs the update check. mnuActivity fills in the report
' filter form obtained from frmRptFilter.DefInstance, then shows and activates it. The settings it
' fills in are a report file path, which check-box filters are visible and the codes they take, a
' date field, and up to three combo filters, each with a caption, a filtered field, a key column
' and a row-source query. Both methods read module globals such as gs_ReportDir, gsHelpFilePath
' and the custom label arrays.
#Region "Imports"
Imports BQUserManagment2011.clsUserAccessMain
Imports BQClientWiz2011
Imports Outlook = Microsoft.Office.Interop.Outlook
Imports System.Data.OleDb
Imports BQInstrument2011.clsTables
Imports System.IO
Imports BQActivityWiz2011
Imports System.Math
Imports BQEmployeeWiz2011
Imports BQBudgetItemWiz2011
Imports BQExpenseWiz2011
Imports BQEFSWiz2011
Imports BQSFSWiz2011
Imports BQBillingRateWiz2011
Imports BQCCProcess2011
Imports BQAutoComplete2011
Imports BQInvoicesToLedesExportWiz2011.clsBQInvoicesToLedesExport
Imports BQMessageBox2011
Imports Infragistics.Win.UltraWinListView
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.Misc
Imports Infragistics.Win.UltraWinTree
Imports Infragistics.Win.UltraWinTabControl
Imports BQQBClient2011
Imports BQQBWizard2011
Imports ZenbeVo
Imports BQPTSmartMatch2011
Imports BQMYOBSmartMatch2011
Imports BQBQSmartMatch2011

#End Region

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form
#Region "Dimmings..."

#End Region

#Region "Helper Procedures..."

    ''' <summary>
    ''' Case labels are matched exactly, including letter case, against e.Tool.Key, and keys not
    ''' listed do nothing. Exceptions from the help calls and browser launches are caught and
    ''' discarded, so they do not propagate out of the click handler.
    ''' </summary>
    Public Sub mnuHelp(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        Const PROCNAME As String = "mnuHelp"
        Dim frmSplash As frmSplash

        Select Case e.Tool.Key
            Case "mnuHelpAbout"
                ' Repaints the main form before the splash form is created and shown on top of it.
                Me.Refresh()
                frmSplash = New frmSplash
                If frmSplash IsNot Nothing Then
                    ' These flags are set before Show, so they are already in place when the form
                    ' appears. The progress label and progress bar are hidden because nothing is
                    ' being loaded when the form is opened from the menu.
                    frmSplash.isCalledFromMenu = True
                    frmSplash.Visible = False
                    frmSplash.lblProgress.Visible = False
                    frmSplash.pbLoad.Visible = False
                    frmSplash.Visible = True
                    frmSplash.Show()
                    frmSplash.BringToFront()
                End If


            Case "mnuHelpFAQ"
                Try
                    ' Opens help topic 312 through the shared gp_ShowHelp helper, with the main
                    ' form as owner.
                    mdlGProc.gp_ShowHelp(312, Me)
                Catch ex As Exception
                End Try

            Case "mnuHelpContents"
                ' Clears the text of the first status bar panel, then opens the contents topic, id
                ' 1.
                sbFrmMain.Items(0).Text = ""
                Try
                    mdlGProc.gp_ShowHelp(1, Me)
                Catch ex As Exception
                End Try
            Case "kSupport"
                Try
                    ' Passing a URL to Process.Start opens it through the shell in the default
                    ' browser. Any failure, such as having no registered handler, is swallowed.
                    Process.Start(New ProcessStartInfo("http://www.support-portal.example/Support.asp?pageId=Home"))
                Catch ex As Exception

                End Try
            Case "kDownload"
                Try
                    Process.Start(New ProcessStartInfo("http://www.support-portal.example/Support.asp?pageId=Download"))
                Catch ex As Exception

                End Try

            Case "mnuHelpSearch"
                Try
                    ' Shows the index of the help file whose path is held in gsHelpFilePath.
                    Help.ShowHelpIndex(Me, gsHelpFilePath)
                Catch ex As Exception
                End Try
            Case "mnuGetUpdates"
                ' The tool is disabled for the length of the synchronous gp_GetUpdates call so it
                ' cannot be clicked again meanwhile. No Try surrounds the call, so an exception
                ' from it would leave the tool disabled.
                Me.MainMenu.Tools("mnuGetUpdates").SharedProps.Enabled = False
                gp_GetUpdates(False)
                Me.MainMenu.Tools("mnuGetUpdates").SharedProps.Enabled = True
        End Select
    End Sub

#End Region

#Region "Activity..."
    ''' <summary>
    ''' The key is lower-cased before matching, which is why the case labels are written in lower
    ''' case. A key with no matching case skips all configuration but still reaches the Show calls
    ''' at the end.
    ''' </summary>
    Public Sub mnuActivity(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        Const PROCNAME As String = "mnuActivity"

        Dim frm As frmRptFilter
        Dim sSQLStr As String
        ' Every setting below goes onto this DefInstance form, and that same reference is the one
        ' shown at the end.
        frm = frmRptFilter.DefInstance
        fp_AssignParent(frmRptFilter.DefInstance)

        Select Case e.Tool.Key.ToLower
            ' Both summaries share one filter layout over TimeExpense fields. The key is tested
            ' again to choose the report file and overtime flag here, and the third filter's
            ' source further down.
            Case "mnuactivitysummary", "mnuexpensesummary"
                If e.Tool.Key.ToLower = "mnuactivitysummary" Then
                    frm.fs_ReportName = gs_ReportDir & "Activity\Activity summary.rpt"
                    frm.blnOTVisible = True
                    frm.strOT = "TX"
                Else
                    frm.fs_ReportName = gs_ReportDir & "TimeExpense\Expense Summary.rpt"
                    frm.blnOTVisible = False
                End If

                frm.blnClientsVisible = False
                frm.blnProjectsVisible = False
                frm.blnBillableVisible = True
                frm.strBillable = "TX"
                frm.blnBilledVisible = True
                frm.strBilled = "TX"
                frm.blnApprovedVisible = True
                frm.strApproved = "TX"
                frm.dateVisible1 = True
                frm.dateVisible2 = False

                frm.filterVisible1 = True
                frm.filterVisible2 = True
                frm.filterVisible3 = True

                frm.dateCaption1 = "All Dates"
                frm.dateField1 = "TimeExpense.TEDate"

                ' Captions are built from element 0 of the custom label arrays. For example, a
                ' project label of Job gives All Jobs.
                frm.filterCaption1 = "All " & gs_Project_CusLabels(0) & "s"
                frm.filterCaption2 = "All " & gs_Employee_CusLabels(0) & "s"

                frm.filterField1 = "TimeExpense.ProjectID"
                frm.comboField1 = "ProjectID"
                ' fp_SetEmpCtrSQL supplies the row source for the project combo. Employee rows
                ' come from a fixed query ordered by EmployeeID.
                sSQLStr = fp_SetEmpCtrSQL("Project")
                frm.rsSQL1 = sSQLStr

                frm.filterField2 = "TimeExpense.EmployeeID"
                frm.comboField2 = "EmployeeID"
                sSQLStr = "SELECT EmployeeID, EmpFName, EmpLname FROM Employee ORDER BY EmployeeID;"
                frm.rsSQL2 = sSQLStr

                frm.filterField3 = "TimeExpense.ActivityID"
                ' filterField3 stays TimeExpense.ActivityID in both branches. Only the caption,
                ' key column and query change, with ExpID used as the key column for expenses.
                If e.Tool.Key.ToLower = "mnuactivitysummary" Then
                    sSQLStr = fp_SetEmpCtrSQL("Activity")
                    frm.filterCaption3 = "All " & gs_ActivityCode_CusLabels(0)
                    frm.comboField3 = "ActivityID"
                Else
                    sSQLStr = fp_SetEmpCtrSQL("Expense")
                    frm.filterCaption3 = "All " & gs_ExpenseCode_CusLabels(0)
                    frm.comboField3 = "ExpID"
                End If
                frm.rsSQL3 = sSQLStr

            Case "mnuexpensecodes"
                ' Expense codes report: one filter over Expense.ExpID, with only the billable
                ' check box shown and no date range.
                frm.fs_ReportName = gs_ReportDir & "Expense\Expense Codes.rpt"

                frm.blnClientsVisible = False
                frm.blnProjectsVisible = False
                frm.blnBillableVisible = True
                frm.strBillable = "EX"
                frm.blnBilledVisible = False
                frm.blnApprovedVisible = False
                frm.blnOTVisible = False
                frm.dateVisible1 = False
                frm.dateVisible2 = False

                frm.filterVisible1 = True
                frm.filterVisible2 = False
                frm.filterVisible3 = False

                frm.filterCaption1 = "All " & gs_ExpenseCode_CusLabels(0) & " Codes"

                frm.filterField1 = "Expense.ExpID"
                frm.comboField1 = "ExpID"
                sSQLStr = fp_SetEmpCtrSQL("Expense")
                frm.rsSQL1 = sSQLStr

            Case "mnuactivitycode"
                frm.fs_ReportName = gs_ReportDir & "Activity\Activity Codes Master File.rpt"

                frm.blnClientsVisible = False
                frm.blnProjectsVisible = False
                frm.blnBillableVisible = True
                frm.strBillable = "ACT"
                frm.blnBilledVisible = False
                frm.blnApprovedVisible = False
                frm.blnOTVisible = False
                frm.dateVisible1 = False
                frm.dateVisible2 = False

                frm.filterVisible1 = True
                frm.filterVisible2 = False
                frm.filterVisible3 = False

                ' Pluralizes the activity label by replacing a final y or Y with ies, so Activity
                ' gives All Activities, while Code stays All Code. An empty label would make
                ' Substring throw, so the label must be non-empty.
                If gs_ActivityCode_CusLabels(0).Substring(gs_ActivityCode_CusLabels(0).Length - 1, 1).ToUpper = "Y" Then
                    frm.filterCaption1 = "All " & gs_ActivityCode_CusLabels(0).Substring(0, gs_ActivityCode_CusLabels(0).Length - 1) & "ies"
                Else
                    frm.filterCaption1 = "All " & gs_ActivityCode_CusLabels(0)
                End If

                frm.filterField1 = "Activity.ActivityID"
                frm.comboField1 = "ActivityID"
                sSQLStr = fp_SetEmpCtrSQL("Activity")
                frm.rsSQL1 = sSQLStr


            Case "mnuactivity2"
                ' Time records by employee and activity use the same project and employee filters
                ' as the summary, but over TimeEntry fields, with TE passed to the billable and
                ' billed flags.
                frm.fs_ReportName = gs_ReportDir & "Project\Project Time Records(by emp-activity).rpt"

                frm.blnClientsVisible = False
                frm.blnProjectsVisible = False
                frm.blnBillableVisible = True
                frm.strBillable = "TE"
                frm.blnBilledVisible = True
                frm.strBilled = "TE"
                frm.blnApprovedVisible = False
                frm.blnOTVisible = False
                frm.dateVisible1 = True
                frm.dateVisible2 = False

                frm.filterVisible1 = True
                frm.filterVisible2 = True
                frm.filterVisible3 = False

                frm.dateCaption1 = "All Dates"
                frm.dateField1 = "TimeEntry.TEDate"

                frm.filterCaption1 = "All " & gs_Project_CusLabels(0) & "s"
                frm.filterCaption2 = "All " & gs_Employee_CusLabels(0) & "s"

                frm.filterField1 = "TimeEntry.ProjectID"
                frm.comboField1 = "ProjectID"
                sSQLStr = fp_SetEmpCtrSQL("Project")
                frm.rsSQL1 = sSQLStr

                frm.filterField2 = "TimeEntry.EmployeeID"
                frm.comboField2 = "EmployeeID"
                sSQLStr = "SELECT EmployeeID, EmpFName, EmpLname FROM Employee ORDER BY EmployeeID;"
                frm.rsSQL2 = sSQLStr

            Case "mnuactivity3"
                ' Activity by project report: all four check boxes are shown and each is given TE,
                ' with a single date field on TimeEntry.TEDate.
                frm.fs_ReportName = gs_ReportDir & "Activity\Activity  by Project.rpt"

                frm.blnClientsVisible = False
                frm.blnProjectsVisible = False
                frm.blnBillableVisible = True
                frm.strBillable = "TE"
                frm.blnBilledVisible = True
                frm.strBilled = "TE"
                frm.blnApprovedVisible = True
                frm.strApproved = "TE"
                frm.blnOTVisible = True
                frm.strOT = "TE"
                frm.dateVisible1 = True
                frm.dateCaption1 = "All Dates"
                frm.dateField1 = "TimeEntry.TEDate"
                frm.dateVisible2 = False

                frm.filterVisible1 = True
                frm.filterCaption1 = "All " & gs_Project_CusLabels(0) & "s"
                frm.filterField1 = "TimeEntry.ProjectID"
                frm.comboField1 = "ProjectID"
                sSQLStr = fp_SetEmpCtrSQL("Project")
                frm.rsSQL1 = sSQLStr

                ' Filter two is hidden here, yet its client caption, field, key column and query
                ' are still assigned.
                frm.filterVisible2 = False
                frm.filterCaption2 = "All " & gs_Client_CusLabels(0) & "s"
                frm.filterField2 = "Project.ClientID"
                frm.comboField2 = "ClientID"
                sSQLStr = "SELECT ClientID, ClientCompany, ClientFName, ClientLName FROM Client ORDER BY ClientID; "
                frm.rsSQL2 = sSQLStr

                frm.filterVisible3 = True
                frm.filterCaption3 = "All " & gs_Employee_CusLabels(0) & "s"
                frm.filterField3 = "TimeEntry.EmployeeID"
                frm.comboField3 = "EmployeeID"
                sSQLStr = "SELECT EmployeeID, EmpFName, EmpLname FROM Employee ORDER BY EmployeeID;"
                frm.rsSQL3 = sSQLStr

            Case "company5"
                ' Activity code groups report: no check boxes or dates, and filtering by activity
                ' ID and by group ID from ActivityGroupDetail.
                frm.fs_ReportName = gs_ReportDir & "Activity\Activity Code Groups.rpt"

                frm.blnClientsVisible = False
                frm.blnProjectsVisible = False
                frm.blnBillableVisible = False
                frm.blnBilledVisible = False
                frm.blnApprovedVisible = False
                frm.blnOTVisible = False
                frm.dateVisible1 = False
                frm.dateVisible2 = False

                frm.filterVisible1 = True
                ' Same ies pluralization as the activity codes case, with the same requirement
                ' that the label be non-empty.
                If gs_ActivityCode_CusLabels(0).Substring(gs_ActivityCode_CusLabels(0).Length - 1, 1).ToUpper = "Y" Then
                    frm.filterCaption1 = "All " & gs_ActivityCode_CusLabels(0).Substring(0, gs_ActivityCode_CusLabels(0).Length - 1) & "ies"
                Else
                    frm.filterCaption1 = "All " & gs_ActivityCode_CusLabels(0)
                End If

                frm.filterField1 = "Activity.ActivityID"
                frm.comboField1 = "ActivityID"
                sSQLStr = fp_SetEmpCtrSQL("Activity")
                frm.rsSQL1 = sSQLStr

                frm.filterVisible2 = True
                frm.filterCaption2 = "All AC Groups"
                frm.filterField2 = "ActivityGroupDetail.AGID"
                frm.comboField2 = "AGID"
                ' The group description is aliased as Group_Name, which is the column name the
                ' combo receives alongside AGID.
                sSQLStr = "SELECT AGID, AGDesc as Group_Name FROM ActivityGroup;"
                frm.rsSQL2 = sSQLStr

                frm.filterVisible3 = False

        End Select

        ' The parent is assigned again, this time through My.Forms, after configuration and before
        ' showing.
        fp_AssignParent(My.Forms.frmRptFilter)
        frm.Show()
        ' fp_formActivate is called after Show and only once every property for the chosen report
        ' has been assigned.
        frm.fp_formActivate()
        frm.BringToFront()

        frm = Nothing

    End Sub

#End Region

End Class
