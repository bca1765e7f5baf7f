' Routes clicks on the Reports toolbar of the main form to the matching report window, and limits
' some entries by the paid-user count. The one handler switches on the clicked tool's key. It then
' does one of four things: shows the shared reports form, launches the report designer, configures
' and opens the filter form for the aging report, or opens the report list. Each form the handler
' opens is parented to the main form through fp_AssignParent before it is shown.
Option Strict Off
Option Explicit On

Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports Infragistics.Win.UltraWinToolbars
Imports PTIntegration
Imports BQCompanyWiz2011
Imports BQQBClient2011Net
Imports BQQBWizard2011
Imports ZenbeVo
Imports BQPTSmartMatch2011
Imports BQMYOBSmartMatch2011
Imports Infragistics.Win.UltraWinExplorerBar

Partial Public Class frmMain
	Inherits System.Windows.Forms.Form



#Region "Menu Events"


    'XHANDLERS0 - Do not remove this line

    Public Sub mnuReports(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        ' While fb_IgnoreToolClick is set, every tool click is dropped before any key is examined.
        If fb_IgnoreToolClick = True Then
            Exit Sub
        End If
        Dim ts_SQL As String
        Dim lo_Reports, lo_MoreReports As frmReports

        Select Case e.Tool.Key
            Case "mnuReportsStandard"
                Me.Refresh()
                lo_Reports = frmReports.DefInstance
                Me.fp_AssignParent(lo_Reports)
                lo_Reports.Show()
                lo_Reports.BringToFront()
            Case "mnuReportsDesign"
                ' Exactly one paid user gets the lite message instead of the designer.
                If gvi_NumOfPaidUsers = 1 Then
                    MsgBox(My.Resources.LiteMessage, MsgBoxStyle.Information, My.Resources.ApplicationName)
                Else
                    fp_LaunchCRW()
                End If
            Case "mnuAgingReport"
                ' All of the filter form's properties are assigned before Show and fp_formActivate
                ' run, so activation sees the finished configuration of dates, filters and
                ' queries.
                With frmRptFilter.DefInstance
                    .fs_ReportName = gs_ReportDir & "Aging\" & "Aging Report.rpt"
                    .blnClientsVisible = True
                    .blnProjectsVisible = False
                    .blnBillableVisible = False
                    .blnBilledVisible = False
                    .blnApprovedVisible = False
                    .blnOTVisible = False
                    .dateVisible1 = True
                    .dateVisible2 = True

                    .filterVisible1 = True
                    .filterVisible2 = True
                    .filterVisible3 = False

                    .dateCaption1 = "All Invoice Dates"
                    .dateField1 = "TransactionTable.InvoiceDate"
                    .dateCaption2 = "All Transaction Dates"
                    .dateField2 = "TransactionTable.TransactionDate"

                    ' The caption is built from the first custom label, so a label of "Customer"
                    ' yields "All Customers".
                    .filterCaption1 = "All " & gs_Client_CusLabels(0) & "s"
                    .filterField1 = "Client.ClientID"
                    .comboField1 = "ClientID"
                    ts_SQL = "SELECT ClientID, ClientCompany, ClientFName, ClientLName " & _
                        "FROM Client ORDER BY ClientID;"
                    .rsSQL1 = ts_SQL

                    .filterCaption2 = "All " & gs_Project_CusLabels(0) & "s"
                    .filterField2 = "Project.ProjectID"
                    .comboField2 = "ProjectID"
                    ' An empty query from fp_SetEmpCtrSQL ends the handler before the filter form
                    ' is shown, though the properties already assigned stay on that form instance.
                    ts_SQL = fp_SetEmpCtrSQL("Project")
                    .rsSQL2 = ts_SQL
                    If ts_SQL = "" Then Exit Sub

                    Me.fp_AssignParent(frmRptFilter.DefInstance)
                    .Show()
                    .BringToFront()
                    .fp_formActivate()
                End With

            Case "mnuMoreReports"
                If gvi_NumOfPaidUsers = 1 Then
                    MsgBox(My.Resources.LiteMessage, MsgBoxStyle.Information, My.Resources.ApplicationName)
                Else
                    ' kRpts is disabled while the reports form is fetched and shown, and it is
                    ' re-enabled even when DefInstance returns Nothing.
                    MainMenu.Tools("kRpts").SharedProps.Enabled = False
                    Me.Refresh()
                    lo_MoreReports = frmReports.DefInstance
                    If Not lo_MoreReports Is Nothing Then
                        Me.fp_AssignParent(lo_MoreReports)
                        lo_MoreReports.Show()
                        lo_MoreReports.BringToFront()
                    End If
                    MainMenu.Tools("kRpts").SharedProps.Enabled = True
                End If
            Case "kReportList"
                ' Tiers by paid users: one gives the lite message, two to four give the basic
                ' message, and five or more open the list, so three users see the basic message.
                If gvi_NumOfPaidUsers = 1 Then
                    MsgBox(My.Resources.LiteMessage, MsgBoxStyle.Information, My.Resources.ApplicationName)
                ElseIf gvi_NumOfPaidUsers < 5 Then
                    MsgBox(My.Resources.BasicMessage, MsgBoxStyle.Information, My.Resources.ApplicationName)
                Else
                    MainMenu.Tools("kReportList").SharedProps.Enabled = False
                    Me.fp_AssignParent(frmReportList)
                    frmReportList.Show()
                    ' A minimized list is restored to normal size, and an already visible one is
                    ' raised above other windows.
                    If frmReportList.WindowState = FormWindowState.Minimized Then
                        frmReportList.WindowState = FormWindowState.Normal
                    ElseIf frmReportList.Visible = True Then
                        frmReportList.BringToFront()
                    End If
                    Me.Refresh()
                    MainMenu.Tools("kReportList").SharedProps.Enabled = True
                End If
        End Select
    End Sub

#End Region

End Class
