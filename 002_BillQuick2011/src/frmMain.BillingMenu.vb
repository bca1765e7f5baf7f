' Handles the main form's billing, aging, memorized-report, favorite-report and account-register
' toolbar clicks, choosing what to open by the clicked tool's key. The window-opening branches
' mostly follow one sequence: disable the menu tool, repaint, get the form from DefInstance,
' parent it with fp_AssignParent, show it, restore it from minimized, bring it to front, and
' re-enable the tool. Access is gated by the paid-user count in gvi_NumOfPaidUsers, the product
' flavor in gs_ProdFlavor, or the gi_*Sec permission arrays when gb_SecurityOn is set. Every
' handler except mnuAging returns at once while fb_IgnoreToolClick is set. The memorized and
' favorite report handlers treat the tool key as a GUID, look up a report file in the database,
' and pass it to gp_PrintReport for preview.
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    'Billing Module
    Public Sub mnuBilling(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        ' While fb_IgnoreToolClick is set, the click is dropped before any key is examined, so
        ' nothing opens and no tool state changes.
        If fb_IgnoreToolClick Then Exit Sub
        ' A key that matches none of the cases falls through to End Select without doing anything.
        Select Case e.Tool.Key
            Case "kNavBilling"
                fp_LoadNavigator("frmNavBilling", "")

            Case "mnuBillingSchedule"
                'START: AUG 09, 2011 VICPBQ-666
                'Code check inserted here to restrict Lite/generic version
                If gvi_NumOfPaidUsers = 1 Then
                    ' With exactly one paid user, only the lite message is shown and the schedule
                    ' form is never requested.
                    MsgBox(My.Resources.LiteMessage, MsgBoxStyle.Information, My.Resources.ApplicationName)
                Else
                    'END: AUG 09, 2011 VICPBQ-666

                    MainMenu.Tools("kBS").SharedProps.Enabled = False
                    ' The repaint shows kBS as disabled before the schedule form is fetched. The
                    ' tool is enabled again after the null check, whether or not a form came back.
                    Me.Refresh()
                    Dim frm As frmBillSched
                    ' If DefInstance yields Nothing, the show steps are skipped and only the tool
                    ' is re-enabled.
                    frm = frmBillSched.DefInstance
                    If Not frm Is Nothing Then
                        fp_AssignParent(frm)
                        frm.Show()
                        frm.BringToFront()
                    End If
                    MainMenu.Tools("kBS").SharedProps.Enabled = True
                End If

            Case "mnuBillingReview"
                ' This uses the same sequence as the schedule branch, plus a restore step. Show
                ' and BringToFront do not un-minimize a window, so a minimized billing review form
                ' is set back to Normal before it is brought forward.
                MainMenu.Tools("kBR").SharedProps.Enabled = False
                Me.Refresh()
                Dim frm As frmBillRev
                frm = frmBillRev.DefInstance
                If Not frm Is Nothing Then
                    fp_AssignParent(frm)
                    frm.Show()
                    If frm.WindowState = FormWindowState.Minimized Then
                        frm.WindowState = FormWindowState.Normal
                    End If
                    frm.BringToFront()
                End If
                MainMenu.Tools("kBR").SharedProps.Enabled = True

            Case "mnuBillingManInv"
                MainMenu.Tools("kMI").SharedProps.Enabled = False
                Me.Refresh()
                Dim frm As frmManInv
                frm = frmManInv.DefInstance
                If Not frm Is Nothing Then
                    fp_AssignParent(frm)
                    frm.Show()
                    If frm.WindowState = FormWindowState.Minimized Then
                        frm.WindowState = FormWindowState.Normal
                    End If
                    frm.BringToFront()
                End If
                MainMenu.Tools("kMI").SharedProps.Enabled = True

            Case "mnuBillingApply"
                ' And and Or do not short-circuit here, so gi_PaymentSec(0) and gi_MainSec(14) are
                ' read even when security is off, and both arrays must hold those indices. With
                ' security on, a zero in either one shows the permissions message and returns
                ' before kPayment is touched.
                If gb_SecurityOn And (gi_PaymentSec(0) = 0 Or gi_MainSec(14) = 0) Then
                    MessageBox.Show(My.Resources.MsgPermissions, My.Resources.ApplicationName, _
                        MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                MainMenu.Tools("kPayment").SharedProps.Enabled = False
                Me.Refresh()
                Dim frm As frmPayment
                frm = frmPayment.DefInstance
                If Not frm Is Nothing Then
                    fp_AssignParent(frm)
                    frm.Show()
                    If frm.WindowState = FormWindowState.Minimized Then
                        frm.WindowState = FormWindowState.Normal
                    End If
                    frm.BringToFront()
                End If
                MainMenu.Tools("kPayment").SharedProps.Enabled = True

            Case "mnuBillingInvoiceReview"
                ' Invoice review uses the same permission rule, with gi_InvRevSec(0) and
                ' gi_MainSec(13) both required to be non-zero.
                If gb_SecurityOn And (gi_InvRevSec(0) = 0 Or gi_MainSec(13) = 0) Then
                    MessageBox.Show(My.Resources.MsgPermissions, My.Resources.ApplicationName, _
                        MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                MainMenu.Tools("kIR").SharedProps.Enabled = False
                Me.Refresh()
                Dim frm As frmInvRev
                frm = frmInvRev.DefInstance
                If Not frm Is Nothing Then
                    fp_AssignParent(frm)
                    frm.Show()
                    If frm.WindowState = FormWindowState.Minimized Then
                        frm.WindowState = FormWindowState.Normal
                    End If
                    frm.BringToFront()
                End If
                MainMenu.Tools("kIR").SharedProps.Enabled = True

            Case "mnuBillingStatements"
                Dim bNew As Boolean
                Dim frmStmt As frmStatements
                bNew = True
                ' An already open frmStatements is found by its form name and reused. A new one is
                ' constructed with bNew only when none is open.
                If Application.OpenForms("frmStatements") Is Nothing Then
                    frmStmt = New frmStatements(bNew)
                Else
                    frmStmt = CType(Application.OpenForms("frmStatements"), frmStatements)
                End If
                ' The form is shown, restored and brought forward only while bNew is True.
                If bNew Then
                    fp_AssignParent(frmStmt)
                    frmStmt.Show()
                    If frmStmt.WindowState = FormWindowState.Minimized Then
                        frmStmt.WindowState = FormWindowState.Normal
                    End If
                    frmStmt.BringToFront()
                End If

            Case "kProcessCC"
                'Klocwork #83
                If gvi_NumOfPaidUsers < 2 Then
                    MsgBox(My.Resources.LiteMessage, MsgBoxStyle.Information, My.Resources.ApplicationName)
                    Exit Sub
                ElseIf gvi_NumOfPaidUsers < 5 Then
                    MsgBox(My.Resources.BasicMessage, MsgBoxStyle.Information, My.Resources.ApplicationName)
                    Exit Sub
                End If

                Dim myCC As BQCCProcess2011.BQCCProcess2011

                ' When gf_HasMerchantAccount returns False, the handler returns before the
                ' processing component is created and before anything is logged.
                If gf_HasMerchantAccount() = False Then
                    Exit Sub
                End If


                ' Every property is set before ProcessCreditCard runs: form color, connection
                ' string, provider, merchant credentials, help path and user ID. The call then
                ' receives the product code and registry path.
                myCC = New BQCCProcess2011.BQCCProcess2011
                myCC.FormBackColor = gc_FormColor
                myCC.ConnectionString = gs_ConnectString
                myCC.DataProvider = gs_DataProvider
                myCC.MerchantAccountNo = gs_CCAccountID
                myCC.MerchantAccountPwd = gs_CCAccountPWD
                myCC.MerchantAccountEmail = gs_CCAccountEmail
                myCC.HelpFilePath = gsHelpFilePath
                myCC.UserID = gs_UserID
                myCC.ProcessCreditCard("BQ2011", "SOFTWARE\BQE\BQ2011\", gsHelpFilePath, "", "", "", "", "")

                myCC = Nothing

                ' The log line holds four fields in this order: user, action, "Open" and the
                ' source. They are separated by "~", Chr(246), "~". It is written only after
                ' ProcessCreditCard returns.
                WriteToEventLogFile(gs_UserID & "~" & Chr(246) & "~Process Card~" & Chr(246) & "~Open~" & Chr(246) & "~Opened from Billing Menu")


            Case "kDownloadCCPayments" 'DownloadCCPayments

                'Klocwork #83
                If gvi_NumOfPaidUsers < 2 Then
                    MsgBox(My.Resources.LiteMessage, MsgBoxStyle.Information, My.Resources.ApplicationName)
                    Exit Sub
                ElseIf gvi_NumOfPaidUsers < 5 Then
                    MsgBox(My.Resources.BasicMessage, MsgBoxStyle.Information, My.Resources.ApplicationName)
                    Exit Sub
                End If

                Dim myCC2 As BQCCProcess2011.BQCCProcess2011

                If gf_HasMerchantAccount() = False Then
                    Exit Sub
                End If

                myCC2 = New BQCCProcess2011.BQCCProcess2011
                myCC2.FormBackColor = gc_FormColor
                myCC2.ConnectionString = gs_ConnectString
                myCC2.DataProvider = gs_DataProvider
                myCC2.MerchantAccountNo = gs_CCAccountID
                myCC2.MerchantAccountPwd = gs_CCAccountPWD
                myCC2.MerchantAccountEmail = gs_CCAccountEmail
                myCC2.HelpFilePath = gsHelpFilePath
                myCC2.UserID = gs_UserID
                ' The download receives the same property setup as processing, but the call takes
                ' only the product code, registry path and help path.
                myCC2.DownloadPayments("BQ2011", "SOFTWARE\BQE\BQ2011\", gsHelpFilePath)

                myCC2 = Nothing

                WriteToEventLogFile(gs_UserID & "~" & Chr(246) & "~Download Card Payments~" & Chr(246) & "~Open~" & Chr(246) & "~Opened from Billing Menu")

            Case "mnuRetainerH"
                'Klocwork #897
                If gvi_NumOfPaidUsers = 1 Then

                    MsgBox(My.Resources.LiteMessage, MsgBoxStyle.Information, My.Resources.ApplicationName)
                    Exit Sub
                ElseIf gvi_NumOfPaidUsers < 5 Then
                    MsgBox(My.Resources.BasicMessage, MsgBoxStyle.Information, My.Resources.ApplicationName)
                    Exit Sub
                Else

                    ' KRetainer stays disabled through the whole open-or-reuse sequence and is
                    ' re-enabled after the repaint.
                    MainMenu.Tools("KRetainer").SharedProps.Enabled = False

                    ' fRetHis keeps one retainer history window for the main form. A visible one
                    ' is restored if minimized and brought to front.
                    If fRetHis Is Nothing Then
                        fRetHis = New frmRetainerHistory

                        fp_AssignParent(fRetHis)
                        fRetHis.Show()

                        If fRetHis.WindowState = FormWindowState.Minimized Then
                            fRetHis.WindowState = FormWindowState.Normal

                        End If
                        fRetHis.BringToFront()

                    Else
                        ' A visible retainer history form is reused. One that still exists but is
                        ' hidden is disposed and replaced by a new instance, which is shown as on
                        ' first use.
                        If fRetHis.Visible = True Then
                            If fRetHis.WindowState = FormWindowState.Minimized Then
                                fRetHis.WindowState = FormWindowState.Normal
                            End If
                            fRetHis.BringToFront()
                        Else
                            fRetHis.Dispose()
                            fRetHis = Nothing
                            fRetHis = New frmRetainerHistory
                            fp_AssignParent(fRetHis)
                            fRetHis.Show()
                            If fRetHis.WindowState = FormWindowState.Minimized Then
                                fRetHis.WindowState = FormWindowState.Normal

                            End If
                            fRetHis.BringToFront()


                        End If

                    End If
                    Me.Refresh()

                    MainMenu.Tools("KRetainer").SharedProps.Enabled = True
                End If

            Case "kRecurringSchedules" 'Recurring Transactions"
                ' Recurring Schedules Transactions

                If gs_ProdFlavor = "LITE" Then
                    MsgBox(My.Resources.LiteMessage, MsgBoxStyle.Information, My.Resources.ApplicationName)
                    Exit Sub
                ElseIf gs_ProdFlavor = "BAS" Then
                    MsgBox(My.Resources.BasicMessage, MsgBoxStyle.Information, My.Resources.ApplicationName)
                    Exit Sub
                End If
                ' A user ID of SUPERVISOR, in any letter case because of ToUpper, skips the
                ' permission checks. Other users need gi_MainSec(53) and
                ' gi_RecurringScheduleSec(0) both non-zero. These arrays are read only when
                ' security is on.
                If gb_SecurityOn And gs_UserID.ToUpper <> "SUPERVISOR" Then

                    If gi_MainSec(53) = 0 Or gi_RecurringScheduleSec(0) = 0 Then
                        MessageBox.Show(My.Resources.MsgPermissions, My.Resources.ApplicationName, _
                            MessageBoxButtons.OK, MessageBoxIcon.Information)

                        Exit Sub
                    End If

                End If
                Try

                    Dim frmRecurring As frmRecurringSchedule

                    ' Any open recurring schedule form is closed and a new one opened, so the
                    ' window always starts from a fresh load. Errors here are shown to the
                    ' user.
                    frmRecurring = Application.OpenForms("frmRecurringSchedule")

                    If Not frmRecurring Is Nothing Then
                        frmRecurring.Close()
                    End If


                    frmRecurring = New frmRecurringSchedule
                    fp_AssignParent(frmRecurring)
                    frmRecurring.Show()

                Catch Exp As Exception
                    ' Any exception raised while closing, creating or showing the form is reported
                    ' in an error message box, and the handler then ends normally.
                    MessageBox.Show(Exp.Message, My.Resources.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Error)


                End Try


            Case "kCreditMemo" 'Credit Memo
                'Klocwork #897
                If gvi_NumOfPaidUsers = 1 Then
                    ' The credit memo tiers match retainer history. However, these messages carry
                    ' no icon, and control falls through to End Select instead of using Exit Sub.
                    MessageBox.Show(My.Resources.LiteMessage, My.Resources.ApplicationName, MessageBoxButtons.OK)
                ElseIf gvi_NumOfPaidUsers < 5 Then
                    MessageBox.Show(My.Resources.BasicMessage, My.Resources.ApplicationName, MessageBoxButtons.OK)
                Else
                    Me.Refresh()

                    Dim frmCreditMemo As frmCreditMemo
                    ' Unlike the other DefInstance branches, no menu tool is disabled or
                    ' re-enabled around opening the credit memo form.
                    frmCreditMemo = frmCreditMemo.DefInstance
                    If Not frmCreditMemo Is Nothing Then
                        fp_AssignParent(frmCreditMemo)
                        frmCreditMemo.Show()
                        frmCreditMemo.BringToFront()
                    End If

                End If


        End Select
    End Sub

    Public Sub mnuAging(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        ' All settings below are written to the frmRptFilter DefInstance before it is shown. An
        ' unlisted key leaves fs_ReportName with whatever value that instance already held.
        With frmRptFilter.DefInstance
            fp_AssignParent(frmRptFilter.DefInstance)
            Select Case e.Tool.Key
                Case "mnuAgingReport"
                    .fs_ReportName = gs_ReportDir & "Aging\Aging Report.rpt"
                Case "mnuAgingSummary"
                    .fs_ReportName = gs_ReportDir & "Aging\Aging Report(Summary)(dd).rpt"
                Case "mnuAgingOverPayments"
                    .fs_ReportName = gs_ReportDir & "Aging\Aging With Overpayments.rpt"
                Case "mnuAgingClientAddress"
                    .fs_ReportName = gs_ReportDir & "Aging\Aging With Client Address.rpt"
                Case "mnuAgingAsOf"
                    .fs_ReportName = gs_ReportDir & "Aging\Aging Report(As_of).rpt"
                Case "mnuAgingSummaryCredits"
                    .fs_ReportName = gs_ReportDir & "Aging\Aging Summary with Credits.rpt"
            End Select

            'Visible
            .blnClientsVisible = True
            ' Only the client filter, both date ranges and the three combo filters are offered.
            ' The project, billable, billed and approved options are hidden.
            .blnProjectsVisible = False
            .blnBillableVisible = False
            .blnBilledVisible = False
            .blnApprovedVisible = False
            .dateVisible1 = True
            .dateVisible2 = True
            .filterVisible1 = True
            .filterVisible2 = True
            .filterVisible3 = True

            ' By default Dates are for Invoice Dates
            .dateCaption1 = "All Invoice Dates"
            ' By default, the first date range filters on TransactionTable.InvoiceDate, and the
            ' second filters on the transaction date set below.
            .dateField1 = "TransactionTable.InvoiceDate"

            ' Aging As Of "Invoice Date"
            If e.Tool.Key = "mnuAgingAsOf" Then
                ' As-of mode changes the first date to AgingDate, checks a single "As of:" option,
                ' and hides the second date range, the all-dates option and its related controls.
                ' The Else branch sets each of these back explicitly, so a non-as-of pick does not
                ' keep the as-of layout on the same form instance.
                .dateField1 = "AgingDate"
                .dateVisible2 = False
                .dateCaption1 = "Aging As Of"
                .Opt1FromDate.Text = "As of:"
                .Opt1FromDate.Checked = True
                .Panel2.Enabled = False
                .cmbDate1.Visible = False
                .cmbDate1b.Visible = False
                .Opt1AllDate.Visible = False
                .Label4.Visible = False

            Else
                .Opt1FromDate.Text = "From:"
                .Panel2.Enabled = True
                .cmbDate1.Visible = True
                .cmbDate1b.Visible = True
                .dateVisible2 = True
                .Opt1AllDate.Visible = True
                .Label4.Visible = True
            End If
            .dateCaption2 = "All Transaction Dates"
            .dateField2 = "TransactionTable.TransactionDate"

            ' Captions are built by adding "s" to the first custom label. For example, a client
            ' label of "Customer" gives "All Customers".
            .filterCaption1 = "All " & gs_Client_CusLabels(0) & "s"
            .filterField1 = "Client.ClientID"
            .comboField1 = "ClientID"
            .rsSQL1 = "" & _
                        "SELECT ClientID, ClientCompany, ClientFName, ClientLName " & _
                        "FROM Client " & _
                        "ORDER BY ClientID;"
            .filterCaption2 = "All " & gs_Project_CusLabels(0) & "s"
            .filterField2 = "Project.ProjectID"
            .comboField2 = "ProjectID"
            ' The project combo's SQL comes from fp_SetEmpCtrSQL("Project") rather than a fixed
            ' query like the client and manager lists.
            .rsSQL2 = fp_SetEmpCtrSQL("Project")


            .filterCaption3 = "All Managers"
            .filterField3 = "Project.EmployeeID"
            .comboField3 = "EmployeeID"
            .rsSQL3 = "" & _
                      "SELECT EmployeeID, EmpLName, EmpFName " & _
                      "FROM Employee " & _
                      "ORDER BY EmployeeID;"


            If .rsSQL3 = "" Then
                Exit Sub
            End If

            fp_AssignParent(My.Forms.frmRptFilter)

            .Show()
            .BringToFront()
            ' fp_formActivate runs only after every property above has been assigned and the form
            ' has been shown and brought forward.
            .fp_formActivate()
        End With
    End Sub

    Public Sub mnuMemorizedReports(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)

        If fb_IgnoreToolClick Then Exit Sub
        Dim fs_ReportName As String
        Dim rs As DataTable
        Dim fs_ReportAppend As Boolean

        Try
            Dim fs_QueryID As String = ""
            Dim ls_Sql As String
            Dim lg_QueryID As Guid

            fs_QueryID = e.Tool.Key

            ' Only a tool key that parses as a GUID continues; any other key returns silently. The
            ' key is wrapped in braces: the SQL provider compares it as a quoted string, and other
            ' providers use the {guid {...}} literal form.
            If Not Guid.TryParse(fs_QueryID, lg_QueryID) Then Exit Sub

            If gs_DataProvider = "SQL" Then
                ls_Sql = "" & _
                         "SELECT * " & _
                         "FROM Query " & _
                         "WHERE QueryID = '{" & fs_QueryID & "}';"
            Else
                ls_Sql = "" & _
                         "SELECT * " & _
                         "FROM Query " & _
                         "WHERE QueryID = {guid {" & fs_QueryID & "}};"
            End If

            ' Only the first returned row is used, so a duplicate QueryID would have its later
            ' rows ignored.
            rs = gf_GetDataTable(ls_Sql, cnGlobal)

            If Not rs Is Nothing AndAlso rs.Rows.Count > 0 Then
                ' Concatenating with "" turns a null QueryReport into an empty string, and an
                ' empty name returns without printing.
                fs_ReportName = rs.Rows(0).Item("QueryReport") & ""
                If fs_ReportName = "" Then
                    Exit Sub
                End If
                ' The stored name is relative to the report directory. For example, "Aging\Aging
                ' Report.rpt" becomes gs_ReportDir followed by that text.
                fs_ReportName = gs_ReportDir & fs_ReportName

                ' A null QueryAppend is treated as False.
                If Not IsDBNull(rs.Rows(0).Item("QueryAppend")) Then
                    fs_ReportAppend = rs.Rows(0).Item("QueryAppend")
                Else
                    fs_ReportAppend = False
                End If

                'Declared variable to catch formulae
                Dim rstFormulaFields As New DataSet
                ' gf_FilterString builds the report filter from the saved query row and fills
                ' rstFormulaFields, which is passed on to gp_PrintReport.
                Dim fs_Filter As String = gf_FilterString(rs.Rows(0), rstFormulaFields)

                ' The formula name and field arrays are passed with one unset element each.
                Dim sFormulaNames(0), sFormulaFields(0) As String

                Cursor.Current = Cursors.WaitCursor

                ' The report is sent in "PV" mode with the saved filter and append flag, and the
                ' query ID is passed as the last argument.
                gp_PrintReport("PV", fs_ReportName, fs_Filter, 0, sFormulaNames, sFormulaFields, _
                   "", fs_ReportAppend, "", False, rstFormulaFields, False, True, fs_QueryID)

                Cursor.Current = Cursors.Default
            End If

        Catch Exp As Exception

        End Try

    End Sub
    Private Sub fp_AccountRegister(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)

        Try

            If fb_IgnoreToolClick Then Exit Sub

            ' Account registers need an AP license unless the application is in evaluation mode.
            If gb_HasAPLicense = False And gb_InEvalMode = False Then
                MessageBox.Show(My.Resources.APMessage, My.Resources.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            ' The journal to open is identified by the clicked tool's Tag together with its key.
            gf_OpenJournal(MainMenu.Tools(e.Tool.Key).SharedProps.Tag, e.Tool.Key)


        Catch Exp As Exception

        End Try

    End Sub
    Public Sub mnuFavoriteReports(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        If fb_IgnoreToolClick Then Exit Sub

        Dim fs_ReportName As String
        Dim ls_Sql As String
        Dim fs_FormulaFields(0) As String
        Dim fs_FormulaNames(0) As String

        Try

            Dim ls_Query As String
            Dim lg_ReportID As Guid

            ls_Query = ""
            ls_Query = e.Tool.Key

            ' As with memorized reports, a tool key that is not a GUID returns without querying.
            If Not Guid.TryParse(ls_Query, lg_ReportID) Then Exit Sub

            If gs_DataProvider = "SQL" Then
                ls_Sql = "SELECT ReportFileName FROM ReportList " & _
                        "WHERE ReportID = '" & "{" & ls_Query & "}" & "';"
            Else
                ls_Sql = "SELECT ReportFileName FROM ReportList " & _
                          "WHERE ReportID = {guid {" & ls_Query & "}};"
            End If

            ' The ReportFileName returned here goes straight to gp_PrintReport, without the
            ' gs_ReportDir prefix that memorized reports add.
            fs_ReportName = gf_ExecuteQueryScalar(ls_Sql, Nothing, False)

            Cursor.Current = Cursors.WaitCursor

            ' A favorite report is previewed with no filter and no formula dataset, and with the
            ' append flag set to True.
            gp_PrintReport("PV", fs_ReportName, Nothing, 0, fs_FormulaNames, _
                            fs_FormulaFields, "", True, "", False, Nothing, False, False, "")

            Cursor.Current = Cursors.Default


        Catch Exp As Exception

        End Try


    End Sub
End Class
