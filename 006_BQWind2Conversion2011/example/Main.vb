Imports BQWind2Conversion2011
Imports BQWind2Conversion2011.BQInvoice
Imports BQWind2Conversion2011.BQPayment

''' <summary>
''' Example: ConvertWind2.exe WIND2FILE DATAFILE converts the invoices and receipts of a Wind2 data
''' file into a BillQuick data file (both opened through the OleDb stand-in), showing frmProgess,
''' and prints what it wrote. Rows that fail go to BQWind2Conversion.log beside the program.
''' </summary>
Module Main

    Function Main(ByVal args As String()) As Integer
        If args.Length <> 2 Then
            Console.Error.WriteLine("Usage: ConvertWind2.exe WIND2FILE DATAFILE")
            Return 2
        End If
        ' GetInvoices and GetPayments take 006's own OleDbConnection. Each project compiles its own
        ' System.Data.OleDb classes from the stand-in's source (stubs/OleDb/OleDb.props), so one
        ' compiled here would be another type (error BC30311), and without them the name is
        ' ambiguous with System.Data's (BC30560). So the connections are made from 006's type and
        ' held As Object (late bound, Option Strict Off).
        Dim type = GetType(GlbProc).Assembly.GetType("System.Data.OleDb.OleDbConnection")
        Dim w2 As Object = Activator.CreateInstance(type, "Data Source=" & args(0))
        Dim bq As Object = Activator.CreateInstance(type, "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & args(1))
        w2.Open()
        bq.Open()
        GlbProc.cnW2 = w2
        GlbProc.bqDataProvider = "JET"

        Dim frm As New frmProgess
        frm.Show()
        Call New clsBQInvoice().GetInvoices(bq, w2, frm)
        If Not GlbProc.CancelPressed Then Call New clsBQPayment().GetPayments(bq, w2, frm)
        frm.Close()

        Console.WriteLine("Invoices: " & GlbProc.gf_ExecuteQueryScalar("SELECT COUNT(*) FROM TransactionTable WHERE PayID IS NULL", bq) &
                          ", payments: " & GlbProc.gf_ExecuteQueryScalar("SELECT COUNT(*) FROM Payment", bq) &
                          If(GlbProc.CancelPressed, " (cancelled)", ""))
        w2.Close()
        bq.Close()
        Return If(GlbProc.CancelPressed, 1, 0)
    End Function

End Module
