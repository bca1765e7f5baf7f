' Supports the main MDI form: a status panel changes color when its text changes, a helper builds
' the SQL that lists projects, activities or expenses, and a timer keeps the open child form and
' shared state current. On each tick, when the background worker is idle and not paused, the
' worker is started and the active child form is refreshed through its own refresh or Activated
' routine. The same tick enables the recurring timer once per new day and checks for messages once
' a minute has passed.
Option Strict Off
Option Explicit On

Imports System
Partial Public Class frmMain
	Inherits System.Windows.Forms.Form
	
	' Employee Control
	
	Private Sub Panel0_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Panel0.TextChanged
		' Any non-empty text gives the panel gc_FormColor, whatever its current color; empty text
		' makes it transparent.
		If Panel0.Text <> "" Then
			If Panel0.BackColor = Color.FromArgb(187, 209, 126) Then
				Panel0.BackColor = gc_FormColor
			Else
				Panel0.BackColor = gc_FormColor
			End If
		Else
			Panel0.BackColor = Color.Transparent
		End If
	End Sub
	
	''' <summary>
	''' Returns a query whose first two columns are an ID and a name for "PROJECT", "ACTIVITY" or
	''' "EXPENSE", matched case-insensitively; any other table name leaves the result Nothing.
	''' </summary>
	Private Function fp_SetEmpCtrSQL(ByVal pTable As String) As String
		Dim ls_SQL As String
		
		' Employee-control filtering is skipped for fewer than five paid users or when report
		' security slot 12 is 1. Any error in these checks, such as a short array, also skips it.
		Try
			If gvi_NumOfPaidUsers < 5 Then
				fb_SkipEmployeeControl = True
			ElseIf gi_ReportsMenuStandardSec(12) = 1 Then 'Employee Control UPgrade 2.20.2017
				fb_SkipEmployeeControl = True
			Else
				fb_SkipEmployeeControl = False
			End If
		Catch
			fb_SkipEmployeeControl = True
		End Try
		
		' The filtered queries apply only with security on and a user other than SUPERVISOR (any
		' letter case). Otherwise every row is listed.
		If Not fb_SkipEmployeeControl And gb_SecurityOn And Not (gs_UserID.ToUpper = "SUPERVISOR") Then
			Select Case pTable.ToUpper
				Case "PROJECT"
					ls_SQL = "SELECT ProjectID, ProjectName "
					ls_SQL = ls_SQL & "FROM Project INNER JOIN EmployeeControl ON Project.ProjectID = EmployeeControl.ControlID "
					' Single quotes in the user ID are doubled so the ID stays one SQL string
					' literal; e.g. O'Neil becomes 'O''Neil'. ControlType 1 marks project rows in
					' EmployeeControl.
					ls_SQL = ls_SQL & " WHERE (EmployeeControl.EmployeeID='" & gs_UserID.Replace("'", "''") & "') AND (EmployeeControl.ControlType=1) "
				Case "ACTIVITY"
					ls_SQL = "SELECT ActivityID, ActivityDescription FROM Activity "
					ls_SQL = ls_SQL & " INNER JOIN EmployeeControl ON Activity.ActivityID = EmployeeControl.ControlID "
					ls_SQL = ls_SQL & " WHERE ((EmployeeControl.EmployeeID='" & gs_UserID.Replace("'", "''") & "') AND (EmployeeControl.ControlType=2)) "
					' Here an activity with isInActive NULL is listed. The unfiltered query below
					' tests isInActive=0 alone, which excludes NULL rows.
					ls_SQL = ls_SQL & " AND (isInActive = 0 OR isInActive IS NULL) "
					ls_SQL = ls_SQL & " ORDER BY ActivityID "
				Case "EXPENSE"
					ls_SQL = "SELECT ExpID, ExpDescription FROM Expense "
					ls_SQL = ls_SQL & " INNER JOIN EmployeeControl ON Expense.ExpID = EmployeeControl.ControlID "
					ls_SQL = ls_SQL & " WHERE ((EmployeeControl.EmployeeID='" & gs_UserID.Replace("'", "''") & "') AND (EmployeeControl.ControlType=3)) "
					ls_SQL = ls_SQL & " ORDER BY ExpID "
			End Select
		Else
			Select Case pTable.ToUpper
				Case "PROJECT"
					ls_SQL = "SELECT ProjectID, ProjectName FROM Project ORDER BY ProjectID;"
				Case "ACTIVITY"
					ls_SQL = "SELECT ActivityID, ActivityDescription FROM Activity WHERE isInActive=0 ORDER BY ActivityID;"
				Case "EXPENSE"
					ls_SQL = "SELECT ExpID, ExpDescription FROM Expense ORDER BY ExpID;"
			End Select
		End If
		fp_SetEmpCtrSQL = ls_SQL
	End Function
	
	''' <summary>
	''' The guard on IsBusy matters because RunWorkerAsync throws when the worker is still running.
	''' gb_PauseBackgroundProcess lets other code hold off both the worker and the refresh.
	''' </summary>
	Private Sub TmrMain_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles TmrMain.Tick
		Dim frm As frmTimer
		
		Try
			If Not BGWorkerMain.IsBusy And Not gb_PauseBackgroundProcess Then
				If Not ActiveMdiChild Is Nothing Then
					' Only the active child form is refreshed, and only if its Name is listed
					' here. In every case the worker is started before the form reloads its data.
					Select Case ActiveMdiChild.Name
							
						Case "frmTimeCard"
							Call BGWorkerMain.RunWorkerAsync()
							frmTimeCard.DefInstance.fp_RefreshData()
							
						Case "frmCalView"
							Call BGWorkerMain.RunWorkerAsync()
							frmCalView.DefInstance.fp_RefreshData()
							
						Case "frmExpLog"
							Call BGWorkerMain.RunWorkerAsync()
							frmExpLog.DefInstance.fp_RefreshData()
							
						Case "frmFeeSchedExp"
							Call BGWorkerMain.RunWorkerAsync()
							frmFeeSchedExp.DefInstance.fp_AutoRefreshData()
							
						Case "frmBillRev"
							Call BGWorkerMain.RunWorkerAsync()
							frmBillRev.DefInstance.subFillCombos(False, "ALL")
							
						Case "frmBudg"
							Call BGWorkerMain.RunWorkerAsync()
							frmBudg.DefInstance.frmBudg_Activated(Nothing, Nothing)
							
						Case "frmClient"
							Call BGWorkerMain.RunWorkerAsync()
							frmClient.DefInstance.frmClient_Activated(Nothing, Nothing)
							
						Case "frmEstimate"
							Call BGWorkerMain.RunWorkerAsync()
							frmEstimate.DefInstance.frmEstimate_Activated(Nothing, Nothing)
							
						Case "frmFeeShed"
							Call BGWorkerMain.RunWorkerAsync()
							frmFeeShed.DefInstance.fp_AutoRefreshData()
							
						Case "frmFilter"
							Call BGWorkerMain.RunWorkerAsync()
							My.Forms.frmFilter.frmFilter_Activated(Nothing, Nothing)
							
						Case "frmInvRev"
							Call BGWorkerMain.RunWorkerAsync()
							frmInvRev.DefInstance.frmInvRev_Activated(Nothing, Nothing)
							
						Case "frmAssign"
							Call BGWorkerMain.RunWorkerAsync()
							My.Forms.frmAssign.frmAssign_Activated(Nothing, Nothing)
							
						Case "frmNewPTO"
							Call BGWorkerMain.RunWorkerAsync()
							My.Forms.frmNewPTO.frmNewPTO_Activated(Nothing, Nothing)
							
						Case "frmPO"
							Call BGWorkerMain.RunWorkerAsync()
							My.Forms.frmPO.frmPO_Activated(Nothing, Nothing)
							
						Case "frmProject"
							Call BGWorkerMain.RunWorkerAsync()
							frmProject.DefInstance.frmProject_Activated(Nothing, Nothing)
							
						Case "frmProjectChg"
							Call BGWorkerMain.RunWorkerAsync()
							My.Forms.frmProjectChg.frmProjectChg_Activated(Nothing, Nothing)
							
						Case "frmSecurity"
							Call BGWorkerMain.RunWorkerAsync()
							frmSecurity.DefInstance.fp_AutoRefreshData()
							
						Case "frmSimpleEL"
							Call BGWorkerMain.RunWorkerAsync()
							My.Forms.frmSimpleEL.frmSimpleEL_Activated(Nothing, Nothing)
							
						Case "frmSimpleTC"
							Call BGWorkerMain.RunWorkerAsync()
							My.Forms.frmSimpleTC.frmSimpleTC_Activated(Nothing, Nothing)
							
						Case "frmTimer"
							Call BGWorkerMain.RunWorkerAsync()
							' The active child itself is refreshed instead of a default instance;
							' with Option Strict Off the Form is converted to frmTimer implicitly.
							frm = ActiveMdiChild
							frm.fp_AutoRefreshData()
							
						Case "frmVendor"
							Call BGWorkerMain.RunWorkerAsync()
							frmVendor.DefInstance.frmVendor_Activated(Nothing, Nothing)
							
						Case "frmVendorBills"
							Call BGWorkerMain.RunWorkerAsync()
							My.Forms.frmVendorBills.frmVendorBills_Activated(Nothing, Nothing)
							
						Case "frmEmp"
							Call BGWorkerMain.RunWorkerAsync()
							frmEmp.DefInstance.frmEmp_Activated(Nothing, Nothing)
							
						Case "frmCliCon"
							Call BGWorkerMain.RunWorkerAsync()
							frmCliCon.DefInstance.frmCliCon_Activated(Nothing, Nothing)
							
						Case "frmBillSched"
							Call BGWorkerMain.RunWorkerAsync()
							frmBillSched.DefInstance.frmBillSched_Activated(Nothing, Nothing)
							
						Case "frmprojectCtrl"
							Call BGWorkerMain.RunWorkerAsync()
							' The caption shows which mode of frmprojectCtrl is open: the first
							' custom employee label followed by " Control" selects
							' DefInstance(True).
							If ActiveMdiChild.Text = gs_Employee_CusLabels(0) & " Control" Then
								frmprojectCtrl.DefInstance(True).frmprojectCtrl_Activated(Nothing, Nothing)
							Else
								frmprojectCtrl.DefInstance(False).frmprojectCtrl_Activated(Nothing, Nothing)
							End If
							
						Case "frmRetainerBilling"
							Call BGWorkerMain.RunWorkerAsync()
							frmRetainerBilling.DefInstance.frmRetainerBilling_Activated(Nothing, Nothing)
							
						Case "frmManInv"
							Call BGWorkerMain.RunWorkerAsync()
							frmManInv.DefInstance.frmManInv_Activated(Nothing, Nothing)
							
						Case "frmExpense"
							Call BGWorkerMain.RunWorkerAsync()
							frmExpense.DefInstance.frmExpense_Activated(Nothing, Nothing)
							
						Case "frmActivity"
							Call BGWorkerMain.RunWorkerAsync()
							frmActivity.DefInstance.frmActivity_Activated(Nothing, Nothing)
							
						Case "frmMessage"
							Call BGWorkerMain.RunWorkerAsync()
							frmMessage.DefInstance.frmMessage_Activated(Nothing, Nothing)
							
						Case "frmSettings"
							Call BGWorkerMain.RunWorkerAsync()
							' Unlike the other Activated calls, this one passes the form itself as
							' sender.
							frmSettings.DefInstance.frmSettings_Activated(frmSettings.DefInstance, Nothing)
					End Select
				End If
			End If
			
			' This fires once the current date is one or more days after gd_RecurringDate,
			' e.g. day N to day N+1 or later. A gap of zero days leaves both values
			' unchanged.
			If DateDiff(DateInterval.Day, gd_RecurringDate, Now.Date) >= 1 Then
				' The date is advanced before the recurring timer is enabled, so later ticks on
				' the same day do not enable it again.
				gd_RecurringDate = Now.Date
				Me.tmrRecurring.Enabled = True
			End If
			
			'Messages Check
			If DateDiff(DateInterval.Minute, g_dtMessages, Now.ToUniversalTime()) > 0 Then
				' g_dtMessages is compared with UTC time, so it is meant to hold a UTC value.
				gp_CheckForMessages(gs_UserID, MessageActionType.LOGS_IN, g_dtMessages)
			End If
			
		Catch ex As Exception
		End Try
	End Sub

End Class
