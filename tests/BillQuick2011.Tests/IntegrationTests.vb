Imports System.Reflection
Imports Xunit
Imports BillQuick2011
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinToolbars

''' <summary>
''' The accounting links (JOBS M20's integrations): send and get through the QuickBooks, Peachtree and MYOB
''' menus and the payment screen, each program's stand-in keeping its company in a file of the test's own.
''' </summary>
Public Class IntegrationTests
    Implements IDisposable

    ''' <summary>
    ''' Each test gets three company files with random names in the temp folder, and the constructor
    ''' points each link's application class at them.
    ''' </summary>
    Private ReadOnly fs_QBFile As String = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".xml")
    Private ReadOnly fs_MYOBFile As String = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".xml")
    Private ReadOnly fs_PTFile As String = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".xml")
    ''' <summary>
    ''' This list is shared by all instances and cleared for each test. Tests read the message texts
    ''' from it by position across all Answer blocks; index 1 is the test's second message.
    ''' </summary>
    Private Shared ReadOnly fo_Said As New List(Of String)

    Public Sub New()
        ' The files are set before NewDataFile, so every send in the test writes to this test's
        ' own files.
        QuickBooks.QuickBooksApplication.CompanyFile = fs_QBFile
        MYOB.MYOBApplication.CompanyFile = fs_MYOBFile
        Peachtree.PeachtreeApplication.CompanyFile = fs_PTFile
        NewDataFile()
        gb_SecurityOn = False
        gs_UserID = "SUPERVISOR"
        ' This fills the custom labels the screens read, among them gs_Client_CusLabels used by
        ' the payment test.
        gp_FloodCustomLabels("ALL")
        fo_Said.Clear()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' A file is missing when its link never ran, and File.Delete does nothing for a missing
        ' file.
        IO.File.Delete(fs_QBFile) : IO.File.Delete(fs_MYOBFile) : IO.File.Delete(fs_PTFile)
    End Sub

    ''' <summary>
    ''' This builds the event args of a toolbar click, so the menu handlers can be called directly.
    ''' </summary>
    Private Shared Function Tool(ByVal key As String) As ToolClickEventArgs
        Return New ToolClickEventArgs(New ButtonTool(key))
    End Function

    <Fact>
    Public Sub ClientsSentToQuickBooksComeBackIntoANewDataFile()
        ' There are five paid users here, and OnePaidUserIsRefusedTheSendToMYOB shows that one
        ' user is refused.
        gvi_NumOfPaidUsers = 5
        Exec("INSERT INTO Client (ClientID, ClientCompany, ClientFName) VALUES (?, ?, ?)", "C1", "Acme", "Ann")
        Exec("INSERT INTO Client (ClientID, ClientCompany, ClientFName) VALUES (?, ?, ?)", "C2", "Bolt", "Bob")
        ' Yes answers the confirmation and OK the completion message, so fo_Said(1) holds the
        ' completion text.
        Using Answer(fo_Said, "Yes", "OK")
            frmMain.DefInstance.mnuQB(Nothing, Tool("mnuQBSendClients"))
        End Using
        Assert.Contains("2 record(s) sent to QuickBooks.", fo_Said(1))
        ' Link IDs are numbered from 1 in the order the clients are sent.
        Assert.Equal({"1", "2"}, {Scalar("SELECT QBLinkID FROM Client WHERE ClientID = 'C1'"), Scalar("SELECT QBLinkID FROM Client WHERE ClientID = 'C2'")})

        ' The new data file has no clients, but the company file the get reads from keeps the two
        ' sent.
        NewDataFile()
        Using Answer(fo_Said, "Yes", "OK")
            frmMain.DefInstance.mnuQB(Nothing, Tool("mnuQBGetFCustomers"))
        End Using
        ' Index 3 is the get's second message, after the send's two.
        Assert.Equal("Get from QB task completed!", fo_Said(3))
        Assert.Equal(2L, CLng(Scalar("SELECT COUNT(*) FROM Client")))
        Assert.Equal("Bob", Scalar("SELECT ClientFName FROM Client WHERE ClientID = 'C2' AND QBLinkID = '2'"))
    End Sub

    <Fact>
    Public Sub SendAllToQuickBooksTwiceSendsVendorsAndOnOnce()
        gvi_NumOfPaidUsers = 5
        Exec("INSERT INTO Employee (EmployeeID, EmpFName, IsSub) VALUES (?, ?, ?)", "E1", "Eve", False)
        Exec("INSERT INTO Employee (EmployeeID, EmpFName, IsSub) VALUES (?, ?, ?)", "V1", "Vic", True)
        Exec("INSERT INTO Client (ClientID, ClientCompany) VALUES (?, ?)", "C1", "Acme")
        Exec("INSERT INTO Project (ProjectID, ProjectName, ClientID) VALUES (?, ?, ?)", "P1", "Plant", "C1")
        Exec("INSERT INTO TransactionTable (TransactionID, ClientID, ProjectID, TransactionInvNum) VALUES (?, ?, ?, ?)", Guid.NewGuid(), "C1", "P1", "1001")
        ' There are four answers for the two sends, two messages each.
        Using Answer(fo_Said, "Yes", "OK", "Yes", "OK")
            frmMain.DefInstance.mnuQB(Nothing, Tool("mnuQBSendAll"))
            frmMain.DefInstance.mnuQB(Nothing, Tool("mnuQBSendAll"))
        End Using
        ' Index 3 is the second send's completion message.
        Assert.Equal("Send to QB task completed! 5 record(s) sent to QuickBooks.", fo_Said(3))
        ' The employee and the vendor both get link 1 because each kind is numbered separately.
        Assert.Equal({"1", "1", "1"}, {Scalar("SELECT QBLinkID FROM Employee WHERE EmployeeID = 'E1'"), Scalar("SELECT QBLinkID FROM Employee WHERE EmployeeID = 'V1'"), Scalar("SELECT QBLinkID FROM TransactionTable")})
        Using s = QuickBooks.QuickBooksApplication.OpenSession("", "", fs_QBFile, False)
            ' After two sends each kind exists only once in the company file, so the second send
            ' added no duplicate.
            Assert.Equal({1, 1}, {s.Query("Employee").Rows.Count, s.Query("Vendor").Rows.Count})
        End Using

        ' Got back, the employee and the vendor that share QuickBooks' ID 1 stay two records.
        NewDataFile()
        Using Answer(fo_Said, "Yes", "OK", "Yes", "OK", "OK")
            frmMain.DefInstance.mnuQB(Nothing, Tool("mnuQBGetVendors"))
            frmMain.DefInstance.mnuQB(Nothing, Tool("mnuQBGetFEmployee"))
        End Using
        Assert.Equal(2L, CLng(Scalar("SELECT COUNT(*) FROM Employee")))
        ' The vendor comes back as the IsSub record with its own ID, V1.
        Assert.Equal("V1", Scalar("SELECT EmployeeID FROM Employee WHERE IsSub <> 0"))
    End Sub

    <Fact>
    Public Sub ASecondSendOfClientsUpdatesThemEvenAfterAGetFromPeachtree()
        gvi_NumOfPaidUsers = 5
        Exec("INSERT INTO Client (ClientID, ClientCompany) VALUES (?, ?)", "C1", "Acme")
        Exec("INSERT INTO Client (ClientID, ClientCompany) VALUES (?, ?)", "C2", "Bolt")
        ' One OK is given per send, since this menu asks no confirmation.
        Using Answer(fo_Said, "OK", "OK")
            frmMain.DefInstance.mnuPT(Nothing, Tool("mnuSendToPTClients"))
            frmMain.DefInstance.mnuPT(Nothing, Tool("mnuSendToPTClients"))
        End Using
        Using c = Peachtree.PeachtreeApplication.OpenCompany("", fs_PTFile)
            ' There are still two records after two sends, so the second send updated the first
            ' rather than adding.
            Assert.Equal(2, c.Receive("Client").Rows.Count)
        End Using
        ' C2 was the second client sent, so its link is 2.
        Assert.Equal("2", Scalar("SELECT PTLinkID FROM Client WHERE ClientID = 'C2'"))

        ' The get leaves the clients' MYOB links, so the second send to MYOB updates them too.
        Using Answer(fo_Said, "OK", "OK", "OK")
            frmMain.DefInstance.mnuMYOB(Nothing, Tool("mnuSendToMYOBClients"))
            frmMain.DefInstance.mnuPT(Nothing, Tool("mnuGetFromPTClients"))
            frmMain.DefInstance.mnuMYOB(Nothing, Tool("mnuSendToMYOBClients"))
        End Using
        Using c = MYOB.MYOBApplication.OpenCompanyFile("", fs_MYOBFile)
            Assert.Equal(2, c.Receive("CLIENT").Rows.Count)
        End Using
    End Sub

    <Fact>
    Public Sub ActivitiesAndExpensesGotFromQuickBooksFillTheirOwnTables()
        gvi_NumOfPaidUsers = 5
        Exec("INSERT INTO Activity (ActivityID, ActivityDescription) VALUES (?, ?)", "DESIGN", "Design")
        Exec("INSERT INTO Expense (ExpID, ExpDescription) VALUES (?, ?)", "MILES", "Mileage")
        Using Answer(fo_Said, "Yes", "OK", "Yes", "OK")
            frmMain.DefInstance.mnuQB(Nothing, Tool("mnuQBSendActivity"))
            frmMain.DefInstance.mnuQB(Nothing, Tool("mnuQBSendExpense"))
        End Using

        NewDataFile()
        Using Answer(fo_Said, "Yes", "OK", "Yes", "OK")
            frmMain.DefInstance.mnuQB(Nothing, Tool("mnuQBGetFActivity"))
            frmMain.DefInstance.mnuQB(Nothing, Tool("mnuQBGetFExpCodes"))
        End Using
        ' Index 7 is the last of the eight messages: two sends, then two gets.
        Assert.Equal("Get from QB task completed!", fo_Said(7))
        Assert.Equal({"DESIGN", "MILES"}, {Scalar("SELECT ActivityID FROM Activity"), Scalar("SELECT ExpID FROM Expense")})
    End Sub

    <Fact>
    Public Sub OnePaidUserIsRefusedTheSendToMYOB()
        ' With one paid user the send stops at the lite message, before any link or file is
        ' written.
        gvi_NumOfPaidUsers = 1
        Exec("INSERT INTO Client (ClientID, ClientCompany) VALUES (?, ?)", "C1", "Acme")
        Using Answer(fo_Said, "OK")
            frmMain.DefInstance.mnuMYOB(Nothing, Tool("mnuSendToMYOBClients"))
        End Using
        Assert.Equal(Global.BillQuick2011.My.Resources.LiteMessage, fo_Said.Single())
        Assert.True(IsDBNull(Scalar("SELECT MYOBLinkID FROM Client")))
        ' The company file was never created.
        Assert.False(IO.File.Exists(fs_MYOBFile))
    End Sub

    <Fact>
    Public Sub APaymentSentToMYOBGetsItsLinkID()
        gvi_NumOfPaidUsers = 5
        ' The client, project and invoice already carry link 1, so the payment sent below refers
        ' to linked records.
        Exec("INSERT INTO Client (ClientID, ClientCompany, Status, MYOBLinkID) VALUES (?, ?, ?, ?)", "C1", "Acme", "Active", "1")
        Exec("INSERT INTO Project (ProjectID, ProjectName, ClientID, ProjectStatus, MYOBLinkID) VALUES (?, ?, ?, ?, ?)", "P1", "Plant", "C1", "Active", "1")
        Exec("INSERT INTO TransactionTable (TransactionID, TransactionDate, InvoiceDate, ClientID, ProjectID, TransactionInvNum, TransactionInvBillAmt, IsDraft, MYOBLinkID) VALUES (?, ?, ?, ?, ?, ?, ?, ?, ?)",
             Guid.NewGuid(), #1/10/2011#, #1/10/2011#, "C1", "P1", "1001", 100, False, "1")
        ' SaveSetting stores the deposit account in the registry. It is deleted in Finally so it
        ' does not outlive the test.
        Interaction.SaveSetting("BQ2011", "MYOB", "PAYMENT_SEND_DEPOSIT_ACCOUNT", "1-1100")
        Dim f = frmPayment.DefInstance
        Try
            f.Show()
            ' Viewing by the first client label lets cmbClient list clients.
            f.cmbViewBy.Text = gs_Client_CusLabels(0)
            Pick(f.cmbClient, "C1")
            ' Focus leaves the amount box after typing, so its leave handling applies the amount.
            f.mskPayAmt.Focus() : f.mskPayAmt.Text = "100.00" : f.cmbMethod.Focus()
            f.gridP.ActiveCell = f.gridP.Rows(0).Cells("AmtApplied")
            f.gridP.Rows(0).Cells("AmtApplied").Value = "100"
            ClickTool(f, "kSave")
            ' After the save, the client is picked again and payment 1 is loaded before the send.
            Pick(f.cmbClient, "C1")
            f.cmbPay.Focus() : Pick(f.cmbPay, "1")
            f.gridP.Focus() : f.gridP.ActiveRow = f.gridP.Rows(0)
            Using Answer(fo_Said, "OK")
                ClickTool(f, "kMYOB")
            End Using
            Assert.Equal("Data transferred to MYOB successfully!", fo_Said.Single())
            Assert.Equal("1", Scalar("SELECT MYOBLinkID FROM Payment"))
        Finally
            f.Close()
            Interaction.DeleteSetting("BQ2011", "MYOB", "PAYMENT_SEND_DEPOSIT_ACCOUNT")
        End Try
    End Sub

    <Fact>
    Public Sub ASecondCardDownloadAddsNoPaymentAgain()
        gvi_NumOfPaidUsers = 5
        gs_CCAccountID = "M-1"
        CardGateway.GatewayClient.MerchantAccountActive = True
        frmMain.DefInstance.fb_IgnoreToolClick = False
        Try
            ' A charge is made first, so the download has one payment to fetch; the test looks it
            ' up by its approval code as PayRef.
            Dim code = New CardGateway.GatewayClient("M-1", "", "").Charge("Ann", "4111111111111111", "12/30", 40D, "Invoice 1001").ApprovalCode
            Using Answer(fo_Said, "OK", "OK")
                frmMain.DefInstance.mnuBilling(Nothing, Tool("kDownloadCCPayments"))
                frmMain.DefInstance.mnuBilling(Nothing, Tool("kDownloadCCPayments"))
            End Using
            ' After two downloads there is still one payment with that code, so the second
            ' download did not add it again.
            Assert.Equal(1L, CLng(Scalar("SELECT COUNT(*) FROM Payment WHERE PayRef = ?", code)))
        Finally
            CardGateway.GatewayClient.MerchantAccountActive = False
            gs_CCAccountID = ""
        End Try
    End Sub

    ''' <summary>Clicks the menu tool and gives the title of the SmartMatch window it shows, closing it.</summary>
    Private Shared Function SmartMatchTitle(ByVal click As Action) As String
        ' The SmartMatch window blocks click, so a 100 ms timer finds it from inside its message
        ' loop, records the title and closes it.
        Dim ls_Title As String = Nothing
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                   ' ToList copies the forms first, because closing one changes
                                   ' OpenForms.
                                   If f.Text.EndsWith(" - SmartMatch") Then ls_Title = f.Text : t.Stop() : f.Close() : Exit Sub
                               Next
                           End Sub
        t.Start()
        click()
        ' The timer is stopped in case no SmartMatch window appeared; the title stays Nothing
        ' then.
        t.Stop()
        Return ls_Title
    End Function

    <Fact>
    Public Sub SmartMatchOpensOnTheDataFileFromTheMYOBAndQuickBooksMenus()
        gvi_NumOfPaidUsers = 5
        ' This right is granted only for this test and set back to 0 in Finally.
        gi_QuickBooksSec(4) = 1
        Try
            Assert.Equal("BillQuick<->MYOB by " & Global.BillQuick2011.My.Resources.CompanyName & " - SmartMatch",
                         SmartMatchTitle(Sub() frmMain.DefInstance.mnuMYOB(Nothing, Tool("mnuSmartMatch"))))
            Assert.Equal("BillQuick<->QuickBooks by " & Global.BillQuick2011.My.Resources.CompanyName & " - SmartMatch",
                         SmartMatchTitle(Sub() frmMain.DefInstance.mnuQB(Nothing, Tool("MnuBQQBSM"))))
        Finally
            gi_QuickBooksSec(4) = 0
        End Try
    End Sub

End Class
