Imports System.Data.OleDb
Imports System.IO

''' <summary>
''' Each test gets a new SQLite data file opened through the OleDb stand-in, with a Jet connection
''' string as the program builds it. The tables come from the program's schema
''' (002_BillQuick2011/src/Database/BillQuick.sql) when that file exists, else from the few tables
''' the tests need, below.
''' </summary>
Public MustInherit Class DbTest
    Implements IDisposable

    Protected ReadOnly File As String = Path.GetTempFileName()
    Protected ReadOnly ConnectString As String = "Provider=Microsoft.Jet.OLEDB.4.0;Jet OLEDB:Database Password=;Data Source=" & File & ";Jet OLEDB:Engine Type=5"
    Protected ReadOnly cnGlobal As New OleDbConnection(ConnectString)

    Protected Sub New()
        cnGlobal.Open()
        Dim schema = SchemaFile()
        Exec(If(schema Is Nothing, FallbackTables, IO.File.ReadAllText(schema)))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        cnGlobal.Close()
        IO.File.Delete(File)
    End Sub

    Protected Function Exec(sql As String, ParamArray values() As Object) As Integer
        Using cmd As New OleDbCommand(sql, cnGlobal)
            For Each v In values
                cmd.Parameters.AddWithValue("?", v)
            Next
            Return cmd.ExecuteNonQuery()
        End Using
    End Function

    Protected Function Scalar(sql As String, ParamArray values() As Object) As Object
        Using cmd As New OleDbCommand(sql, cnGlobal)
            For Each v In values
                cmd.Parameters.AddWithValue("?", v)
            Next
            Return cmd.ExecuteScalar()
        End Using
    End Function

    Protected Function Table(sql As String) As DataTable
        Dim dt As New DataTable
        Using da As New OleDbDataAdapter(sql, cnGlobal)
            da.Fill(dt)
        End Using
        Return dt
    End Function

    Private Shared Function SchemaFile() As String
        Dim d = New DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
        Do While d IsNot Nothing
            Dim f = Path.Combine(d.FullName, "002_BillQuick2011", "src", "Database", "BillQuick.sql")
            If IO.File.Exists(f) Then Return f
            d = d.Parent
        Loop
        Return Nothing
    End Function

    Private Const FallbackTables As String =
        "CREATE TABLE Employee (EmployeeID VARCHAR(50) PRIMARY KEY, EmpCompany VARCHAR(100), EmpFName VARCHAR(50), EmpLName VARCHAR(50), " &
        "  EmpStreet VARCHAR(100), EmpStreet2 VARCHAR(100), EmpCity VARCHAR(50), EmpState VARCHAR(50), EmpZip VARCHAR(20), EmpCountry VARCHAR(50), " &
        "  EmpReminderDate DATETIME, EmpReminderOnOff YESNO, isSub YESNO, EmpReminderMessage TEXT);" &
        "CREATE TABLE ToDoTable (ToDoID GUID PRIMARY KEY, EntryType SMALLINT, LinkedRecordID VARCHAR(50), Subject VARCHAR(255), StartDate DATETIME, " &
        "  EndDate DATETIME, Priority SMALLINT, Status VARCHAR(50), PercentComplete SINGLE, RemindOn DATETIME, OwnerID VARCHAR(50), Notes TEXT, " &
        "  DateCompleted DATETIME, AssignedTo VARCHAR(50), LastUpdated DATETIME, TaskNumber SMALLINT);" &
        "CREATE TABLE APTransactionTable (APTransactionID GUID PRIMARY KEY, TransactionType INTEGER);" &
        "CREATE TABLE APTransactionDetails (APTransDetailID GUID PRIMARY KEY, APTransactionID GUID, ReconID GUID, IsCleared INTEGER, " &
        "  TransactionDate DATETIME, Ref VARCHAR(50), PayeeID VARCHAR(50), CreditAccountID VARCHAR(50), DebitAccountID VARCHAR(50), " &
        "  CreditAmount CURRENCY, DebitAmount CURRENCY, CreatedOn DATETIME, LastUpdated DATETIME, LastUpdatedBy VARCHAR(50));" &
        "CREATE TABLE APCreditUsed (APCreditUsedID INTEGER PRIMARY KEY, VendorID VARCHAR(50), VendorBillID GUID, PayBillTransactionID GUID, Amount CURRENCY);" &
        "CREATE TABLE Payment (PayID GUID PRIMARY KEY, ClientID VARCHAR(50), PayMethod VARCHAR(1), PayRef VARCHAR(50), PayDate DATETIME);" &
        "CREATE TABLE PaymentArchive (PayID GUID PRIMARY KEY, ClientID VARCHAR(50), PayMethod VARCHAR(1), PayRef VARCHAR(50), PayDate DATETIME);" &
        "CREATE TABLE TransactionTable (TransactionID GUID PRIMARY KEY, TransactionInvNum VARCHAR(50), ProjectID VARCHAR(50), PayID GUID, MYOBLinkID VARCHAR(50));" &
        "CREATE TABLE TransactionArchive (TransactionID GUID PRIMARY KEY, TransactionInvNum VARCHAR(50), ProjectID VARCHAR(50), PayID GUID, MYOBLinkID VARCHAR(50));" &
        "CREATE TABLE Expenselog (ELID GUID PRIMARY KEY, EmployeeID VARCHAR(50), ProjectID VARCHAR(50));" &
        "CREATE TABLE WorkFlow (WorkFlowID INTEGER PRIMARY KEY, LinkedRecordID VARCHAR(50), WorkFlowType INTEGER, EntryType INTEGER, " &
        "  WorkFlowAction INTEGER, SentTo VARCHAR(50), LastUpdated DATETIME);" &
        "CREATE TABLE Project (ProjectID VARCHAR(50) PRIMARY KEY, ParentProjectID VARCHAR(50), ProjectStatus VARCHAR(50));" &
        "CREATE TABLE TimeEntry (TransNumOld INTEGER, TransactionID GUID, TEBillStatus VARCHAR(1));" &
        "CREATE TABLE RetainerHistory (TransactionID GUID PRIMARY KEY, ProjectID VARCHAR(50));" &
        "CREATE TABLE RecurringSchedules (TransactionID GUID PRIMARY KEY, ProjectID VARCHAR(50), EmployeeID VARCHAR(50), ProcessCounter INTEGER, " &
        "  isInActive YESNO, StartDate DATETIME, RecurOption INTEGER, RecurValue DOUBLE);" &
        "CREATE TABLE SecurityTable (EmployeeID VARCHAR(50), ModuleID INTEGER, Settings TEXT, LastUpdated DATETIME, PRIMARY KEY (EmployeeID, ModuleID));"
End Class
