Imports System.Data.OleDb
Imports System.IO
Imports Xunit
Imports BQWind2Conversion2011
Imports BQWind2Conversion2011.BQInvoice
Imports BQWind2Conversion2011.BQPayment

''' <summary>
''' GetInvoices and GetPayments from a Wind2 file (made from Wind2.sql beside this file) into a
''' data file (made from 002's BillQuick.sql when it exists, else from the tables below), both new
''' SQLite files per test, as the example program runs them.
''' </summary>
Public Class Wind2ConversionTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit builds a new instance for each test, so each test gets its own two empty temp files
    ''' and no rows carry over between tests.
    ''' </summary>
    Private ReadOnly W2File As String = Path.GetTempFileName()
    Private ReadOnly BQFile As String = Path.GetTempFileName()
    ''' <summary>
    ''' The Wind2 string names no provider while the data file's does; Convert copies both strings
    ''' unchanged into the connections it hands to the conversion.
    ''' </summary>
    Private ReadOnly w2 As New OleDbConnection("Data Source=" & W2File)
    Private ReadOnly bq As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & BQFile)
    ''' <summary>
    ''' The conversion reports into this form. CancelStopsTheLoop watches its only label and presses
    ''' its only button.
    ''' </summary>
    Private ReadOnly frm As New frmProgess

    ' Client ACME, project P100 (bill group 1, phase 01); invoice 1001 of 1000 less a discount of
    ' 50 (a system invoice) and manual invoice 1002 of 500; receipt CHK77 allocated 950 and 500.
    Public Sub New()
        ' Both connections are opened before the first Exec, because Exec runs its commands on
        ' them directly.
        w2.Open() : bq.Open()
        Exec(w2, File.ReadAllText(Source("tests/BQWind2Conversion2011.Tests/Wind2.sql")))
        ' Source gives Nothing when the script is not found in any folder above the output folder,
        ' and FallbackTables is used then.
        Dim schema = Source("002_BillQuick2011/src/Database/BillQuick.sql")
        Exec(bq, If(schema Is Nothing, FallbackTables, File.ReadAllText(schema)))
        Exec(w2, "INSERT INTO bmclt (bmclt_id, cclientid) VALUES (?, ?)", 1, "ACME")
        Exec(w2, "INSERT INTO bmproj (bmproj_id, cproject, cprojtitle) VALUES (?, ?, ?)", 10, "P100", "Head office")
        Exec(w2, "INSERT INTO bmbgrp (bmbgrp_id, cbillgrpid) VALUES (?, ?)", 1, "1")
        Exec(w2, "INSERT INTO bmphase (bmphase_id, cphaseid) VALUES (?, ?)", 100, "01")
        ' Each row holds the id, number, amount, discount and system flag. Detail ids come from 10
        ' + id, so invoice 1 gets detail 11 and invoice 2 gets detail 12.
        For Each inv In {New Object() {1, "1001", 1000D, 50D, True}, New Object() {2, "1002", 500D, 0D, False}}
            ' The test expects client 1 and project 10 to come out as ClientID ACME and ProjectID
            ' P100:01.
            Exec(w2, "INSERT INTO artrxm (artrxm_id, bmclt_id, bmproj_id, bmbgrp_id, eisarpost, cinvnum, dinvdate, dbgndate, denddate, ninvamt1, ndiscamt, lsysteminv) " &
                 "VALUES (?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?)", inv(0), 1, 10, 1, 1, inv(1), #5/31/2011#, #5/1/2011#, #5/31/2011#, inv(2), inv(3), inv(4))
            Exec(w2, "INSERT INTO arcttrxd (ndetailid, artrxm_id, bmphase_id, nsequence, ninvamt) VALUES (?, ?, ?, ?, ?)", 10 + inv(0), inv(0), 100, 1, inv(2))
            ' Each allocation is the amount less the discount: 1000 - 50 = 950 for 1001 and 500 -
            ' 0 = 500 for 1002. Together they match the receipt's 1450 below.
            Exec(w2, "INSERT INTO arpmtd (arrecm_id, artrxm_id, nardtlid, narinvpmam) VALUES (?, ?, ?, ?)", 1, inv(0), 10 + inv(0), inv(2) - inv(3))
        Next
        Exec(w2, "INSERT INTO arrecm (arrecm_id, bmclt_id, lnsf, earrectype, darpmtdate, narpmtamt, cpayref, mnotes) VALUES (?, ?, ?, ?, ?, ?, ?, ?)",
             1, 1, False, 1, #6/15/2011#, 1450D, "CHK77", "May fees")
        ' These GlbProc flags are shared and outlive a test. Resetting them stops a cancel or
        ' status option from an earlier test, such as CancelStopsTheLoop or ParentAndPhaseStatus,
        ' from reaching the next.
        GlbProc.CancelPressed = False : GlbProc.MainStatus = False : GlbProc.PhaseStatus = False
        ' The form is shown before any conversion, so its label text changes and button clicks
        ' happen on a live form.
        frm.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The form and connections are closed before their files are deleted, since an open
        ' connection can keep its file in use.
        frm.Close() : w2.Close() : bq.Close()
        File.Delete(W2File) : File.Delete(BQFile)
    End Sub

    <Fact>
    Public Sub TwoInvoicesAndAReceiptAllocatedToBoth()
        ' The time entry's old transaction number is Wind2 invoice id 1 with status B. After
        ' conversion it is expected to have status P and invoice 1001's new TransactionID.
        Exec(bq, "INSERT INTO TimeEntry (TransNumOld, TEBillStatus) VALUES (?, ?)", 1, "B")
        Convert(invoices:=True, payments:=True)

        ' Payment applications are also TransactionTable rows and are told apart by a set PayID,
        ' so a null PayID selects the invoices alone.
        Dim invoices = Table("SELECT TransactionInvNum, TransactionInvBillAmt, ClientID, ProjectID, TransactionID FROM TransactionTable WHERE PayID IS NULL ORDER BY TransactionInvNum")
        Assert.Equal({"1001", "1002"}, Column(invoices, "TransactionInvNum"))
        ' The billed amount is net of the discount: 1000 - 50 = 950 for system invoice 1001, and
        ' 500 for 1002.
        Assert.Equal({950D, 500D}, invoices.Rows.Cast(Of DataRow).Select(Function(r) CDec(r("TransactionInvBillAmt"))))
        Assert.Equal("ACME", invoices.Rows(0)("ClientID"))
        ' The project P100 and the phase 01 are joined with a colon into one ProjectID.
        Assert.Equal("P100:01", invoices.Rows(0)("ProjectID"))
        ' Manual invoice 1002 gets its detail line; the time entry of Wind2 invoice 1 is linked to 1001.
        Assert.Equal(500D, CDec(Scalar("SELECT ManInvDetailAmt FROM ManInvDetail WHERE TransactionID = ?", invoices.Rows(1)("TransactionID"))))
        Assert.Equal(invoices.Rows(0)("TransactionID"), Scalar("SELECT TransactionID FROM TimeEntry WHERE TEBillStatus = ?", "P"))

        Dim payment = Table("SELECT PayID, PayAmt, ClientID, PayRef FROM Payment")
        Assert.Equal(1, payment.Rows.Count)
        Assert.Equal(1450D, CDec(payment.Rows(0)("PayAmt")))
        Assert.Equal("CHK77", payment.Rows(0)("PayRef"))
        ' The application rows point to the payment through its PayID and carry the allocations
        ' per invoice.
        Dim applied = Table("SELECT TransactionInvNum, TransactionPayAmtApplied FROM TransactionTable WHERE PayID = ? ORDER BY TransactionInvNum", payment.Rows(0)("PayID"))
        Assert.Equal({"1001", "1002"}, Column(applied, "TransactionInvNum"))
        Assert.Equal({950D, 500D}, applied.Rows.Cast(Of DataRow).Select(Function(r) CDec(r("TransactionPayAmtApplied"))))
    End Sub

    ' Number 1001 is taken by another client's invoice: clsBQInvoice tries 1001-01.
    <Fact>
    Public Sub AnInvoiceNumberInUseGetsTheSuffix01()
        ' This row has a GUID key and another client. The first assertion below reads ACME rows
        ' only, so this row stays out of it.
        Exec(bq, "INSERT INTO TransactionTable (TransactionID, TransactionInvNum, ClientID, ProjectID, InvoiceDate) VALUES (?, ?, ?, ?, ?)", Guid.NewGuid(), "1001", "OTHER", "X:01", #1/1/2011#)
        Convert(invoices:=True, payments:=True)
        Assert.Equal({"1001-01", "1002"}, Column(Table("SELECT TransactionInvNum FROM TransactionTable WHERE ClientID = ? AND PayID IS NULL ORDER BY TransactionInvNum", "ACME"), "TransactionInvNum"))
        ' The application row carries the renamed number 1001-01 together with its 950 allocation.
        Assert.Equal(950D, CDec(Scalar("SELECT TransactionPayAmtApplied FROM TransactionTable WHERE TransactionInvNum = ? AND PayID IS NOT NULL", "1001-01")))
    End Sub

    ' Cancel pressed while the first invoice is converted, and Yes in the confirmation: the loop
    ' stops before the second.
    <Fact>
    Public Sub CancelStopsTheLoop()
        ' The progress form is expected to hold exactly one Label and one Button at its top level;
        ' Single throws otherwise.
        Dim label = frm.Controls.OfType(Of Label)().Single(), cancel = frm.Controls.OfType(Of Button)().Single()
        ' Cancel is clicked only when the label reports invoice processing and CancelStatus is
        ' still 0.
        AddHandler label.TextChanged, Sub() If label.Text.StartsWith("Processing Invoices ") AndAlso frm.CancelStatus = 0 Then cancel.PerformClick()
        ' A WinForms Timer keeps ticking inside a modal dialog's message loop. Polling every 100
        ' ms lets the test answer a confirmation that blocks Convert.
        Dim answer As New Timer With {.Interval = 100}
        AddHandler answer.Tick, Sub()
                                    ' ToList copies the open forms first, because clicking Yes
                                    ' closes the dialog and would otherwise change the collection
                                    ' being enumerated.
                                    For Each f In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.Text = "Confirmation").ToList()
                                        ' Removing the ampersand lets a caption with a mnemonic,
                                        ' such as &Yes, still match.
                                        f.Controls.OfType(Of Button)().First(Function(b) b.Text.Replace("&", "") = "Yes").PerformClick()
                                        answer.Stop()
                                    Next
                                End Sub
        answer.Start()
        Convert(invoices:=True, payments:=False)
        ' The timer is disposed once Convert returns, so it cannot tick into a later test.
        answer.Dispose()
        Assert.True(GlbProc.CancelPressed)
        ' Only 1001 is in the data file: the loop stopped before the second invoice, and payments
        ' were not run.
        Assert.Equal({"1001"}, Column(Table("SELECT TransactionInvNum FROM TransactionTable"), "TransactionInvNum"))
    End Sub

    ' After the payments: a parent whose phases are all not Active becomes Inactive (MainStatus),
    ' and the phases of an Inactive parent become Inactive (PhaseStatus).
    <Fact>
    Public Sub ParentAndPhaseStatus()
        ' Each triple is the ProjectID, the parent (Nothing for a parent project) and the status.
        ' P1 has no Active phase, P2 has one Active phase, and P3 is Inactive with an Active
        ' phase.
        For Each p In {({"P1", Nothing, "Active"}), ({"P1:01", "P1", "Inactive"}), ({"P1:02", "P1", "Closed"}),
                       ({"P2", Nothing, "Active"}), ({"P2:01", "P2", "Inactive"}), ({"P2:02", "P2", "Active"}),
                       ({"P3", Nothing, "Inactive"}), ({"P3:01", "P3", "Active"})}
            ' If swaps a missing parent for DBNull.Value, so the column gets a database null
            ' rather than a parameter with no value.
            Exec(bq, "INSERT INTO Project (ProjectID, ParentProjectID, ProjectStatus) VALUES (?, ?, ?)", p(0), If(p(1), DBNull.Value), p(2))
        Next
        ' Both options are turned on for this test only; the constructor leaves them False for the
        ' others.
        GlbProc.MainStatus = True : GlbProc.PhaseStatus = True
        Convert(invoices:=False, payments:=True)
        Dim status = Function(id As String) Scalar("SELECT ProjectStatus FROM Project WHERE ProjectID = ?", id)
        ' P1 had no Active phase, so it became Inactive. P2 stays Active because its phase 02 is
        ' Active.
        Assert.Equal("Inactive", status("P1"))
        Assert.Equal("Active", status("P2"))
        Assert.Equal("Active", status("P2:02"))
        ' P3 was already Inactive, so its Active phase 01 follows it to Inactive.
        Assert.Equal("Inactive", status("P3:01"))
    End Sub

    ' GetInvoices and GetPayments take 006's own OleDbConnection. Each project compiles its own
    ' System.Data.OleDb classes from the stand-in's source (stubs/OleDb/OleDb.props), so this
    ' project's OleDbConnection is another type (error BC30311), and a project without OleDb.props
    ' finds the name ambiguous with System.Data's (BC30560). The connections handed over are
    ' therefore made from 006's type and held As Object (late bound, Option Strict Off).
    Private Sub Convert(invoices As Boolean, payments As Boolean)
        ' The type is looked up in the assembly that holds GlbProc, so the objects handed over are
        ' that assembly's own connection type.
        Dim type = GetType(GlbProc).Assembly.GetType("System.Data.OleDb.OleDbConnection")
        Dim bqConn As Object = Activator.CreateInstance(type, bq.ConnectionString)
        Dim w2Conn As Object = Activator.CreateInstance(type, w2.ConnectionString)
        ' These are late-bound connections separate from w2 and bq. The test's own connections
        ' stay open for the assertions after Convert.
        bqConn.Open() : w2Conn.Open()
        ' The Wind2 connection and the provider name are stored in shared GlbProc state before
        ' either conversion starts, and both are set again on every call.
        GlbProc.cnW2 = w2Conn
        GlbProc.bqDataProvider = "JET"
        ' When both are asked for, invoices are always converted before payments.
        If invoices Then Call New clsBQInvoice().GetInvoices(bqConn, w2Conn, frm)
        If payments Then Call New clsBQPayment().GetPayments(bqConn, w2Conn, frm)
        bqConn.Close() : w2Conn.Close()
    End Sub

    Private Shared Function Exec(conn As OleDbConnection, sql As String, ParamArray values() As Object) As Integer
        Using cmd As New OleDbCommand(sql, conn)
            For Each v In values
                ' OleDb parameters are positional: each ? takes the next value in order, and the
                ' name given here is not used for matching.
                cmd.Parameters.AddWithValue("?", v)
            Next
            Return cmd.ExecuteNonQuery()
        End Using
    End Function

    Private Function Scalar(sql As String, ParamArray values() As Object) As Object
        Using cmd As New OleDbCommand(sql, bq)
            For Each v In values
                cmd.Parameters.AddWithValue("?", v)
            Next
            ' ExecuteScalar gives the first column of the first row, or Nothing when no row
            ' matches.
            Return cmd.ExecuteScalar()
        End Using
    End Function

    Private Function Table(sql As String, ParamArray values() As Object) As DataTable
        Dim dt As New DataTable
        ' A DataAdapter leaves an already open connection open. Because bq stays open for the
        ' whole test, Fill reads through it as it is.
        Using da As New OleDbDataAdapter(sql, bq)
            For Each v In values
                da.SelectCommand.Parameters.AddWithValue("?", v)
            Next
            da.Fill(dt)
        End Using
        Return dt
    End Function

    Private Shared Function Column(dt As DataTable, name As String) As String()
        ' ToString turns a database null into an empty string and a GUID into its text form.
        Return dt.Rows.Cast(Of DataRow).Select(Function(r) r(name).ToString()).ToArray()
    End Function

    ' A file of the checkout, found upwards from the test assembly; Nothing if it is not there.
    Private Shared Function Source(relative As String) As String
        Dim d = New DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
        ' The search climbs from the output folder to the root, trying the relative path at each
        ' level, and the nearest match wins.
        Do While d IsNot Nothing
            Dim f = Path.Combine(d.FullName, relative)
            If File.Exists(f) Then Return f
            d = d.Parent
        Loop
        Return Nothing
    End Function

    ' The program's tables as the conversion writes them, until 002's BillQuick.sql exists.
    Private Const FallbackTables As String =
        "CREATE TABLE TransactionTable (TransactionID GUID PRIMARY KEY, ClientID VARCHAR(50), ProjectID VARCHAR(50), TransactionDate DATETIME, " &
        "  InvoiceDate DATETIME, TransactionInvBillAmt CURRENCY, TransactionInvNum VARCHAR(50), TransactionInvDateFrom DATETIME, TransactionInvDateTo DATETIME, " &
        "  TransactionManInv SMALLINT, TransactionJointInv SMALLINT, ServiceTaxAmt CURRENCY, ExpTaxAmt CURRENCY, ServiceAmt CURRENCY, ExpAmt CURRENCY, " &
        "  MainServiceTaxAmt CURRENCY, MainExpenseTaxAmt CURRENCY, TransactionInvSendBillFlag VARCHAR(1), TransactionInvDiscount CURRENCY, " &
        "  MYOBLinkID VARCHAR(50), PayID GUID, TransactionPayAmtApplied CURRENCY, CRA CURRENCY, InvRetainerAmtApplied CURRENCY, LastUpdated DATETIME);" &
        "CREATE TABLE ManInvDetail (ManInvDetailID GUID PRIMARY KEY, TransactionID GUID, ManInvDetailDesc VARCHAR(255), ManInvDetailAmt CURRENCY, " &
        "  ManInvDetailTot CURRENCY, ManInvDetailTaxAmt CURRENCY, ExpFlag SMALLINT, ManInvLineNum INTEGER);" &
        "CREATE TABLE Payment (PayID GUID PRIMARY KEY, PayDate DATETIME, PayMethod VARCHAR(1), PayRef VARCHAR(50), PayNotes TEXT, PayRetainer SMALLINT, " &
        "  ClientID VARCHAR(50), PayAmt CURRENCY, LastUpdated DATETIME);" &
        "CREATE TABLE Project (ProjectID VARCHAR(50) PRIMARY KEY, ProjectCode VARCHAR(50), ProjectPhase VARCHAR(50), ParentProjectID VARCHAR(50), ProjectStatus VARCHAR(50));" &
        "CREATE TABLE TimeEntry (TransNumOld INTEGER, TransactionID GUID, TEBillStatus VARCHAR(1));" &
        "CREATE TABLE ExpenseLog (MYOBLinkID VARCHAR(50), TransactionID GUID, ELBilled VARCHAR(1));"
End Class
