' Handles clicks on the company-reports menu by setting up the shared report filter form for the
' chosen tool key and then showing it. Each case sets several properties on the form's default
' instance: the report or template path, which checkboxes and date pickers are visible, and up to
' three filter combos. For each combo it sets a caption, the report field it filters, the column
' it binds to and the SQL that fills it. Profit and Loss is handed to the accounts-payable menu
' handler instead. The aging combo is hidden first and shown again only by the First Notice case.
' All setup happens before the form is shown, brought to the front and activated.
#Region "Imports"
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports System.Drawing.Printing
Imports System.Data.Odbc
Imports BQQBClient2011
Imports System.Math
Imports BQQBClient2011.clsQBC
#End Region

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form


#Region " Windows Form Designer generated code "

#End Region

#Region "Company Functions"
    ''' <summary>
    ''' Reads e.Tool.Key and fills in the frmRptFilter properties for that report inside a single
    ''' With block, then shows the form; sender is not used.
    ''' </summary>
    Public Sub mnuCompanyReports(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        Dim rsSQL1 As String
        Dim tool As Infragistics.Win.UltraWinToolbars.ToolBase
        Dim mnuItem As String
        Dim dr As DataRow
        Dim dt As DataTable
        ' Every assignment in the Select goes to the one default instance, so values from an
        ' earlier report stay on it unless a later case sets them again.
        With frmRptFilter.DefInstance
            fp_AssignParent(frmRptFilter.DefInstance)
            ' The aging controls are hidden before the Select so they do not stay visible after a
            ' First Notice run; only the company11 case turns them back on.
            .cmbAgingDays.Visible = False
            .lblAgingDays.Visible = False
            ' A key that matches no case sets nothing here, so the form opens with the settings of
            ' the previous report, apart from the hidden aging controls.
            Select Case e.Tool.Key
                Case "mnuProfitandLoss"
                    ' The setting defaults to "ACCRUAL" when it is not stored, so an unset basis
                    ' picks mnuAP6; any other stored value picks mnuAP7.
                    If (GetRegistrySettings.gf_GetSettings("AP", "REPORT_BASIS", "", "ACCRUAL") = "ACCRUAL") Then
                        mnuItem = "mnuAP6"
                    Else
                        mnuItem = "mnuAP7"
                    End If

                    ' The chosen AP item is looked up on the same MainMenu toolbar that raised
                    ' this event.
                    tool = MainMenu.Tools.Item(mnuItem)
                    ' If the lookup yields Nothing, no AP report is opened.
                    If Not tool Is Nothing Then
                        ' Builds a ToolClickEventArgs around the found tool so mnuAP runs as
                        ' though the user had clicked that AP item, with MainMenu as the sender.
                        Call mnuAP(MainMenu, New Infragistics.Win.UltraWinToolbars.ToolClickEventArgs(tool, Nothing))
                    End If
                ' Chart of Accounts needs no input, so every checkbox, date and filter control is
                ' hidden and only the report path is set.
                Case "mnuCoA"
                    .fs_ReportName = gs_ReportDir & "Accounting\Chart of Accounts.rpt"
                    .blnClientsVisible = False
                    .blnProjectsVisible = False
                    .blnBillableVisible = False
                    .blnBilledVisible = False
                    .blnApprovedVisible = False
                    .blnOTVisible = False
                    .dateVisible1 = False
                    .dateVisible2 = False
                    .filterVisible1 = False
                    .filterVisible2 = False
                    .filterVisible3 = False
                ' Fee Schedule List has one filter: comboField1 "FSID" is the key column returned
                ' by rsSQL1, and the value picked is applied to FeeScheduleDetail.FSID in the
                ' report.
                Case "company1"
                    .fs_ReportName = gs_ReportDir & "Billing\Fee Schedule List.rpt"
                    .blnClientsVisible = False
                    .blnProjectsVisible = False
                    .blnBillableVisible = False
                    .blnBilledVisible = False
                    .blnApprovedVisible = False
                    .blnOTVisible = False
                    .dateVisible1 = False
                    .dateVisible2 = False
                    .filterVisible1 = True
                    .filterCaption1 = "All Fee Schedules"
                    .filterField1 = "FeeScheduleDetail.FSID"
                    .comboField1 = "FSID"
                    .filterVisible2 = False
                    .filterVisible3 = False
                    ' A schedule with a NULL status is listed along with 'Active' ones, so
                    ' schedules that never had a status set can still be chosen.
                    rsSQL1 = "SELECT FSID, FSName FROM FeeSchedule WHERE (status IS NULL OR status = 'Active') ORDER BY FSID;"
                    .rsSQL1 = rsSQL1
                Case "company2"
                    ' Sets the path through frmRptFilter.DefInstance directly, which is the same
                    ' object the With block targets.
                    frmRptFilter.DefInstance.fs_ReportName = gs_ReportDir & "Company\Expense Fee Schedule List.rpt"
                    .blnClientsVisible = False
                    .blnProjectsVisible = False
                    .blnBillableVisible = False
                    .blnBilledVisible = False
                    .blnApprovedVisible = False
                    .blnOTVisible = False
                    .dateVisible1 = False
                    .dateVisible2 = False
                    .filterVisible1 = True
                    .filterCaption1 = "All EFS"
                    .filterField1 = "FeeScheduleDetailExp.FSExpID"
                    .comboField1 = "FSExpID"
                    .filterVisible2 = False
                    .filterVisible3 = False
                    rsSQL1 = "SELECT FSExpID, FSName FROM FeeScheduleExp " & _
                            " WHERE (status IS NULL OR status = 'Active') ORDER BY FSExpID;"
                    .rsSQL1 = rsSQL1

                ' Billable-time graph: one date range on TimeEntry.TEDate plus employee and
                ' project filters, both applied to TimeEntry columns.
                Case "company3"
                    frmRptFilter.DefInstance.fs_ReportName = gs_ReportDir & "Billing\Graph-Employee Billable Time.rpt"
                    .blnClientsVisible = False
                    .blnProjectsVisible = False
                    .blnBillableVisible = False
                    .blnBilledVisible = False
                    .blnApprovedVisible = False
                    .blnOTVisible = False
                    .dateVisible1 = True
                    .dateCaption1 = "All Dates"
                    .dateField1 = "TimeEntry.TEDate"
                    .dateVisible2 = False
                    .filterVisible1 = True
                    ' The caption uses the first custom employee label plus "s"; a label of
                    ' "Employee" gives "All Employees".
                    .filterCaption1 = "All " & gs_Employee_CusLabels(0) & "s"
                    .filterField1 = "TimeEntry.EmployeeID"
                    .comboField1 = "EmployeeID"
                    rsSQL1 = "SELECT EmployeeID, EmpFName, EmpLname FROM Employee ORDER BY EmployeeID;"
                    .rsSQL1 = rsSQL1
                    .filterVisible2 = True
                    .filterCaption2 = "All " & gs_Project_CusLabels(0) & "s"
                    .filterField2 = "TimeEntry.ProjectID"
                    .comboField2 = "ProjectID"
                    ' The project list comes from fp_SetEmpCtrSQL("Project"), and its ProjectID
                    ' column matches comboField2.
                    rsSQL1 = fp_SetEmpCtrSQL("Project")
                    .rsSQL2 = rsSQL1
                    .filterVisible3 = False

                ' Non-billable graph: the same date range and employee filter as company3 but
                ' without the project filter.
                Case "company4"
                    frmRptFilter.DefInstance.fs_ReportName = gs_ReportDir & "Billing\Graph-Employee Non-Billable Time.rpt"
                    .blnClientsVisible = False
                    .blnProjectsVisible = False
                    .blnBillableVisible = False
                    .blnBilledVisible = False
                    .blnApprovedVisible = False
                    .blnOTVisible = False
                    .dateVisible1 = True
                    .dateVisible2 = False
                    .filterVisible1 = True
                    .filterVisible2 = False
                    .filterVisible3 = False
                    .dateCaption1 = "All Dates"
                    .dateField1 = "TimeEntry.TEDate"
                    .filterCaption1 = "All " & gs_Employee_CusLabels(0) & "s"
                    .filterField1 = "TimeEntry.EmployeeID"
                    .comboField1 = "EmployeeID"
                    rsSQL1 = "SELECT EmployeeID, EmpFName, EmpLname FROM Employee ORDER BY EmployeeID;"
                    .rsSQL1 = rsSQL1

                ' Staff Performance shows the projects and billed checkboxes, sets strBilled to
                ' "TE", and filters by employee and by employee department.
                Case "company6"
                    frmRptFilter.DefInstance.fs_ReportName = gs_ReportDir & "Company\Staff Performance Report(dd).rpt"
                    .blnClientsVisible = False
                    .blnProjectsVisible = True
                    .blnBillableVisible = False
                    .blnBilledVisible = True
                    .strBilled = "TE"
                    .blnApprovedVisible = False
                    .blnOTVisible = False
                    .dateVisible1 = True
                    .dateVisible2 = False
                    .filterVisible1 = True
                    .filterVisible2 = True
                    .filterVisible3 = False
                    .dateCaption1 = "All Dates"
                    .dateField1 = "TimeEntry.TEDate"
                    .filterCaption1 = "All " & gs_Employee_CusLabels(0) & "s"
                    .filterField1 = "TimeEntry.EmployeeID"
                    .comboField1 = "EmployeeID"
                    rsSQL1 = "SELECT EmployeeID, EmpFName, EmpLname FROM Employee ORDER BY EmployeeID;"
                    .rsSQL1 = rsSQL1
                    ' The department column alias is built from the custom employee label, with
                    ' "]" doubled so the label cannot end the bracketed name early; a label
                    ' "Staff]X" gives [Staff]]X Department].
                    rsSQL1 = "SELECT DISTINCT EmpDepartment AS [" & Replace(gs_Employee_CusLabels(0), "]", "]]") & " Department] " & _
                                                              "FROM EMPLOYEE " & _
                               "WHERE EmpDepartment IS NOT NULL AND EmpDepartment <> '' " & _
                               "ORDER BY EmpDepartment;"
                    ' Empty and NULL departments are left out, and DISTINCT gives one combo row
                    ' per department.
                    .rsSQL2 = rsSQL1
                    .filterCaption2 = "All " & gs_Employee_CusLabels(0) & " Departments"
                    .filterField2 = "Employee.EmpDepartment"
                    ' comboField2 holds the alias without brackets or doubling, which is the
                    ' column name the query returns, so it must stay in step with the alias built
                    ' above.
                    .comboField2 = gs_Employee_CusLabels(0) & " Department"

                ' Payroll and Payroll by Department share all filter settings; the key only
                ' chooses which report file is opened.
                Case "company7", "company10"
                    If (e.Tool.Key = "company10") Then
                        .fs_ReportName = gs_ReportDir & "Company\Payroll by Department.rpt"
                    Else
                        .fs_ReportName = gs_ReportDir & "Company\Payroll_Report.rpt"
                    End If
                    .blnClientsVisible = False
                    .blnProjectsVisible = False
                    .blnBillableVisible = True
                    ' Both the billable and billed checkboxes are shown, and each is given "TE" in
                    ' its string property.
                    .strBillable = "TE"
                    .blnBilledVisible = True
                    .strBilled = "TE"
                    .blnApprovedVisible = False
                    .blnOTVisible = False
                    .dateVisible1 = True
                    .dateCaption1 = "All Dates"
                    .dateField1 = "TimeEntry.TEDate"
                    .dateVisible2 = False
                    .filterVisible1 = True
                    .filterCaption1 = "All " & gs_Employee_CusLabels(0) & "s"
                    .filterField1 = "TimeEntry.EmployeeID"
                    .comboField1 = "EmployeeID"
                    rsSQL1 = "SELECT EmployeeID, EmpFName, EmpLname FROM Employee ORDER BY EmployeeID;"
                    .rsSQL1 = rsSQL1
                    .filterVisible2 = False
                    .filterVisible3 = False

                ' Work In Hand has no date range, and its project filter targets Project.ProjectID
                ' rather than a TimeEntry column.
                Case "company8"
                    .fs_ReportName = gs_ReportDir & "Billing\Work In Hand(dd).rpt"
                    .blnClientsVisible = False
                    .blnProjectsVisible = True
                    .blnBillableVisible = False
                    .blnBilledVisible = False
                    .blnApprovedVisible = False
                    .blnOTVisible = False
                    .dateVisible1 = False
                    .dateVisible2 = False
                    .filterVisible1 = True
                    .filterCaption1 = "All " & gs_Project_CusLabels(0) & "s"
                    .filterField1 = "Project.ProjectID"
                    .comboField1 = "ProjectID"
                    rsSQL1 = fp_SetEmpCtrSQL("Project")
                    .rsSQL1 = rsSQL1
                    .filterVisible2 = False
                    .filterVisible3 = False
                ' Staff Performance by Project uses all three filter slots: employee and project
                ' on TimeEntry, and department on Employee.
                Case "company9"
                    .fs_ReportName = gs_ReportDir & "Company\Staff Performance (by Project).rpt"
                    .blnClientsVisible = False
                    .blnProjectsVisible = True
                    .blnBillableVisible = False
                    .blnBilledVisible = True
                    .strBilled = "TE"
                    .blnApprovedVisible = False
                    .blnOTVisible = False
                    .dateVisible1 = True
                    .dateCaption1 = "All Dates"
                    .dateField1 = "TimeEntry.TEDate"
                    .dateVisible2 = False
                    .filterVisible1 = True
                    .filterCaption1 = "All " & gs_Employee_CusLabels(0) & "s"
                    .filterField1 = "TimeEntry.EmployeeID"
                    .comboField1 = "EmployeeID"
                    rsSQL1 = "SELECT EmployeeID, EmpFName, EmpLname FROM Employee ORDER BY EmployeeID;"
                    .rsSQL1 = rsSQL1
                    .filterVisible2 = True
                    .filterCaption2 = "All " & gs_Project_CusLabels(0) & "s"
                    .filterField2 = "TimeEntry.ProjectID"
                    .comboField2 = "ProjectID"
                    rsSQL1 = fp_SetEmpCtrSQL("Project")
                    .rsSQL2 = rsSQL1
                    .filterVisible3 = True
                    ' This is the same department query as company6, but here it fills slot 3, so
                    ' rsSQL3, filterField3 and comboField3 are set.
                    rsSQL1 = "SELECT DISTINCT EmpDepartment AS [" & Replace(gs_Employee_CusLabels(0), "]", "]]") & " Department] " & _
                                                              "FROM EMPLOYEE " & _
                               "WHERE EmpDepartment IS NOT NULL AND EmpDepartment <> '' " & _
                               "ORDER BY EmpDepartment;"
                    .rsSQL3 = rsSQL1
                    .filterCaption3 = "All " & gs_Employee_CusLabels(0) & " Departments"
                    .filterField3 = "Employee.EmpDepartment"
                    .comboField3 = gs_Employee_CusLabels(0) & " Department"

                ' First Notice opens a Word template instead of a Crystal report, shows the
                ' clients and projects checkboxes, and has one visible filter, on Client.ClientID.
                Case "company11"
                    frmRptFilter.DefInstance.fs_ReportName = gs_ReportDir & "WordTemplate\FirstNotice.doc"
                    .blnClientsVisible = True
                    .blnProjectsVisible = True
                    .blnBillableVisible = False
                    .blnBilledVisible = False
                    .blnApprovedVisible = False
                    .blnOTVisible = False
                    .dateVisible1 = False
                    .dateVisible2 = False
                    .filterVisible1 = True
                    .filterVisible2 = False
                    .filterVisible3 = False
                    ' The date captions and fields and the project filter settings are assigned
                    ' here even though dateVisible1, dateVisible2 and filterVisible2 are False.
                    .dateCaption1 = "All Invoice Dates"
                    .dateField1 = "TransactionTable.InvoiceDate"
                    .dateCaption2 = "All Transaction Dates"
                    .dateField2 = "TransactionTable.TransactionDate"
                    .filterCaption1 = "All " & gs_Client_CusLabels(0) & "s"
                    .filterField1 = "Client.ClientID"
                    .comboField1 = "ClientID"
                    rsSQL1 = "SELECT ClientID, ClientCompany, ClientFName, ClientLName FROM Client ORDER BY ClientID;"
                    .rsSQL1 = rsSQL1
                    .filterCaption2 = "All " & gs_Project_CusLabels(0) & "s"
                    .filterField2 = "Project.ProjectID"
                    .comboField2 = "ProjectID"
                    rsSQL1 = fp_SetEmpCtrSQL("Project")
                    .rsSQL2 = rsSQL1

                    ' Builds the aging choices in memory: each row pairs display text with a day
                    ' threshold, from 0 ("All Aging") through 30, 60, 90, 120 and 150.
                    dt = New DataTable
                    dt.Columns.Add("Aging")
                    dt.Columns.Add("AgingValue")
                    dr = dt.NewRow
                    dr(0) = "All Aging"
                    dr(1) = 0
                    dt.Rows.Add(dr)
                    dr = dt.NewRow
                    dr(0) = " > = 30 "
                    dr(1) = 30
                    dt.Rows.Add(dr)
                    dr = dt.NewRow
                    dr(0) = " > = 60 "
                    dr(1) = 60
                    dt.Rows.Add(dr)
                    dr = dt.NewRow
                    dr(0) = " > = 90 "
                    dr(1) = 90
                    dt.Rows.Add(dr)
                    dr = dt.NewRow
                    dr(0) = " > = 120 "
                    dr(1) = 120
                    dt.Rows.Add(dr)
                    dr = dt.NewRow
                    dr(0) = " > = 150 "
                    dr(1) = 150
                    dt.Rows.Add(dr)

                    ' Binding with ValueMember AgingValue makes the combo's value the number, not
                    ' the label; choosing " > = 90 " gives 90.
                    .cmbAgingDays.DataSource = dt
                    .cmbAgingDays.ValueMember = "AgingValue"
                    .cmbAgingDays.DisplayMember = "Aging"
                    ' Preselects the first row so the default is "All Aging" with a value of 0.
                    .cmbAgingDays.SelectedRow = .cmbAgingDays.Rows(0)
                    ' Shows the aging controls that were hidden before the Select; no other case
                    ' shows them.
                    .cmbAgingDays.Visible = True
                    .lblAgingDays.Visible = True

                ' Retainer status filters dates on Payment.PayDate and clients on
                ' TransactionTable.ClientID, with the clients checkbox visible.
                Case "company12"
                    frmRptFilter.DefInstance.fs_ReportName = gs_ReportDir & "Company\Retainer status by client.rpt"
                    .blnClientsVisible = True
                    .blnProjectsVisible = False
                    .blnBillableVisible = False
                    .blnBilledVisible = False
                    .blnApprovedVisible = False
                    .blnOTVisible = False
                    .dateVisible1 = True
                    .dateVisible2 = False
                    .filterVisible1 = True
                    .filterVisible2 = False
                    .filterVisible3 = False
                    .dateCaption1 = "All Dates"
                    .dateField1 = "Payment.PayDate"
                    .filterCaption1 = "All " & gs_Client_CusLabels(0) & "s"
                    .filterField1 = "TransactionTable.ClientID"
                    .comboField1 = "ClientID"
                    rsSQL1 = "SELECT ClientID, ClientCompany, ClientFName, ClientLName FROM Client ORDER BY ClientID;"
                    .rsSQL1 = rsSQL1

            End Select
            ' fp_AssignParent is called again after the Select, this time through
            ' My.Forms.frmRptFilter.
            fp_AssignParent(My.Forms.frmRptFilter)
            ' BringToFront follows Show so the filter form is moved to the top of the z-order,
            ' including when it was already open.
            .Show()
            .BringToFront()

            ' Called last, after every property for the chosen report has been assigned and the
            ' form is showing.
            .fp_formActivate()
        End With

    End Sub
#End Region

End Class
