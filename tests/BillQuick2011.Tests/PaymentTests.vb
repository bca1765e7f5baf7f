Imports Xunit
Imports BillQuick2011
Imports Infragistics.Win.UltraWinGrid

''' <summary>The payment screen (JOBS M9): receive a payment, apply it to invoices, save, void, delete.</summary>
Public Class PaymentTests

    ' The caption of the last dialog answered.
    Private Shared s_LastCaption As String

    ''' <summary>UiHelpers' ClickWhenShown that also keeps the dialog's caption.</summary>
    Private Shared Function ClickWhenShown(ByVal caption As String) As Timer
        ' Unlike the shared helper, this timer stops itself before clicking, so it answers at most
        ' one dialog. It also records that dialog's title in s_LastCaption, which lets a test
        ' check which message was shown.
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms
                                   Dim b As Button = FindButton(f, caption)
                                   If b IsNot Nothing Then t.Stop() : s_LastCaption = f.Text : b.PerformClick() : Exit Sub
                               Next
                           End Sub
        t.Start()
        Return t
    End Function

    ''' <summary>A new data file with client C1, its project P1 and three open invoices of 100 each; supervisor, security off.</summary>
    Private Shared Sub NewBooks()
        ' Custom labels are filled here because OpenForClient picks the view-by entry through
        ' gs_Client_CusLabels(0). The three invoices are 100 each, dated 1/10/2011, and not
        ' drafts.
        NewDataFile()
        gb_SecurityOn = False
        gs_UserID = "SUPERVISOR"
        gp_FloodCustomLabels("ALL")
        Exec("INSERT INTO Client (ClientID, ClientCompany, Status) VALUES (?, ?, ?)", "C1", "Acme", "Active")
        Exec("INSERT INTO Project (ProjectID, ProjectName, ClientID, ProjectStatus) VALUES (?, ?, ?, ?)", "P1", "Plant", "C1", "Active")
        For Each inv In {"1001", "1002", "1003"}
            Exec("INSERT INTO TransactionTable (TransactionID, TransactionDate, InvoiceDate, ClientID, ProjectID, TransactionInvNum, TransactionInvBillAmt, IsDraft) VALUES (?, ?, ?, ?, ?, ?, ?, ?)",
                 Guid.NewGuid(), #1/10/2011#, #1/10/2011#, "C1", "P1", inv, 100, False)
        Next
    End Sub

    ''' <summary>The payment screen as the Billing menu opens it, viewing by client C1.</summary>
    Private Shared Function OpenForClient() As frmPayment
        ' Setting the view-by text to the client label and then picking C1 fills gridP with C1's
        ' open invoices.
        Dim f = frmPayment.DefInstance
        f.Show()
        f.cmbViewBy.Text = gs_Client_CusLabels(0)
        Pick(f.cmbClient, "C1")
        Return f
    End Function

    ''' <summary>Types an amount into a grid cell of the invoice's row, as the user does.</summary>
    Private Shared Sub Apply(ByVal f As frmPayment, ByVal inv As String, ByVal amount As String)
        ' Appending "" turns a DBNull invoice number into an empty string instead of throwing.
        ' ActiveCell is set first so that the grid's cell handling sees the row being edited.
        For Each r As UltraGridRow In f.gridP.Rows
            If r.Cells("Inv #").Value & "" = inv Then
                f.gridP.ActiveCell = r.Cells("AmtApplied")
                r.Cells("AmtApplied").Value = amount
                Exit Sub
            End If
        Next
        ' Fails the test outright when no grid row shows that invoice number.
        Assert.True(False, "no row for invoice " & inv)
    End Sub

    ''' <summary>Enters the amount and leaves the box.</summary>
    Private Shared Sub EnterAmount(ByVal f As frmPayment, ByVal amount As String)
        ' Focus moves on to cmbMethod so that the amount box's leave handling runs, which updates
        ' lblRemainder.
        f.mskPayAmt.Focus()
        f.mskPayAmt.Text = amount
        f.cmbMethod.Focus()
    End Sub

    <Fact>
    Public Sub PaymentAppliedToTwoInvoices()
        NewBooks()
        Dim f = OpenForClient()
        Try
            Assert.Equal(3, f.gridP.Rows.Count)
            ' Traced: 150 entered leaves 150 unapplied. Applying 100 and then 50 brings the
            ' remainder to 150 - 100 - 50 = 0.
            EnterAmount(f, "150.00")
            Assert.Equal(150.0, CDbl(f.lblRemainder.Text))
            Apply(f, "1001", "100")
            Apply(f, "1002", "50")
            Assert.Equal(0.0, CDbl(f.lblRemainder.Text))
            ClickTool(f, "kSave")
            Assert.Equal(1L, CLng(Scalar("SELECT COUNT(*) FROM Payment")))
            Assert.Equal(150.0, CDbl(Scalar("SELECT PayAmt FROM Payment WHERE ClientID = ?", "C1")))
            ' PayID IS NOT NULL selects the rows written for the payment rather than the invoice
            ' rows inserted by NewBooks; exactly two are expected, one per applied invoice.
            Assert.Equal(100.0, CDbl(Scalar("SELECT TransactionPayAmtApplied FROM TransactionTable WHERE PayID IS NOT NULL AND TransactionInvNum = ?", "1001")))
            Assert.Equal(50.0, CDbl(Scalar("SELECT TransactionPayAmtApplied FROM TransactionTable WHERE PayID IS NOT NULL AND TransactionInvNum = ?", "1002")))
            Assert.Equal(2L, CLng(Scalar("SELECT COUNT(*) FROM TransactionTable WHERE PayID IS NOT NULL")))
        Finally
            f.Close()
        End Try
    End Sub

    ''' <summary>Saves a new payment of 150 applied 100 to 1001 and 50 to 1002.</summary>
    Private Shared Sub SavePayment(ByVal f As frmPayment)
        ' New is clicked first so that each call starts a fresh payment instead of editing the one
        ' on screen.
        ClickTool(f, "kNew")
        EnterAmount(f, "150.00")
        Apply(f, "1001", "100")
        Apply(f, "1002", "50")
        ClickTool(f, "kSave")
    End Sub

    ''' <summary>Picks the first payment of the Previous Payments list (listed again on entering it), as the user does.</summary>
    Private Shared Sub PickPayment(ByVal f As frmPayment)
        f.cmbPay.Focus()
        ' "1" is the number of the only payment these tests save.
        Pick(f.cmbPay, "1")
    End Sub

    <Fact>
    Public Sub ViewByInvoiceShowsThePickedInvoice()
        NewBooks()
        Dim f = OpenForClient()
        Try
            ' Index 2 of the view-by list selects view by invoice. It enables the invoice picker,
            ' disables the client picker, and limits the grid to the picked invoice.
            f.cmbViewBy.SelectedIndex = 2
            Assert.True(f.cmbInv.Enabled)
            Assert.False(f.cmbClient.Enabled)
            Pick(f.cmbInv, "1002")
            Assert.Equal({"1002"}, f.gridP.Rows.Cast(Of UltraGridRow)().Select(Function(r) CStr(r.Cells("Inv #").Value)).ToArray())
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub AutoApplySpreadsTheAmountOverTheOpenInvoices()
        NewBooks()
        Dim f = OpenForClient()
        Try
            ' Traced: 250 spread over the three 100 invoices in grid order gives 100, 100 and 50,
            ' leaving 0. Unticking clears the applications, so the remainder returns to 250.
            EnterAmount(f, "250.00")
            f.chkAutoApply.Checked = True
            Assert.Equal(0.0, CDbl(f.lblRemainder.Text))
            Dim applied = f.gridP.Rows.Cast(Of UltraGridRow)().Select(Function(r) CDbl(r.Cells("AmtApplied").Value)).ToArray()
            Assert.Equal({100.0, 100.0, 50.0}, applied)
            f.chkAutoApply.Checked = False
            Assert.Equal(250.0, CDbl(f.lblRemainder.Text))
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub PickedPaymentIsShownAndDeleted()
        NewBooks()
        Dim f = OpenForClient()
        Try
            SavePayment(f)
            ' This OK answerer stays active through loading the typed payment and the delete, and
            ' is stopped once the delete is done.
            Dim t = ClickWhenShown("OK")
            ' The payment's number typed rather than picked, then the list left.
            f.cmbPay.Focus()
            ' Typing the number and then leaving the list loads payment 1, so its amount of 150
            ' shows in mskPayAmt.
            f.cmbPay.Text = "1"
            f.cmbMethod.Focus()
            Assert.Equal(150.0, CDbl(f.mskPayAmt.Text))
            ClickWhenShown("Yes")
            ClickTool(f, "kDelete")
            t.Stop()
            Assert.Equal(0L, CLng(Scalar("SELECT COUNT(*) FROM Payment")))
            Assert.Equal(0L, CLng(Scalar("SELECT COUNT(*) FROM TransactionTable WHERE PayID IS NOT NULL")))
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub VoidMovesThePaymentToTheArchive()
        NewBooks()
        Dim f = OpenForClient()
        Try
            SavePayment(f)
            ' The invoice review setting "void invoices" captions the Delete tool Void.
            f.TB.Tools("kDelete").SharedProps.Caption = "Void"
            PickPayment(f)
            ClickWhenShown("Yes")
            Dim t = ClickWhenShown("OK")
            ClickTool(f, "kDelete")
            t.Stop()
            Assert.Equal(0L, CLng(Scalar("SELECT COUNT(*) FROM Payment")))
            Assert.Equal(1L, CLng(Scalar("SELECT COUNT(*) FROM PaymentArchive")))
            Assert.Equal(2L, CLng(Scalar("SELECT COUNT(*) FROM TransactionArchive")))
            Assert.Equal(0L, CLng(Scalar("SELECT COUNT(*) FROM TransactionTable WHERE PayID IS NOT NULL")))
            ' Voided payments listed by invoice.
            f.chkShowVoid.Checked = True
            f.cmbViewBy.SelectedIndex = 2
            t = ClickWhenShown("OK")
            Pick(f.cmbInv, "1001")
            t.Stop()
            Assert.Equal("1", f.f_PayComboTable.Rows(0)("IsVoid"))
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub ATypedProjectIsTakenAsPicked()
        NewBooks()
        Dim f = OpenForClient()
        Try
            ' A project ID typed and then left is expected to act as a pick: the name label shows
            ' "Plant" and the grid lists P1's three invoices.
            f.cmbProj.Focus()
            f.cmbProj.Text = "P1"
            f.cmbMethod.Focus()
            Assert.Equal("Plant", f.lblProjName.Text)
            Assert.Equal(3, f.gridP.Rows.Count)
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub APaymentByProjectIsTheProjectsClients()
        NewBooks()
        Exec("INSERT INTO Client (ClientID, ClientCompany, Status) VALUES (?, ?, ?)", "C2", "Beta", "Active")
        Exec("INSERT INTO Project (ProjectID, ProjectName, ClientID, ProjectStatus) VALUES (?, ?, ?, ?)", "P2", "Bridge", "C2", "Active")
        Exec("INSERT INTO TransactionTable (TransactionID, TransactionDate, InvoiceDate, ClientID, ProjectID, TransactionInvNum, TransactionInvBillAmt, IsDraft) VALUES (?, ?, ?, ?, ?, ?, ?, ?)",
             Guid.NewGuid(), #1/10/2011#, #1/10/2011#, "C2", "P2", "2001", 80, False)
        Dim f = OpenForClient()
        Try
            ' Index 1 is view by project. Picking P2 of client C2 must make C2 the payment's
            ' client, although C1 was picked when the form opened.
            f.cmbViewBy.SelectedIndex = 1
            Pick(f.cmbProj, "P2")
            ' The keyboard is back on the screen, not on the closed list.
            Assert.True(f.cmbProj.ContainsFocus)
            EnterAmount(f, "80.00")
            Apply(f, "2001", "80")
            ClickTool(f, "kSave")
            Assert.Equal("C2", Scalar("SELECT ClientID FROM Payment"))
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub AnAmountOfZeroIsRefused()
        NewBooks()
        Dim f = OpenForClient()
        Try
            ' A zero amount is refused. The OK answerer closes the refusal message, and no Payment
            ' row is written.
            EnterAmount(f, "0")
            ClickWhenShown("OK")
            ClickTool(f, "kSave")
            Assert.Equal(0L, CLng(Scalar("SELECT COUNT(*) FROM Payment")))
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub ADateBeforeTheClosingDateIsRefused()
        NewBooks()
        Dim f = OpenForClient()
        ' The global closing date is kept so that Finally can restore it for later tests.
        Dim closing = gs_ClosingDate
        Try
            ' A closing date one day after today is expected to make the payment's date too early,
            ' so the save is refused and no Payment row is written.
            gs_ClosingDate = Today.AddDays(1).ToShortDateString()
            EnterAmount(f, "150.00")
            Apply(f, "1001", "100")
            ClickWhenShown("OK")
            ClickTool(f, "kSave")
            Assert.Equal(0L, CLng(Scalar("SELECT COUNT(*) FROM Payment")))
        Finally
            gs_ClosingDate = closing
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub RetainerIsKeptAndUsingMoreThanItIsRefused()
        NewBooks()
        Dim f = OpenForClient()
        Try
            ' A retainer of 80 received on the project.
            Pick(f.cmbProj, "P1")
            EnterAmount(f, "80.00")
            f.chkRetainer.Checked = True
            Dim t = ClickWhenShown("OK")
            ClickTool(f, "kSave")
            t.Stop()
            Assert.Equal(80.0, CDbl(Scalar("SELECT SUM(TransactionPayAmtApplied) FROM TransactionTable WHERE TransactionInvNum = '0' AND ProjectID = ?", "P1")))
            Assert.Equal(80.0, CDbl(Scalar("SELECT ProjectConRetainer FROM Project WHERE ProjectID = ?", "P1")))
            Assert.Equal(1L, CLng(Scalar("SELECT COUNT(*) FROM Payment")))

            ' Paying 100 of an invoice out of it is refused.
            ClickTool(f, "kCancel")
            Pick(f.cmbProj, "P1")
            EnterAmount(f, "100.00")
            f.cmbMethod.Text = "Use Retainer"
            Apply(f, "1001", "100")
            ClickWhenShown("OK")
            ClickTool(f, "kSave")
            Assert.Equal(1L, CLng(Scalar("SELECT COUNT(*) FROM Payment")))
            Assert.Equal("Warning", s_LastCaption)
        Finally
            f.Close()
        End Try
    End Sub

End Class
