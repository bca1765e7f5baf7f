Partial Class frmMain
    Inherits System.Windows.Forms.Form

    Friend Sub fp_DisplayCustomLabels()
        Try
            Dim ls_SConAct As String
            Dim ls_SConExp As String
            Dim ls_BExpLog As String
            Dim ls_SConPrj As String
            Dim ls_BConCli As String
            Dim ls_MConPrj As String
            Dim ls_MCliPYr As String
            Dim ls_MCliPrj As String
            Dim ls_MEmpPYr As String
            Dim ls_MEmpPrj As String
            Dim ls_SConToE As String

            System.Windows.Forms.Application.DoEvents()

            With DefInstance
                'get the existing captions
                ls_MCliPYr = .MainMenu.Tools("mnuEmployee").SharedProps.Caption
                ls_MCliPrj = .MainMenu.Tools("menuClient").SharedProps.Caption
                ls_SConToE = MainMenu.Tools("mnuQBSendTimeEntries").SharedProps.Caption
                ls_SConExp = .MainMenu.Tools("mnuProjectsExpense").SharedProps.Caption
                ls_BConCli = .MainMenu.Toolbars(1).Tools("kVendor").SharedProps.ToolTipText
                ls_SConAct = .MainMenu.Tools("mnuQBSendActivity").SharedProps.Caption
                ls_MEmpPYr = .MainMenu.Tools("mnuExpWizard").SharedProps.Caption
                ls_MEmpPrj = .MainMenu.Tools("mnuCompany").SharedProps.Caption
                ls_SConPrj = .MainMenu.Tools("mnuProject").SharedProps.Caption
                ls_MConPrj = .MainMenu.Tools("mnuProjectsBudget").SharedProps.Caption
                ls_BExpLog = .MainMenu.Tools("mnuProjectsEstimate").SharedProps.Caption

                .MainMenu.BeginUpdate()


                'Employee label-----------------------------------------------------
                If gs_Employee_CusLabels(0) IsNot Nothing Then
                    If gs_Employee_CusLabels(0).Trim <> "" Then
                        If gs_Employee_CusLabels(0) = "Employee" Then
                            .MainMenu.Tools("mnuViewEmployee").SharedProps.Caption = "2. " & gs_Employee_CusLabels(0) & "s"
                        Else
                            .MainMenu.Tools("mnuViewEmployee").SharedProps.Caption = "2. " & gs_Employee_CusLabels(0)
                        End If
                        .MainMenu.Tools("menuEmployee").SharedProps.Caption = gs_Employee_CusLabels(0)
                        .MainMenu.Tools("mnuEmployee").SharedProps.Caption = gs_Employee_CusLabels(0)
                        .MainMenu.Tools("mnuEmployee1").SharedProps.Caption = Replace(.MainMenu.Tools("mnuEmployee1").SharedProps.Caption, ls_MCliPYr, gs_Employee_CusLabels(0))
                        .MainMenu.Tools("mnuEmployee2").SharedProps.Caption = Replace(.MainMenu.Tools("mnuEmployee2").SharedProps.Caption, ls_MCliPYr, gs_Employee_CusLabels(0))
                        .MainMenu.Tools("mnuEmployee3").SharedProps.Caption = Replace(.MainMenu.Tools("mnuEmployee3").SharedProps.Caption, ls_MCliPYr, gs_Employee_CusLabels(0))
                        .MainMenu.Tools("mnuEmployee4").SharedProps.Caption = Replace(.MainMenu.Tools("mnuEmployee4").SharedProps.Caption, ls_MCliPYr, gs_Employee_CusLabels(0))
                        .MainMenu.Tools("mnuEmployee7").SharedProps.Caption = Replace(.MainMenu.Tools("mnuEmployee7").SharedProps.Caption, ls_MCliPYr, gs_Employee_CusLabels(0))
                        .MainMenu.Tools("mnuEmployee10").SharedProps.Caption = Replace(.MainMenu.Tools("mnuEmployee10").SharedProps.Caption, ls_MCliPYr, gs_Employee_CusLabels(0))
                        .MainMenu.Tools("mnuEmployee11").SharedProps.Caption = Replace(.MainMenu.Tools("mnuEmployee11").SharedProps.Caption, ls_MCliPYr, gs_Employee_CusLabels(0))
                        .MainMenu.Tools("mnuEmployee12").SharedProps.Caption = Replace(.MainMenu.Tools("mnuEmployee12").SharedProps.Caption, ls_MCliPYr, gs_Employee_CusLabels(0))
                        .MainMenu.Tools("mnuEmployee13").SharedProps.Caption = Replace(.MainMenu.Tools("mnuEmployee13").SharedProps.Caption, ls_MCliPYr, gs_Employee_CusLabels(0))
                        .MainMenu.Tools("MnuEmpComTime").SharedProps.Caption = Replace(.MainMenu.Tools("MnuEmpComTime").SharedProps.Caption, ls_MCliPYr, gs_Employee_CusLabels(0))
                        .MainMenu.Tools("mnuChangeEmployeeID").SharedProps.Caption = Replace(.MainMenu.Tools("mnuChangeEmployeeID").SharedProps.Caption, ls_MCliPYr, gs_Employee_CusLabels(0))
                        .MainMenu.Tools("mnuanalysis14").SharedProps.Caption = Replace(.MainMenu.Tools("mnuanalysis14").SharedProps.Caption, ls_MCliPYr, gs_Employee_CusLabels(0))
                        If ls_MConPrj <> "Budgets" And ls_MConPrj <> "" Then
                            .MainMenu.Tools("mnuProjectsBudget").SharedProps.Caption = Replace(.MainMenu.Tools("mnuProjectsBudget").SharedProps.Caption, ls_MConPrj, gs_Budget_Cuslabels(0))
                        End If
                        .MainMenu.Tools("mnuProject2").SharedProps.Caption = Replace(.MainMenu.Tools("mnuProject2").SharedProps.Caption, ls_MConPrj, gs_Budget_Cuslabels(0))
                        .MainMenu.Tools("mnuProject3").SharedProps.Caption = Replace(.MainMenu.Tools("mnuProject3").SharedProps.Caption, ls_MConPrj, gs_Budget_Cuslabels(0))
                        .MainMenu.Tools("mnuProject4").SharedProps.Caption = Replace(.MainMenu.Tools("mnuProject4").SharedProps.Caption, ls_MConPrj, gs_Budget_Cuslabels(0))
                        .MainMenu.Tools("mnuChangeBudgetID").SharedProps.Caption = Replace(.MainMenu.Tools("mnuChangeBudgetID").SharedProps.Caption, "Budget", gs_Budget_Cuslabels(0))
                        .MainMenu.Tools("mnuChangeVendorID").SharedProps.Caption = Replace(.MainMenu.Tools("mnuChangeVendorID").SharedProps.Caption, ls_BConCli, gs_Vendor_CusLabels(0))
                        .MainMenu.Tools("mnuChangeExpenseID").SharedProps.Caption = Replace(.MainMenu.Tools("mnuChangeExpenseID").SharedProps.Caption, ls_MEmpPYr, gs_ExpenseCode_CusLabels(0))
                        .MainMenu.Tools("mnuChangeActivityID").SharedProps.Caption = Replace(.MainMenu.Tools("mnuChangeActivityID").SharedProps.Caption, ls_SConAct, gs_ActivityCode_CusLabels(0))
                        .MainMenu.Tools("mnuQBSendEmployee").SharedProps.Caption = gs_Employee_CusLabels(0)
                        .MainMenu.Tools("mnuQBGetFEmployee").SharedProps.Caption = gs_Employee_CusLabels(0)
                        .MainMenu.Tools("mnuQBSendEmployee").SharedProps.Caption = gs_Employee_CusLabels(0)
                        .MainMenu.Tools("mnuBilling2").SharedProps.Caption = Replace(.MainMenu.Tools("mnuBilling2").SharedProps.Caption, ls_MCliPYr, gs_Employee_CusLabels(0))
                        .MainMenu.Tools("mnuwuwdEmpSummary").SharedProps.Caption = Replace(.MainMenu.Tools("mnuwuwdEmpSummary").SharedProps.Caption, ls_MCliPYr, gs_Employee_CusLabels(0))
                        .MainMenu.Tools("mnuwuwdEmpDetails").SharedProps.Caption = Replace(.MainMenu.Tools("mnuwuwdEmpDetails").SharedProps.Caption, ls_MCliPYr, gs_Employee_CusLabels(0))
                        .MainMenu.Tools("company3").SharedProps.Caption = Replace(.MainMenu.Tools("company3").SharedProps.Caption, ls_MCliPYr, gs_Employee_CusLabels(0))
                        .MainMenu.Tools("company4").SharedProps.Caption = Replace(.MainMenu.Tools("company4").SharedProps.Caption, ls_MCliPYr, gs_Employee_CusLabels(0))
                        .MainMenu.Tools("mnuanalysis1").SharedProps.Caption = Replace(.MainMenu.Tools("mnuanalysis1").SharedProps.Caption, ls_MCliPYr, gs_Employee_CusLabels(0))
                        .MainMenu.Tools("mnuemployee14").SharedProps.Caption = Replace(.MainMenu.Tools("mnuemployee14").SharedProps.Caption, ls_MCliPYr, gs_Employee_CusLabels(0))
                        .MainMenu.Tools("mnuemployee15").SharedProps.Caption = Replace(.MainMenu.Tools("mnuemployee15").SharedProps.Caption, ls_MCliPYr, gs_Employee_CusLabels(0))
                        .MainExpBar.GetItemByKey("EmployeeW").Text = gs_Employee_CusLabels(0)

                        .MainMenu.Toolbars(1).Tools("kEmp").SharedProps.ToolTipText = gs_Employee_CusLabels(0)
                        .MainMenu.Tools("mnuSendToSBAEmployees").SharedProps.Caption = Replace(.MainMenu.Tools("mnuSendToSBAEmployees").SharedProps.Caption, ls_MCliPYr, gs_Employee_CusLabels(0))
                        .MainMenu.Tools("mnuGetFromSBAEmployees").SharedProps.Caption = Replace(.MainMenu.Tools("mnuGetFromSBAEmployees").SharedProps.Caption, ls_MCliPYr, gs_Employee_CusLabels(0))
                        .MainMenu.Tools("mnuSendToPTEmployees").SharedProps.Caption = Replace(.MainMenu.Tools("mnuSendToPTEmployees").SharedProps.Caption, ls_MCliPYr, gs_Employee_CusLabels(0))
                        .MainMenu.Tools("mnuGetFromPTEmployees").SharedProps.Caption = Replace(.MainMenu.Tools("mnuGetFromPTEmployees").SharedProps.Caption, ls_MCliPYr, gs_Employee_CusLabels(0))
                        .MainMenu.Tools("mnuSendToMYOBEmployees").SharedProps.Caption = Replace(.MainMenu.Tools("mnuSendToMYOBEmployees").SharedProps.Caption, ls_MCliPYr, gs_Employee_CusLabels(0))
                        .MainMenu.Tools("mnuGetFromMYOBEmployees").SharedProps.Caption = Replace(.MainMenu.Tools("mnuGetFromMYOBEmployees").SharedProps.Caption, ls_MCliPYr, gs_Employee_CusLabels(0))

                        .MainMenu.Tools("kReAssignEmployee").SharedProps.Caption = "Re-Assign " & gs_Employee_CusLabels(0)

                        .MainMenu.Tools("mnuEmpControl").SharedProps.Caption = gs_Employee_CusLabels(0) & " Control"

                    End If
                End If
                '----------------------------------------------------- 'Client label

                If gs_Client_CusLabels(0) IsNot Nothing Then
                    If gs_Client_CusLabels(0).Trim <> "" Then
                        If gs_Client_CusLabels(0) = "Client" Then
                            .MainMenu.Tools("mnuViewClient").SharedProps.Caption = "3. " & gs_Client_CusLabels(0) & "s"
                        Else
                            .MainMenu.Tools("mnuViewClient").SharedProps.Caption = "3. " & gs_Client_CusLabels(0)
                        End If
                        .MainMenu.Tools("menuClient").SharedProps.Caption = gs_Client_CusLabels(0)
                        .MainMenu.Tools("mnuClient").SharedProps.Caption = gs_Client_CusLabels(0)
                        .MainMenu.Tools("mnuClient1").SharedProps.Caption = Replace(.MainMenu.Tools("mnuClient1").SharedProps.Caption, ls_MCliPrj, gs_Client_CusLabels(0))
                        .MainMenu.Tools("mnuClient2").SharedProps.Caption = Replace(.MainMenu.Tools("mnuClient2").SharedProps.Caption, ls_MCliPrj, gs_Client_CusLabels(0))
                        .MainMenu.Tools("mnuChangeClientID").SharedProps.Caption = Replace(.MainMenu.Tools("mnuChangeClientID").SharedProps.Caption, ls_MCliPrj, gs_Client_CusLabels(0))
                        .MainMenu.Tools("mnuQBSendClients").SharedProps.Caption = gs_Client_CusLabels(0)
                        .MainMenu.Tools("mnuQBGetFCustomers").SharedProps.Caption = gs_Client_CusLabels(0)

                        .MainMenu.Tools("mnuBSClient").SharedProps.Caption = Replace(.MainMenu.Tools("mnuBSClient").SharedProps.Caption, ls_MCliPrj, gs_Client_CusLabels(0))
                        .MainMenu.Tools("mnuclient3").SharedProps.Caption = Replace(.MainMenu.Tools("mnuclient3").SharedProps.Caption, ls_MCliPrj, gs_Client_CusLabels(0))
                        .MainMenu.Tools("mnuclient4").SharedProps.Caption = Replace(.MainMenu.Tools("mnuclient4").SharedProps.Caption, ls_MCliPrj, gs_Client_CusLabels(0))
                        .MainMenu.Tools("mnuclient5").SharedProps.Caption = Replace(.MainMenu.Tools("mnuclient5").SharedProps.Caption, ls_MCliPrj, gs_Client_CusLabels(0))
                        .MainMenu.Tools("mnuclient6").SharedProps.Caption = Replace(.MainMenu.Tools("mnuclient6").SharedProps.Caption, ls_MCliPrj, gs_Client_CusLabels(0))
                        .MainMenu.Tools("mnuclient7").SharedProps.Caption = Replace(.MainMenu.Tools("mnuclient7").SharedProps.Caption, ls_MCliPrj, gs_Client_CusLabels(0))
                        .MainMenu.Tools("mnuclient8").SharedProps.Caption = Replace(.MainMenu.Tools("mnuclient8").SharedProps.Caption, ls_MCliPrj, gs_Client_CusLabels(0))
                        .MainMenu.Tools("mnuclient9").SharedProps.Caption = Replace(.MainMenu.Tools("mnuclient9").SharedProps.Caption, ls_MCliPrj, gs_Client_CusLabels(0))
                        .MainMenu.Tools("mnuclient10").SharedProps.Caption = Replace(.MainMenu.Tools("mnuclient10").SharedProps.Caption, ls_MCliPrj, gs_Client_CusLabels(0))
                        .MainMenu.Tools("mnuclient11").SharedProps.Caption = Replace(.MainMenu.Tools("mnuclient11").SharedProps.Caption, ls_MCliPrj, gs_Client_CusLabels(0))
                        .MainMenu.Tools("mnuclient12").SharedProps.Caption = Replace(.MainMenu.Tools("mnuclient12").SharedProps.Caption, ls_MCliPrj, gs_Client_CusLabels(0))
                        .MainMenu.Tools("mnuclient13").SharedProps.Caption = Replace(.MainMenu.Tools("mnuclient13").SharedProps.Caption, ls_MCliPrj, gs_Client_CusLabels(0))
                        .MainMenu.Tools("mnuclient14").SharedProps.Caption = Replace(.MainMenu.Tools("mnuclient14").SharedProps.Caption, ls_MCliPrj, gs_Client_CusLabels(0))
                        .MainMenu.Tools("mnuclient15").SharedProps.Caption = Replace(.MainMenu.Tools("mnuclient15").SharedProps.Caption, ls_MCliPrj, gs_Client_CusLabels(0))
                        .MainMenu.Tools("mnuclient16").SharedProps.Caption = Replace(.MainMenu.Tools("mnuclient16").SharedProps.Caption, ls_MCliPrj, gs_Client_CusLabels(0))
                        .MainMenu.Toolbars(1).Tools("kClient").SharedProps.ToolTipText = gs_Client_CusLabels(0)
                        .MainExpBar.GetItemByKey("Client").Text = gs_Client_CusLabels(0)
                        .MainExpBar.GetItemByKey("ClientW").Text = gs_Client_CusLabels(0)

                        .MainMenu.Tools("mnuSendToSBAClients").SharedProps.Caption = Replace(.MainMenu.Tools("mnuSendToSBAClients").SharedProps.Caption, ls_MCliPrj, gs_Client_CusLabels(0))
                        .MainMenu.Tools("mnuGetFromSBAClients").SharedProps.Caption = Replace(.MainMenu.Tools("mnuGetFromSBAClients").SharedProps.Caption, ls_MCliPrj, gs_Client_CusLabels(0))
                        .MainMenu.Tools("mnuSendToPTClients").SharedProps.Caption = Replace(.MainMenu.Tools("mnuSendToPTClients").SharedProps.Caption, ls_MCliPrj, gs_Client_CusLabels(0))
                        .MainMenu.Tools("mnuGetFromPTClients").SharedProps.Caption = Replace(.MainMenu.Tools("mnuGetFromPTClients").SharedProps.Caption, ls_MCliPrj, gs_Client_CusLabels(0))
                        .MainMenu.Tools("mnuSendToMYOBClients").SharedProps.Caption = Replace(.MainMenu.Tools("mnuSendToMYOBClients").SharedProps.Caption, ls_MCliPrj, gs_Client_CusLabels(0))
                        .MainMenu.Tools("mnuGetFromMYOBClients").SharedProps.Caption = Replace(.MainMenu.Tools("mnuGetFromMYOBClients").SharedProps.Caption, ls_MCliPrj, gs_Client_CusLabels(0))
                        .MainMenu.Tools("mnuAgingClientAddress").SharedProps.Caption = Replace(.MainMenu.Tools("mnuAgingClientAddress").SharedProps.Caption, ls_MCliPrj, gs_Client_CusLabels(0))
                    End If
                End If
                '----------------------------------------------------- 'TimeEntry label

                If gs_TimeEntry_CusLabels(0) IsNot Nothing Then
                    If gs_TimeEntry_CusLabels(0).Trim <> "" Then
                        .MainMenu.Tools("mnuQBSendTimeEntries").SharedProps.Caption = gs_TimeEntry_CusLabels(0)
                        .MainMenu.Tools("mnuQBGetFTimeEntries").SharedProps.Caption = gs_TimeEntry_CusLabels(0)
                        .MainMenu.Toolbars(1).Tools("kTE").SharedProps.ToolTipText = gs_TimeEntry_CusLabels(0)
                        If gs_TimeEntry_CusLabels(0) <> "Time Entry" Then
                            .MainMenu.Toolbars(1).Tools("kSimpleTC").SharedProps.ToolTipText = "Simple " & gs_TimeEntry_CusLabels(0)
                            .MainMenu.Toolbars(1).Tools("kSimpleTC").SharedProps.Caption = "Simple " & gs_TimeEntry_CusLabels(0)
                        End If
                        .MainExpBar.GetItemByKey("Time Entry").Text = gs_TimeEntry_CusLabels(0)
                        .MainMenu.Tools("mnuSendToSBATimeEntries").SharedProps.Caption = gs_TimeEntry_CusLabels(0)
                        .MainMenu.Tools("mnuGetFromSBATimeEntries").SharedProps.Caption = gs_TimeEntry_CusLabels(0)
                        .MainMenu.Tools("mnuSendToPTTimeEntries").SharedProps.Caption = gs_TimeEntry_CusLabels(0)
                        .MainMenu.Tools("mnuGetFromPTTimeEntries").SharedProps.Caption = gs_TimeEntry_CusLabels(0)
                        .MainMenu.Tools("mnuSendToMYOBTimeEntries").SharedProps.Caption = gs_TimeEntry_CusLabels(0)
                        .MainMenu.Tools("mnuGetFromMYOBTimeEntries").SharedProps.Caption = "Activity Slips as " & gs_TimeEntry_CusLabels(0)
                    End If
                End If
                '----------------------------------------------------- 'ExpenseLog label

                If gs_ExpenseLog_CusLabels(0) IsNot Nothing Then
                    If gs_ExpenseLog_CusLabels(0).Trim <> "" Then
                        .MainMenu.Tools("mnuProjectsExpense").SharedProps.Caption = gs_ExpenseLog_CusLabels(0)
                        .MainMenu.Tools("mnuQBSendExpense").SharedProps.Caption = gs_ExpenseLog_CusLabels(0)
                        .MainMenu.Tools("mnuQBGetFJobExp").SharedProps.Caption = gs_ExpenseLog_CusLabels(0)
                        .MainMenu.Toolbars(1).Tools("kEL").SharedProps.ToolTipText = gs_ExpenseLog_CusLabels(0)
                        .MainMenu.Toolbars(1).Tools("kSimpleEL").SharedProps.ToolTipText = "Simple " & gs_ExpenseLog_CusLabels(0)
                        .MainMenu.Toolbars(1).Tools("kSimpleEL").SharedProps.Caption = "Simple " & gs_ExpenseLog_CusLabels(0)
                        .MainExpBar.GetItemByKey("Expense Log").Text = gs_ExpenseLog_CusLabels(0)
                        .MainMenu.Tools("mnuGetFromSBAExpenses").SharedProps.Caption = gs_ExpenseLog_CusLabels(0)
                        .MainMenu.Tools("mnuGetFromPTExpenses").SharedProps.Caption = gs_ExpenseLog_CusLabels(0)
                    End If
                End If
                '----------------------------------------------------- 'Vendor label

                If gs_Vendor_CusLabels(0) IsNot Nothing Then
                    If gs_Vendor_CusLabels(0).Trim = "Vendor" Then
                        .MainMenu.Tools("mnuVendors").SharedProps.Caption = "8. &Vendors"
                    Else
                        .MainMenu.Tools("mnuVendors").SharedProps.Caption = "8. " & gs_Vendor_CusLabels(0)
                    End If
                    .MainMenu.Toolbars(1).Tools("kVendor").SharedProps.ToolTipText = gs_Vendor_CusLabels(0) & "s"
                    .MainMenu.Tools("mnuSendToSBAVendors").SharedProps.Caption = gs_Vendor_CusLabels(0)
                    .MainMenu.Tools("mnuGetFromSBAVendors").SharedProps.Caption = gs_Vendor_CusLabels(0)
                    .MainMenu.Tools("mnuSendToPTVendors").SharedProps.Caption = gs_Vendor_CusLabels(0)
                    .MainMenu.Tools("mnuGetFromPTVendors").SharedProps.Caption = gs_Vendor_CusLabels(0)
                    .MainMenu.Tools("mnuSendToMYOBVendors").SharedProps.Caption = gs_Vendor_CusLabels(0)
                    .MainMenu.Tools("mnuGetFromMYOBVendors").SharedProps.Caption = "Suppliers as " & gs_Vendor_CusLabels(0)
                    MainMenu.Tools("kVendorBills").SharedProps.Caption = gs_Vendor_CusLabels(0) & " Bills"
                End If
                '----------------------------------------------------- 'ActivityCode label

                If gs_ActivityCode_CusLabels(0) IsNot Nothing Then
                    If gs_ActivityCode_CusLabels(0).Trim <> "" Then
                        .MainMenu.Tools("mnuactivity").SharedProps.Caption = gs_ActivityCode_CusLabels(0)
                        .MainMenu.Tools("mnuactivity2").SharedProps.Caption = Replace(.MainMenu.Tools("mnuactivity2").SharedProps.Caption, ls_SConAct, gs_ActivityCode_CusLabels(0))
                        .MainMenu.Tools("mnuactivity3").SharedProps.Caption = Replace(.MainMenu.Tools("mnuactivity3").SharedProps.Caption, ls_SConAct, gs_ActivityCode_CusLabels(0))
                        .MainMenu.Tools("mnuActivityCode").SharedProps.Caption = gs_ActivityCode_CusLabels(0) & " Master File"
                        .MainMenu.Tools("mnuanalysis3").SharedProps.Caption = gs_ActivityCode_CusLabels(0) & " Billing per " & gs_Project_CusLabels(0)
                        .MainMenu.Tools("mnuActivitySummary").SharedProps.Caption = gs_ActivityCode_CusLabels(0) & " Summary"
                        .MainMenu.Tools("mnuExpenseSummary").SharedProps.Caption = gs_ExpenseCode_CusLabels(0) & " Summary"
                        .MainMenu.Tools("mnuACWizard").SharedProps.Caption = gs_ActivityCode_CusLabels(0)
                        If gs_ActivityCode_CusLabels(0) = "Activity" Then
                            .MainMenu.Tools("mnuViewActivity").SharedProps.Caption = "4. " & gs_ActivityCode_CusLabels(0) & " Codes"
                        Else
                            .MainMenu.Tools("mnuViewActivity").SharedProps.Caption = "4. " & gs_ActivityCode_CusLabels(0)
                        End If
                        .MainMenu.Tools("mnuQBSendActivity").SharedProps.Caption = gs_ActivityCode_CusLabels(0)
                        .MainMenu.Tools("mnuQBGetFActivity").SharedProps.Caption = gs_ActivityCode_CusLabels(0)
                        .MainMenu.Tools("mnuImportAC").SharedProps.Caption = Replace(.MainMenu.Tools("mnuImportAC").SharedProps.Caption, ls_SConAct, gs_ActivityCode_CusLabels(0))
                        .MainMenu.Tools("company5").SharedProps.Caption = Replace(.MainMenu.Tools("company5").SharedProps.Caption, ls_SConAct, gs_ActivityCode_CusLabels(0))
                        .MainMenu.Toolbars(1).Tools("kAC").SharedProps.ToolTipText = gs_ActivityCode_CusLabels(0)
                        .MainExpBar.GetItemByKey("Activity").Text = gs_ActivityCode_CusLabels(0)
                        .MainMenu.Tools("mnuSendToSBAActivities").SharedProps.Caption = gs_ActivityCode_CusLabels(0)
                        .MainMenu.Tools("mnuSendToPTActivities").SharedProps.Caption = gs_ActivityCode_CusLabels(0)
                        .MainMenu.Tools("mnuSendToMYOBActivities").SharedProps.Caption = gs_ActivityCode_CusLabels(0)
                        .MainMenu.Tools("mnuGetFromMYOBActivities").SharedProps.Caption = gs_ActivityCode_CusLabels(0)
                    End If
                End If
                '----------------------------------------------------- 'ExpenseCode label

                If gs_ExpenseCode_CusLabels(0) IsNot Nothing Then
                    If gs_ExpenseCode_CusLabels(0).Trim <> "" Then
                        .MainMenu.Tools("mnuExpenseCodes").SharedProps.Caption = gs_ExpenseCode_CusLabels(0) & " Code Master File"
                        If gs_ExpenseCode_CusLabels(0) = "Expense" Then
                            .MainMenu.Tools("mnuViewExpense").SharedProps.Caption = "5. " & gs_ExpenseCode_CusLabels(0) & " Codes"
                        Else
                            .MainMenu.Tools("mnuViewExpense").SharedProps.Caption = "5. " & gs_ExpenseCode_CusLabels(0)
                        End If
                        .MainMenu.Tools("mnuExpWizard").SharedProps.Caption = gs_ExpenseCode_CusLabels(0)
                        .MainMenu.Tools("mnuQBSendExpense").SharedProps.Caption = gs_ExpenseCode_CusLabels(0)
                        .MainMenu.Tools("mnuQBGetFExpCodes").SharedProps.Caption = gs_ExpenseCode_CusLabels(0)
                        .MainMenu.Tools("mnuEmployee7").SharedProps.Caption = Replace(.MainMenu.Tools("mnuEmployee7").SharedProps.Caption, ls_MEmpPYr, gs_ExpenseCode_CusLabels(0))
                        .MainMenu.Toolbars(1).Tools("kEC").SharedProps.ToolTipText = gs_ExpenseCode_CusLabels(0)
                        .MainExpBar.GetItemByKey("Expense").Text = gs_ExpenseCode_CusLabels(0)
                        .MainMenu.Tools("mnuSendToPTExpenseItems").SharedProps.Caption = Replace(.MainMenu.Tools("mnuSendToPTExpenseItems").SharedProps.Caption, ls_MEmpPYr, gs_ExpenseCode_CusLabels(0))
                        .MainMenu.Tools("mnuSendToMYOBExpenseItems").SharedProps.Caption = Replace(.MainMenu.Tools("mnuSendToMYOBExpenseItems").SharedProps.Caption, ls_MEmpPYr, gs_ExpenseCode_CusLabels(0))
                        .MainMenu.Tools("mnuGetFromMYOBExpenses").SharedProps.Caption = Replace(.MainMenu.Tools("mnuGetFromMYOBExpenses").SharedProps.Caption, ls_MEmpPYr, gs_ExpenseCode_CusLabels(0))
                        .MainMenu.Tools("mnuSendToSBAExpenseItems").SharedProps.Caption = Replace(.MainMenu.Tools("mnuSendToSBAExpenseItems").SharedProps.Caption, ls_MEmpPYr, gs_ExpenseCode_CusLabels(0))
                    End If
                End If
                '----------------------------------------------------- 'Company label

                If gs_Company_CusLabels(0) IsNot Nothing Then
                    If gs_Company_CusLabels(0).Trim <> "" Then
                        .MainMenu.Tools("mnuCompany").SharedProps.Caption = gs_Company_CusLabels(0)
                        .MainMenu.Tools("mnuSettingsCompany").SharedProps.Caption = "1. " & gs_Company_CusLabels(0)
                        .MainMenu.Tools("mnuFileNew").SharedProps.Caption = Replace(.MainMenu.Tools("mnuFileNew").SharedProps.Caption, ls_MEmpPrj, gs_Company_CusLabels(0))
                        .MainMenu.Tools("mnuFileOpen").SharedProps.Caption = Replace(.MainMenu.Tools("mnuFileOpen").SharedProps.Caption, ls_MEmpPrj, gs_Company_CusLabels(0))
                        .MainMenu.Toolbars(1).Tools("kCompany").SharedProps.ToolTipText = gs_Company_CusLabels(0)
                    End If
                End If
                '----------------------------------------------------- 'Project label

                If gs_Project_CusLabels(0) IsNot Nothing Then
                    If gs_Project_CusLabels(0).Trim <> "" Then
                        If gs_Project_CusLabels(0).Substring(0, 1) <> "&" Then
                            .MainMenu.Tools("mnuProjects").SharedProps.Caption = "&" & gs_Project_CusLabels(0)
                        Else
                            .MainMenu.Tools("mnuProjects").SharedProps.Caption = gs_Project_CusLabels(0)
                        End If
                        .MainMenu.Tools("mnuProject").SharedProps.Caption = gs_Project_CusLabels(0)
                        .MainMenu.Tools("menuProject").SharedProps.Caption = gs_Project_CusLabels(0)
                        .MainMenu.Tools("mnuProjectsReview").SharedProps.Caption = gs_Project_CusLabels(0) & " Information"
                        .MainMenu.Tools("mnuProjectControl").SharedProps.Caption = Replace(.MainMenu.Tools("mnuProjectControl").SharedProps.Caption, ls_SConPrj, gs_Project_CusLabels(0))

                        .MainMenu.Tools("mnuProjectsBudget").SharedProps.Caption = Replace(.MainMenu.Tools("mnuProjectsBudget").SharedProps.Caption, ls_SConPrj, gs_Project_CusLabels(0))

                        .MainMenu.Tools("mnuChangeProjectID").SharedProps.Caption = Replace(.MainMenu.Tools("mnuChangeProjectID").SharedProps.Caption, ls_SConPrj, gs_Project_CusLabels(0))
                        .MainMenu.Tools("mnuQBSendProjects").SharedProps.Caption = gs_Project_CusLabels(0)
                        .MainMenu.Tools("mnuQBGetFJobs").SharedProps.Caption = gs_Project_CusLabels(0)
                        .MainMenu.Tools("mnuBilling1").SharedProps.Caption = Replace(.MainMenu.Tools("mnuBilling1").SharedProps.Caption, ls_SConPrj, gs_Project_CusLabels(0))
                        .MainMenu.Tools("mnuwuwdPrjSummary").SharedProps.Caption = Replace(.MainMenu.Tools("mnuwuwdPrjSummary").SharedProps.Caption, ls_SConPrj, gs_Project_CusLabels(0))
                        .MainMenu.Tools("mnuwuwdPrjDetails").SharedProps.Caption = Replace(.MainMenu.Tools("mnuwuwdPrjDetails").SharedProps.Caption, ls_SConPrj, gs_Project_CusLabels(0))
                        .MainMenu.Tools("mnuBSProject").SharedProps.Caption = Replace(.MainMenu.Tools("mnuBSProject").SharedProps.Caption, ls_SConPrj, gs_Project_CusLabels(0))
                        .MainMenu.Tools("mnuProject1").SharedProps.Caption = Replace(.MainMenu.Tools("mnuProject1").SharedProps.Caption, ls_SConPrj, gs_Project_CusLabels(0))
                        .MainMenu.Tools("mnuProject2").SharedProps.Caption = Replace(.MainMenu.Tools("mnuProject2").SharedProps.Caption, ls_SConPrj, gs_Project_CusLabels(0))
                        .MainMenu.Tools("mnuProject3").SharedProps.Caption = Replace(.MainMenu.Tools("mnuProject3").SharedProps.Caption, ls_SConPrj, gs_Project_CusLabels(0))
                        .MainMenu.Tools("mnuProject4").SharedProps.Caption = Replace(.MainMenu.Tools("mnuProject4").SharedProps.Caption, ls_SConPrj, gs_Project_CusLabels(0))
                        .MainMenu.Tools("mnuProject5").SharedProps.Caption = Replace(.MainMenu.Tools("mnuProject5").SharedProps.Caption, ls_SConPrj, gs_Project_CusLabels(0))
                        .MainMenu.Tools("mnuProject6").SharedProps.Caption = Replace(.MainMenu.Tools("mnuProject6").SharedProps.Caption, ls_SConPrj, gs_Project_CusLabels(0))
                        .MainMenu.Tools("mnuProject7").SharedProps.Caption = Replace(.MainMenu.Tools("mnuProject7").SharedProps.Caption, ls_SConPrj, gs_Project_CusLabels(0))
                        .MainMenu.Tools("mnuProject8").SharedProps.Caption = Replace(.MainMenu.Tools("mnuProject8").SharedProps.Caption, ls_SConPrj, gs_Project_CusLabels(0))
                        .MainMenu.Tools("mnuProject9").SharedProps.Caption = Replace(.MainMenu.Tools("mnuProject9").SharedProps.Caption, ls_SConPrj, gs_Project_CusLabels(0))
                        .MainMenu.Tools("mnuProject10").SharedProps.Caption = Replace(.MainMenu.Tools("mnuProject10").SharedProps.Caption, ls_SConPrj, gs_Project_CusLabels(0))
                        .MainMenu.Tools("mnuProject11").SharedProps.Caption = Replace(.MainMenu.Tools("mnuProject11").SharedProps.Caption, ls_SConPrj, gs_Project_CusLabels(0))
                        .MainMenu.Tools("mnuProject12").SharedProps.Caption = Replace(.MainMenu.Tools("mnuProject12").SharedProps.Caption, ls_SConPrj, gs_Project_CusLabels(0))
                        .MainMenu.Tools("mnuProject13").SharedProps.Caption = Replace(.MainMenu.Tools("mnuProject13").SharedProps.Caption, ls_SConPrj, gs_Project_CusLabels(0))
                        .MainMenu.Tools("mnuProject14").SharedProps.Caption = Replace(.MainMenu.Tools("mnuProject14").SharedProps.Caption, ls_SConPrj, gs_Project_CusLabels(0))
                        .MainMenu.Tools("mnuProject15").SharedProps.Caption = Replace(.MainMenu.Tools("mnuProject15").SharedProps.Caption, ls_SConPrj, gs_Project_CusLabels(0))
                        .MainMenu.Tools("mnuProject16").SharedProps.Caption = Replace(.MainMenu.Tools("mnuProject16").SharedProps.Caption, ls_SConPrj, gs_Project_CusLabels(0))
                        .MainMenu.Tools("mnuanalysis2").SharedProps.Caption = Replace(.MainMenu.Tools("mnuanalysis2").SharedProps.Caption, ls_SConPrj, gs_Project_CusLabels(0))
                        .MainMenu.Tools("mnuanalysis3").SharedProps.Caption = Replace(.MainMenu.Tools("mnuanalysis3").SharedProps.Caption, ls_SConPrj, gs_Project_CusLabels(0))
                        .MainMenu.Tools("mnuproject17").SharedProps.Caption = Replace(.MainMenu.Tools("mnuproject17").SharedProps.Caption, ls_SConPrj, gs_Project_CusLabels(0))
                        .MainMenu.Tools("mnuproject18").SharedProps.Caption = Replace(.MainMenu.Tools("mnuproject18").SharedProps.Caption, ls_SConPrj, gs_Project_CusLabels(0))
                        .MainMenu.Tools("mnuproject20").SharedProps.Caption = Replace(.MainMenu.Tools("mnuproject20").SharedProps.Caption, ls_SConPrj, gs_Project_CusLabels(0))
                        .MainMenu.Tools("mnubilling18").SharedProps.Caption = Replace(.MainMenu.Tools("mnubilling18").SharedProps.Caption, ls_SConPrj, gs_Project_CusLabels(0))
                        .MainMenu.Tools("mnubilling19").SharedProps.Caption = Replace(.MainMenu.Tools("mnubilling19").SharedProps.Caption, ls_SConPrj, gs_Project_CusLabels(0))
                        .MainMenu.Tools("mnuemployee16").SharedProps.Caption = Replace(.MainMenu.Tools("mnuemployee16").SharedProps.Caption, ls_SConPrj, gs_Project_CusLabels(0))

                        .MainMenu.Toolbars(1).Tools("kProj").SharedProps.ToolTipText = gs_Project_CusLabels(0)
                        .MainExpBar.GetItemByKey("Project").Text = gs_Project_CusLabels(0)
                        .MainExpBar.GetItemByKey("ProjectW").Text = gs_Project_CusLabels(0)
                        .MainMenu.Tools("mnuProjectControl").SharedProps.Caption = gs_Project_CusLabels(0) & " Control"
                        .MainMenu.Toolbars(1).Tools("kProjCtrl").SharedProps.ToolTipText = gs_Project_CusLabels(0) & " Control"

                        .MainMenu.Tools("mnuSendToSBAProjects").SharedProps.Caption = Replace(.MainMenu.Tools("mnuSendToSBAProjects").SharedProps.Caption, ls_SConPrj, gs_Project_CusLabels(0))
                        .MainMenu.Tools("mnuSendToPTProjects").SharedProps.Caption = Replace(.MainMenu.Tools("mnuSendToPTProjects").SharedProps.Caption, ls_SConPrj, gs_Project_CusLabels(0))
                        .MainMenu.Tools("mnuSendToMYOBProjects").SharedProps.Caption = Replace(.MainMenu.Tools("mnuSendToMYOBProjects").SharedProps.Caption, ls_SConPrj, gs_Project_CusLabels(0))
                        .MainMenu.Tools("mnuGetFromMYOBJobs").SharedProps.Caption = Replace(.MainMenu.Tools("mnuGetFromMYOBJobs").SharedProps.Caption, ls_SConPrj, gs_Project_CusLabels(0))
                        .MainMenu.Tools("mnuProjectJournal").SharedProps.Caption = gs_Project_CusLabels(0) & " Journal"
                        .MainMenu.Tools("kJournal").SharedProps.Caption = gs_Project_CusLabels(0) & " Journal"
                        .MainMenu.Tools("mnuanalysis13").SharedProps.Caption = Replace(.MainMenu.Tools("mnuanalysis13").SharedProps.Caption, ls_SConPrj, gs_Project_CusLabels(0))
                    End If
                End If
                '----------------------------------------------------- 'Budget label

                If gs_Budget_Cuslabels(0) IsNot Nothing Then
                    If gs_Budget_Cuslabels(0).Trim <> "" Then
                        If gs_Budget_Cuslabels(0) <> "Budget" Then
                            .MainMenu.Tools("mnuProjectsBudget").SharedProps.Caption = gs_Budget_Cuslabels(0)
                            .MainMenu.Toolbars(1).Tools("kBudget").SharedProps.ToolTipText = gs_Budget_Cuslabels(0)
                            .MainMenu.Tools("kProjectBudget").SharedProps.Caption = gs_Budget_Cuslabels(0)
                        End If
                    End If
                End If
                '----------------------------------------------------- 'Estimate label

                If gs_Estimate_Cuslabels(0) IsNot Nothing Then
                    If gs_Estimate_Cuslabels(0).Trim <> "" And gs_Estimate_Cuslabels(0) <> "Estimate" Then
                        .MainMenu.Tools("mnuProjectsEstimate").SharedProps.Caption = gs_Estimate_Cuslabels(0)
                        .MainMenu.Toolbars(1).Tools("kEstimate").SharedProps.ToolTipText = gs_Estimate_Cuslabels(0)
                        .MainMenu.Tools("mnuChangeEstimateID").SharedProps.Caption = Replace(.MainMenu.Tools("mnuChangeEstimateID").SharedProps.Caption, "Estimate", gs_Estimate_Cuslabels(0))
                        .MainMenu.Tools("kProjectEstimate").SharedProps.Caption = gs_Estimate_Cuslabels(0)
                    End If
                End If
                '----------------------------------------------------- 'Purchase Order label

                If gs_PO_Cuslabels(0) IsNot Nothing Then
                    If gs_PO_Cuslabels(0).Trim <> "" Then
                        MainMenu.Tools("kPurchaseOrder").SharedProps.Caption = gs_PO_Cuslabels(0)
                        MainMenu.Tools("kViewExistingPO").SharedProps.Caption = "View Existing " & gs_PO_Cuslabels(0)
                    End If
                End If
                '----------------------------------------------------- 'Client Contact

                If gs_ClientContact_CusLabels(0) IsNot Nothing Then
                    If gs_ClientContact_CusLabels(0).Trim <> "" Then
                        MainMenu.Tools("mnuViewClientContact").SharedProps.Caption = "9. " & gs_ClientContact_CusLabels(0)
                    End If
                End If
            End With
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, False)
        Finally
            DefInstance.MainMenu.EndUpdate()
            System.Windows.Forms.Application.DoEvents()
        End Try
    End Sub
End Class
