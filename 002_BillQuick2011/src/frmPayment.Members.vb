Option Strict Off
Option Explicit On

Imports System.Data.OleDb
Imports Infragistics.Win.UltraWinToolbars

''' <summary>
''' The members of the payment screen that its pieces call and none declares: the default instance,
''' the setup that New runs, the cached client, project and invoice lists, the retainer check of a
''' "Use Retainer" payment, the Delete tool and the Auto Fit tool.
''' </summary>
Partial Public Class frmPayment
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The one payment screen of the program (frmMain opens it from the Billing menu and the explorer
    ''' bar). A closed screen is disposed, so the next read builds a new one; the Closed handler sets
    ''' it back to Nothing.
    ''' </summary>
    Public Shared Property DefInstance() As frmPayment
        Get
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New frmPayment()
                m_InitializingDefInstance = False
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal Value As frmPayment)
            m_vb6FormDefInstance = Value
        End Set
    End Property

    ''' <summary>
    ''' Runs from New, after InitializeComponent and before Load: rights, the query pieces the fill
    ''' procedures put together, the cached lists and their combos, and the view, client and project
    ''' and toolbar states saved when the screen was last closed.
    ''' </summary>
    Private Sub fp_InitializeForm()
        Try
            gp_cnGlobal(True)
            fp_SetPaymentSecurity()

            ' The column of TransactionTable that "Reference No" looks invoices up by.
            lsReferenceField = "ReferenceNum"

            ' Previous payments (index 2): one row per invoice a payment was applied to, column for
            ' column as the voided ones (index 2 of the Void pieces) that a UNION adds.
            fs_Select(2) = "SELECT '0' AS IsVoid,TransactionTable.TransactionInvNum, Payment.ClientID, Payment.PayDate, " &
                           "Payment.PayAmt, Payment.PayMethod, Payment.PayRef, Payment.PayMemo, " &
                           "Payment.PayRetainer, TransactionTable.ProjectID, Payment.PayID, TransactionTable.TransactionPayAmtApplied "
            If gs_DataProvider.ToUpper = "JET" Then
                fs_Select(2) &= ",SWITCH(Not (Payment.QBLinkID Is Null AND Payment.ptlinkid Is Null AND  Payment.MYOBLinkID Is Null AND Payment.SBAlinkID Is Null),1, (Payment.QBLinkID Is Null AND Payment.ptlinkid Is Null AND  Payment.MYOBLinkID Is Null AND Payment.SBAlinkID Is Null),0) AS Linked "
            Else
                fs_Select(2) &= ",Linked = CASE WHEN Payment.QBLinkID IS NULL AND Payment.ptlinkid Is Null AND  Payment.MYOBLinkID Is Null AND Payment.SBAlinkID Is Null THEN 0 ELSE 1 END "
            End If
            fs_From(2) = "FROM Payment INNER JOIN TransactionTable ON Payment.PayID = TransactionTable.PayID "
            fs_Where(2) = String.Empty
            ' The payments in date order, as the lists with voided payments order them (after the UNION).
            fs_Orderby(2) = " ORDER BY PayDate"
            fs_SelectVoid(2) = "SELECT '1' AS IsVoid,TransactionArchive.TransactionInvNum, PaymentArchive.ClientID, PaymentArchive.PayDate, " &
                               "PaymentArchive.PayAmt, PaymentArchive.PayMethod, PaymentArchive.PayRef, PaymentArchive.PayMemo, " &
                               "PaymentArchive.PayRetainer, TransactionArchive.ProjectID, PaymentArchive.PayID, TransactionArchive.TransactionPayAmtApplied,0 as Linked "
            fs_FromVoid(2) = "FROM PaymentArchive INNER JOIN TransactionArchive ON PaymentArchive.PayID = TransactionArchive.PayID "
            fs_WhereVoid(2) = String.Empty

            ' Projects (index 3); the callers put their own " WHERE ..." (ClientID, ProjectStatus,
            ' Project.EmployeeID) between From and Order By.
            fs_Select(3) = "SELECT Project.ProjectID, Project.ProjectName, Project.ClientID, Project.ProjectStatus, Project.EmployeeID "
            fs_From(3) = "FROM Project "
            fs_Where(3) = String.Empty
            fs_Orderby(3) = " ORDER BY Project.ProjectID"

            ' The previous payments list; PaymentID is the row's place in the list (the combo shows
            ' it), PayID the payment.
            If f_PayComboTable.Columns.Count = 0 Then
                f_PayComboTable.Columns.Add("PaymentID", GetType(Integer))
                For Each ls_Col As String In New String() {"PayDate", "PayAmt", "TransactionInvNum", "PayMethod", "PayRef", "PayMemo", "ClientID", "TransactionPayAmtApplied", "PayRetainer", "IsVoid", "Linked"}
                    f_PayComboTable.Columns.Add(ls_Col, GetType(String))
                Next
                f_PayComboTable.Columns.Add("PayID", GetType(Guid))
                f_PayComboTable.Columns("PayRetainer").DefaultValue = "0"
                f_PayComboTable.Columns("IsVoid").DefaultValue = "0"
                f_PayComboTable.Columns("Linked").DefaultValue = "0"
            End If
            ' The payments as fetched: only the lists that show voided payments select IsVoid, and
            ' every list reads it, so the cached table has it from the start.
            If f_dsCombos.Tables("Payment") Is Nothing Then
                With f_dsCombos.Tables.Add("Payment")
                    .Columns.Add("IsVoid", GetType(String))
                    .Columns.Add("Linked", GetType(String))
                End With
            End If
            FillTable()

            ' The shared command saves the client notes and fills the payment list.
            f_ObjCmd.Connection = cnGlobal
            f_ObjCmd.CommandTimeout = CInt(gf_GetRegSetting("BQ2011", "GENERAL", "CommandTimeOut", "90"))
            f_daPayment.SelectCommand = f_ObjCmd

            ' The list filters saved on close ("-1" or "0"), set before the lists are filled.
            chkClient.Checked = CBool(gf_GetRegSetting("BQ2011", Me.Name, "ClientStatus", "0"))
            chkProject.Checked = CBool(gf_GetRegSetting("BQ2011", Me.Name, "ProjectStatus", "0"))

            ' The view of last time; a user who sees only his own projects always starts by project
            ' (Load also locks the view then).
            fp_FillUnboundCombos()
            cmbViewBy.Text = gf_GetRegSetting("BQ2011", Me.Name, "CMBVIEWBY", gs_Client_CusLabels(0))
            If cmbViewBy.SelectedIndex < 0 Then cmbViewBy.SelectedIndex = 0
            If fb_SelfOnly Then cmbViewBy.SelectedIndex = 1
            fp_FillDropDowns()
            fp_FillInvoices()

            cmbClient.DisplayMember = "ClientID" : cmbClient.ValueMember = "ClientID"
            cmbProj.DisplayMember = "ProjectID" : cmbProj.ValueMember = "ProjectID"
            cmbPay.DisplayMember = "PaymentID" : cmbPay.ValueMember = "PayID"
            cmbClient.DataSource = f_dsCombos.Tables("Client")
            cmbProj.DataSource = f_dsCombos.Tables("Project")
            cmbInv.DataSource = f_dsCombos.Tables("Invoice").DefaultView
            cmbPay.DataSource = f_PayComboTable
            gridP.DataSource = f_PaymenTable

            gp_SetFormPosition(Me, 0, 0)
            CType(TB.Tools("kAutoFit"), StateButtonTool).Checked = CBool(gf_GetRegSetting("BQ2011", Me.Name, "AFC", "False"))
            CType(TB.Tools("kBestFit"), StateButtonTool).Checked = CBool(gf_GetRegSetting("BQ2011", Me.Name, "BF", "False"))
            If gf_GetRegSetting("BQ2011", Me.Name, "DockedPosition", "0") = "1" Then TB.Toolbars(0).DockedPosition = DockedPosition.Bottom
            chkAutoFitColumns_CheckedChanged()

            ' The client and project of last time, then the view's lists.
            If cmbViewBy.Text = gs_Client_CusLabels(0) Then cmbClient.Text = gf_GetRegSetting("BQ2011", Me.Name, "CMBCLIENT", "")
            If cmbViewBy.Text = gs_Client_CusLabels(0) OrElse cmbViewBy.Text = gs_Project_CusLabels(0) Then
                cmbProj.Text = gf_GetRegSetting("BQ2011", Me.Name, "CMBPROJ", "")
            End If
            lp_ViewChanged()
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, False)
        End Try
    End Sub

    ' The rights of this user on the payment screen (gi_PaymentSec): 0 open, 1 new payments and
    ' journal entries, 2 edit, 3 delete and void, 4 print, 5 previous payments, 6 all projects
    ' (else only the projects the user manages), 8 credit cards (read where it is used).
    Private Sub fp_SetPaymentSecurity()
        Dim lb_All As Boolean = Not gb_SecurityOn OrElse gs_UserID.Trim.ToUpper = "SUPERVISOR"
        fbNew = lb_All OrElse gi_PaymentSec(1) = 1
        fbUpdate = lb_All OrElse gi_PaymentSec(2) = 1
        fbDelete = lb_All OrElse gi_PaymentSec(3) = 1
        fbPrint = lb_All OrElse gi_PaymentSec(4) = 1
        fbPay = lb_All OrElse gi_PaymentSec(5) = 1
        fb_SelfOnly = Not lb_All AndAlso gi_PaymentSec(6) = 0
        ' Employee control (projects the user is assigned in EmployeeControl) needs 5 paid users and
        ' is lifted by the reports right 12, as in the main window's lists.
        Try
            fb_SkipEmployeeControl = gvi_NumOfPaidUsers < 5 OrElse gi_ReportsMenuStandardSec(12) = 1
        Catch
            fb_SkipEmployeeControl = True
        End Try
        TB.Tools("kDelete").SharedProps.Enabled = fbDelete
        TB.Tools("kNew").SharedProps.Enabled = fbNew
        TB.Tools("kPrint").SharedProps.Enabled = fbPrint
        cmbPay.Enabled = fbPay
    End Sub

    ''' <summary>
    ''' Fills the cached Client and Project lists: active ones only when "Show Active Only" is ticked,
    ''' the projects of the chosen client in the client view, and only the user's own projects (and
    ''' their clients) for a user restricted to them.
    ''' </summary>
    Private Sub fp_FillDropDowns()
        Dim ls_SQL As String
        Dim lo_Values As New List(Of Object)
        Try
            ls_SQL = "SELECT ClientID, ClientCompany, ClientFName, ClientLName, Status, ClientMemo FROM Client WHERE (1=1)"
            If chkClient.Checked Then ls_SQL &= " AND (Status = 'Active')"
            If fb_SelfOnly Then
                ls_SQL &= " AND ClientID IN (SELECT ClientID FROM Project WHERE EmployeeID = ?)"
                lo_Values.Add(gs_UserID)
            End If
            fp_FillCache(f_daClient, "Client", ls_SQL & " ORDER BY ClientID;", lo_Values.ToArray())

            lo_Values.Clear()
            ls_SQL = " WHERE (1=1)"
            If chkProject.Checked Then ls_SQL &= " AND (ProjectStatus = 'Active' OR ProjectStatus IS NULL)"
            If cmbViewBy.Text.Trim = gs_Client_CusLabels(0) AndAlso cmbClient.Text.Trim <> "" Then
                ls_SQL &= " AND (Project.ClientID = ?)"
                lo_Values.Add(cmbClient.Text.Trim)
            End If
            If fb_SelfOnly Then
                ls_SQL &= " AND (Project.EmployeeID = ?)"
                lo_Values.Add(gs_UserID)
            End If
            fp_FillCache(f_daProject, "Project", fs_Select(3) & fs_From(3) & ls_SQL & fs_Orderby(3) & ";", lo_Values.ToArray())
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, False)
        End Try
    End Sub

    ''' <summary>
    ''' Fills the cached Invoice list (cmbInv): one row per invoice with its client (ClntID), reference
    ''' (ReferenceNo), amount billed and amount paid; the Invoice and Reference views filter it to the
    ''' open ones. Drafts and retainer rows (invoice "0") are left out.
    ''' </summary>
    Private Sub fp_FillInvoices()
        Dim lo_Values As New List(Of Object)
        Dim ls_SQL As String
        Try
            ls_SQL = "SELECT TransactionTable.TransactionInvNum, MAX(Project.ClientID) AS ClntID, MAX(TransactionTable.ProjectID) AS InvProjectID, " &
                     "MIN(TransactionTable.InvoiceDate) AS InvDate, MAX(TransactionTable." & lsReferenceField & ") AS ReferenceNo, " &
                     "SUM(TransactionTable.TransactionInvBillAmt) AS AmtBilled, SUM(TransactionTable.TransactionPayAmtApplied) AS AmtApplied " &
                     "FROM TransactionTable INNER JOIN Project ON TransactionTable.ProjectID = Project.ProjectID " &
                     "WHERE (TransactionTable.TransactionInvNum IS NOT NULL) AND (TransactionTable.TransactionInvNum <> '0') " &
                     "AND (TransactionTable.IsDraft IS NULL OR TransactionTable.IsDraft = 0)"
            If fb_SelfOnly Then
                ls_SQL &= " AND (Project.EmployeeID = ?)"
                lo_Values.Add(gs_UserID)
            End If
            If Not fb_SkipEmployeeControl AndAlso gb_SecurityOn AndAlso gs_UserID.ToUpper <> "SUPERVISOR" Then
                ls_SQL &= " AND Project.ProjectID IN (SELECT ControlID FROM EmployeeControl WHERE ControlType = 1 AND EmployeeID = ?)"
                lo_Values.Add(gs_UserID)
            End If
            ls_SQL &= " GROUP BY TransactionTable.TransactionInvNum ORDER BY TransactionTable.TransactionInvNum;"
            fp_FillCache(New OleDbDataAdapter, "Invoice", ls_SQL, lo_Values.ToArray())
            ' The combo shows what the view looks invoices up by.
            cmbInv.DisplayMember = If(cmbViewBy.Text = "Reference No", "ReferenceNo", "TransactionInvNum")
            cmbInv.ValueMember = cmbInv.DisplayMember
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, False)
        End Try
    End Sub

    ' Refills one cached table of f_dsCombos in place (the combos stay bound to it).
    Private Sub fp_FillCache(ByVal pDA As OleDbDataAdapter, ByVal psTable As String, ByVal psSQL As String, ByVal pValues() As Object)
        Dim lo_Cmd As New OleDbCommand(psSQL, cnGlobal)
        lo_Cmd.CommandTimeout = CInt(gf_GetRegSetting("BQ2011", "GENERAL", "CommandTimeOut", "90"))
        For Each lo_Value As Object In pValues
            lo_Cmd.Parameters.AddWithValue("?", lo_Value)
        Next
        pDA.SelectCommand = lo_Cmd
        If f_dsCombos.Tables(psTable) IsNot Nothing Then f_dsCombos.Tables(psTable).Clear()
        pDA.Fill(f_dsCombos, psTable)
    End Sub

    ''' <summary>
    ''' For a "Use Retainer" payment: the amount must be covered by the retainer still available, the
    ''' project's first and then the client's, and be applied to invoices in full. Sets the parts
    ''' taken from each (fi_CurrentPRA, fi_CurrentCRA) that fp_AddNew records with the payment.
    ''' </summary>
    Private Function fp_CheckRetainer() As Boolean
        Dim ld_Amount, ld_Project, ld_Client, ld_Remainder As Double
        fi_CurrentPRA = 0
        fi_CurrentCRA = 0
        If cmbProj.Text.Trim = "" Then
            MsgBox("To apply Retainer as a payment, please select " & gs_Project_CusLabels(0) & " ID also.", MsgBoxStyle.Information, My.Resources.ApplicationName)
            Return False
        End If
        If IsNumeric(mskPayAmt.Text) Then ld_Amount = CDbl(mskPayAmt.Text)
        If IsNumeric(lblRemainder.Text) Then ld_Remainder = CDbl(lblRemainder.Text)
        ld_Project = Math.Max(0, gf_GetProjectRetainerPaid(cmbProj.Text.Trim) - gf_GetProjectRetainerApplied(cmbProj.Text.Trim))
        ld_Client = Math.Max(0, gf_GetClientRetainerPaid(cmbClient.Text.Trim) - gf_GetClientRetainerApplied(cmbClient.Text.Trim))
        If Math.Round(ld_Amount - (ld_Project + ld_Client), DecimalPlaces) > 0 Then
            MsgBox("The retainer available (" & FormatCurrency(ld_Project + ld_Client, DecimalPlaces) & ") is less than the payment amount (" &
                   FormatCurrency(ld_Amount, DecimalPlaces) & ").", MsgBoxStyle.Exclamation, "Warning")
            Return False
        End If
        If Math.Round(ld_Remainder, DecimalPlaces) <> 0 Then
            MsgBox("The retainer used must be applied to invoices in full. There is still " & FormatCurrency(ld_Remainder, DecimalPlaces) & " unapplied.", MsgBoxStyle.Exclamation, "Warning")
            Return False
        End If
        fi_CurrentPRA = Math.Min(ld_Amount, ld_Project)
        fi_CurrentCRA = ld_Amount - fi_CurrentPRA
        Return True
    End Function

    ''' <summary>
    ''' The Delete tool on the payment picked in Previous Payments: voids it when the tool reads
    ''' "Void" (the invoice review setting), else deletes it with its applications; a voided payment
    ''' is deleted from the archive.
    ''' </summary>
    Private Sub cmdDelete_Click()
        Dim lb_IsVoid As Boolean
        Dim ls_Source As String
        Try
            If Not fbDelete Then
                MessageBox.Show(My.Resources.MsgPermissions, My.Resources.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            If cmbPay.Text = "" OrElse cmbPay.ActiveRow Is Nothing Then
                MessageBox.Show("Please select the payment you would like to delete" & vbCrLf & "from the Previous Payments list.", My.Resources.ApplicationName,
                                MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                cmbPay.Focus()
                Exit Sub
            End If
            lb_IsVoid = (cmbPay.ActiveRow.Cells("IsVoid").Value & "") = "1"
            If Not lb_IsVoid AndAlso TB.Tools("kDelete").SharedProps.Caption = "Void" Then
                cmdVoid_Click()
                Exit Sub
            End If
            If Not lb_IsVoid AndAlso (cmbPay.ActiveRow.Cells("Linked").Value & "") <> "0" AndAlso (cmbPay.ActiveRow.Cells("Linked").Value & "") <> "" Then
                If MessageBox.Show("The selected Payment is Linked. Do you want to Continue?", "Warning", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No Then Exit Sub
            End If
            If MsgBox(If(lb_IsVoid, "Are you sure you want to delete this voided payment for good?", "Are you sure you want to delete this payment?"),
                      MsgBoxStyle.DefaultButton2 + MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Delete Payment") = MsgBoxResult.No Then Exit Sub
            If Not lb_IsVoid Then
                ' Asks again when the payment is a retainer already applied to invoices.
                _dialogResult = Windows.Forms.DialogResult.None
                fp_deleteRetainerPayment(False)
                If _dialogResult = Windows.Forms.DialogResult.No Then Exit Sub
            End If
            With cmbPay.ActiveRow
                ls_Source = .Cells("ClientID").Value & ":" & .Cells("TransactionInvNum").Value & ":" & .Cells("PayDate").Value & ":" & .Cells("PayAmt").Value & ""
            End With

            fp_DeletePayment(lb_IsVoid)
            WriteToEventLogFile(gs_UserID & "~" & Chr(246) & "~Payment~" & Chr(246) & "~Delete~" & Chr(246) & "~" & ls_Source.Trim())
            gp_ShowConfirmMessage("Payment Deleted Successfully!", True, True)

            ' The previous payments of the current view, without the deleted one.
            fp_ViewPayments()
            cmbPay.Text = ""
            cmdCancel_Click()
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, False)
        End Try
    End Sub

    ''' <summary>Lists the previous payments of the current view.</summary>
    Private Sub fp_ViewPayments()
        Select Case cmbViewBy.Text.Trim
            Case gs_Project_CusLabels(0)
                fp_viewByProjects()
            Case "Invoice", "Reference No"
                fp_viewByInvoice()
            Case Else
                fp_viewByClients()
        End Select
    End Sub

    ''' <summary>The Auto Fit tool: columns fill the grid's width; it and Best Fit exclude each other.</summary>
    Private Sub chkAutoFitColumns_CheckedChanged()
        If CType(TB.Tools("kAutoFit"), StateButtonTool).Checked Then
            CType(TB.Tools("kBestFit"), StateButtonTool).Checked = False
            gridP.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ResizeAllColumns
        Else
            gridP.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.None
        End If
    End Sub

    ''' <summary>
    ''' A project picked: its name shows, its client is the payment's, and the payments are listed
    ''' for it. An unknown project reverts to the one listed before.
    ''' </summary>
    Private Sub cmbProj_AfterCloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbProj.AfterCloseUp
        f_PaymenTable.Rows.Clear()
        mskPayAmt.Text = String.Empty
        lblRemainder.Text = String.Empty
        lblProjName.Text = String.Empty
        If Trim(cmbProj.Text) <> "" AndAlso f_dsCombos.Tables("Project") IsNot Nothing Then
            Dim ldrRows() As DataRow = f_dsCombos.Tables("Project").Select("ProjectID = '" & Trim(cmbProj.Text).Replace("'", "''") & "'")
            If ldrRows.Length = 0 Then
                cmbProj.Text = fs_LastProjID
                Exit Sub
            End If
            lblProjName.Text = ldrRows(0).Item("ProjectName") & ""
            cmbClient.Text = ldrRows(0).Item("ClientID") & ""
        End If
        lblPN.Visible = (lblProjName.Text <> "")
        fp_viewByProjects()
    End Sub

    ''' <summary>
    ''' Leaving the amount: an amount that is not a number is 0, and the remainder is the amount less
    ''' what is applied to the invoices.
    ''' </summary>
    Private Sub mskPayAmt_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles mskPayAmt.Leave
        If Not IsNumeric(mskPayAmt.Text) Then mskPayAmt.Text = "0"
        Dim ldApplied As Double = 0
        If fs_AmtApplied IsNot Nothing Then
            For Each lsAmt As String In fs_AmtApplied
                If IsNumeric(lsAmt) Then ldApplied += CDbl(lsAmt)
            Next
        End If
        lblRemainder.Text = FormatCurrency(CDbl(mskPayAmt.Text) - ldApplied, BQGlobal.DecimalPlaces)
    End Sub

    ''' <summary>Another view picked (from the list or by its first letter): its lists and fields.</summary>
    Private Sub cmbViewBy_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbViewBy.SelectedIndexChanged
        ' fp_InitializeForm shows the first view itself once the lists are filled.
        If Not Me.Created Then Exit Sub
        lp_ViewChanged()
    End Sub

    ''' <summary>An invoice (or reference) picked: its payments listed and its row shown.</summary>
    Private Sub cmbInv_AfterCloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbInv.AfterCloseUp
        If cmbInv.Text.Trim = "" Then Exit Sub
        fp_viewByInvoice()
        cmdRefresh_Click(False)
    End Sub

    ''' <summary>A previous payment picked: it is shown, from the archive when it was voided.</summary>
    Private Sub cmbPay_AfterCloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbPay.AfterCloseUp
        If cmbPay.Text = "" OrElse cmbPay.SelectedRow Is Nothing Then Exit Sub
        fp_GetPayInfo((cmbPay.SelectedRow.Cells("IsVoid").Value & "") = "1")
        fs_GotFocus = cmbPay.Text
    End Sub

    ''' <summary>
    ''' Entering the Previous Payments list: it is listed again for the view, so that payments saved
    ''' since show in it.
    ''' </summary>
    Private Sub cmbPay_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbPay.Enter
        fp_ViewPayments()
        fs_GotFocus = cmbPay.Text
    End Sub

    ''' <summary>A payment typed rather than picked (its number or its PayID) is shown on leaving the list.</summary>
    Private Sub cmbPay_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbPay.Leave
        If cmbPay.Text = "" OrElse cmbPay.Text = fs_GotFocus Then Exit Sub
        ' The typed entry, trimmed, picks its row of the list.
        cmbPay.Text = cmbPay.Text.Trim
        fp_GetPayInfo(cmbPay.SelectedRow IsNot Nothing AndAlso (cmbPay.SelectedRow.Cells("IsVoid").Value & "") = "1")
    End Sub

    ''' <summary>Entering the project: the one an unknown entry reverts to.</summary>
    Private Sub cmbProj_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbProj.Enter
        fs_LastProjID = cmbProj.Text.Trim
    End Sub

    ''' <summary>A project typed rather than picked is taken as picked, and its invoices listed.</summary>
    Private Sub cmbProj_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmbProj.Validating
        If cmbProj.Text.Trim = fs_LastProjID Then Exit Sub
        cmbProj_AfterCloseUp(sender, e)
        cmdRefresh_Click(False)
    End Sub

    ''' <summary>Entering the amount selects it, so that typing replaces it.</summary>
    Private Sub mskPayAmt_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles mskPayAmt.Enter
        mskPayAmt.SelectAll()
    End Sub

    ''' <summary>The amount box takes only digits, the decimal separator and a minus sign.</summary>
    Private Sub mskPayAmt_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles mskPayAmt.KeyPress
        e.Handled = Not (Char.IsDigit(e.KeyChar) OrElse Char.IsControl(e.KeyChar) OrElse e.KeyChar = "-"c OrElse e.KeyChar = fl_DecimalSymbol)
    End Sub

    ''' <summary>
    ''' The lists' columns: the custom labels and plain captions; the keys and memos hidden. The
    ''' method list shows its one column without a header.
    ''' </summary>
    Private Sub cmbALL_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) _
            Handles cmbClient.InitializeLayout, cmbProj.InitializeLayout, cmbInv.InitializeLayout, cmbPay.InitializeLayout, cmbMethod.InitializeLayout
        gp_SetColorScheme(sender, False, False, True, True, 10, 0)
        With e.Layout.Bands(0)
            .ColHeadersVisible = sender IsNot cmbMethod
            For Each lo_Col As Infragistics.Win.UltraWinGrid.UltraGridColumn In .Columns
                Select Case lo_Col.Key
                    Case "ClientMemo", "EmployeeID", "PayID", "PayRetainer", "IsVoid", "Linked" : lo_Col.Hidden = True
                    Case "ClientID", "ClntID" : lo_Col.Header.Caption = gs_Client_CusLabels(0) & " ID"
                    Case "ProjectID", "InvProjectID" : lo_Col.Header.Caption = gs_Project_CusLabels(0) & " ID"
                    Case "TransactionInvNum" : lo_Col.Header.Caption = "Invoice #"
                    Case "PaymentID" : lo_Col.Header.Caption = "#"
                    Case "ClientCompany" : lo_Col.Header.Caption = "Company"
                    Case "ClientFName" : lo_Col.Header.Caption = "First Name"
                    Case "ClientLName" : lo_Col.Header.Caption = "Last Name"
                    Case "ProjectName" : lo_Col.Header.Caption = "Name"
                    Case "ProjectStatus" : lo_Col.Header.Caption = "Status"
                    Case "PayDate", "InvDate" : lo_Col.Header.Caption = "Date"
                    Case "PayAmt" : lo_Col.Header.Caption = "Amount"
                    Case "PayMethod" : lo_Col.Header.Caption = "Method"
                    Case "PayRef", "ReferenceNo" : lo_Col.Header.Caption = "Reference"
                    Case "PayMemo" : lo_Col.Header.Caption = "Memo"
                    Case "AmtBilled" : lo_Col.Header.Caption = "Billed"
                    Case "AmtApplied" : lo_Col.Header.Caption = "Paid"
                    Case "TransactionPayAmtApplied" : lo_Col.Header.Caption = "Applied"
                End Select
            Next
        End With
    End Sub

    ''' <summary>
    ''' Auto Apply ticked: the amount is spread over the invoices in the grid's order, each taking
    ''' the smaller of its balance and what remains (as ticking its Apply To does); unticked, the
    ''' amounts applied go back to 0.
    ''' </summary>
    Private Sub chkAutoApply_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAutoApply.CheckedChanged
        Dim liRow As Short
        Try
            If fs_Bal Is Nothing Then Exit Sub
            For Each loRow As Infragistics.Win.UltraWinGrid.UltraGridRow In gridP.Rows
                liRow = CShort(loRow.Cells("Row").Text)
                gridP.ActiveRow = loRow
                If chkAutoApply.Checked Then
                    If Not IsNumeric(lblRemainder.Text) OrElse CDbl(lblRemainder.Text) <= 0 Then Exit For
                    If CDbl(fs_Bal(liRow)) <= 0 Then Continue For
                    If CDbl(fs_Bal(liRow)) > CDbl(lblRemainder.Text) Then
                        loRow.Cells("AmtApplied").Value = FormatCurrency(CDbl(lblRemainder.Text) + CDbl(fs_AmtApplied(liRow)), BQGlobal.DecimalPlaces)
                    Else
                        loRow.Cells("AmtApplied").Value = FormatCurrency(CDbl(fs_Bal(liRow)) + CDbl(fs_AmtApplied(liRow)), BQGlobal.DecimalPlaces)
                    End If
                    loRow.Cells("ApplyTo").Value = True
                ElseIf CDbl(fs_AmtApplied(liRow)) <> 0 Then
                    loRow.Cells("AmtApplied").Value = FormatCurrency(0, BQGlobal.DecimalPlaces)
                    loRow.Cells("ApplyTo").Value = False
                End If
            Next
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, False)
        End Try
    End Sub

End Class
