Imports Xunit
Imports BillQuick2011

''' <summary>The accounts-payable screens (JOBS M15-M17): reconcile, pay bills, register picker, deposits.</summary>
Public Class AccountsPayableTests

    ''' <summary>Ticks a check box cell of the grid as a click on it does.</summary>
    Private Shared Sub Tick(ByVal grid As Control, ByVal row As Integer, ByVal column As String)
        Dim v As DataGridView = grid.Controls.OfType(Of DataGridView)().First()
        v.CurrentCell = v.Rows(row).Cells(column)
        ' The space bar toggles the box, as a click does.
        Dim k As New KeyEventArgs(Keys.Space)
        Dim flags = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public
        GetType(DataGridViewCheckBoxCell).GetMethod("OnKeyDown", flags, Nothing, {GetType(KeyEventArgs), GetType(Integer)}, Nothing).Invoke(v.CurrentCell, {k, row})
        GetType(DataGridViewCheckBoxCell).GetMethod("OnKeyUp", flags, Nothing, {GetType(KeyEventArgs), GetType(Integer)}, Nothing).Invoke(v.CurrentCell, {k, row})
        v.EndEdit()
    End Sub

    ''' <summary>A new data file with a bank account 1000 and the user as supervisor, security off.</summary>
    Private Shared Sub NewBooks()
        NewDataFile()
        gb_SecurityOn = False
        gs_UserID = "SUPERVISOR"
        ' The account types are the new data file's own.
        Exec("INSERT INTO AccountList (AccountID, AccountName, AccountTypeID, OpenBalance) VALUES (?, ?, ?, ?)", "1000", "Checking", 2, 0)
        Exec("INSERT INTO AccountList (AccountID, AccountName, AccountTypeID, OpenBalance) VALUES (?, ?, ?, ?)", "6000", "Supplies", 6, 0)
    End Sub

    ''' <summary>A check of the amount drawn on the bank account 1000 (its credit side).</summary>
    Private Shared Function AddCheck(ByVal ref As String, ByVal amount As Double) As String
        Dim id = Guid.NewGuid().ToString("B")
        Exec("INSERT INTO APTransactionDetails (APTransDetailID, TransactionDate, Ref, PayeeID, CreditAccountID, DebitAccountID, CreditAmount, DebitAmount, CreatedOn) VALUES (?, ?, ?, ?, ?, ?, ?, ?, ?)",
             id, Date.Today, ref, "V1", "1000", "6000", amount, amount, Now)
        Return id
    End Function

    <Fact>
    Public Sub ReconcileTwoOfThreeChecksAndUndo()
        NewBooks()
        Dim c1 = AddCheck("101", 10), c2 = AddCheck("102", 20), c3 = AddCheck("103", 30)
        Dim f As New frmAPAccountReconciliation
        Try
            f.Show()
            f.cmbAccounts.Value = "1000"
            f.txtEndingBalance.Text = "-30"
            ClickTool(f, "kNext")
            Assert.Equal(3, f.gridCredits.Rows.Count)
            ' Ticks the checks 101 and 102.
            For Each r As Infragistics.Win.UltraWinGrid.UltraGridRow In f.gridCredits.Rows
                If r.Cells("Ref").Value & "" <> "103" Then
                    Tick(f.gridCredits, r.Index, "Clear")
                End If
            Next
            Assert.Equal(0.0, CDbl(f.lblDifference.Text))
            ClickWhenShown("Close")
            ClickTool(f, "kNow")
            Assert.Equal(1L, CLng(Scalar("SELECT COUNT(*) FROM Reconciliation WHERE AccountID=? AND IsDraftRecon=0", "1000")))
            Assert.Equal(2L, CLng(Scalar("SELECT COUNT(*) FROM APTransactionDetails WHERE IsCleared<>0")))
            Assert.Equal(0L, CLng(Scalar("SELECT COUNT(*) FROM APTransactionDetails WHERE IsCleared<>0 AND Ref=?", "103")))
            ' The ticked rows name the user who ticked them, as typed.
            Assert.Equal("SUPERVISOR", Scalar("SELECT LastUpdatedBy FROM APTransactionDetails WHERE Ref=?", "101"))
        Finally
            f.Dispose()
        End Try

        ' Undo the last reconciliation: the two checks are no longer cleared.
        f = New frmAPAccountReconciliation
        Try
            f.Show()
            f.cmbAccounts.Value = "1000"
            ClickWhenShown("Continue")
            Dim t2 = ClickWhenShown("OK")
            ClickTool(f, "kUndo Last Reconciliation")
            t2.Stop()
            Assert.Equal(0L, CLng(Scalar("SELECT COUNT(*) FROM Reconciliation")))
            Assert.Equal(0L, CLng(Scalar("SELECT COUNT(*) FROM APTransactionDetails WHERE IsCleared<>0")))
        Finally
            f.Dispose()
        End Try
    End Sub

    ''' <summary>An unpaid bill of the vendor for the amount (one time entry of that cost).</summary>
    Private Shared Function AddBill(ByVal vendor As String, ByVal number As String, ByVal amount As Double) As String
        Dim id = Guid.NewGuid().ToString("B")
        Exec("INSERT INTO VendorBill (VendorBillID, VendorID, BillNumber, BillDate, BillDueDate) VALUES (?, ?, ?, ?, ?)", id, vendor, number, Date.Today, Date.Today)
        Exec("INSERT INTO TimeEntry (TEID, EmployeeID, TEDate, VendorBillID, TEHours, TECostRate) VALUES (?, ?, ?, ?, ?, ?)", Guid.NewGuid().ToString("B"), vendor, Date.Today, id, 1, amount)
        Return id
    End Function

    <Fact>
    Public Sub PayTwoBillsOfOneVendorByCheck()
        NewBooks()
        Exec("INSERT INTO Employee (EmployeeID, EmpFName, EmpLName, IsSub, Status) VALUES (?, ?, ?, ?, ?)", "V1", "Vic", "Vendor", True, "Active")
        AddBill("V1", "B-1", 100)
        AddBill("V1", "B-2", 50)
        Dim f As New frmAPPayVendorBill, w As frmAPWriteChecks = Nothing
        Try
            f.Show()
            f.optShowAll.Checked = True
            f.cmbVendorIDFrom.Text = ""
            ClickTool(f, "kRefresh")
            Assert.Equal(2, f.gridPayBills.Rows.Count)
            Tick(f.gridPayBills, 0, "Pay")
            Tick(f.gridPayBills, 1, "Pay")
            f.cmbPaymentMethod.Value = "0"
            f.cmbBankAccount.Value = "1000"
            f.optAssignCheckNumber.Checked = True
            ClickWhenShown("OK")
            ClickWhenShown("Close")
            ClickTool(f, "kSave")
            ' One payment of the vendor for both bills, each bill paid in a detail row, the bank
            ' account credited, and the check numbered.
            Assert.Equal(1L, CLng(Scalar("SELECT COUNT(*) FROM APTransactionTable")))
            Assert.Equal(150.0, CDbl(Scalar("SELECT TransactionAmount FROM APTransactionTable WHERE PayeeID=?", "V1")))
            Assert.Equal(2L, CLng(Scalar("SELECT COUNT(*) FROM APTransactionDetails WHERE VendorBillID IS NOT NULL AND TransactionType=4")))
            Assert.Equal(150.0, CDbl(Scalar("SELECT SUM(DebitAmount) FROM APTransactionDetails WHERE VendorBillID IS NOT NULL")))
            Assert.Equal(150.0, CDbl(Scalar("SELECT CreditAmount FROM APTransactionDetails WHERE CreditAccountID=?", "1000")))
            Assert.Equal("1", Scalar("SELECT CheckNumber FROM CheckDetails WHERE Amount=150"))
            ' Refresh lists no paid bill, not even the first (current) row's.
            ClickTool(f, "kRefresh")
            Assert.Equal(0, f.gridPayBills.Controls.OfType(Of DataGridView)().First().Rows.GetRowCount(DataGridViewElementStates.Visible))
            ' View Payment on a previous payment by check opens that check in Write Checks.
            f.utcPayBills.Tabs(1).Selected = True
            ClickTool(f, "kViewBill")
            w = frmMain.DefInstance.MdiChildren.OfType(Of frmAPWriteChecks)().First()
            Assert.Equal(New Guid(Scalar("SELECT APTransactionID FROM APTransactionTable").ToString), w.cmbPreviousChecks.Value)
        Finally
            f.Dispose()
            If w IsNot Nothing Then w.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub DraftReconciliationShowsTheLastReconciledDate()
        NewBooks()
        Const ls_SQL As String = "INSERT INTO Reconciliation (ReconID, AccountID, ReconSerial, StatementDate, EndingBalance, IsDraftRecon) VALUES (?, ?, ?, ?, ?, ?)"
        Exec(ls_SQL, Guid.NewGuid().ToString("B"), "1000", 1, #11/30/2026#, 0, 0)
        Exec(ls_SQL, Guid.NewGuid().ToString("B"), "1000", 2, #12/31/2026#, -30, -1)
        Dim f As New frmAPAccountReconciliation
        Try
            f.Show()
            f.cmbAccounts.Value = "1000"
            Assert.Equal(CStr(#11/30/2026#), f.lblPrevReconDate.Text)
        Finally
            f.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub RegisterPickerRefusesAnAccountTypeTheRightsRefuse()
        NewBooks()
        gi_MainSec(65) = 0
        Dim f As New frmAPOpenRegister
        Try
            f.Show()
            f.cmbAccounts.Value = "1000"
            Dim t = ClickWhenShown("OK")
            ClickTool(f, "kOk")
            t.Stop()
            Assert.Null(f.fAccountID)
            Assert.True(f.Visible)
            ' With the bank register right, the picker returns the account and its type.
            gi_MainSec(65) = 1
            ClickTool(f, "kOk")
            Assert.Equal("1000", f.fAccountID)
            Assert.Equal("Bank", f.fAccountType)
        Finally
            f.Dispose()
            gi_MainSec(65) = 0
        End Try
    End Sub

    <Fact>
    Public Sub DepositsOpensFromTheAccountingMenu()
        NewBooks()
        gb_NonMdi = True
        Try
            frmMain.DefInstance.mnuAccounting(Nothing, New Infragistics.Win.UltraWinToolbars.ToolClickEventArgs(New Infragistics.Win.UltraWinToolbars.ButtonTool("kDeposits")))
            Dim f As Form = Application.OpenForms("frmAPDeposits")
            Assert.True(f.Visible)
            f.Close()
        Finally
            gb_NonMdi = False
        End Try
    End Sub

End Class
