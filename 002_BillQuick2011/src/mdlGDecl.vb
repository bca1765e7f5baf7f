''' <summary>
''' The program's global variables and shared enums. The start (mdlMain), the data file open
''' (mdlGDatabase), the login (mdlSecurity) and the licence check set the values that no screen sets.
''' </summary>
Public Module mdlGDecl

#Region "Data file, company and licence"
    Public gs_DBDir As String = ""          ' the data file's full path (as the settings name it)
    Public gs_DBName As String = ""         ' its file name, for backups
    Public gs_DBPwd As String = ""          ' the Jet database password (none)
    Public gs_ConnectString As String = ""
    Public gs_backupdir As String = ""
    Public gs_CoName As String = ""
    Public gs_CoAddress As String = ""
    Public gs_CoCity As String = ""
    Public gs_CoState As String = ""
    Public gs_CoZip As String = ""
    Public gs_CoPhone As String = ""
    Public gs_CoFax As String = ""
    Public gs_CoFYBeginDate As String = ""
    Public gs_ClosingDate As String = ""
    Public gs_MainServiceTax As String = ""
    Public gs_MainExpenseTax As String = ""
    ' Licence state: set by gf_LicKeyCheck60 from the licence library; an unlicensed copy has no paid
    ' users, no flavour and no AP licence, and is not in an evaluation period.
    Public gvi_NumOfPaidUsers As Integer
    Public gs_ProdFlavor As String = ""
    Public gb_HasAPLicense As Boolean
    Public gb_InEvalMode As Boolean
    ' Merchant account for card processing: none unless set.
    Public gs_CCAccountID As String = ""
    Public gs_CCAccountPWD As String = ""
    Public gs_CCAccountEmail As String = ""
#End Region

#Region "User, login and program state"
    Public gs_LoginID As String = ""
    Public gb_LoginFailed As Boolean
    Public gb_InitialLoad As Boolean
    Public gb_SecurityOn As Boolean
    Public gb_HideFeaturesThatIDontHaveAccess As Boolean
    Public gs_SkipExitWarn As String = ""
    Public gb_NonMdi As Boolean
    Public gb_TabMdi As Boolean
    Public gb_Allow As Boolean
    Public gb_formLoaded As Boolean
    Public gb_UserPrinter As Boolean
    Public gb_PauseBackgroundProcess As Boolean
    Public gi_ResizeProblem As Boolean
    Public gi_CurrentDpi As Single
    Public gc_FormColor As Color = SystemColors.Control
    Public gs_CurrentTheme As String = "Blue"
    Public gd_IntialDate As Date = #1/1/1900#
    Public gd_RecurringDate As Date
    Public gs_ReportDir As String = ""
    Public gs_ReportDesigner As String = ""
    Public gs_SelectedRptPath As String = ""
    Public gs_InvoiceDir As String = ""
    Public gs_ManualInvDef As String = ""
    Public gsHelpFilePath As String = ""
    Public gs_BQ4Wizard As String = ""
    Public gs_DefaultGENCOMP As String = ""
    Public gs_DefaultGENHOL As String = ""
    Public gs_DefaultGENSICK As String = ""
    Public gs_DefaultGENVAC As String = ""
    ' Library objects, late bound: autocomplete (made at login), QuickBooks bridge, usage tracking.
    Public g_objAutoComp As Object
    Public g_objBQQB As Object
    Public objBQInstrumentGlobal As Object
#End Region

#Region "Last refresh of the cached lists (frmMain's timer)"
    Public g_dtAccounts, g_dtActivity, g_dtAG, g_dtBillRev, g_dtBudget, g_dtCG, g_dtCliContact, g_dtClient As Date
    Public g_dtCurrency, g_dtEG, g_dtEmployee, g_dtEstimate, g_dtEXG, g_dtExpense, g_dtFeeSchedule, g_dtFeeScheduleExp As Date
    Public g_dtMessages, g_dtPG, g_dtProject, g_dtProjectJournalType, g_dtPTO, g_dtSetting, g_dtTerms, g_dtVendorBills As Date
#End Region

#Region "Security arrays (rights 1/0 per item; gp_fillSecurityArrays fills them)"
    Public gi_MainSec As New SecurityArray(70)
    Public gi_ActivitySec As New SecurityArray(3), gi_AllocateHoursUnits As New SecurityArray(0)
    Public gi_AP_PayVendorBills As New SecurityArray(2), gi_AP_Reconcile As New SecurityArray(2)
    Public gi_AssignSec As New SecurityArray(6), gi_AutoCompleteSec As New SecurityArray(0)
    Public gi_BillReviewSec As New SecurityArray(12), gi_BudgetSec As New SecurityArray(1)
    Public gi_ClientSec As New SecurityArray(3), gi_CompanySec As New SecurityArray(1)
    Public gi_CurrencyMultiplierSec As New SecurityArray(0), gi_EmployeeSec As New SecurityArray(3)
    Public gi_EstimateSec As New SecurityArray(1), gi_ExpenseCodeSec As New SecurityArray(3)
    Public gi_ExpLogSec As New SecurityArray(0), gi_FeeScheduleExpSec As New SecurityArray(3)
    Public gi_FeeScheduleSec As New SecurityArray(3), gi_InvRevSec As New SecurityArray(0)
    Public gi_MessageSec As New SecurityArray(0), gi_NavigatorSec As New SecurityArray(3)
    Public gi_PaymentSec As New SecurityArray(8), gi_PJCategorySec As New SecurityArray(0)
    Public gi_ProjectControlSec As New SecurityArray(0), gi_ProjectJournalSec As New SecurityArray(0)
    Public gi_ProjectSec As New SecurityArray(3), gi_PTOSec As New SecurityArray(6)
    Public gi_PurchaseOrder As New SecurityArray(0), gi_QuickBooksSec As New SecurityArray(5)
    Public gi_RecurringScheduleSec As New SecurityArray(0), gi_ReminderSec As New SecurityArray(1)
    Public gi_ReportsMenuStandardSec As New SecurityArray(12), gi_TimeEntrySec As New SecurityArray(3)
    Public gi_TimerSec As New SecurityArray(2), gi_ToDoTasks As New SecurityArray(4)
    Public gi_UtilitiesSec As New SecurityArray(0), gi_VendorBillSec As New SecurityArray(0)
    Public gi_VendorSec As New SecurityArray(1)
#End Region

#Region "Custom labels (gp_FloodCustomLabels fills them; index 0 is the singular label)"
    Public gs_ActivityCode_CusLabels(19), gs_Budget_Cuslabels(19), gs_Client_CusLabels(19), gs_ClientContact_CusLabels(19) As String
    Public gs_Company_CusLabels(19), gs_Company_CusLabelsType(19), gs_Employee_CusLabels(19), gs_Estimate_Cuslabels(19) As String
    Public gs_ExpenseCode_CusLabels(19), gs_ExpenseLog_CusLabels(19), gs_PO_Cuslabels(19), gs_Project_CusLabels(19) As String
    Public gs_TimeEntry_CusLabels(19), gs_Vendor_CusLabels(19) As String
#End Region

#Region "Enums"
    ''' <summary>Record kinds of a task (ToDoTable.EntryType); the reminders show 0, 1-2 and 3 as the
    ''' employee, client and project labels and any other by its name. All selects every kind.</summary>
    Public Enum enTables
        All = -1
        Employees = 0
        Clients = 1
        Projects = 3
        Vendors = 4
        General = 20
        ToDoTable = 21
    End Enum

    Public Enum lbl
        Entity = 0
    End Enum

    ''' <summary>Grid auto-fit styles, numbered as the grid's own AutoFitStyle.</summary>
    Public Enum AF_STYLE
        None = 0
        ResizeAllColumns = 1
        ExtendLastColumn = 2
    End Enum

    ''' <summary>The moment at which gp_CheckForMessages shows a user's messages.</summary>
    Public Enum MessageActionType
        LOGS_IN
        DOES_BILLING
        PersonalTimeOff
        USES_PAYMENT_SCREEN
    End Enum

    Public Enum eChangeIDHistory
        Payment
    End Enum

    ''' <summary>APTransactionTable.TransactionType codes as the AP screens write them.</summary>
    Public Enum TransactionType
        Check = 0
        Deposit = 3
        BillPayment = 4
        ReconcileAdjustment = 5
        BillCredit = 11
    End Enum
#End Region

End Module

''' <summary>The kind of database behind the data file (the BQConnection classes).</summary>
Public Enum DataBaseType
    MSAccess
End Enum

''' <summary>
''' A security array: read as gi_X(i), gi_X.Item(i) and gi_X.GetUpperBound(0), like an Integer array.
''' </summary>
Public Class SecurityArray
    Inherits List(Of Integer)
    Public Sub New(ByVal upperBound As Integer)
        MyBase.New(New Integer(upperBound) {})
    End Sub
    Public Function GetUpperBound(ByVal dimension As Integer) As Integer
        Return Count - 1
    End Function
End Class
