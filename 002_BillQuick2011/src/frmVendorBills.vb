Imports System.Data.OleDb
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinToolbars

''' <summary>
''' Vendor bills, as Pay Bills and the reminders reach it (M16, view a bill; M12): "View Previous
''' Bills" lists the bills in cmbBillNo, and the bill picked is shown with its lines. Entering a
''' new bill is not designed here.
''' </summary>
Public Class frmVendorBills
    Inherits System.Windows.Forms.Form

    Friend WithEvents TB As New UltraToolbarsManager
    Friend WithEvents gridVendorBill As New UltraGrid
    Friend WithEvents cmbBillNo As New UltraCombo
    Friend WithEvents lblPrevInv As New LinkLabel
    Private WithEvents lblBill As New Label

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.TB.Tools.Add(New ButtonTool("kExporttoExcel"))
        Dim lo_Top As New FlowLayoutPanel With {.Dock = DockStyle.Top, .Height = 32}
        Me.cmbBillNo.Width = 200
        Me.lblPrevInv.AutoSize = True
        Me.lblPrevInv.Text = "View Previous Bills"
        lo_Top.Controls.AddRange(New Control() {New Label With {.Text = "Bill number:", .AutoSize = True}, Me.cmbBillNo, Me.lblPrevInv})
        Me.lblBill.Dock = DockStyle.Top
        Me.lblBill.Height = 45
        Me.gridVendorBill.Dock = DockStyle.Fill
        Me.Controls.Add(Me.gridVendorBill)
        Me.Controls.Add(Me.lblBill)
        Me.Controls.Add(lo_Top)
        Me.ClientSize = New Size(600, 350)
        Me.Name = "frmVendorBills"
        Me.Text = "Vendor Bills"
    End Sub

    ''' <summary>
    ''' Switches between a new bill and the previous bills: the previous bills are listed in
    ''' cmbBillNo, newest first; back on a new bill the screen is empty.
    ''' </summary>
    Friend Sub lblPrevInv_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblPrevInv.LinkClicked
        lblBill.Text = ""
        gridVendorBill.DataSource = Nothing
        If lblPrevInv.Text = "View Previous Bills" Then
            cmbBillNo.DataSource = gf_GetDataTable("SELECT BillNumber AS [Bill Number], VendorID AS Vendor, BillDate AS [Bill Date], " & _
                "BillDueDate AS [Due Date], VendorBillID FROM VendorBill ORDER BY BillDate DESC;", cnGlobal)
            cmbBillNo.ValueMember = "Bill Number"
            cmbBillNo.DisplayMember = "Bill Number"
            lblPrevInv.Text = "New Bill"
        Else
            cmbBillNo.DataSource = Nothing
            cmbBillNo.Text = ""
            lblPrevInv.Text = "View Previous Bills"
        End If
    End Sub

    ''' <summary>Shows the bill picked in cmbBillNo: vendor, dates, reference and its lines.</summary>
    Friend Sub cmbBillNo_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbBillNo.ValueChanged
        If cmbBillNo.SelectedRow Is Nothing Then Exit Sub
        Dim lg_ID As New Guid(cmbBillNo.SelectedRow.Cells("VendorBillID").Value.ToString)
        Dim ldt_Bill As New DataTable, ldt_Lines As New DataTable
        Using lda As New OleDbDataAdapter("SELECT VendorID, BillNumber, BillDate, BillDueDate, BillRef FROM VendorBill WHERE VendorBillID = ?;", cnGlobal)
            lda.SelectCommand.Parameters.AddWithValue("ID", lg_ID)
            lda.Fill(ldt_Bill)
        End Using
        Using lda As New OleDbDataAdapter("SELECT TransactionDate AS [Date], ThisAccountID AS Account, DebitAmount AS Debit, CreditAmount AS Credit, " & _
            "TransactionMemo AS Memo FROM APTransactionDetails WHERE VendorBillID = ? ORDER BY TransactionDate;", cnGlobal)
            lda.SelectCommand.Parameters.AddWithValue("ID", lg_ID)
            lda.Fill(ldt_Lines)
        End Using
        If ldt_Bill.Rows.Count > 0 Then
            With ldt_Bill.Rows(0)
                lblBill.Text = "Bill " & .Item("BillNumber").ToString & " from " & .Item("VendorID").ToString & "   Ref: " & .Item("BillRef").ToString & _
                    ControlChars.NewLine & "Bill date: " & .Item("BillDate").ToString & "   Due: " & .Item("BillDueDate").ToString
            End With
        End If
        gridVendorBill.DataSource = ldt_Lines
    End Sub

    ''' <summary>
    ''' Called by frmMain's refresh timer while this is the active screen. The bill on the screen
    ''' stays as it is.
    ''' </summary>
    Friend Sub frmVendorBills_Activated(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    ''' <summary>
    ''' Edit, Copy on the main menu while this is the active screen. Copying bill lines is not
    ''' designed here, so there is nothing to do.
    ''' </summary>
    Friend Sub lnkCopy_LinkClicked(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    ''' <summary>Edit, Paste on the main menu; see lnkCopy_LinkClicked.</summary>
    Friend Sub lnkPaste_LinkClicked(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

End Class
