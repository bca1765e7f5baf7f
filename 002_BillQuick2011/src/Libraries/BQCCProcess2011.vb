Imports BillQuick2011

Namespace Global.BQCCProcess2011

    ''' <summary>
    ''' Credit-card processing (frmMain.BillingMenu.vb Process Card and Download Card Payments, frmPayment.AddNew.vb
    ''' pay by card): charges a card through the merchant account's card gateway and reports the
    ''' approval (m_IsSuccess, m_ApprovalNum), and downloads the card payments the gateway settled.
    ''' The gateway is an outside paid service: its stand-in (stubs/CardGateway) declines every
    ''' charge and refuses every download, as for a merchant account that is not paid up (unless a
    ''' test sets the account paid up).
    ''' </summary>
    Public Class BQCCProcess2011

        Public Property ConnectionString As String = ""
        Public Property DataProvider As String = ""
        Public Property FormBackColor As Color
        Public Property HelpFilePath As String = ""
        Public Property MerchantAccountNo As String = ""
        Public Property MerchantAccountPwd As String = ""
        Public Property MerchantAccountEmail As String = ""
        Public Property UserID As String = ""

        ''' <summary>Whether the last charge was approved.</summary>
        Public m_IsSuccess As Boolean
        ''' <summary>The gateway's approval code of the last approved charge.</summary>
        Public m_ApprovalNum As String = ""

        ''' <summary>
        ''' Shows the card screen, filled with the card holder, card number, expiry (MM/YY), amount
        ''' and description given (any may be blank), and charges the card when the user clicks
        ''' Process: an approval closes the screen with m_IsSuccess True and the approval code in
        ''' m_ApprovalNum; a decline is shown and the user may try again or cancel (m_IsSuccess False).
        ''' psRegApp, psRegKey, psHelpFile: the caller's registry settings and help file.
        ''' </summary>
        Public Sub ProcessCreditCard(ByVal psRegApp As String, ByVal psRegKey As String, ByVal psHelpFile As String, _
                                     ByVal psCardHolder As String, ByVal psCardNumber As String, ByVal psExpiry As String, _
                                     ByVal psAmount As String, ByVal psDescription As String)
            m_IsSuccess = False
            m_ApprovalNum = ""
            Using lfrm As New frmCCProcess(Me)
                lfrm.txtHolder.Text = psCardHolder
                lfrm.txtNumber.Text = psCardNumber
                lfrm.txtExpiry.Text = psExpiry
                lfrm.txtAmount.Text = psAmount
                lfrm.txtDescription.Text = psDescription
                lfrm.ShowDialog()
            End Using
        End Sub

        ''' <summary>
        ''' Charges the card through the gateway. Returns the gateway's answer, or the reason the
        ''' card was not sent ("" when approved).
        ''' </summary>
        Friend Function fp_Charge(ByVal psHolder As String, ByVal psNumber As String, ByVal psExpiry As String, _
                                  ByVal psAmount As String, ByVal psDescription As String) As String
            Dim lsDigits As String = New String(psNumber.Where(Function(c) Char.IsDigit(c)).ToArray())
            If lsDigits.Length < 12 OrElse lsDigits.Length > 19 Then Return "Enter the card number (12 to 19 digits)."
            Dim ldExpiry As Date
            If Not Date.TryParseExact(psExpiry.Trim(), New String() {"MM/yy", "MM/yyyy", "MMyy"}, Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, ldExpiry) Then
                Return "Enter the card's expiry date as MM/YY."
            End If
            Dim ldAmount As Decimal
            If Not Decimal.TryParse(psAmount, ldAmount) OrElse ldAmount <= 0 Then Return "Enter the amount to charge."

            Dim lClient As New CardGateway.GatewayClient(MerchantAccountNo, MerchantAccountPwd, MerchantAccountEmail)
            Dim lResult As CardGateway.ChargeResult = lClient.Charge(psHolder, lsDigits, psExpiry.Trim(), ldAmount, psDescription)
            m_IsSuccess = lResult.Approved
            m_ApprovalNum = If(lResult.Approved, lResult.ApprovalCode, "")
            Return If(lResult.Approved, "", lResult.ResponseText)
        End Function

        ''' <summary>
        ''' Downloads the card payments that the gateway settled in the last 30 days into the
        ''' data file's payments (one per approval code, so a second download adds none again),
        ''' and says how many came. psRegApp, psRegKey, psHelpFile: the
        ''' caller's registry settings and help file.
        ''' </summary>
        Public Sub DownloadPayments(ByVal psRegApp As String, ByVal psRegKey As String, ByVal psHelpFile As String)
            Try
                Dim lClient As New CardGateway.GatewayClient(MerchantAccountNo, MerchantAccountPwd, MerchantAccountEmail)
                Dim ldt As DataTable = lClient.DownloadPayments(Today.AddDays(-30), Today)
                ' The gateway's names of a payment's date, amount, approval code and description.
                For Each lsName As String() In {New String() {"Date", "PayDate"}, New String() {"Amount", "PayAmt"}, New String() {"ApprovalCode", "PayRef"}, New String() {"Description", "PayMemo"}}
                    If ldt.Columns.Contains(lsName(0)) Then ldt.Columns(lsName(0)).ColumnName = lsName(1)
                Next
                ldt.Columns.Add("PayMethod", GetType(String), "'Credit Card'")
                Dim liCount As Integer = clsAccountingTransfer.fp_WriteRows(ConnectionString, clsAccountingTransfer.fp_Entity("PAYMENT"), "PayRef", ldt, "PayRef")
                MessageBox.Show(liCount & " card payment(s) downloaded.", "Download Card Payments", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Catch ex As CardGateway.GatewayException
                MessageBox.Show(ex.Message, "Download Card Payments", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End Try
        End Sub

    End Class

    ''' <summary>The card screen of ProcessCreditCard.</summary>
    Friend Class frmCCProcess
        Inherits System.Windows.Forms.Form

        Friend txtHolder As New TextBox
        Friend txtNumber As New TextBox
        Friend txtExpiry As New TextBox
        Friend txtAmount As New TextBox
        Friend txtDescription As New TextBox
        Friend WithEvents cmdProcess As New Button
        Friend cmdCancel As New Button
        Private ReadOnly m_Owner As BQCCProcess2011

        Friend Sub New(ByVal pOwner As BQCCProcess2011)
            m_Owner = pOwner
            Me.Text = "Process Credit Card"
            Me.FormBorderStyle = FormBorderStyle.FixedDialog
            Me.MaximizeBox = False
            Me.MinimizeBox = False
            Me.StartPosition = FormStartPosition.CenterScreen
            Me.ClientSize = New Size(380, 210)
            If Not pOwner.FormBackColor.IsEmpty Then Me.BackColor = pOwner.FormBackColor

            Dim lsLabels As String() = {"Card holder:", "Card number:", "Expiry (MM/YY):", "Amount:", "Description:"}
            Dim lBoxes As TextBox() = {txtHolder, txtNumber, txtExpiry, txtAmount, txtDescription}
            For i As Integer = 0 To lBoxes.Length - 1
                Dim llbl As New Label With {.Text = lsLabels(i), .AutoSize = True, .Location = New Point(12, 15 + i * 30)}
                lBoxes(i).SetBounds(120, 12 + i * 30, 245, 20)
                Me.Controls.Add(llbl)
                Me.Controls.Add(lBoxes(i))
            Next
            cmdProcess.Text = "&Process"
            cmdProcess.SetBounds(209, 170, 75, 25)
            cmdCancel.Text = "&Cancel"
            cmdCancel.DialogResult = DialogResult.Cancel
            cmdCancel.SetBounds(290, 170, 75, 25)
            Me.Controls.Add(cmdProcess)
            Me.Controls.Add(cmdCancel)
            Me.AcceptButton = cmdProcess
            Me.CancelButton = cmdCancel
        End Sub

        Private Sub cmdProcess_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdProcess.Click
            Me.Cursor = Cursors.WaitCursor
            Dim lsAnswer As String = m_Owner.fp_Charge(txtHolder.Text, txtNumber.Text, txtExpiry.Text, txtAmount.Text, txtDescription.Text)
            Me.Cursor = Cursors.Default
            If lsAnswer = "" Then
                Me.DialogResult = DialogResult.OK
            Else
                MessageBox.Show(lsAnswer, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
        End Sub

    End Class

End Namespace
