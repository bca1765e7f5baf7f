Imports BillQuick2011

Namespace Global.BQQBClient2011

    ''' <summary>
    ''' The QuickBooks lists that a get brings into the data file (frmMain.QBGetAndLayout.vb GetDataFromQB, which
    ''' numbers them in this order). The main program has an enTables of its own (mdlGDecl.enTables,
    ''' the task modules): this one is always written BQQBClient2011.enTables.
    ''' </summary>
    Public Enum enTables
        enEmployees = 0
        enVendors = 1
        enClients = 2
        enProjects = 3
        enActivities = 4
        enExpenses = 5
        enPayrollEmpTypes = 6
        enCompanyInfo = 7
        enPayrollExpense = 8
        enCompInfoLocation = 9
        enCheckingAcct = 10
        enSalesTaxes = 11
        enDepartments = 12
        enMisc = 13
    End Enum

    ''' <summary>
    ''' The bridge between the data file and QuickBooks: connects to QuickBooks (single- or
    ''' multi-user), brings its lists into the data file's tables (keeping QuickBooks' ID in
    ''' QBLinkID), sends records to it (for SendDataToQB) and subscribes to its changes for
    ''' real-time synchronisation. QuickBooks is an outside program, reached through its stand-in
    ''' (stubs/QuickBooks), which keeps the records of the company open in it.
    ''' </summary>
    Public Class CBQQBBridge

        Private m_Session As QuickBooks.QBSession

        ''' <summary>The data file's connection string.</summary>
        Public Property ConnectString As String = ""
        ''' <summary>The bridge's settings file (.bqs) beside the program.</summary>
        Public Property BQSettingsPath As String = ""
        Public Property HelpFilePath As String = ""
        Public Property HelpID As Integer
        ''' <summary>Open the QuickBooks company file in single-user mode (else multi-user).</summary>
        Public Property IsQBSingleMode As Boolean
        ''' <summary>Show no message boxes: failures are only returned.</summary>
        Public Property IsSilentMode As Boolean
        ''' <summary>Keep the bridge's settings in the data file's table rather than the settings file.</summary>
        Public Property UseBQSTable As Boolean
        ''' <summary>Take the transfer preferences from the main program.</summary>
        Public Property UsePreferencesBQ As Boolean

        ''' <summary>Whether a QuickBooks session is open.</summary>
        Friend ReadOnly Property fb_Connected() As Boolean
            Get
                Return m_Session IsNot Nothing
            End Get
        End Property

        ''' <summary>
        ''' True: opens a session with QuickBooks (once); False: closes it. Returns whether the
        ''' bridge is then in the state asked for; a failure to connect is shown unless
        ''' IsSilentMode.
        ''' </summary>
        Public Function ConnectToQB(ByVal pbConnect As Boolean) As Boolean
            If Not pbConnect Then
                If m_Session IsNot Nothing Then m_Session.Dispose()
                m_Session = Nothing
                Return True
            End If
            If m_Session IsNot Nothing Then Return True
            Try
                m_Session = QuickBooks.QuickBooksApplication.OpenSession("BQCLIENT", Global.BillQuick2011.My.Resources.Resources.ApplicationName, "", IsQBSingleMode)
                Return True
            Catch ex As QuickBooks.QBConnectionException
                fp_Say(ex.Message)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Brings a QuickBooks list (enMisc: the activity, expense, client, project, employee and
        ''' vendor lists) into the data file. Needs an open session (ConnectToQB). Returns whether
        ''' every list came across.
        ''' </summary>
        Public Function GetDataFromQB(ByVal peTable As enTables) As Boolean
            If m_Session Is Nothing Then
                fp_Say("Not connected to QuickBooks.")
                Return False
            End If

            Dim lKinds As String()
            Select Case peTable
                Case enTables.enEmployees : lKinds = New String() {"Employee"}
                Case enTables.enVendors : lKinds = New String() {"Vendor"}
                Case enTables.enClients : lKinds = New String() {"Customer"}
                Case enTables.enProjects : lKinds = New String() {"Job"}
                Case enTables.enActivities : lKinds = New String() {"Activity"}
                Case enTables.enExpenses : lKinds = New String() {"Expense"}
                Case enTables.enCompanyInfo : lKinds = New String() {"Company"}
                Case enTables.enCheckingAcct : lKinds = New String() {"Account"}
                Case enTables.enMisc : lKinds = New String() {"Activity", "Expense", "Customer", "Job", "Employee", "Vendor"}
                Case Else
                    fp_Say("The data file keeps no table for the QuickBooks list " & peTable.ToString().Substring(2) & ".")
                    Return False
            End Select

            Try
                For Each lsKind As String In lKinds
                    Dim lEntity As clsAccountingTransfer.EntityInfo = clsAccountingTransfer.fp_Entity(lsKind)
                    Dim ldt As DataTable = m_Session.Query(lsKind)
                    clsAccountingTransfer.fp_WriteRows(ConnectString, lEntity, "QBLinkID", ldt, "ListID")
                Next
                Return True
            Catch ex As Exception
                fp_Say("Errors encountered in getting data from QuickBooks: " & ex.Message)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Sends the records to QuickBooks as the kind psKind and keeps QuickBooks' ID of each in
        ''' the table's QBLinkID. Needs an open session. Returns the number of records sent.
        ''' </summary>
        Friend Function fp_SendToQB(ByVal psKind As String, ByVal pEntity As clsAccountingTransfer.EntityInfo, ByVal pRows As DataTable) As Integer
            Dim liCount As Integer = 0
            ' QuickBooks' ID of a record sent before goes with it, so that QuickBooks updates that record.
            If pRows.Columns.Contains("QBLinkID") Then pRows.Columns("QBLinkID").ColumnName = "ListID"
            For Each lrow As DataRow In pRows.Rows
                Dim lsID As String = m_Session.Add(psKind, lrow)
                clsAccountingTransfer.fp_SetLinkID(ConnectString, pEntity, "QBLinkID", lrow(pEntity.KeyColumn), lsID)
                liCount += 1
            Next
            Return liCount
        End Function

        ''' <summary>
        ''' Starts (True) or stops (False) real-time synchronisation: QuickBooks reports its changes
        ''' to the bridge. Needs QuickBooks; returns whether it was done.
        ''' </summary>
        Public Function SubscribeToQBEvents(ByVal pbSubscribe As Boolean) As Boolean
            Dim lbOwnSession As Boolean = (m_Session Is Nothing)
            If lbOwnSession AndAlso Not ConnectToQB(True) Then Return False
            Try
                m_Session.SubscribeToEvents(pbSubscribe)
                Return True
            Catch ex As Exception
                fp_Say(ex.Message)
                Return False
            Finally
                If lbOwnSession Then ConnectToQB(False)
            End Try
        End Function

        Private Sub fp_Say(ByVal psMessage As String)
            If Not IsSilentMode Then
                MessageBox.Show(psMessage, "QuickBooks", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
        End Sub

    End Class

End Namespace
