Imports Infragistics.Win.UltraWinGrid

''' <summary>
''' The report filter (M19). A report menu sets the report file, up to three pick lists (caption,
''' report field, list query and its key column), up to two date ranges and which check boxes
''' show, then calls Show and fp_formActivate. Preview builds the selection formula from what is
''' picked and prints the report through gp_PrintReport. Reached as frmRptFilter.DefInstance and
''' as My.Forms.frmRptFilter: one instance.
''' </summary>
Public Class frmRptFilter
    Inherits System.Windows.Forms.Form

    Private Shared m_vb6FormDefInstance As frmRptFilter

    ''' <summary>
    ''' The form's one instance. It is the default instance (My.Forms.frmRptFilter), so
    ''' frmRptFilter and frmRptFilter.DefInstance are the same form; a closed form is replaced by
    ''' a new one.
    ''' </summary>
    Public Shared ReadOnly Property DefInstance() As frmRptFilter
        Get
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_vb6FormDefInstance = My.Forms.frmRptFilter
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
    End Property

#Region "Settings the report menus give"
    ''' <summary>The report file (or Word template) to print.</summary>
    Public fs_ReportName As String = ""
    ''' <summary>The pick lists: visible, caption ("All Clients"), report field ("Client.ClientID"), list query, key column.</summary>
    Public filterVisible1, filterVisible2, filterVisible3 As Boolean
    Public filterCaption1, filterCaption2, filterCaption3 As String
    Public filterField1, filterField2, filterField3 As String
    Public rsSQL1, rsSQL2, rsSQL3 As String
    Public comboField1, comboField2, comboField3 As String
    ''' <summary>True when a list's first column names its key (payment methods, payee types): the list shows that name.</summary>
    Public bCustomValues As Boolean
    ''' <summary>
    ''' The date ranges: visible, caption of the all-dates choice, report field. A field without a
    ''' table ("AgingDate", "APASOF") is a report formula that gets the date.
    ''' </summary>
    Public dateVisible1, dateVisible2 As Boolean
    Public dateCaption1, dateCaption2 As String
    Public dateField1, dateField2 As String
    ''' <summary>Which check boxes show: active clients and projects only, billable, billed, approved, overtime.</summary>
    Public blnClientsVisible, blnProjectsVisible, blnBillableVisible, blnBilledVisible, blnApprovedVisible, blnOTVisible As Boolean
    ''' <summary>
    ''' The table the billable, billed, approved and overtime boxes test: "TE" TimeEntry, "TX"
    ''' TimeExpense, "EL" ExpenseLog, "ACT" Activity, "EX" Expense.
    ''' </summary>
    Public strBillable, strBilled, strApproved, strOT As String
#End Region

    ' The pick lists: the user ticks one or more values of each.
    Private WithEvents cmbFilter1 As New CheckedListBox
    Private WithEvents cmbFilter2 As New CheckedListBox
    Private WithEvents cmbFilter3 As New CheckedListBox
    Private lblFilter(2) As Label
    Private pnlFilter(2) As FlowLayoutPanel
    Private WithEvents pnlDate1 As New FlowLayoutPanel
    Friend WithEvents Opt1AllDate As New RadioButton
    Friend WithEvents Opt1FromDate As New RadioButton
    Private WithEvents dtpDate1 As New DateTimePicker
    Friend WithEvents Label4 As New Label
    Friend WithEvents cmbDate1b As New DateTimePicker
    Friend WithEvents cmbDate1 As New ComboBox
    Friend WithEvents Panel2 As New FlowLayoutPanel
    Private WithEvents Opt2AllDate As New RadioButton
    Private WithEvents Opt2FromDate As New RadioButton
    Private WithEvents dtpDate2 As New DateTimePicker
    Private WithEvents dtpDate2b As New DateTimePicker
    Private WithEvents chkActiveClients As New CheckBox
    Private WithEvents chkActiveProjects As New CheckBox
    Private WithEvents chkBillable As New CheckBox
    Private WithEvents chkNonBillable As New CheckBox
    Friend WithEvents chkBilled As New CheckBox
    Friend WithEvents chkUnBilled As New CheckBox
    Private WithEvents chkApproved As New CheckBox
    Friend WithEvents chkUnApproved As New CheckBox
    Friend WithEvents chkOT As New CheckBox
    Friend WithEvents lblAgingDays As New Label
    Friend WithEvents cmbAgingDays As New UltraCombo
    Private WithEvents cmdPreview As New Button
    Private WithEvents cmdPrint As New Button
    Private WithEvents cmdClose As New Button

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Dim lo_Main As New FlowLayoutPanel With {.Dock = DockStyle.Fill, .FlowDirection = FlowDirection.TopDown, .WrapContents = False, .AutoScroll = True}
        Dim lo_Combos() As CheckedListBox = {cmbFilter1, cmbFilter2, cmbFilter3}
        For li As Integer = 0 To 2
            lblFilter(li) = New Label With {.Width = 160, .TextAlign = ContentAlignment.MiddleLeft}
            lo_Combos(li).Width = 300
            lo_Combos(li).Height = 64
            lo_Combos(li).CheckOnClick = True
            pnlFilter(li) = fp_Row(lblFilter(li), lo_Combos(li))
            lo_Main.Controls.Add(pnlFilter(li))
        Next
        Opt1AllDate.Checked = True
        Opt1FromDate.Text = "From:"
        Label4.Text = "To:"
        Label4.AutoSize = True
        cmbDate1.DropDownStyle = ComboBoxStyle.DropDownList
        cmbDate1.Items.AddRange(New Object() {"Custom", "Today", "This Month", "Last Month", "This Year", "Last Year"})
        For Each lo_Date As DateTimePicker In New DateTimePicker() {dtpDate1, cmbDate1b, dtpDate2, dtpDate2b}
            lo_Date.Format = DateTimePickerFormat.Short
            lo_Date.Width = 100
        Next
        fp_FillRow(pnlDate1, Opt1AllDate, Opt1FromDate, dtpDate1, Label4, cmbDate1b, cmbDate1)
        lo_Main.Controls.Add(pnlDate1)
        Opt2AllDate.Checked = True
        Opt2FromDate.Text = "From:"
        fp_FillRow(Panel2, Opt2AllDate, Opt2FromDate, dtpDate2, New Label With {.Text = "To:", .AutoSize = True}, dtpDate2b)
        lo_Main.Controls.Add(Panel2)
        lblAgingDays.Text = "Aging:"
        lblAgingDays.Visible = False
        cmbAgingDays.Visible = False
        lo_Main.Controls.Add(fp_Row(lblAgingDays, cmbAgingDays))
        chkActiveClients.Text = "Active clients only" : chkActiveProjects.Text = "Active projects only"
        chkBillable.Text = "Billable" : chkNonBillable.Text = "Non-billable"
        chkBilled.Text = "Billed" : chkUnBilled.Text = "Unbilled"
        chkApproved.Text = "Approved" : chkUnApproved.Text = "Unapproved" : chkOT.Text = "Overtime only"
        Dim lo_Checks As FlowLayoutPanel = fp_Row(chkActiveClients, chkActiveProjects, chkBillable, chkNonBillable, chkBilled, chkUnBilled, _
                                                  chkApproved, chkUnApproved, chkOT)
        lo_Checks.WrapContents = True
        lo_Checks.MaximumSize = New Size(600, 0)
        lo_Main.Controls.Add(lo_Checks)
        cmdPreview.Text = "&Preview"
        cmdPrint.Text = "P&rint"
        cmdClose.Text = "&Close"
        lo_Main.Controls.Add(fp_Row(cmdPreview, cmdPrint, cmdClose))
        Me.Controls.Add(lo_Main)
        Me.AcceptButton = cmdPreview
        Me.ClientSize = New Size(660, 400)
        Me.Name = "frmRptFilter"
        Me.Text = "Report Filter"
    End Sub

    ''' <summary>One row of the screen: the controls side by side; a hidden row takes no room.</summary>
    Private Function fp_Row(ByVal ParamArray po_Controls() As Control) As FlowLayoutPanel
        Return fp_FillRow(New FlowLayoutPanel, po_Controls)
    End Function

    Private Function fp_FillRow(ByVal po_Row As FlowLayoutPanel, ByVal ParamArray po_Controls() As Control) As FlowLayoutPanel
        po_Row.AutoSize = True
        po_Row.WrapContents = False
        For Each lo_Control As Control In po_Controls
            If TypeOf lo_Control Is CheckBox OrElse TypeOf lo_Control Is RadioButton Then lo_Control.AutoSize = True
        Next
        po_Row.Controls.AddRange(po_Controls)
        Return po_Row
    End Function

    ''' <summary>
    ''' Puts the report menu's settings on the screen: the title, the pick lists (read from their
    ''' queries), the date ranges and the check boxes. The boxes keep their ticks, so a menu can
    ''' tick one before calling this.
    ''' </summary>
    Friend Sub fp_formActivate()
        Me.Text = "Report Filter - " & IO.Path.GetFileNameWithoutExtension(fs_ReportName.Replace("\", "/"))
        fp_ShowFilter(0, filterVisible1, filterCaption1, rsSQL1, comboField1, cmbFilter1)
        fp_ShowFilter(1, filterVisible2, filterCaption2, rsSQL2, comboField2, cmbFilter2)
        fp_ShowFilter(2, filterVisible3, filterCaption3, rsSQL3, comboField3, cmbFilter3)
        pnlDate1.Visible = dateVisible1
        Opt1AllDate.Text = dateCaption1
        Panel2.Visible = dateVisible2
        Opt2AllDate.Text = dateCaption2
        chkActiveClients.Visible = blnClientsVisible
        chkActiveProjects.Visible = blnProjectsVisible
        chkBillable.Visible = blnBillableVisible : chkNonBillable.Visible = blnBillableVisible
        chkBilled.Visible = blnBilledVisible : chkUnBilled.Visible = blnBilledVisible
        chkApproved.Visible = blnApprovedVisible : chkUnApproved.Visible = blnApprovedVisible
        chkOT.Visible = blnOTVisible
    End Sub

    ''' <summary>
    ''' Shows one pick list: its caption and the rows of its query, keyed by its key column (the
    ''' first column when the query has none of that name). An empty pick means all.
    ''' </summary>
    Private Sub fp_ShowFilter(ByVal pi As Integer, ByVal pbVisible As Boolean, ByVal psCaption As String, ByVal psSQL As String, _
                              ByVal psKey As String, ByVal po_Combo As CheckedListBox)
        pnlFilter(pi).Visible = pbVisible
        lblFilter(pi).Text = psCaption & ""
        po_Combo.DataSource = Nothing
        If Not pbVisible OrElse psSQL & "" = "" Then Exit Sub
        Dim ldt_List As DataTable = gf_GetDataTable(psSQL, cnGlobal)
        If ldt_List Is Nothing OrElse ldt_List.Columns.Count = 0 Then Exit Sub
        If Not ldt_List.Columns.Contains(psKey & "") Then psKey = ldt_List.Columns(0).ColumnName
        po_Combo.DataSource = ldt_List
        po_Combo.ValueMember = psKey
        po_Combo.DisplayMember = If(bCustomValues AndAlso ldt_List.Columns(0).ColumnName <> psKey, ldt_List.Columns(0).ColumnName, psKey)
    End Sub

    ''' <summary>Unticks every check box.</summary>
    Friend Sub fp_ResetCheckBoxes()
        For Each lo_Check As CheckBox In New CheckBox() {chkActiveClients, chkActiveProjects, chkBillable, chkNonBillable, chkBilled, _
                                                          chkUnBilled, chkApproved, chkUnApproved, chkOT}
            lo_Check.Checked = False
        Next
    End Sub

    Private Sub cmbDate1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbDate1.SelectedIndexChanged
        Dim ld_Today As Date = Today
        Dim ld_From As Date, ld_To As Date = ld_Today
        Select Case cmbDate1.Text
            Case "Today" : ld_From = ld_Today
            Case "This Month" : ld_From = New Date(ld_Today.Year, ld_Today.Month, 1)
            Case "Last Month"
                ld_From = New Date(ld_Today.Year, ld_Today.Month, 1).AddMonths(-1)
                ld_To = ld_From.AddMonths(1).AddDays(-1)
            Case "This Year" : ld_From = New Date(ld_Today.Year, 1, 1)
            Case "Last Year"
                ld_From = New Date(ld_Today.Year - 1, 1, 1)
                ld_To = New Date(ld_Today.Year - 1, 12, 31)
            Case Else : Exit Sub
        End Select
        dtpDate1.Value = ld_From
        cmbDate1b.Value = ld_To
        Opt1FromDate.Checked = True
    End Sub

    Private Sub dtpDate_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpDate1.ValueChanged, cmbDate1b.ValueChanged, _
            dtpDate2.ValueChanged, dtpDate2b.ValueChanged
        If sender Is dtpDate1 OrElse sender Is cmbDate1b Then Opt1FromDate.Checked = True Else Opt2FromDate.Checked = True
    End Sub

    ''' <summary>A date as the report engine's formulas write it: Date(2011,3,31).</summary>
    Private Shared Function fp_CrystalDate(ByVal pd As Date) As String
        Return "Date(" & pd.Year & "," & pd.Month & "," & pd.Day & ")"
    End Function

    ''' <summary>
    ''' One date range: with the from-date option picked, the field lies in the range (on or
    ''' before the date when the to-date is hidden, as for "As of"). A field without a table is a
    ''' report formula: it gets the date in pl_Names and pl_Values.
    ''' </summary>
    Private Sub fp_DateFilter(ByVal pbVisible As Boolean, ByVal pbPicked As Boolean, ByVal psField As String, ByVal pd_From As Date, _
                              ByVal pd_To As Date, ByVal pbHasTo As Boolean, ByVal pl_Parts As List(Of String), _
                              ByVal pl_Names As List(Of String), ByVal pl_Values As List(Of String))
        If Not pbVisible OrElse Not pbPicked OrElse psField & "" = "" Then Exit Sub
        If Not psField.Contains(".") Then
            pl_Names.Add(psField)
            pl_Values.Add(fp_CrystalDate(If(pbHasTo, pd_To, pd_From)))
        ElseIf pbHasTo Then
            pl_Parts.Add("{" & psField & "} >= " & fp_CrystalDate(pd_From) & " AND {" & psField & "} <= " & fp_CrystalDate(pd_To))
        Else
            pl_Parts.Add("{" & psField & "} <= " & fp_CrystalDate(pd_From))
        End If
    End Sub

    ''' <summary>
    ''' A pair of boxes on one test: only the first ticked gives psYes, only the second psNo;
    ''' both or neither give nothing.
    ''' </summary>
    Private Shared Sub fp_PairFilter(ByVal pbVisible As Boolean, ByVal po_Yes As CheckBox, ByVal po_No As CheckBox, _
                                     ByVal psYes As String, ByVal psNo As String, ByVal pl_Parts As List(Of String))
        If Not pbVisible OrElse po_Yes.Checked = po_No.Checked Then Exit Sub
        pl_Parts.Add(If(po_Yes.Checked, psYes, psNo))
    End Sub

    ''' <summary>
    ''' The report fields the check boxes test for a table code: the table, its billable flag,
    ''' bill status ('P' = billed), approval status (2 = approved) and overtime flag.
    ''' </summary>
    Private Shared Function fp_FlagFields(ByVal psCode As String) As String()
        Select Case (psCode & "").ToUpper
            Case "TE" : Return New String() {"TimeEntry", "TEBill", "TEBillStatus", "ApprovalStatus", "TEOT"}
            Case "TX" : Return New String() {"TimeExpense", "TEBill", "TEBillStatus", "ApprovalStatus", "TEOT"}
            Case "EL" : Return New String() {"ExpenseLog", "ELBillable", "ELBilled", "ApprovalStatus", "ELOT"}
            Case "ACT" : Return New String() {"Activity", "Billable", "", "", ""}
            Case "EX" : Return New String() {"Expense", "Billable", "", "", ""}
        End Select
        Return New String() {"TimeEntry", "TEBill", "TEBillStatus", "ApprovalStatus", "TEOT"}
    End Function

    ''' <summary>
    ''' The selection formula from the picks: each pick list with picks (a text key in quotes, a
    ''' number as it is; several picks as "IN [...]"), the date ranges, the ticked boxes; joined with AND.
    ''' </summary>
    Private Function fp_SelectionFormula(ByVal pl_Names As List(Of String), ByVal pl_Values As List(Of String), ByVal pl_Heading As List(Of String)) As String
        Dim ll_Parts As New List(Of String)
        Dim lo_Combos() As CheckedListBox = {cmbFilter1, cmbFilter2, cmbFilter3}
        Dim lb_Visible() As Boolean = {filterVisible1, filterVisible2, filterVisible3}
        Dim ls_Fields() As String = {filterField1, filterField2, filterField3}
        Dim ls_Captions() As String = {filterCaption1, filterCaption2, filterCaption3}
        For li As Integer = 0 To 2
            Dim lo_Combo As CheckedListBox = lo_Combos(li)
            If Not lb_Visible(li) OrElse ls_Fields(li) & "" = "" OrElse lo_Combo.CheckedItems.Count = 0 Then Continue For
            Dim ll_Values As New List(Of String), ll_Texts As New List(Of String)
            For Each lo_Item As Object In lo_Combo.CheckedItems
                Dim lo_Value As Object = CType(lo_Item, DataRowView)(lo_Combo.ValueMember)
                ll_Texts.Add(lo_Combo.GetItemText(lo_Item))
                If TypeOf lo_Value Is String OrElse TypeOf lo_Value Is Guid Then
                    ll_Values.Add("'" & lo_Value.ToString.Replace("'", "''") & "'")
                Else
                    ll_Values.Add(Convert.ToString(lo_Value, Globalization.CultureInfo.InvariantCulture))
                End If
            Next
            pl_Heading.Add(fp_Subject(ls_Captions(li)) & ": " & String.Join(", ", ll_Texts))
            ll_Parts.Add("{" & ls_Fields(li) & "}" & If(ll_Values.Count = 1, " = " & ll_Values(0), " IN [" & String.Join(", ", ll_Values) & "]"))
        Next
        fp_DateFilter(dateVisible1, Opt1FromDate.Checked, dateField1, dtpDate1.Value.Date, cmbDate1b.Value.Date, cmbDate1b.Visible, ll_Parts, pl_Names, pl_Values)
        fp_DateFilter(dateVisible2, Opt2FromDate.Checked, dateField2, dtpDate2.Value.Date, dtpDate2b.Value.Date, True, ll_Parts, pl_Names, pl_Values)
        If dateVisible1 AndAlso Opt1FromDate.Checked Then
            pl_Heading.Add(If(cmbDate1b.Visible, fp_Subject(dateCaption1) & ": " & dtpDate1.Value.ToShortDateString & " - " & cmbDate1b.Value.ToShortDateString, _
                                                  Opt1FromDate.Text & " " & dtpDate1.Value.ToShortDateString))
        End If
        If dateVisible2 AndAlso Opt2FromDate.Checked Then
            pl_Heading.Add(fp_Subject(dateCaption2) & ": " & dtpDate2.Value.ToShortDateString & " - " & dtpDate2b.Value.ToShortDateString)
        End If
        If blnClientsVisible AndAlso chkActiveClients.Checked Then ll_Parts.Add("{Client.Status} = 'Active'")
        If blnProjectsVisible AndAlso chkActiveProjects.Checked Then ll_Parts.Add("{Project.ProjectStatus} = 'Active'")
        Dim ls_F() As String = fp_FlagFields(strBillable)
        fp_PairFilter(blnBillableVisible, chkBillable, chkNonBillable, "{" & ls_F(0) & "." & ls_F(1) & "} = True", "{" & ls_F(0) & "." & ls_F(1) & "} = False", ll_Parts)
        ls_F = fp_FlagFields(strBilled)
        Dim ls_Billed As String = "{" & ls_F(0) & "." & ls_F(2) & "}"
        fp_PairFilter(blnBilledVisible, chkBilled, chkUnBilled, ls_Billed & " = 'P'", "(IsNull(" & ls_Billed & ") OR " & ls_Billed & " <> 'P')", ll_Parts)
        ls_F = fp_FlagFields(strApproved)
        fp_PairFilter(blnApprovedVisible, chkApproved, chkUnApproved, "{" & ls_F(0) & "." & ls_F(3) & "} = 2", "{" & ls_F(0) & "." & ls_F(3) & "} <> 2", ll_Parts)
        ls_F = fp_FlagFields(strOT)
        If blnOTVisible AndAlso chkOT.Checked Then ll_Parts.Add("{" & ls_F(0) & "." & ls_F(4) & "} = True")
        If cmbAgingDays.Visible AndAlso cmbAgingDays.Value IsNot Nothing AndAlso Val(cmbAgingDays.Value.ToString) > 0 Then
            pl_Names.Add("AgingDays")
            pl_Values.Add(cmbAgingDays.Value.ToString)
        End If
        Return String.Join(" AND ", ll_Parts)
    End Function

    ''' <summary>What a caption is about: "All Clients" gives "Clients".</summary>
    Private Shared Function fp_Subject(ByVal psCaption As String) As String
        psCaption = (psCaption & "").Trim
        Return If(psCaption.StartsWith("All "), psCaption.Substring(4), psCaption)
    End Function

    ''' <summary>
    ''' Prints the report with the selection formula and formulas from the picks; the picks, in
    ''' words, are the report's heading. Preview shows it, Print sends it to the printer.
    ''' </summary>
    Private Sub cmdPreview_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdPreview.Click, cmdPrint.Click
        If (Opt1FromDate.Checked AndAlso cmbDate1b.Visible AndAlso dtpDate1.Value.Date > cmbDate1b.Value.Date) OrElse _
           (Opt2FromDate.Checked AndAlso dtpDate2.Value.Date > dtpDate2b.Value.Date) Then
            MessageBox.Show("The from date is after the to date.", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Try
            Cursor.Current = Cursors.WaitCursor
            Dim ll_Names As New List(Of String), ll_Values As New List(Of String), ll_Heading As New List(Of String)
            Dim ls_Formula As String = fp_SelectionFormula(ll_Names, ll_Values, ll_Heading)
            Dim li_Count As Short = CShort(ll_Names.Count)
            ' One empty slot when there is no formula, as the other callers of gp_PrintReport pass.
            If li_Count = 0 Then ll_Names.Add("") : ll_Values.Add("")
            Dim ls_Names() As String = ll_Names.ToArray, ls_Values() As String = ll_Values.ToArray
            gp_PrintReport(If(sender Is cmdPrint, "PR", "PV"), fs_ReportName, ls_Formula, li_Count, ls_Names, ls_Values, "", False, "", False, Nothing, False, False, String.Join("; ", ll_Heading))
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, False)
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

End Class
