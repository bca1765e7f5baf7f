Imports System.Data.OleDb
Imports Xunit

''' <summary>
''' DataAdapter Fill and Update through the program's own adapters: frmTasks' designer-made
''' ToDoTable adapter, and the command builders of frmAPPayVendorBill.5.vb and frmPayment.frm.vb.
''' </summary>
Public Class AdapterTests
    Inherits DbTest

    ' frmTasks.Designer.vb:1119-1145 makes the adapter (its insert and update texts are resources,
    ' not in the repository; these are the texts its parameter lists stand for), frmTasks.2.vb:57-60
    ' gives it the connection, frmTasks.5.vb:84-134 fills it, frmTasks.6.vb:201-225 adds rows,
    ' frmTasks.3.vb:82 saves edits and frmTasks.4.vb:155 deletes.
    <Fact>
    Public Sub ToDoTableRoundTrip()
        Dim f_daToDoTable = New System.Data.OleDb.OleDbDataAdapter
        Dim f_CmdTDDel = New System.Data.OleDb.OleDbCommand
        Dim f_CmdTDIns = New System.Data.OleDb.OleDbCommand
        Dim f_CmdTDSel = New System.Data.OleDb.OleDbCommand
        Dim f_CmdTDUpd = New System.Data.OleDb.OleDbCommand
        f_daToDoTable.DeleteCommand = f_CmdTDDel
        f_daToDoTable.InsertCommand = f_CmdTDIns
        f_daToDoTable.SelectCommand = f_CmdTDSel
        f_daToDoTable.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "ToDoTable", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ToDoID", "ToDoID"), New System.Data.Common.DataColumnMapping("EntryType", "EntryType"), New System.Data.Common.DataColumnMapping("LinkedRecordID", "LinkedRecordID"), New System.Data.Common.DataColumnMapping("Subject", "Subject"), New System.Data.Common.DataColumnMapping("StartDate", "StartDate"), New System.Data.Common.DataColumnMapping("EndDate", "EndDate"), New System.Data.Common.DataColumnMapping("Priority", "Priority"), New System.Data.Common.DataColumnMapping("Status", "Status"), New System.Data.Common.DataColumnMapping("PercentComplete", "PercentComplete"), New System.Data.Common.DataColumnMapping("RemindOn", "RemindOn"), New System.Data.Common.DataColumnMapping("OwnerID", "OwnerID"), New System.Data.Common.DataColumnMapping("Notes", "Notes"), New System.Data.Common.DataColumnMapping("DateCompleted", "DateCompleted"), New System.Data.Common.DataColumnMapping("AssignedTo", "AssignedTo"), New System.Data.Common.DataColumnMapping("LastUpdated", "LastUpdated"), New System.Data.Common.DataColumnMapping("TaskNumber", "TaskNumber")})})
        f_daToDoTable.UpdateCommand = f_CmdTDUpd
        f_CmdTDDel.CommandText = "DELETE FROM ToDoTable WHERE ((ToDoID = ?))"
        f_CmdTDDel.Parameters.AddRange(New System.Data.OleDb.OleDbParameter() {New System.Data.OleDb.OleDbParameter("Original_ToDoID", System.Data.OleDb.OleDbType.[Guid], 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ToDoID", System.Data.DataRowVersion.Original, Nothing)})
        f_CmdTDIns.CommandText = "INSERT INTO ToDoTable(ToDoID, EntryType, LinkedRecordID, Subject, StartDate, EndDate, Priority, Status, PercentComplete, RemindOn, OwnerID, Notes, DateCompleted, AssignedTo, LastUpdated, TaskNumber) VALUES (?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?)"
        f_CmdTDIns.Parameters.AddRange(New System.Data.OleDb.OleDbParameter() {New System.Data.OleDb.OleDbParameter("ToDoID", System.Data.OleDb.OleDbType.[Guid], 0, "ToDoID"), New System.Data.OleDb.OleDbParameter("EntryType", System.Data.OleDb.OleDbType.SmallInt, 0, "EntryType"), New System.Data.OleDb.OleDbParameter("LinkedRecordID", System.Data.OleDb.OleDbType.VarWChar, 0, "LinkedRecordID"), New System.Data.OleDb.OleDbParameter("Subject", System.Data.OleDb.OleDbType.VarWChar, 0, "Subject"), New System.Data.OleDb.OleDbParameter("StartDate", System.Data.OleDb.OleDbType.[Date], 0, "StartDate"), New System.Data.OleDb.OleDbParameter("EndDate", System.Data.OleDb.OleDbType.[Date], 0, "EndDate"), New System.Data.OleDb.OleDbParameter("Priority", System.Data.OleDb.OleDbType.SmallInt, 0, "Priority"), New System.Data.OleDb.OleDbParameter("Status", System.Data.OleDb.OleDbType.VarWChar, 0, "Status"), New System.Data.OleDb.OleDbParameter("PercentComplete", System.Data.OleDb.OleDbType.[Single], 0, "PercentComplete"), New System.Data.OleDb.OleDbParameter("RemindOn", System.Data.OleDb.OleDbType.[Date], 0, "RemindOn"), New System.Data.OleDb.OleDbParameter("OwnerID", System.Data.OleDb.OleDbType.VarWChar, 0, "OwnerID"), New System.Data.OleDb.OleDbParameter("Notes", System.Data.OleDb.OleDbType.LongVarWChar, 0, "Notes"), New System.Data.OleDb.OleDbParameter("DateCompleted", System.Data.OleDb.OleDbType.[Date], 0, "DateCompleted"), New System.Data.OleDb.OleDbParameter("AssignedTo", System.Data.OleDb.OleDbType.VarWChar, 0, "AssignedTo"), New System.Data.OleDb.OleDbParameter("LastUpdated", System.Data.OleDb.OleDbType.[Date], 0, "LastUpdated"), New System.Data.OleDb.OleDbParameter("TaskNumber", System.Data.OleDb.OleDbType.SmallInt, 0, "TaskNumber")})
        f_CmdTDSel.CommandText = "SELECT * FROM ToDoTable"
        f_CmdTDUpd.CommandText = "UPDATE ToDoTable SET ToDoID = ?, EntryType = ?, LinkedRecordID = ?, Subject = ?, StartDate = ?, EndDate = ?, Priority = ?, Status = ?, PercentComplete = ?, RemindOn = ?, OwnerID = ?, Notes = ?, DateCompleted = ?, AssignedTo = ?, LastUpdated = ?, TaskNumber = ? WHERE ((ToDoID = ?))"
        f_CmdTDUpd.Parameters.AddRange(New System.Data.OleDb.OleDbParameter() {New System.Data.OleDb.OleDbParameter("ToDoID", System.Data.OleDb.OleDbType.[Guid], 0, "ToDoID"), New System.Data.OleDb.OleDbParameter("EntryType", System.Data.OleDb.OleDbType.SmallInt, 0, "EntryType"), New System.Data.OleDb.OleDbParameter("LinkedRecordID", System.Data.OleDb.OleDbType.VarWChar, 0, "LinkedRecordID"), New System.Data.OleDb.OleDbParameter("Subject", System.Data.OleDb.OleDbType.VarWChar, 0, "Subject"), New System.Data.OleDb.OleDbParameter("StartDate", System.Data.OleDb.OleDbType.[Date], 0, "StartDate"), New System.Data.OleDb.OleDbParameter("EndDate", System.Data.OleDb.OleDbType.[Date], 0, "EndDate"), New System.Data.OleDb.OleDbParameter("Priority", System.Data.OleDb.OleDbType.SmallInt, 0, "Priority"), New System.Data.OleDb.OleDbParameter("Status", System.Data.OleDb.OleDbType.VarWChar, 0, "Status"), New System.Data.OleDb.OleDbParameter("PercentComplete", System.Data.OleDb.OleDbType.[Single], 0, "PercentComplete"), New System.Data.OleDb.OleDbParameter("RemindOn", System.Data.OleDb.OleDbType.[Date], 0, "RemindOn"), New System.Data.OleDb.OleDbParameter("OwnerID", System.Data.OleDb.OleDbType.VarWChar, 0, "OwnerID"), New System.Data.OleDb.OleDbParameter("Notes", System.Data.OleDb.OleDbType.LongVarWChar, 0, "Notes"), New System.Data.OleDb.OleDbParameter("DateCompleted", System.Data.OleDb.OleDbType.[Date], 0, "DateCompleted"), New System.Data.OleDb.OleDbParameter("AssignedTo", System.Data.OleDb.OleDbType.VarWChar, 0, "AssignedTo"), New System.Data.OleDb.OleDbParameter("LastUpdated", System.Data.OleDb.OleDbType.[Date], 0, "LastUpdated"), New System.Data.OleDb.OleDbParameter("TaskNumber", System.Data.OleDb.OleDbType.SmallInt, 0, "TaskNumber"), New System.Data.OleDb.OleDbParameter("Original_ToDoID", System.Data.OleDb.OleDbType.[Guid], 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ToDoID", System.Data.DataRowVersion.Original, Nothing)})
        f_daToDoTable.SelectCommand.Connection = cnGlobal
        f_daToDoTable.InsertCommand.Connection = cnGlobal
        f_daToDoTable.UpdateCommand.Connection = cnGlobal
        f_daToDoTable.DeleteCommand.Connection = cnGlobal

        Dim gs_UserID = "BOB"
        Dim f_dsToDo As New DataSet
        Dim fill = Sub()
                       Dim Params As New List(Of OleDbParameter)
                       Dim Cmd = "SELECT * FROM ToDoTable "
                       Cmd = Cmd & " WHERE 1=1 "
                       Cmd = Cmd & " AND (OwnerID = ? OR AssignedTo = ?)"
                       Params.Add(New OleDbParameter("@OwnerID", gs_UserID & ""))
                       Params.Add(New OleDbParameter("@AssignedTo", gs_UserID & ""))
                       Cmd = Cmd & " ORDER BY TaskNumber "
                       Cmd = Cmd & ";"
                       f_daToDoTable.SelectCommand.CommandText = Cmd
                       f_daToDoTable.SelectCommand.Parameters.Clear()
                       f_daToDoTable.SelectCommand.Parameters.AddRange(Params.ToArray())
                       f_dsToDo.Clear()
                       f_daToDoTable.Fill(f_dsToDo, "ToDoTable")
                       f_daToDoTable.SelectCommand.Parameters.Clear()
                   End Sub
        fill()
        Dim table = f_dsToDo.Tables("ToDoTable")
        Assert.Equal(0, table.Rows.Count)

        For n = 1 To 2
            Dim lobjRow = table.NewRow
            lobjRow("ToDoID") = System.Guid.NewGuid
            lobjRow("Subject") = "Call the client " & n
            lobjRow("Priority") = 1
            lobjRow("Status") = "Not Started"
            lobjRow("AssignedTo") = "ANN"
            lobjRow("PercentComplete") = 0
            lobjRow("OwnerID") = gs_UserID
            lobjRow("EntryType") = 3
            lobjRow("LinkedRecordId") = "P100"
            lobjRow("StartDate") = #8/1/2011#
            lobjRow("LastUpdated") = "2011-08-01 10:15:00"
            lobjRow("TaskNumber") = n
            table.Rows.Add(lobjRow)
        Next
        Assert.Equal(2, f_daToDoTable.Update(f_dsToDo.Tables("ToDoTable")))

        fill()
        Assert.Equal(2, table.Rows.Count)
        Assert.Equal(#8/1/2011 10:15:00 AM#, table.Rows(0)("LastUpdated"))
        Dim first = CType(table.Rows(0)("ToDoID"), Guid)
        table.Rows(0)("PercentComplete") = 50
        table.Rows(0)("DateCompleted") = #8/3/2011#
        Assert.Equal(1, f_daToDoTable.Update(f_dsToDo.Tables("ToDoTable")))
        Assert.Equal(50.0, CDbl(Scalar("SELECT PercentComplete FROM ToDoTable WHERE ToDoID = ?", first)))

        table.Rows(1).Delete()
        Assert.Equal(1, f_daToDoTable.Update(f_dsToDo.Tables("ToDoTable").Select(Nothing, Nothing, DataViewRowState.Deleted)))
        fill()
        Assert.Equal(1, table.Rows.Count)
        Assert.Equal(first, table.Rows(0)("ToDoID"))
        Assert.Equal(#8/3/2011#, table.Rows(0)("DateCompleted"))
    End Sub

    ' frmAPPayVendorBill.5.vb:110-124: the vendor's unassigned credits are tied to the new payment
    ' through a command builder (OverwriteChanges), the GUID given as text.
    <Fact>
    Public Sub CommandBuilderUpdatesTheVendorCredits()
        Dim bill = Guid.NewGuid()
        Exec("INSERT INTO APCreditUsed (VendorID, VendorBillID, Amount) VALUES (?, ?, ?)", "O'Neil", bill, 30D)
        Exec("INSERT INTO APCreditUsed (VendorID, VendorBillID, Amount) VALUES (?, ?, ?)", "ACME", Guid.NewGuid(), 5D)
        Dim lstr_GUID = Guid.NewGuid().ToString()
        Dim ls_APCreditUsedSELECT = "SELECT * FROM APCreditUsed WHERE PayBillTransactionID IS NULL AND VendorID='" & "O'Neil".Replace("'", "''") & "'"
        Dim lobj_AdapCredit = New System.Data.OleDb.OleDbDataAdapter(ls_APCreditUsedSELECT, cnGlobal)
        Dim lcmd_BuildAdapCredit = New System.Data.OleDb.OleDbCommandBuilder(lobj_AdapCredit)
        lcmd_BuildAdapCredit.ConflictOption = ConflictOption.OverwriteChanges
        Dim dt_APCreditUsed = New DataTable
        lobj_AdapCredit.Fill(dt_APCreditUsed)
        For li_APCCount = 0 To dt_APCreditUsed.Rows.Count - 1
            dt_APCreditUsed.Rows(li_APCCount).Item("PayBillTransactionID") = lstr_GUID
        Next
        lobj_AdapCredit.Update(dt_APCreditUsed)
        Assert.Equal(bill, Scalar("SELECT VendorBillID FROM APCreditUsed WHERE PayBillTransactionID = {guid {" & lstr_GUID & "}}"))
        Assert.Equal(1, CInt(Scalar("SELECT COUNT(*) FROM APCreditUsed WHERE PayBillTransactionID IS NULL")))
    End Sub

    ' frmPayment.frm.vb:26-75: a voided payment's rows are copied to the archive tables through
    ' adapters made from the connection string, the inserts made by command builders.
    <Fact>
    Public Sub CommandBuilderInsertsTheArchiveCopy()
        Dim PayID = Guid.NewGuid()
        Exec("INSERT INTO Payment (PayID, ClientID, PayMethod, PayRef, PayDate) VALUES (?, ?, ?, ?, ?)", PayID, "C1", "1", "CHK 12", #9/9/2011#)
        Exec("INSERT INTO TransactionTable (TransactionID, TransactionInvNum, ProjectID, PayID) VALUES (?, ?, ?, ?)", Guid.NewGuid(), "1001", "P1", PayID)
        Exec("INSERT INTO TransactionTable (TransactionID, TransactionInvNum, ProjectID, PayID) VALUES (?, ?, ?, ?)", Guid.NewGuid(), "1002", "P1", PayID)
        Dim gs_ConnectString = ConnectString
        Dim SQLStatement = "SELECT * FROM TransactionTable WHERE TransactionTable.PayID ='{" & PayID.ToString() & "}';"
        Dim dbDataSet = New System.Data.DataSet
        Dim recordsToCopy = New System.Data.OleDb.OleDbDataAdapter(SQLStatement, gs_ConnectString)
        recordsToCopy.Fill(dbDataSet, "TransactionTable")
        SQLStatement = "SELECT * FROM TransactionArchive WHERE 1=2"
        Dim dataAdap = New System.Data.OleDb.OleDbDataAdapter(SQLStatement, gs_ConnectString)
        Dim cmdBuilder = New System.Data.OleDb.OleDbCommandBuilder(dataAdap)
        recordsToCopy.Fill(dbDataSet, "TransactionArchive")
        For iCounter = 0 To dbDataSet.Tables("TransactionTable").Rows.Count - 1
            Dim row = dbDataSet.Tables("TransactionTable").Rows(iCounter).ItemArray()
            dbDataSet.Tables("TransactionArchive").Rows.Add(row)
        Next
        dataAdap.Update(dbDataSet, "TransactionArchive")
        dbDataSet.Clear()

        SQLStatement = "SELECT * FROM Payment WHERE Payment.PayID ='{" & PayID.ToString() & "}';"
        recordsToCopy = New System.Data.OleDb.OleDbDataAdapter(SQLStatement, gs_ConnectString)
        recordsToCopy.Fill(dbDataSet, "Payment")
        SQLStatement = "SELECT * FROM PaymentArchive WHERE 1=2"
        dataAdap = New System.Data.OleDb.OleDbDataAdapter(SQLStatement, gs_ConnectString)
        cmdBuilder = New System.Data.OleDb.OleDbCommandBuilder(dataAdap)
        recordsToCopy.Fill(dbDataSet, "PaymentArchive")
        For iCounter = 0 To dbDataSet.Tables("Payment").Rows.Count - 1
            Dim row = dbDataSet.Tables("Payment").Rows(iCounter).ItemArray()
            dbDataSet.Tables("PaymentArchive").Rows.Add(row)
        Next
        dataAdap.Update(dbDataSet, "PaymentArchive")

        Assert.Equal(2, CInt(Scalar("SELECT COUNT(*) FROM TransactionArchive WHERE PayID = ?", PayID)))
        Assert.Equal(#9/9/2011#, Scalar("SELECT PayDate FROM PaymentArchive WHERE PayID = {guid {" & PayID.ToString() & "}}"))
    End Sub
End Class
