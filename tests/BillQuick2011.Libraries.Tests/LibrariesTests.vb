Imports System.Data.OleDb
Imports System.IO
Imports Xunit
Imports BQInvoicesToLedesExportWiz2011

''' <summary>
''' The main program's library classes that do their work without a window: the LEDES 1998B export
''' (on a new data file made from 002's BillQuick.sql), usage tracking, and the stand-ins of the
''' outside programs (licence server, report engine, card gateway, Jet engine), which answer as
''' unreachable or unpaid services do.
''' </summary>
Public Class LibrariesTests
    Implements IDisposable

    Private ReadOnly DataFile As String = Path.GetTempFileName()
    Private ReadOnly OutFile As String = Path.GetTempFileName()
    Private ReadOnly Connect As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DataFile
    Private ReadOnly cn As New OleDbConnection(Connect)
    Private ReadOnly Inv1 As Guid = Guid.NewGuid()

    ' Company with tax ID 12-3456789; client ACME, project P100 "Head office" (client matter M-7);
    ' invoice 1001 of 2011-05-31 for May: two time entries (1.5 h at 200 with a 10% write-down, and
    ' 2 h at 150) and one expense (3 x 10 = 30 charged); a payment applied to 1001 and a draft 1002
    ' are not invoices to export.
    Public Sub New()
        cn.Open()
        Exec(File.ReadAllText(Source("002_BillQuick2011/src/Database/BillQuick.sql")))
        Exec("UPDATE Company SET CoName = ?, CoTaxID = ?", "Smith & Co", "12-3456789")
        Exec("INSERT INTO Client (ClientID, ClientCompany) VALUES (?, ?)", "ACME", "Acme Corp")
        Exec("INSERT INTO Project (ProjectID, ProjectName, ClientID, ProjectCode) VALUES (?, ?, ?, ?)", "P100", "Head office", "ACME", "M-7")
        Exec("INSERT INTO Employee (EmployeeID, EmpFName, EmpLName) VALUES (?, ?, ?)", "JD", "Jane", "Doe")
        Exec("INSERT INTO TransactionTable (TransactionID, TransactionInvNum, InvoiceDate, ClientID, ProjectID, TransactionInvDateFrom, TransactionInvDateTo, TransactionInvBillAmt, IsDraft) " &
             "VALUES (?, ?, ?, ?, ?, ?, ?, ?, ?)", Inv1, "1001", #5/31/2011#, "ACME", "P100", #5/1/2011#, #5/31/2011#, 600D, 0)
        Exec("INSERT INTO TransactionTable (TransactionID, TransactionInvNum, ClientID, ProjectID, PayID, TransactionPayAmtApplied) VALUES (?, ?, ?, ?, ?, ?)",
             Guid.NewGuid(), "1001", "ACME", "P100", Guid.NewGuid(), 100D)
        Exec("INSERT INTO TransactionTable (TransactionID, TransactionInvNum, InvoiceDate, ClientID, ProjectID, IsDraft) VALUES (?, ?, ?, ?, ?, ?)",
             Guid.NewGuid(), "1002", #6/30/2011#, "ACME", "P100", -1)
        Exec("INSERT INTO TimeEntry (TEID, EmployeeID, ProjectID, ActivityID, TEDate, TEHours, TEBillRate, WUD, TEDescription, Classification, TransactionID, TEBillStatus) " &
             "VALUES (?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?)", Guid.NewGuid(), "JD", "P100", "DESIGN", #5/3/2011#, 1.5D, 200D, 0.9D, "Site visit | plans", "PT", Inv1, "P")
        Exec("INSERT INTO TimeEntry (TEID, EmployeeID, ProjectID, ActivityID, TEDate, TEHours, TEBillRate, WUD, TEDescription, TransactionID, TEBillStatus) " &
             "VALUES (?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?)", Guid.NewGuid(), "JD", "P100", "MEET", #5/10/2011#, 2D, 150D, 1D, "Meeting" & vbCrLf & "with client", Inv1, "P")
        Exec("INSERT INTO ExpenseLog (ELID, EmployeeID, ProjectID, ExpID, ELDate, ELUnits, ELCost, ELChgAmt, ELDescription, TransactionID, ELBilled) " &
             "VALUES (?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?)", Guid.NewGuid(), "JD", "P100", "COPY", #5/12/2011#, 3D, 10D, 30D, "Copies", Inv1, "P")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        cn.Close()
        File.Delete(DataFile) : File.Delete(OutFile)
    End Sub

    <Fact>
    Public Sub TheInvoiceListHasInvoicesOnly()
        Dim list = clsBQInvoicesToLedesExport.fp_LedesInvoiceList(Connect)
        Assert.Equal(1, list.Rows.Count)
        Assert.Equal("1001", list.Rows(0)("TransactionInvNum"))
        Assert.Equal("12-3456789", clsBQInvoicesToLedesExport.fp_LedesLawFirmID(Connect))
    End Sub

    <Fact>
    Public Sub LedesWritesOneLinePerInvoiceLineInTheFormatsFields()
        Dim ids = New List(Of Object) From {clsBQInvoicesToLedesExport.fp_LedesInvoiceList(Connect).Rows(0)("TransactionID")}
        Dim invoices As Integer
        Dim lines = clsBQInvoicesToLedesExport.fp_WriteLedes1998B(Connect, ids, OutFile, "12-3456789", invoices)
        Assert.Equal(3, lines)
        Assert.Equal(1, invoices)

        Dim text = File.ReadAllLines(OutFile)
        Assert.Equal(5, text.Length)
        Assert.Equal("LEDES1998B[]", text(0))
        Assert.Equal("INVOICE_DATE|INVOICE_NUMBER|CLIENT_ID|LAW_FIRM_MATTER_ID|INVOICE_TOTAL|BILLING_START_DATE|BILLING_END_DATE|" &
                     "INVOICE_DESCRIPTION|LINE_ITEM_NUMBER|EXP/FEE/INV_ADJ_TYPE|LINE_ITEM_NUMBER_OF_UNITS|LINE_ITEM_ADJUSTMENT_AMOUNT|" &
                     "LINE_ITEM_TOTAL|LINE_ITEM_DATE|LINE_ITEM_TASK_CODE|LINE_ITEM_EXPENSE_CODE|LINE_ITEM_ACTIVITY_CODE|TIMEKEEPER_ID|" &
                     "LINE_ITEM_DESCRIPTION|LAW_FIRM_ID|LINE_ITEM_UNIT_COST|TIMEKEEPER_NAME|TIMEKEEPER_CLASSIFICATION|CLIENT_MATTER_ID[]", text(1))
        For Each line In text.Skip(1)
            Assert.EndsWith("[]", line)
            Assert.Equal(24, line.Substring(0, line.Length - 2).Split("|"c).Length)
        Next

        ' 1.5 h x 200 = 300 less 10% = 270; 2 h x 150 = 300; expense 30: the invoice total is 600.
        Assert.Equal("20110531|1001|ACME|P100|600.00|20110501|20110531|Head office|1|F|1.50|-30.00|270.00|20110503||" &
                     "|DESIGN|JD|Site visit   plans|12-3456789|200.00|Doe, Jane|PT|M-7[]", text(2))
        Assert.Equal("20110531|1001|ACME|P100|600.00|20110501|20110531|Head office|2|F|2.00|0.00|300.00|20110510||" &
                     "|MEET|JD|Meeting  with client|12-3456789|150.00|Doe, Jane||M-7[]", text(3))
        Assert.Equal("20110531|1001|ACME|P100|600.00|20110501|20110531|Head office|3|E|3.00|0.00|30.00|20110512||COPY" &
                     "||JD|Copies|12-3456789|10.00|Doe, Jane||M-7[]", text(4))
    End Sub

    <Fact>
    Public Sub AnInvoiceWithoutLinesIsLeftOut()
        Dim invoices As Integer
        Dim lines = clsBQInvoicesToLedesExport.fp_WriteLedes1998B(Connect, New List(Of Object) From {Guid.NewGuid()}, OutFile, "", invoices)
        Assert.Equal(0, lines)
        Assert.Equal(0, invoices)
        Assert.Equal(2, File.ReadAllLines(OutFile).Length)
    End Sub

    <Fact>
    Public Sub UsageTrackingLogsEachUse()
        Dim t As New BQInstrument2011.clsBQInstrument(OutFile)
        File.Delete(OutFile)
        t.StartUsageTrack("frmNavRole-Billing")
        t.EndUsageTrack("frmNavRole")
        t.EndUsageTrack("frmTasks")
        Dim lines = File.ReadAllLines(OutFile)
        Assert.Single(lines)
        Assert.EndsWith(", frmNavRole-Billing", lines(0))
    End Sub

    <Fact>
    Public Sub TheLicenceServerRefusesEveryKey()
        Assert.False(TimeLockRegLic.gf_ValidateLicenseKey("Smith & Co", "ANY-KEY", "BillQuick", "AE", "5"))
        Assert.Equal("", TimeLockRegLic.gs_ProdFlavor)
        Assert.False(TimeLockRegLic.gb_HasAPLicense)
    End Sub

    <Fact>
    Public Sub TheReportEngineWritesTheReportItsFormulaAndParameters()
        Dim doc As New CrystalDecisions.CrystalReports.Engine.ReportDocument
        doc.Load("C:\Reports\Invoice.rpt")
        doc.RecordSelectionFormula = "{TransactionTable.ClientID} = 'ACME'"
        doc.DataDefinition.FormulaFields("CoName").Text = "'Smith & Co'"
        doc.SetParameterValue("FromDate", "05/01/2011")
        doc.ExportToDisk(CrystalDecisions.Shared.ExportFormatType.PortableDocFormat, OutFile)
        Dim text = File.ReadAllText(OutFile)
        Assert.Contains("Report: C:\Reports\Invoice.rpt", text)
        Assert.Contains("Selection formula: {TransactionTable.ClientID} = 'ACME'", text)
        Assert.Contains("CoName = 'Smith & Co'", text)
        Assert.Contains("FromDate = 05/01/2011", text)
    End Sub

    <Fact>
    Public Sub TheCardGatewayDeclinesAnUnpaidAccount()
        Dim gw As New CardGateway.GatewayClient("M-1", "pwd", "a@b.c")
        Dim r = gw.Charge("Jane Doe", "4111111111111111", "12/30", 10D, "Invoice 1001")
        Assert.False(r.Approved)
        Assert.Equal("", r.ApprovalCode)
        Assert.StartsWith("Declined", r.ResponseText)
        Assert.Throws(Of CardGateway.GatewayException)(Function() gw.DownloadPayments(Today.AddDays(-30), Today))
    End Sub

    <Fact>
    Public Sub TheJetEngineIsNotThere()
        Assert.Throws(Of Runtime.InteropServices.COMException)(Sub() Call New JRO.JetEngine().CompactDatabase("a", "b"))
    End Sub

    Private Sub Exec(sql As String, ParamArray args() As Object)
        Using cmd As New OleDbCommand(sql, cn)
            For Each a In args
                cmd.Parameters.AddWithValue("?", a)
            Next
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    ' A file of the repository, found from the test's folder upwards.
    Private Shared Function Source(relative As String) As String
        Dim dir = New DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
        While dir IsNot Nothing
            Dim f = Path.Combine(dir.FullName, relative)
            If File.Exists(f) Then Return f
            dir = dir.Parent
        End While
        Throw New FileNotFoundException(relative)
    End Function
End Class
