Imports System.Data.OleDb
Imports System.Text.RegularExpressions

''' <summary>
''' The summary after Pay Selected Bills (M16): the payment date, account and method, the
''' payments made (with their check numbers when they were assigned) and the bills paid. For
''' checks still to print, Print Checks closes the dialog with Yes and Pay Bills opens the
''' check printing screen.
''' </summary>
Public Class frmAPPaymentSummary
    Inherits System.Windows.Forms.Form

    ''' <summary>The bills paid and the payments made, as Pay Bills lists them for IN (...).</summary>
    Friend gsVendorBillsPaid As String = ""
    Friend gsAPTransactionIDs As String = ""
    ''' <summary>True when check numbers were assigned: they show, and there is nothing to print.</summary>
    Friend gShowCheckNumber As Boolean
    ''' <summary>True for an electronic funds transfer.</summary>
    Friend fb_IsEFT As Boolean
    Friend WithEvents lblPaymentDateValue As New Label
    Friend WithEvents lblPaymentAccountValue As New Label
    Friend WithEvents lblPaymentMethodValue As New Label
    Private WithEvents gridPayments As New DataGridView
    Private WithEvents gridBills As New DataGridView
    Private WithEvents cmdPrint As New Button
    Private WithEvents cmdClose As New Button

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Dim lo_Top As New TableLayoutPanel With {.Dock = DockStyle.Top, .Height = 75, .ColumnCount = 2}
        For Each lo_Label As Label In New Label() {lblPaymentDateValue, lblPaymentAccountValue, lblPaymentMethodValue}
            lo_Label.AutoSize = True
        Next
        lo_Top.Controls.AddRange(New Control() {New Label With {.Text = "Payment date:"}, lblPaymentDateValue, New Label With {.Text = "Paid from:"}, _
                                                lblPaymentAccountValue, New Label With {.Text = "Payment method:"}, lblPaymentMethodValue})
        For Each lo_Grid As DataGridView In New DataGridView() {gridPayments, gridBills}
            lo_Grid.ReadOnly = True
            lo_Grid.AllowUserToAddRows = False
            lo_Grid.AllowUserToDeleteRows = False
            lo_Grid.Dock = DockStyle.Fill
        Next
        Dim lo_Split As New SplitContainer With {.Dock = DockStyle.Fill, .Orientation = Orientation.Horizontal}
        lo_Split.Panel1.Controls.Add(gridPayments)
        lo_Split.Panel2.Controls.Add(gridBills)
        Dim lo_Buttons As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .Height = 35, .FlowDirection = FlowDirection.RightToLeft}
        cmdClose.Text = "Close"
        cmdClose.DialogResult = DialogResult.No
        cmdPrint.Text = "&Print Checks"
        cmdPrint.AutoSize = True
        cmdPrint.DialogResult = DialogResult.Yes
        lo_Buttons.Controls.AddRange(New Control() {cmdClose, cmdPrint})
        Me.Controls.Add(lo_Split)
        Me.Controls.Add(lo_Top)
        Me.Controls.Add(lo_Buttons)
        Me.CancelButton = cmdClose
        Me.ClientSize = New Size(560, 400)
        Me.StartPosition = FormStartPosition.CenterParent
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.Name = "frmAPPaymentSummary"
        Me.Text = "Payment Summary"
    End Sub

    ''' <summary>Rows of a query whose one "?" list is filled with the GUIDs of a list that Pay Bills wrote for IN (...).</summary>
    Private Shared Function fp_Rows(ByVal psSQL As String, ByVal psIDs As String) As DataTable
        Dim ldt_Rows As New DataTable
        Dim lo_Matches As MatchCollection = Regex.Matches(psIDs & "", "[0-9a-fA-F]{8}(-[0-9a-fA-F]{4}){3}-[0-9a-fA-F]{12}")
        If lo_Matches.Count = 0 Then Return ldt_Rows
        Using lda As New OleDbDataAdapter(psSQL.Replace("(?)", "(" & String.Join(", ", Enumerable.Repeat("?", lo_Matches.Count)) & ")"), cnGlobal)
            For Each lo_Match As Match In lo_Matches
                lda.SelectCommand.Parameters.AddWithValue("ID", New Guid(lo_Match.Value))
            Next
            lda.Fill(ldt_Rows)
        End Using
        Return ldt_Rows
    End Function

    Private Sub frmAPPaymentSummary_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        gridPayments.DataSource = fp_Rows("SELECT APTransactionTable.PayeeID AS Vendor, APTransactionTable.TransactionAmount AS Amount, " & _
            "CheckDetails.CheckNumber AS [Check Number] FROM APTransactionTable LEFT JOIN CheckDetails ON CheckDetails.CheckID = APTransactionTable.CheckID " & _
            "WHERE APTransactionTable.APTransactionID IN (?) ORDER BY APTransactionTable.PayeeID;", gsAPTransactionIDs)
        If gridPayments.Columns.Contains("Check Number") Then gridPayments.Columns("Check Number").Visible = gShowCheckNumber
        gridBills.DataSource = fp_Rows("SELECT BillNumber AS [Bill Number], VendorID AS Vendor, BillDate AS [Bill Date], BillDueDate AS [Due Date] " & _
            "FROM VendorBill WHERE VendorBillID IN (?) ORDER BY VendorID, BillNumber;", gsVendorBillsPaid)
        ' Only checks made to be printed are printed from here.
        cmdPrint.Visible = Not gShowCheckNumber AndAlso lblPaymentMethodValue.Text = "Check"
        If fb_IsEFT Then cmdPrint.Text = "&Print"
    End Sub

End Class
