Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinTabControl

''' <summary>
''' Discount and credits of one vendor bill (M16, Pay Bills: Discount or Credit). Pay Bills sets
''' the bill, its amounts and its discount table, picks the tab and shows the dialog as the
''' default instance; OK writes the bill's discount and discount account into ldt_Discount
''' (VendorBillID, DiscountAmount, AccountID), which Pay Bills reads back.
''' </summary>
Public Class frmAPDiscount
    Inherits System.Windows.Forms.Form

    ''' <summary>The vendor bill (VendorBillID).</summary>
    Friend fs_VBID As String = ""
    ''' <summary>The credits applied to the bill, as Pay Bills shows them.</summary>
    Friend fs_credit_Amount As String = ""
    ''' <summary>Pay Bills' discount table, one row per discounted bill.</summary>
    Friend ldt_Discount As DataTable
    Friend WithEvents utcCreditDiscount As New UltraTabControl
    Friend WithEvents lblAmtDue As New Label
    Friend WithEvents lblDiscUsed As New Label
    Friend WithEvents lblAmtPay As New Label
    Private WithEvents txtDiscount As New TextBox
    Private WithEvents cmbDiscAccount As New UltraCombo
    Private WithEvents lblCredits As New Label
    Private WithEvents cmdOK As New Button
    Private WithEvents cmdCancel As New Button

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Dim lo_Amounts As New TableLayoutPanel With {.Dock = DockStyle.Top, .Height = 75, .ColumnCount = 2}
        lo_Amounts.Controls.AddRange(New Control() {New Label With {.Text = "Amount due:"}, lblAmtDue, New Label With {.Text = "Discount used:"}, lblDiscUsed, _
                                                    New Label With {.Text = "Amount to pay:"}, lblAmtPay})
        utcCreditDiscount.Tabs.Add("Discount", "Discount")
        utcCreditDiscount.Tabs.Add("Credits", "Credits")
        Dim lo_Discount As New TableLayoutPanel With {.Dock = DockStyle.Fill, .ColumnCount = 2}
        cmbDiscAccount.Width = 220
        lo_Discount.Controls.AddRange(New Control() {New Label With {.Text = "Discount:"}, txtDiscount, New Label With {.Text = "Discount account:"}, cmbDiscAccount})
        utcCreditDiscount.Tabs("Discount").TabPage.Controls.Add(lo_Discount)
        lblCredits.Dock = DockStyle.Fill
        utcCreditDiscount.Tabs("Credits").TabPage.Controls.Add(lblCredits)
        utcCreditDiscount.Dock = DockStyle.Fill
        Dim lo_Buttons As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .Height = 35, .FlowDirection = FlowDirection.RightToLeft}
        cmdCancel.Text = "Cancel"
        cmdCancel.DialogResult = DialogResult.Cancel
        cmdOK.Text = "OK"
        lo_Buttons.Controls.AddRange(New Control() {cmdCancel, cmdOK})
        Me.Controls.Add(utcCreditDiscount)
        Me.Controls.Add(lo_Amounts)
        Me.Controls.Add(lo_Buttons)
        Me.AcceptButton = cmdOK
        Me.CancelButton = cmdCancel
        Me.ClientSize = New Size(380, 250)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.StartPosition = FormStartPosition.CenterParent
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.Name = "frmAPDiscount"
        Me.Text = "Discount and Credits"
    End Sub

    ''' <summary>
    ''' Each time the dialog opens: the accounts to book the discount to, and the bill's discount
    ''' and account if it has one.
    ''' </summary>
    Private Sub frmAPDiscount_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.VisibleChanged
        If Not Me.Visible Then Exit Sub
        cmbDiscAccount.DataSource = gf_GetDataTable("SELECT AccountID, AccountName FROM AccountList WHERE IsInActive = 0 OR IsInActive IS NULL ORDER BY AccountID;", cnGlobal)
        cmbDiscAccount.ValueMember = "AccountID"
        cmbDiscAccount.DisplayMember = "AccountID"
        cmbDiscAccount.Value = Nothing
        txtDiscount.Text = lblDiscUsed.Text
        lblCredits.Text = "Credits applied to this bill: " & fs_credit_Amount
        If ldt_Discount Is Nothing Then Exit Sub
        Dim ldr() As DataRow = ldt_Discount.Select("VendorBillID='" & fs_VBID.Replace("'", "''") & "'")
        If ldr.Length > 0 Then
            txtDiscount.Text = ldr(0)("DiscountAmount").ToString
            cmbDiscAccount.Value = ldr(0)("AccountID").ToString
        End If
    End Sub

    ''' <summary>
    ''' Keeps the discount for the bill: a number from 0 up to the amount due, with an account when
    ''' it is not 0. A discount of 0 removes the bill's row.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Dim ld_Discount As Double, ld_Due As Double
        Dim ls_Text As String = txtDiscount.Text.Trim
        If ls_Text = "" Then ls_Text = "0"
        Double.TryParse(lblAmtDue.Text, Globalization.NumberStyles.Currency, Globalization.CultureInfo.CurrentCulture, ld_Due)
        If Not Double.TryParse(ls_Text, Globalization.NumberStyles.Currency, Globalization.CultureInfo.CurrentCulture, ld_Discount) _
           OrElse ld_Discount < 0 OrElse ld_Discount > ld_Due Then
            MessageBox.Show("The discount must be a number from 0 up to the amount due.", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        If ld_Discount <> 0 AndAlso cmbDiscAccount.Value Is Nothing Then
            MessageBox.Show("Pick the account the discount is booked to.", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        If ldt_Discount IsNot Nothing Then
            For Each ldr As DataRow In ldt_Discount.Select("VendorBillID='" & fs_VBID.Replace("'", "''") & "'")
                ldt_Discount.Rows.Remove(ldr)
            Next
            If ld_Discount <> 0 Then ldt_Discount.Rows.Add(fs_VBID, ld_Discount, cmbDiscAccount.Value.ToString)
        End If
        Me.DialogResult = DialogResult.OK
    End Sub

End Class
