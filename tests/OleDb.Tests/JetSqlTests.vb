Imports System.Data.OleDb
Imports Xunit

''' <summary>
''' One test per rule of the Jet SQL rewrite, each through the program's own SQL (built as the
''' cited code builds it, for the provider "JET") against a SQLite data file.
''' </summary>
Public Class JetSqlTests
    Inherits DbTest

    ' IsNull(x) is (x IS NULL): frmAPPayVendorBill.5.vb:636-646, the payee name on a check.
    <Fact>
    Public Sub IsNullOfOneColumn()
        Exec("INSERT INTO Employee (EmployeeID, EmpCompany, EmpFName, EmpLName, EmpCity) VALUES (?, ?, ?, ?, ?)", "E1", "Acme Ltd", "Ann", "Lee", "Leeds")
        Exec("INSERT INTO Employee (EmployeeID, EmpFName, EmpLName) VALUES (?, ?, ?)", "E2", "Ann", "Lee")
        Exec("INSERT INTO Employee (EmployeeID) VALUES (?)", "E3")
        Dim name = Function(vendorID As String)
                       Dim lstr_SelectQuery_Emp As String = "SELECT "
                       lstr_SelectQuery_Emp = lstr_SelectQuery_Emp + "IIF( IIF(  IsNULL(EmpCompany),IIF( ISNULL( EmpFName),'',EmpFName) + ' ' + IIF( ISNULL( EmpLName),'',EmpLName)  , EmpCompany)=' ',EmployeeID , IIF(  IsNULL(EmpCompany),IIF( ISNULL( EmpFName),'',EmpFName) + ' ' + IIF( ISNULL( EmpLName),'',EmpLName)  , EmpCompany)) "
                       lstr_SelectQuery_Emp = lstr_SelectQuery_Emp + ",EmpStreet,EmpStreet2,EmpCity,EmpState,EmpZip,EmpCountry "
                       lstr_SelectQuery_Emp = lstr_SelectQuery_Emp + "FROM Employee WHERE EmployeeID='" & vendorID.Replace("'", "''") & "';"
                       Return Table(lstr_SelectQuery_Emp).Rows(0)
                   End Function
        Assert.Equal("Acme Ltd", name("E1")(0))
        Assert.Equal("Leeds", name("E1")(3))
        Assert.Equal("Ann Lee", name("E2")(0))
        Assert.Equal("E3", name("E3")(0))
    End Sub

    ' + beside a string literal joins text: frmReminder.6.vb:42-76, expense entries waiting for
    ' approval, joined on ELID = ('{' + LinkedRecordID + '}'), with the user as the ? parameter.
    <Fact>
    Public Sub PlusBesideAStringLiteralJoinsText()
        Dim el1 = Guid.NewGuid(), el2 = Guid.NewGuid()
        Exec("INSERT INTO Expenselog (ELID, EmployeeID, ProjectID) VALUES (?, ?, ?)", el1, "E1", "P1")
        Exec("INSERT INTO Expenselog (ELID, EmployeeID, ProjectID) VALUES (?, ?, ?)", el2, "E1", "P1")
        For Each w In {New Object() {el1.ToString(), 1, "BOB", #5/1/2011#}, New Object() {el2.ToString(), 1, "BOB", #5/1/2011#},
                       New Object() {el2.ToString(), 2, "BOB", #5/2/2011#}}
            Exec("INSERT INTO WorkFlow (LinkedRecordID, WorkFlowType, EntryType, WorkFlowAction, SentTo, LastUpdated) VALUES (?, 1, 7, ?, ?, ?)",
                 w(0), w(1), w(2), w(3))
        Next
        Dim ssFieldName = "EmployeeID"
        Dim ssSQL = "SELECT Count(*) as CountEL, Expenselog." & ssFieldName & ",  Workflow.WorkFlowType"
        ssSQL = ssSQL & " FROM Expenselog INNER JOIN "
        ssSQL = ssSQL & " (SELECT WorkFlow.LinkedRecordID, Workflow.WorkFlowType FROM WorkFlow INNER JOIN"
        ssSQL = ssSQL & " (SELECT WorkFlow.LinkedRecordID, WorkFlow.WorkFlowType, Max(WorkFlow.LastUpdated) AS MaxOfLastUpdated"
        ssSQL = ssSQL & " FROM WorkFlow GROUP BY WorkFlow.LinkedRecordID, WorkFlow.WorkFlowType) LastWFItems"
        ssSQL = ssSQL & " ON (WorkFlow.LinkedRecordID = LastWFItems.LinkedRecordID AND WorkFlow.WorkFlowType = LastWFItems.WorkFlowType AND WorkFlow.LastUpdated ="
        ssSQL = ssSQL & " LastWFItems.MaxofLastUpdated)"
        ssSQL = ssSQL & " WHERE (WorkFlow.EntryType = 7) AND (WorkFlow.WorkFlowAction=1 OR WorkFlow.WorkFlowAction=3) "
        ssSQL = ssSQL & " AND (WorkFlow.SentTo=?)"
        ssSQL = ssSQL & " ) WorkFlow "
        ssSQL = ssSQL & " ON Expenselog.ELID=('{' + WorkFlow.LinkedRecordID + '}') "
        ssSQL = ssSQL & " GROUP BY Expenselog." + ssFieldName + ", Workflow.WorkFlowType;"
        Dim cmReminder = New OleDbCommand(ssSQL, cnGlobal)
        cmReminder.Parameters.AddWithValue("?", "BOB")
        Using orReader = cmReminder.ExecuteReader()
            Assert.True(orReader.Read())
            ' el2's latest step is action 2, so only el1 waits.
            Assert.Equal(1, CInt(orReader("CountEL")))
            Assert.Equal("E1", orReader("EmployeeID"))
            Assert.False(orReader.Read())
        End Using
    End Sub

    ' #m/d/yyyy# is a date: frmReminder.4.vb:85-99, employee reminders on or before the cutoff.
    <Fact>
    Public Sub HashDateLiteral()
        Exec("INSERT INTO Employee (EmployeeID, EmpReminderDate, EmpReminderOnOff, isSub) VALUES (?, ?, ?, ?)", "E1", #5/9/2011 3:00:00 PM#, True, False)
        Exec("INSERT INTO Employee (EmployeeID, EmpReminderDate, EmpReminderOnOff, isSub) VALUES (?, ?, ?, ?)", "E2", #5/10/2011#, True, False)
        Exec("INSERT INTO Employee (EmployeeID, EmpReminderDate, EmpReminderOnOff, isSub) VALUES (?, ?, ?, ?)", "E3", #5/10/2011 9:00:00 AM#, True, False)
        Exec("INSERT INTO Employee (EmployeeID, EmpReminderDate, EmpReminderOnOff, isSub) VALUES (?, ?, ?, ?)", "E4", #5/1/2011#, False, False)
        Dim l_SearchCriteria = "SELECT EmployeeId, EmpReminderDate, EmpReminderOnOff, isSub, EmpReminderMessage FROM Employee WHERE (" & "" & "EmpReminderDate "
        l_SearchCriteria &= "<= #" & "5/10/2011" & "#)"
        l_SearchCriteria &= " AND (EmpReminderOnOff <> 0) AND isSub=0;"
        Dim dt = Table(l_SearchCriteria & "")
        Assert.Equal({"E1", "E2"}, dt.Select("", "EmployeeId").Select(Function(r) CStr(r("EmployeeId"))).ToArray())
        Assert.Equal(#5/9/2011 3:00:00 PM#, dt.Select("EmployeeId='E1'")(0)("EmpReminderDate"))
    End Sub

    ' TOP n is LIMIT n: 006 clsBQPayment.vb:207, the invoice number for a MYOB payment line.
    <Fact>
    Public Sub TopN()
        For Each inv In {"1001", "1002"}
            Exec("INSERT INTO TransactionTable (TransactionID, TransactionInvNum, ProjectID, MYOBLinkID) VALUES (?, ?, ?, ?)", Guid.NewGuid(), inv, "P100-2:01", "77")
        Next
        Dim ProjectID = "P100-2:01"
        Dim TempStr = "SELECT TOP 1 TransactionInvnum AS CINVNUM from TransactionTable WHERE MYOBLinkID=" & "77" & " AND ProjectID='" & Replace(ProjectID, "'", "''") & "';"
        Assert.Equal(1, Table(TempStr).Rows.Count)
        Assert.Contains(CStr(Scalar(TempStr)), {"1001", "1002"})
    End Sub

    ' True and False are -1 and 0: frmAPAccountReconciliation.3.vb:214-260, the credits grid, whose
    ' adapter has a command builder; ticking a row and saving goes back through it.
    <Fact>
    Public Sub TrueFalseAndTheReconciliationCommandBuilder()
        Dim apt = Guid.NewGuid(), d1 = Guid.NewGuid(), d2 = Guid.NewGuid(), recon = Guid.NewGuid()
        Exec("INSERT INTO APTransactionTable (APTransactionID, TransactionType) VALUES (?, ?)", apt, 4)
        Exec("INSERT INTO APTransactionDetails (APTransDetailID, APTransactionID, IsCleared, TransactionDate, Ref, PayeeID, CreditAccountID, CreditAmount, CreatedOn) VALUES (?, ?, ?, ?, ?, ?, ?, ?, ?)",
             d1, apt, 2, #6/1/2011#, "R1", "V1", "BANK", 10.5D, #6/1/2011#)
        Exec("INSERT INTO APTransactionDetails (APTransDetailID, APTransactionID, IsCleared, TransactionDate, Ref, PayeeID, CreditAccountID, CreditAmount, CreatedOn) VALUES (?, ?, ?, ?, ?, ?, ?, ?, ?)",
             d2, apt, 0, #6/2/2011#, "R2", "V1", "BANK", 4.25D, #6/2/2011#)
        Dim sSQL = "SELECT IIF (IsCleared IS NULL OR IsCleared=0, 0 , -1) AS [Clear], ReconID,IIF(IsCleared=2,True,False) AS [IsIndeterminate],"
        sSQL += "APTransDetailID,TransactionDate AS [Date],Ref ,PayeeID AS [Payee],(SELECT TransactionType FROM APTransactionTable WHERE APTransactionID=APDETAILS.APTransactionID) AS [Type],CreditAmount AS [Amount],LastUpdated,LastUpdatedBy FROM APTransactionDetails APDETAILS "
        sSQL += "WHERE CreditAccountID=? AND (ReconID IS NULL OR (IsCleared <> 1 AND IsCleared <> -1)) ORDER BY CreatedOn,TransactionDate" & ";"
        Dim daCreditRenconcile = New OleDb.OleDbDataAdapter(sSQL, cnGlobal)
        daCreditRenconcile.SelectCommand.Parameters.AddWithValue("@CreditAccountID", "BANK" & "")
        Dim objBuilder = New OleDb.OleDbCommandBuilder(daCreditRenconcile)
        objBuilder.ConflictOption = System.Data.ConflictOption.OverwriteChanges
        Dim dsAP = New DataSet
        daCreditRenconcile.Fill(dsAP, "Credits")
        Dim rows = dsAP.Tables("Credits").Rows
        Assert.Equal(2, rows.Count)
        Assert.Equal(-1L, rows(0)("IsIndeterminate"))
        Assert.Equal(0L, rows(1)("IsIndeterminate"))
        Assert.Equal(4L, rows(0)("Type"))
        Assert.Equal(#6/1/2011#, rows(0)("Date"))

        rows(1)("ReconID") = recon
        rows(1)("LastUpdatedBy") = "SUPERVISOR"
        daCreditRenconcile.Update(dsAP, "Credits")
        Assert.Equal("SUPERVISOR", Scalar("SELECT LastUpdatedBy FROM APTransactionDetails WHERE ReconID = {guid {" & recon.ToString() & "}}"))
        Assert.Equal(d2, Scalar("SELECT APTransDetailID FROM APTransactionDetails WHERE ReconID = ?", recon))
    End Sub

    ' {guid {...}} is the GUID: frmPayment.5.vb:74-78, a payment shown by its PayID.
    <Fact>
    Public Sub GuidLiteral()
        Dim lg_PayID = Guid.NewGuid()
        Exec("INSERT INTO Payment (PayID, ClientID, PayMethod, PayDate) VALUES (?, ?, ?, ?)", lg_PayID, "C1", "1", #3/4/2011#)
        Exec("INSERT INTO Payment (PayID, ClientID, PayMethod, PayDate) VALUES (?, ?, ?, ?)", Guid.NewGuid(), "C2", "2", #3/5/2011#)
        Dim ls_SQL = "SELECT Payment.* FROM Payment WHERE PayID = {guid {" & lg_PayID.ToString & "}};"
        Dim dt = Table(ls_SQL)
        Assert.Equal(1, dt.Rows.Count)
        Assert.Equal(lg_PayID, dt.Rows(0)("PayID"))
        Assert.Equal(#3/4/2011#, dt.Rows(0)("PayDate"))
        ' The braced string that the other branch sends (frmPayment.5.vb:71), in capitals, finds it too.
        Assert.Equal("C1", Scalar("SELECT ClientID FROM Payment WHERE PayID = '{" & lg_PayID.ToString.ToUpper & "}';"))
    End Sub

    ' SWITCH is a registered function: frmMain.12.vb:78-84, the payment-method list.
    <Fact>
    Public Sub SwitchFunction()
        For Each m In {"1", "4", "A", "Z"}
            Exec("INSERT INTO Payment (PayID, ClientID, PayMethod) VALUES (?, ?, ?)", Guid.NewGuid(), "C1", m)
        Next
        Dim SQL = "Select DISTINCT SWITCH(PayMethod='1','Check',PayMethod='2','Cash',PayMethod='3','Credit ',PayMethod='4','Write-Off',PayMethod='5','Other',"
        SQL = SQL & "PayMethod='6','Debit',PayMethod='7','Credit-Card',PayMethod='8','EFT',PayMethod='9','Money-Order',PayMethod='A','Used-Retainer') As  [Payment Method],PayMethod FROM Payment "
        Dim dt = Table(SQL)
        Dim label = Function(m As String) dt.Select("PayMethod='" & m & "'")(0)("Payment Method")
        Assert.Equal("Check", label("1"))
        Assert.Equal("Write-Off", label("4"))
        Assert.Equal("Used-Retainer", label("A"))
        Assert.Equal(DBNull.Value, label("Z"))
    End Sub

    ' Now() is a registered function, and a date plus a number adds days: frmMain.31.vb:230-258,
    ' the count of recurring schedules that are due.
    <Fact>
    Public Sub NowAndDatePlusDays()
        Exec("INSERT INTO Project (ProjectID, ProjectStatus) VALUES (?, ?)", "P1", "Active")
        ' Started 10 days ago, 5 runs: due 5 days ago. Started today, 5 runs: due in 5 days. Inactive.
        For Each s In {New Object() {Today.AddDays(-10), 5, False}, New Object() {Today, 5, False}, New Object() {Today.AddDays(-10), 5, True}}
            Exec("INSERT INTO RecurringSchedules (TransactionID, ProjectID, EmployeeID, ProcessCounter, isInActive, StartDate, RecurOption, RecurValue) VALUES (?, ?, ?, ?, ?, ?, ?, ?)",
                 Guid.NewGuid(), "P1", "BOB", s(1), s(2), s(0), 1, 0)
        Next
        Dim gs_UserID = "BOB"
        Dim sSQL As String = "SELECT Count(*) AS CountOfTransactionID FROM ("
        sSQL = sSQL & "SELECT RecurringSchedules.TransactionID,RecurringSchedules.[ProcessCounter],RecurringSchedules.[isInActive],RecurringSchedules.[EmployeeID], "
        sSQL = sSQL & "RecurringSchedules.[StartDate],RecurringSchedules.[RecurOption],RecurringSchedules.[RecurValue] FROM (RecurringSchedules INNER JOIN TransactionTable ON RecurringSchedules.TransactionID = TransactionTable.TransactionID) "
        sSQL = sSQL & "INNER JOIN Project ON TransactionTable.ProjectID = Project.ProjectID WHERE Project.ProjectStatus='Active' "
        sSQL = sSQL & "UNION "
        sSQL = sSQL & "SELECT RecurringSchedules.TransactionID,RecurringSchedules.[ProcessCounter],RecurringSchedules.[isInActive],RecurringSchedules.[EmployeeID], "
        sSQL = sSQL & "RecurringSchedules.[StartDate],RecurringSchedules.[RecurOption],RecurringSchedules.[RecurValue] FROM (RecurringSchedules INNER JOIN RetainerHistory ON RecurringSchedules.TransactionID = RetainerHistory.TransactionID) "
        sSQL = sSQL & "INNER JOIN Project ON RetainerHistory.ProjectID = Project.ProjectID WHERE Project.ProjectStatus='Active' "
        sSQL = sSQL & " UNION "
        sSQL = sSQL & " SELECT RecurringSchedules.TransactionID,RecurringSchedules.[ProcessCounter],RecurringSchedules.[isInActive],RecurringSchedules.[EmployeeID], "
        sSQL = sSQL & " RecurringSchedules.[StartDate],RecurringSchedules.[RecurOption],RecurringSchedules.[RecurValue] FROM (RecurringSchedules "
        sSQL = sSQL & " INNER JOIN Project ON RecurringSchedules.ProjectID = Project.ProjectID) WHERE Project.ProjectStatus='Active' "
        sSQL = sSQL & " ) AS PARTIALTABLE "
        sSQL = sSQL & "WHERE ProcessCounter >= 0 AND isInActive=0 AND PARTIALTABLE.EmployeeID='" & Replace(gs_UserID, "'", "''") & "' AND "
        sSQL = sSQL & "(Startdate + ProcessCounter) <= " & "Now()" & " AND "
        sSQL = sSQL & "(1=IIF(RecurOption=1, 1,IIF(RecurOption=2 AND (StartDate+ProcessCounter)<= RecurValue, 1, IIF(RecurOption=3 AND ProcessCounter < RecurValue, 1,0))));"
        Assert.Equal(1, CInt(Scalar(sSQL)))
    End Sub

    ' A Jet date number (gf_GetDecimalDate) written into a date column is that date:
    ' frmMain.18.vb:305-320, the security settings' LastUpdated.
    <Fact>
    Public Sub DecimalDateIntoADateColumn()
        Exec("INSERT INTO SecurityTable (EmployeeID, ModuleID, Settings) VALUES (?, ?, ?)", "SUPERVISOR", 0, "old")
        Dim stamp = #7/4/2011 6:30:00 PM#
        Dim ls_Query = "Update SecurityTable set Settings='" & "a|b|c".Replace("'", "''") & "'"
        ls_Query = ls_Query & " ,LastUpdated = " & stamp.ToOADate().ToString(Globalization.CultureInfo.InvariantCulture)
        ls_Query = ls_Query & " WHERE ModuleID=0 AND EmployeeID='SUPERVISOR' "
        ls_Query = ls_Query & " ;"
        Assert.Equal(1, Exec(ls_Query))
        Assert.Equal(stamp, Scalar("SELECT LastUpdated FROM SecurityTable WHERE LastUpdated > #7/4/2011# AND LastUpdated < #7/5/2011#"))
    End Sub

    ' UPDATE a INNER JOIN b ON ... SET a.x=... is UPDATE a SET x=... FROM b: 006 clsBQInvoice.vb:383-387,
    ' time entries linked to the converted invoice whose MYOBLinkID is their old invoice number.
    <Fact>
    Public Sub UpdateWithAnInnerJoin()
        Dim inv = Guid.NewGuid()
        Exec("INSERT INTO TransactionTable (TransactionID, TransactionInvNum, MYOBLinkID) VALUES (?, ?, ?)", inv, "1001", "7")
        For Each old In {7, 8, 0}
            Exec("INSERT INTO TimeEntry (TransNumOld, TEBillStatus) VALUES (?, ?)", old, "B")
        Next
        Dim SqlTmp = "UPDATE TimeEntry INNER JOIN TransactionTable ON TimeEntry.TransNumOld = TransactionTable.MYOBLinkID "
        SqlTmp &= " SET TimeEntry.TransactionID=TransactionTable.TransactionID, TimeEntry.TEBillStatus='P'  "
        SqlTmp &= " WHERE TimeEntry.TransNumOld IS NOT NULL AND TimeEntry.TransNumOld <> 0 ; "
        Assert.Equal(1, Exec(SqlTmp))
        Assert.Equal(inv, Scalar("SELECT TransactionID FROM TimeEntry WHERE TEBillStatus = ?", "P"))
    End Sub

    ' UPDATE (SELECT ... FROM t p ...) SET x=... is UPDATE t SET x=... WHERE rowid IN (SELECT p.rowid
    ' FROM t p ...): 006 clsBQPayment.vb:359-362, the phases of an Inactive parent made Inactive.
    <Fact>
    Public Sub UpdateOfASubquery()
        For Each p In {({"P1", Nothing, "Inactive"}), ({"P1:01", "P1", "Active"}), ({"P2", Nothing, "Active"}), ({"P2:01", "P2", "Active"})}
            Exec("INSERT INTO Project (ProjectID, ParentProjectID, ProjectStatus) VALUES (?, ?, ?)", p(0), If(p(1), DBNull.Value), p(2))
        Next
        Dim strSQL = "UPDATE (SELECT P1.ProjectID,P1.ProjectStatus FROM Project P1 INNER JOIN Project P2 ON P1.ParentProjectID=P2.ProjectID "
        strSQL = strSQL & "WHERE P2.ProjectStatus='Inactive') SET ProjectStatus='Inactive'"
        Assert.Equal(1, Exec(strSQL))
        Assert.Equal("Inactive", Scalar("SELECT ProjectStatus FROM Project WHERE ProjectID = ?", "P1:01"))
        Assert.Equal("Active", Scalar("SELECT ProjectStatus FROM Project WHERE ProjectID = ?", "P2:01"))
    End Sub

    ' A quoted bare GUID compared with a GUID column is that GUID: frmPayment.6.vb:450-540, a payment
    ' deleted by its PayID ('xxxxxxxx-...'); a text column holding bare GUID text still matches as text.
    <Fact>
    Public Sub QuotedBareGuidAgainstAGuidColumn()
        Dim l_PayId = Guid.NewGuid(), other = Guid.NewGuid()
        Exec("INSERT INTO Payment (PayID, ClientID) VALUES (?, ?)", l_PayId, "C1")
        Exec("INSERT INTO Payment (PayID, ClientID) VALUES (?, ?)", other, "C2")
        Exec("INSERT INTO TransactionTable (TransactionID, PayID) VALUES (?, ?)", Guid.NewGuid(), l_PayId)
        Assert.Equal(1, Table("SELECT QBLinkID FROM TransactionTable WHERE PayID = '" & l_PayId.ToString & "';").Rows.Count)
        Assert.Equal(1, Exec("DELETE FROM Payment " & "WHERE Payment.PayID ='" & l_PayId.ToString & "';"))
        Assert.Equal(1, Exec("DELETE FROM TransactionTable " & "WHERE TransactionTable.PayID ='" & l_PayId.ToString & "';"))
        Assert.Equal("C2", Scalar("SELECT ClientID FROM Payment"))
        Exec("INSERT INTO WorkFlow (LinkedRecordID, WorkFlowType) VALUES (?, 1)", other.ToString())
        Assert.Equal(1L, CLng(Scalar("SELECT COUNT(*) FROM WorkFlow WHERE LinkedRecordID = '" & other.ToString & "'")))
    End Sub
End Class
