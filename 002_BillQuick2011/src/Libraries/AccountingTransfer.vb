Imports System.Data.OleDb

''' <summary>
''' The data-file side of the links with the accounting programs (QuickBooks, Peachtree, MYOB):
''' which table holds each kind of record, reading the records that a send hands over, keeping the
''' accounting program's ID of each record sent in the table's link column (QBLinkID, PTLinkID,
''' MYOBLinkID), and writing the records that a get brings back into the tables. Each call opens its
''' own connection with the connection string it is given. The accounting programs themselves are
''' outside programs, reached through their stand-ins in stubs/.
''' </summary>
Friend NotInheritable Class clsAccountingTransfer

    ''' <summary>
    ''' A kind of record: its table and key column, the caption used in messages, and for the
    ''' Employee table, which holds employees and vendors, IsSub (True: vendors, False: employees).
    ''' </summary>
    Friend NotInheritable Class EntityInfo
        Friend ReadOnly Table As String
        Friend ReadOnly KeyColumn As String
        Friend ReadOnly Caption As String
        Friend ReadOnly IsSub As Object

        Friend Sub New(ByVal psTable As String, ByVal psKeyColumn As String, ByVal psCaption As String, Optional ByVal pIsSub As Object = Nothing)
            Table = psTable
            KeyColumn = psKeyColumn
            Caption = psCaption
            IsSub = pIsSub
        End Sub

        ''' <summary>
        ''' The condition of the table's rows that are of the kind: vendors as Pay Vendor Bills reads
        ''' them, employees as the employee list does.
        ''' </summary>
        Friend ReadOnly Property Where As String
            Get
                If IsSub Is Nothing Then Return "1 = 1"
                Return If(CBool(IsSub), "IsSub <> 0", "IsSub = 0 OR IsSub IS NULL")
            End Get
        End Property
    End Class

    Private Sub New()
    End Sub

    ''' <summary>
    ''' The kind of record that an accounting link names (the keys of the QuickBooks, Peachtree and
    ''' MYOB menus, any case): its table in the data file. Nothing for a kind the data file keeps
    ''' no table for.
    ''' </summary>
    Friend Shared Function fp_Entity(ByVal psKind As String) As EntityInfo
        Select Case UCase(Trim(psKind))
            Case "EMPLOYEE", "EMPLOYEES" : Return New EntityInfo("Employee", "EmployeeID", "employees", False)
            Case "VENDOR", "VENDORS" : Return New EntityInfo("Employee", "EmployeeID", "vendors", True)
            Case "CLIENT", "CLIENTS", "CUSTOMER" : Return New EntityInfo("Client", "ClientID", "clients")
            Case "PROJECT", "PROJECTS", "JOB" : Return New EntityInfo("Project", "ProjectID", "projects")
            Case "ACTIVITY", "ACTIVITIES" : Return New EntityInfo("Activity", "ActivityID", "activities")
            Case "EXPENSE", "EXPENSES", "EXPENSEITEMS" : Return New EntityInfo("Expense", "ExpID", "expense codes")
            Case "EL", "JOBEXPENSE" : Return New EntityInfo("ExpenseLog", "ELID", "expense entries")
            Case "TE", "TIME", "TIMEENTRIES" : Return New EntityInfo("TimeEntry", "TEID", "time entries")
            Case "INVOICE", "INVOICES" : Return New EntityInfo("TransactionTable", "TransactionID", "invoices")
            Case "PAYMENT", "PAYMENTS" : Return New EntityInfo("Payment", "PayID", "payments")
            Case "COA", "ACCOUNT", "ACCOUNTS" : Return New EntityInfo("AccountList", "AccountID", "accounts")
            Case "VB", "VENDORBILL", "BILL" : Return New EntityInfo("VendorBill", "VendorBillID", "vendor bills")
            Case "PO" : Return New EntityInfo("PurchaseOrder", "POID", "purchase orders")
            Case "COMPANY" : Return New EntityInfo("Company", "CompanyID", "company information")
            Case Else : Return Nothing
        End Select
    End Function

    Private Shared Function fp_Open(ByVal psConnect As String) As OleDbConnection
        Dim lcn As New OleDbConnection(psConnect)
        lcn.Open()
        Return lcn
    End Function

    ''' <summary>The columns of the table (none are read).</summary>
    Private Shared Function fp_Columns(ByVal pcn As OleDbConnection, ByVal psTable As String) As DataColumnCollection
        Dim ldt As New DataTable(psTable)
        Using lda As New OleDbDataAdapter("SELECT * FROM " & psTable & " WHERE 1 = 0", pcn)
            lda.Fill(ldt)
        End Using
        Return ldt.Columns
    End Function

    ''' <summary>
    ''' The records of the kind: all of them, or those whose column psFilterColumn holds
    ''' pFilterValue.
    ''' </summary>
    Friend Shared Function fp_ReadRows(ByVal psConnect As String, ByVal pEntity As EntityInfo, _
                                       Optional ByVal psFilterColumn As String = "", _
                                       Optional ByVal pFilterValue As Object = Nothing) As DataTable
        Dim ldt As New DataTable(pEntity.Table)
        Using lcn As OleDbConnection = fp_Open(psConnect)
            Dim lcmd As New OleDbCommand("SELECT * FROM " & pEntity.Table & " WHERE (" & pEntity.Where & ")", lcn)
            If psFilterColumn <> "" Then
                lcmd.CommandText &= " AND " & psFilterColumn & " = ?"
                lcmd.Parameters.AddWithValue("?", pFilterValue)
            End If
            Using lda As New OleDbDataAdapter(lcmd)
                lda.Fill(ldt)
            End Using
        End Using
        Return ldt
    End Function

    ''' <summary>
    ''' Keeps the accounting program's ID of a record sent in the link column psLinkColumn.
    ''' Returns False when the table has no such column (the ID is then not kept).
    ''' </summary>
    Friend Shared Function fp_SetLinkID(ByVal psConnect As String, ByVal pEntity As EntityInfo, ByVal psLinkColumn As String, _
                                        ByVal pKey As Object, ByVal psLinkID As String) As Boolean
        Using lcn As OleDbConnection = fp_Open(psConnect)
            If Not fp_Columns(lcn, pEntity.Table).Contains(psLinkColumn) Then Return False
            Dim lcmd As New OleDbCommand("UPDATE " & pEntity.Table & " SET " & psLinkColumn & " = ? WHERE " & pEntity.KeyColumn & " = ?", lcn)
            lcmd.Parameters.AddWithValue("?", psLinkID)
            lcmd.Parameters.AddWithValue("?", pKey)
            lcmd.ExecuteNonQuery()
        End Using
        Return True
    End Function

    ''' <summary>
    ''' Writes the records that a get brought back (the accounting program's ID of each in the
    ''' column psIDColumn): a record whose ID is already kept in the link column, or whose key is
    ''' already in the table, is updated; any other is added, with a new key where the row brings
    ''' none. Only the columns that the table has are written, and of the link columns only
    ''' psLinkColumn: the other programs' links stay. Returns the number of records written.
    ''' </summary>
    Friend Shared Function fp_WriteRows(ByVal psConnect As String, ByVal pEntity As EntityInfo, ByVal psLinkColumn As String, _
                                        ByVal pRows As DataTable, ByVal psIDColumn As String) As Integer
        Dim liCount As Integer = 0
        Using lcn As OleDbConnection = fp_Open(psConnect)
            Dim lcols As DataColumnCollection = fp_Columns(lcn, pEntity.Table)
            Dim lbHasLink As Boolean = lcols.Contains(psLinkColumn)
            ' A vendor or employee brought back is written as one.
            If pEntity.IsSub IsNot Nothing Then
                If pRows.Columns.Contains("IsSub") Then pRows.Columns.Remove("IsSub")
                pRows.Columns.Add("IsSub", GetType(Boolean), CStr(pEntity.IsSub))
            End If

            For Each lrow As DataRow In pRows.Rows
                Dim lsID As String = CStr(If(pRows.Columns.Contains(psIDColumn), lrow(psIDColumn), "") & "")
                Dim lKey As Object = Nothing
                If pRows.Columns.Contains(pEntity.KeyColumn) AndAlso Not IsDBNull(lrow(pEntity.KeyColumn)) Then lKey = lrow(pEntity.KeyColumn)

                ' Which record is this: the one already linked to the ID, else the one with the key.
                Dim lExisting As Object = Nothing
                If lbHasLink AndAlso lsID <> "" Then
                    Dim lcmd As New OleDbCommand("SELECT " & pEntity.KeyColumn & " FROM " & pEntity.Table & " WHERE " & psLinkColumn & " = ? AND (" & pEntity.Where & ")", lcn)
                    lcmd.Parameters.AddWithValue("?", lsID)
                    lExisting = lcmd.ExecuteScalar()
                End If
                If (lExisting Is Nothing OrElse IsDBNull(lExisting)) AndAlso lKey IsNot Nothing Then
                    Dim lcmd As New OleDbCommand("SELECT " & pEntity.KeyColumn & " FROM " & pEntity.Table & " WHERE " & pEntity.KeyColumn & " = ?", lcn)
                    lcmd.Parameters.AddWithValue("?", lKey)
                    lExisting = lcmd.ExecuteScalar()
                End If

                Dim lNames As New List(Of String)
                Dim lValues As New List(Of Object)
                For Each lcol As DataColumn In pRows.Columns
                    If lcols.Contains(lcol.ColumnName) AndAlso String.Compare(lcol.ColumnName, pEntity.KeyColumn, True) <> 0 _
                       AndAlso Not lcol.ColumnName.EndsWith("LinkID", StringComparison.OrdinalIgnoreCase) Then
                        lNames.Add(lcols(lcol.ColumnName).ColumnName)
                        lValues.Add(lrow(lcol))
                    End If
                Next
                If lbHasLink Then
                    lNames.Add(psLinkColumn)
                    lValues.Add(lsID)
                End If

                Dim lcmdWrite As New OleDbCommand("", lcn)
                If lExisting IsNot Nothing AndAlso Not IsDBNull(lExisting) Then
                    If lNames.Count = 0 Then Continue For
                    lcmdWrite.CommandText = "UPDATE " & pEntity.Table & " SET " & String.Join(", ", lNames.ConvertAll(Function(n) n & " = ?").ToArray()) & _
                                            " WHERE " & pEntity.KeyColumn & " = ?"
                    For Each lv As Object In lValues
                        lcmdWrite.Parameters.AddWithValue("?", lv)
                    Next
                    lcmdWrite.Parameters.AddWithValue("?", lExisting)
                Else
                    If lKey Is Nothing Then
                        If lcols(pEntity.KeyColumn).DataType Is GetType(Guid) Then
                            lKey = Guid.NewGuid()
                        ElseIf lsID <> "" Then
                            lKey = lsID
                        Else
                            Continue For
                        End If
                    End If
                    lNames.Insert(0, pEntity.KeyColumn)
                    lValues.Insert(0, lKey)
                    lcmdWrite.CommandText = "INSERT INTO " & pEntity.Table & " (" & String.Join(", ", lNames.ToArray()) & ") VALUES (" & _
                                            String.Join(", ", lNames.ConvertAll(Function(n) "?").ToArray()) & ")"
                    For Each lv As Object In lValues
                        lcmdWrite.Parameters.AddWithValue("?", lv)
                    Next
                End If
                lcmdWrite.ExecuteNonQuery()
                liCount += 1
            Next
        End Using
        Return liCount
    End Function

End Class
