' Opens the QuickBooks sync reports from the main window's toolbar by configuring one report
' filter form and showing it. The clicked tool's key picks a report file under the QuickBooks
' folder of gs_ReportDir. It also sets up to one date range and up to three filter combos, each
' given a caption, the report field it filters, the combo column it returns and the SQL that fills
' it. Every setting is written to frmRptFilter.DefInstance before Show and fp_formActivate run, so
' the form is fully configured by the time it appears.
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "QuickBooks Toolbar Reports"

    ''' <summary>
    ''' The signature fits the toolbar's ToolClick event; only e.Tool.Key is read and sender is
    ''' ignored.
    ''' </summary>
    Public Sub mnuQBReports(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        ' Scratch holder for each combo query, copied into rsSQL1..rsSQL3 right after it is built,
        ' so one case can reuse it for several filters.
        Dim cboSQL As String
        ' Every dotted assignment in the cases below goes to this one default instance, which is
        ' then shown at the end of the block.
        With frmRptFilter.DefInstance
            'assign the parent form
            fp_AssignParent(frmRptFilter.DefInstance)
            ' There is no Case Else, so a key that matches no case changes nothing, yet the form
            ' is still shown with whatever settings it already held. Cases also leave untouched
            ' the members they do not use; for example, the client case never sets filterCaption2
            ' and hides that filter only through filterVisible2 = False.
            Select Case e.Tool.Key
                Case "MnuQbClient"
                    ' gs_ReportDir is joined directly to "QuickBooks\...", so it must already end
                    ' with a path separator for the file path to be valid.
                    .fs_ReportName = gs_ReportDir & "QuickBooks\Clients Synced with QuickBooks.rpt"
                    .dateVisible1 = True
                    .dateField1 = "Client.ClientSince"
                    .dateCaption1 = "All Dates"
                    .dateVisible2 = False
                    .filterVisible1 = True
                    .filterVisible2 = False
                    .filterVisible3 = False
                    ' The caption takes element 0 of the custom label array and appends "s". For
                    ' example, "Client" gives "All Clients".
                    .filterCaption1 = "All " & gs_Client_CusLabels(0) & "s"
                    .filterField1 = "Client.ClientID"
                    ' Each comboFieldN must name a column returned by the matching rsSQLN query;
                    ' here ClientID is the first column of the SELECT below.
                    .comboField1 = "ClientID"
                    cboSQL = "SELECT ClientID, ClientCompany, ClientFName, ClientLName FROM Client ORDER BY ClientID;"
                    .rsSQL1 = cboSQL
                Case "MnuQbEmployee"
                    .fs_ReportName = gs_ReportDir & "QuickBooks\Employees Synced with QuickBooks.rpt"
                    .dateVisible1 = False
                    .dateVisible2 = False
                    .filterVisible1 = True
                    .filterCaption1 = "All " & gs_Employee_CusLabels(0) & "s"
                    .filterField1 = "Employee.EmployeeID"
                    .comboField1 = "EmployeeID"
                    cboSQL = "SELECT EmployeeID, EmpFName, EmpLname FROM Employee ORDER BY EmployeeID;"
                    .rsSQL1 = cboSQL
                    .filterVisible2 = False
                    .filterVisible3 = False
                Case "MnuQbVendor"
                    .fs_ReportName = gs_ReportDir & "QuickBooks\Vendors Synced with QuickBooks.rpt"
                    .dateVisible1 = False
                    .dateVisible2 = False
                    .filterVisible1 = True
                    .filterCaption1 = "All " & gs_Vendor_CusLabels(0) & "s"
                    .filterField1 = "Employee.EmployeeID"
                    .comboField1 = "EmployeeID"
                    ' Vendors are read from the Employee table, and only rows whose IsSub equals
                    ' -1 appear in the combo.
                    cboSQL = "SELECT EmployeeID, EmpFName, EmpLname FROM Employee Where IsSub = -1 ORDER BY EmployeeID;"
                    .rsSQL1 = cboSQL
                    .filterVisible2 = False
                    .filterVisible3 = False
                Case "MnuQbProject"
                    ' This is the same object as the With target, written out in full.
                    frmRptFilter.DefInstance.fs_ReportName = gs_ReportDir & "QuickBooks\Projects Synced with QuickBooks.rpt"
                    .dateVisible1 = True
                    .dateCaption1 = "All Start Dates"
                    .dateField1 = "Project.ProjectStartDate"
                    .dateVisible2 = False
                    .filterVisible1 = True
                    .filterCaption1 = "All " & gs_Project_CusLabels(0) & "s"
                    .filterField1 = "Project.ProjectID"
                    .comboField1 = "ProjectID"
                    ' The project combo's query comes from fp_SetEmpCtrSQL, given the table name,
                    ' rather than from a fixed SELECT like the other combos.
                    cboSQL = fp_SetEmpCtrSQL("Project")
                    .rsSQL1 = cboSQL
                    ' The project report uses all three filters: project, client and manager, the
                    ' last one filtering on the project's EmployeeID.
                    .filterVisible2 = True
                    .filterCaption2 = "All " & gs_Client_CusLabels(0) & "s"
                    .filterField2 = "Project.ClientID"
                    .comboField2 = "ClientID"
                    cboSQL = "SELECT ClientID, ClientCompany, ClientFName, ClientLName FROM Client ORDER BY ClientID; "
                    .rsSQL2 = cboSQL
                    .filterVisible3 = True
                    .filterCaption3 = "All Managers"
                    .filterField3 = "Project.EmployeeID"
                    .comboField3 = "EmployeeID"
                    cboSQL = "SELECT EmployeeID, EmpFName, EmpLname FROM Employee ORDER BY EmployeeID;"
                    .rsSQL3 = cboSQL
                Case "MnuQbService"
                    .fs_ReportName = gs_ReportDir & "QuickBooks\Service Items Synced with QuickBooks.rpt"
                    .dateVisible1 = False
                    .dateVisible2 = False
                    .filterVisible1 = True
                    .filterVisible2 = False
                    .filterVisible3 = False
                    ' Builds the plural from the label's last character, compared without regard
                    ' to case. A label such as "Activity" ends in "y" and takes the first branch.
                    ' The label must not be empty, because Length - 1 would then give Substring a
                    ' negative start.
                    If gs_ActivityCode_CusLabels(0).Substring(gs_ActivityCode_CusLabels(0).Length - 1, 1).ToUpper = "Y" Then
                        ' For "Activity" (8 characters), Substring(0, 7) gives "Activit", and
                        ' adding "ies" yields "All Activities".
                        .filterCaption1 = "All " & gs_ActivityCode_CusLabels(0).Substring(0, gs_ActivityCode_CusLabels(0).Length - 1) & "ies"
                    Else
                        ' Labels not ending in "y" are used unchanged, with no "s" added; "Task"
                        ' gives "All Task".
                        .filterCaption1 = "All " & gs_ActivityCode_CusLabels(0)
                    End If
                    .filterField1 = "Activity.ActivityID"
                    .comboField1 = "ActivityID"
                    cboSQL = fp_SetEmpCtrSQL("Activity")
                    .rsSQL1 = cboSQL
                Case "MnuQbExpense"
                    .fs_ReportName = gs_ReportDir & "QuickBooks\Expense Items Synced with QuickBooks.rpt"
                    .dateVisible1 = False
                    .dateVisible2 = False
                    .filterVisible1 = True
                    .filterVisible2 = False
                    .filterVisible3 = False
                    ' The expense-code caption adds " Codes" instead of pluralising the label;
                    ' "Expense" gives "All Expense Codes".
                    .filterCaption1 = "All " & gs_ExpenseCode_CusLabels(0) & " Codes"
                    .filterField1 = "Expense.ExpID"
                    .comboField1 = "ExpID"
                    cboSQL = fp_SetEmpCtrSQL("Expense")
                    .rsSQL1 = cboSQL
                Case "MnuQbExpenses"
                    .fs_ReportName = gs_ReportDir & "QuickBooks\Expenses Synced with QuickBooks.rpt"
                    ' The expenses report filters its date range on ExpenseLog.ELDate, and project
                    ' and employee are the only combos it shows.
                    .dateVisible1 = True
                    .dateCaption1 = "All Dates"
                    .dateField1 = "ExpenseLog.ELDate"
                    .dateVisible2 = False
                    .filterVisible1 = True
                    .filterCaption1 = "All " & gs_Project_CusLabels(0) & "s"
                    .filterField1 = "Project.ProjectID"
                    .comboField1 = "ProjectID"
                    cboSQL = fp_SetEmpCtrSQL("Project")
                    .rsSQL1 = cboSQL
                    .filterVisible2 = True
                    .filterCaption2 = "All " & gs_Employee_CusLabels(0) & "s"
                    .filterField2 = "Project.EmployeeID"
                    .comboField2 = "EmployeeID"
                    cboSQL = "SELECT EmployeeID, EmpFName, EmpLname FROM Employee ORDER BY EmployeeID;"
                    .rsSQL2 = cboSQL
                    .filterVisible3 = False
                Case "MnuQbTE"
                    .fs_ReportName = gs_ReportDir & "QuickBooks\Time Entries Synced with QuickBooks.rpt"
                    ' Time entries use the same three-filter layout as the project report, with
                    ' the date range taken from TimeEntry.TEDate.
                    .dateVisible1 = True
                    .dateCaption1 = "All Dates"
                    .dateField1 = "TimeEntry.TEDate"
                    .dateVisible2 = False
                    .filterVisible1 = True
                    .filterCaption1 = "All " & gs_Project_CusLabels(0) & "s"
                    .filterField1 = "Project.ProjectID"
                    .comboField1 = "ProjectID"
                    cboSQL = fp_SetEmpCtrSQL("Project")
                    .rsSQL1 = cboSQL
                    .filterVisible2 = True
                    .filterCaption2 = "All " & gs_Client_CusLabels(0) & "s"
                    .filterField2 = "Project.ClientID"
                    .comboField2 = "ClientID"
                    cboSQL = "SELECT ClientID, ClientCompany, ClientFName, ClientLName FROM Client ORDER BY ClientID; "
                    .rsSQL2 = cboSQL
                    .filterVisible3 = True
                    .filterCaption3 = "All " & gs_Employee_CusLabels(0) & "s"
                    .filterField3 = "Project.EmployeeID"
                    .comboField3 = "EmployeeID"
                    cboSQL = "SELECT EmployeeID, EmpFName, EmpLname FROM Employee ORDER BY EmployeeID;"
                    .rsSQL3 = cboSQL
                ' Invoices filter project and client through TransactionTable columns, and their
                ' date range comes from InvoiceDate.
                Case "MnuQbInvoice"
                    .fs_ReportName = gs_ReportDir & "QuickBooks\Invoices Synced with QuickBooks.rpt"
                    .dateVisible1 = True
                    .dateField1 = "TransactionTable.InvoiceDate"
                    .dateCaption1 = "All Dates"
                    .dateVisible2 = False
                    .filterVisible1 = True
                    .filterCaption1 = "All " & gs_Project_CusLabels(0) & "s"
                    .filterField1 = "TransactionTable.ProjectID"
                    .comboField1 = "ProjectID"
                    cboSQL = fp_SetEmpCtrSQL("Project")
                    .rsSQL1 = cboSQL
                    .filterVisible2 = True
                    .filterCaption2 = "All " & gs_Client_CusLabels(0) & "s"
                    .filterField2 = "TransactionTable.ClientID"
                    .comboField2 = "ClientID"
                    cboSQL = "SELECT ClientID, ClientCompany, ClientFName, ClientLName FROM Client ORDER BY ClientID; "
                    .rsSQL2 = cboSQL
                    .filterVisible3 = False
                Case "MnuQbPayment"
                    ' Payments take their date range from Payment.PayDate, but their project and
                    ' client filters point at TransactionTable columns.
                    .fs_ReportName = gs_ReportDir & "QuickBooks\Payments Synced with QuickBooks.rpt"
                    .dateVisible1 = True
                    .dateField1 = "Payment.PayDate"
                    .dateCaption1 = "All Dates"
                    .dateVisible2 = False
                    .filterVisible1 = True
                    .filterCaption1 = "All " & gs_Project_CusLabels(0) & "s"
                    .filterField1 = "TransactionTable.ProjectID"
                    .comboField1 = "ProjectID"
                    cboSQL = fp_SetEmpCtrSQL("Project")
                    .rsSQL1 = cboSQL
                    .filterVisible2 = True
                    .filterCaption2 = "All " & gs_Client_CusLabels(0) & "s"
                    .filterField2 = "TransactionTable.ClientID"
                    .comboField2 = "ClientID"
                    cboSQL = "SELECT ClientID, ClientCompany, ClientFName, ClientLName FROM Client ORDER BY ClientID; "
                    .rsSQL2 = cboSQL
                    .filterVisible3 = False
                ' This key's capitalisation differs from the other QuickBooks keys, and the
                ' toolbar's tool key must match it as written here.
                Case "mnuQBVB"
                    .fs_ReportName = gs_ReportDir & "QuickBooks\Vendor Bills Synced with QuickBooks.rpt"
                    .dateVisible1 = True
                    .dateField1 = "VendorBill.BillDate"
                    .dateCaption1 = "All Dates"
                    .dateVisible2 = False
                    .filterVisible1 = True
                    .filterCaption1 = "All " & gs_Vendor_CusLabels(0) & "s"
                    ' The combo fills from the same vendor query as MnuQbVendor and returns
                    ' EmployeeID, while the chosen value filters VendorBill.VendorID.
                    .filterField1 = "VendorBill.VendorID"
                    .comboField1 = "EmployeeID"
                    cboSQL = "SELECT EmployeeID, EmpFName, EmpLname FROM Employee Where IsSub = -1 ORDER BY EmployeeID;"
                    .rsSQL1 = cboSQL
                    .filterVisible2 = False
                    .filterVisible3 = False
            End Select
            ' fp_AssignParent runs a second time, now after every property is set and just before
            ' the form is shown.
            fp_AssignParent(frmRptFilter)
            ' Show comes first, fp_formActivate is then called directly, and BringToFront moves
            ' the form to the front of the window order so it appears above the main window.
            .Show()
            .fp_formActivate()
            .BringToFront()
        End With
    End Sub

#End Region

End Class
