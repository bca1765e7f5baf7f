Imports BQPTSmartMatch2011.QBVars

''' <summary>
''' Send and get between the data file and the accounting programs, as the QuickBooks, Peachtree
''' and MYOB menus (frmMain.QBMenu.vb, frmMain.PTAndMYOBMenus.vb) and the payment screen (frmPayment.Buttons.vb,
''' frmPayment.Events.vb) call them: a send reads the records of the kind from the data file, hands
''' them to the accounting program and keeps its ID of each in the table's link column (QBLinkID,
''' PTLinkID, MYOBLinkID); a get writes the program's records into the tables. The programs are
''' outside programs reached through their stand-ins (stubs/QuickBooks, stubs/Peachtree,
''' stubs/MYOB), which keep the records of their open company. The program's ID of a record sent
''' before goes with it (as ListID, PTID, MYOBID), so that the program updates that record.
''' </summary>
Module mdlAccountingLinks

    ''' <summary>
    ''' Sends the records of a kind (a BQPTSmartMatch2011.QBVars.QBENTITY, as frmMain.QBMenu.vb passes
    ''' it; All: every kind but estimates) to QuickBooks.
    ''' psFilter: a client ID to send only that client's records (the payment screen), "" for all;
    ''' it returns the outcome in words. pbFromScreen: called from a screen, which reports the
    ''' outcome itself; pbSilent: show nothing (real-time synchronisation after a save).
    ''' Returns 0 when sent, 1 when nothing was sent and the user was told why (or silent), 2 on an
    ''' error (told here unless pbFromScreen or pbSilent).
    ''' </summary>
    Public Function SendDataToQB(ByVal piEntity As Integer, ByRef psFilter As String, ByVal pbFromScreen As Boolean, ByVal pbSilent As Boolean) As Integer
        Dim lKinds As New List(Of String())
        Dim lAll As String()() = { _
            New String() {"Employee", "EMPLOYEE"}, New String() {"Vendor", "VENDOR"}, New String() {"Customer", "CLIENT"}, _
            New String() {"Job", "PROJECT"}, New String() {"Account", "COA"}, New String() {"Activity", "ACTIVITY"}, _
            New String() {"Expense", "EXPENSE"}, New String() {"JobExpense", "EL"}, New String() {"TimeTracking", "TE"}, _
            New String() {"Invoice", "INVOICE"}, New String() {"ReceivePayment", "PAYMENT"}, New String() {"Bill", "VB"}}
        Select Case piEntity
            Case QBENTITY.employee : lKinds.Add(lAll(0))
            Case QBENTITY.vendor : lKinds.Add(lAll(1))
            Case QBENTITY.Customer : lKinds.Add(lAll(2))
            Case QBENTITY.job : lKinds.Add(lAll(3))
            Case QBENTITY.Account : lKinds.Add(lAll(4))
            Case QBENTITY.Activity : lKinds.Add(lAll(5))
            Case QBENTITY.ExpenseCode : lKinds.Add(lAll(6))
            Case QBENTITY.JobExpenseCode : lKinds.Add(lAll(7))
            Case QBENTITY.TimeEntries : lKinds.Add(lAll(8))
            Case QBENTITY.Invoices : lKinds.Add(lAll(9))
            Case QBENTITY.Payments : lKinds.Add(lAll(10))
            Case QBENTITY.VendorBill : lKinds.Add(lAll(11))
            Case QBENTITY.All : lKinds.AddRange(lAll)
            Case Else
                psFilter = "Nothing of this kind can be sent to QuickBooks."
                If Not pbSilent Then MessageBox.Show(psFilter, My.Resources.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return 1
        End Select

        ' Real-time synchronisation keeps a connected bridge; otherwise one is made for this send.
        Dim lBridge As BQQBClient2011.CBQQBBridge = g_objBQQB
        Dim lbOwnBridge As Boolean = (lBridge Is Nothing OrElse Not lBridge.fb_Connected)
        If lbOwnBridge Then
            lBridge = New BQQBClient2011.CBQQBBridge
            lBridge.ConnectString = gs_ConnectString
            lBridge.IsQBSingleMode = GetRegistrySettings.gf_GetRegSetting("BQ2011", "GENERAL", "QBFileModeSingle", "0")
            lBridge.IsSilentMode = pbSilent
        End If

        Try
            If Not lBridge.ConnectToQB(True) Then
                psFilter = "QuickBooks could not be reached."
                Return 1
            End If

            Dim lsClient As String = psFilter
            Dim liCount As Integer = 0
            For Each lKind As String() In lKinds
                Dim lEntity As clsAccountingTransfer.EntityInfo = clsAccountingTransfer.fp_Entity(lKind(1))
                Dim ldt As DataTable
                If lsClient <> "" Then
                    ldt = clsAccountingTransfer.fp_ReadRows(gs_ConnectString, lEntity, "ClientID", lsClient)
                Else
                    ldt = clsAccountingTransfer.fp_ReadRows(gs_ConnectString, lEntity)
                End If
                liCount += lBridge.fp_SendToQB(lKind(0), lEntity, ldt)
            Next
            psFilter = liCount & " record(s) sent to QuickBooks."
            If Not pbFromScreen AndAlso Not pbSilent Then
                MessageBox.Show("Send to QB task completed! " & psFilter, My.Resources.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
            Return 0
        Catch ex As Exception
            psFilter = ex.Message
            If Not pbFromScreen AndAlso Not pbSilent Then
                MessageBox.Show("Errors encountered in transferring data to QuickBooks: " & ex.Message, My.Resources.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
            Return 2
        Finally
            If lbOwnBridge Then lBridge.ConnectToQB(False)
        End Try
    End Function

    ''' <summary>
    ''' Sends the records of a kind (the Peachtree menu's keys: "Activity", "ExpenseItems",
    ''' "Employee", "Vendor", "Client", "Project", "TE", "Invoice", "Payment", "EL", "COA", "VB",
    ''' "PO") to Peachtree, keeping Peachtree's ID of each in PTLinkID. Returns True when it
    ''' stopped (Peachtree not reached, or an error; the user is told), so that a send-all stops.
    ''' </summary>
    Public Function SendDataToPT(ByVal psKind As String) As Boolean
        Dim lEntity As clsAccountingTransfer.EntityInfo = clsAccountingTransfer.fp_Entity(psKind)
        If lEntity Is Nothing Then Return fp_Stop(psKind & " records cannot be sent to Peachtree.", "Peachtree")
        Dim lCompany As Peachtree.PeachtreeCompany
        Try
            lCompany = Peachtree.PeachtreeApplication.OpenCompany(My.Resources.ApplicationName, "")
        Catch ex As Peachtree.PeachtreeException
            Return fp_Stop(ex.Message, "Peachtree")
        End Try
        Try
            Dim ldt As DataTable = clsAccountingTransfer.fp_ReadRows(gs_ConnectString, lEntity)
            If ldt.Columns.Contains("PTLinkID") Then ldt.Columns("PTLinkID").ColumnName = "PTID"
            For Each lrow As DataRow In ldt.Rows
                clsAccountingTransfer.fp_SetLinkID(gs_ConnectString, lEntity, "PTLinkID", lrow(lEntity.KeyColumn), lCompany.Send(psKind, lrow))
            Next
            MessageBox.Show(ldt.Rows.Count & " " & lEntity.Caption & " sent to Peachtree.", My.Resources.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        Catch ex As Exception
            Return fp_Stop("Errors encountered in transferring " & lEntity.Caption & " to Peachtree: " & ex.Message, "Peachtree")
        Finally
            lCompany.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Gets Peachtree's records of a kind (the keys of SendDataToPT) into the data file, keeping
    ''' Peachtree's ID in PTLinkID; "Sync" opens the Peachtree synchronisation settings instead.
    ''' Returns True when it stopped (Peachtree not reached, or an error; the user is told).
    ''' </summary>
    Public Function GetDataFromPT(ByVal psKind As String) As Boolean
        If String.Compare(psKind, "Sync", True) = 0 Then
            frmLibraryScreen.fp_Open("Peachtree Sync Settings", gc_FormColor, frmMain.DefInstance, True)
            Return False
        End If
        Return fp_Get(psKind, "Peachtree", "PTLinkID", "PTID")
    End Function

    ''' <summary>
    ''' Sends the records of a kind (the MYOB menu's keys: "ACTIVITY", "EXPENSE", "EMPLOYEE",
    ''' "VENDOR", "CLIENT", "PROJECT", "TIME", "INVOICE", "PAYMENT", "COA", "PO") to MYOB, keeping
    ''' MYOB's ID of each in MYOBLinkID. psRecordID: one record's key to send only it (the payment
    ''' screen); it comes back as MYOB's ID of a record linked now, or "Updated" for one that was
    ''' linked before. Returns True when it stopped (MYOB not reached, or an error; the user is
    ''' told), False when the send ran.
    ''' </summary>
    Public Function SendDataToMYOB(ByVal psKind As String, Optional ByRef psRecordID As String = "") As Boolean
        Dim lEntity As clsAccountingTransfer.EntityInfo = clsAccountingTransfer.fp_Entity(psKind)
        If lEntity Is Nothing Then Return fp_Stop(psKind & " records cannot be sent to MYOB.", "MYOB")
        Dim lFile As MYOB.MYOBCompanyFile
        Try
            lFile = MYOB.MYOBApplication.OpenCompanyFile(My.Resources.ApplicationName, "")
        Catch ex As MYOB.MYOBException
            Return fp_Stop(ex.Message, "MYOB")
        End Try
        Try
            Dim ldt As DataTable
            If psRecordID <> "" Then
                ' The payment screen hands its payment's key (a GUID) as text.
                Dim lgKey As Guid
                ldt = clsAccountingTransfer.fp_ReadRows(gs_ConnectString, lEntity, lEntity.KeyColumn, If(Guid.TryParse(psRecordID, lgKey), CObj(lgKey), psRecordID))
            Else
                ldt = clsAccountingTransfer.fp_ReadRows(gs_ConnectString, lEntity)
            End If
            If ldt.Columns.Contains("MYOBLinkID") Then ldt.Columns("MYOBLinkID").ColumnName = "MYOBID"
            For Each lrow As DataRow In ldt.Rows
                Dim lbLinked As Boolean = ldt.Columns.Contains("MYOBID") AndAlso CStr(lrow("MYOBID") & "") <> ""
                Dim lsID As String = lFile.Send(psKind, lrow)
                clsAccountingTransfer.fp_SetLinkID(gs_ConnectString, lEntity, "MYOBLinkID", lrow(lEntity.KeyColumn), lsID)
                If psRecordID <> "" Then psRecordID = If(lbLinked, "Updated", lsID)
            Next
            If psRecordID = "" Then
                MessageBox.Show(ldt.Rows.Count & " " & lEntity.Caption & " sent to MYOB.", My.Resources.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
            Return False
        Catch ex As Exception
            Return fp_Stop("Errors encountered in transferring " & lEntity.Caption & " to MYOB: " & ex.Message, "MYOB")
        Finally
            lFile.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Gets MYOB's records of a kind (the keys of SendDataToMYOB) into the data file, keeping
    ''' MYOB's ID in MYOBLinkID. Returns True when it stopped (MYOB not reached, or an error; the
    ''' user is told).
    ''' </summary>
    Public Function GetDataFromMYOB(ByVal psKind As String) As Boolean
        Return fp_Get(psKind, "MYOB", "MYOBLinkID", "MYOBID")
    End Function

    ''' <summary>Opens the MYOB synchronisation settings (modal).</summary>
    Public Sub ShowMYOBSyncSettings()
        frmLibraryScreen.fp_Open("MYOB Sync Settings", gc_FormColor, frmMain.DefInstance, True)
    End Sub

    ''' <summary>
    ''' A get from Peachtree or MYOB: the program's records of the kind (its ID in psIDColumn) are
    ''' written into the kind's table with the ID in psLinkColumn, then the group tables of the
    ''' lists are brought up to date. Returns True when it stopped (the user is told).
    ''' </summary>
    Private Function fp_Get(ByVal psKind As String, ByVal psProgram As String, ByVal psLinkColumn As String, ByVal psIDColumn As String) As Boolean
        Dim lEntity As clsAccountingTransfer.EntityInfo = clsAccountingTransfer.fp_Entity(psKind)
        If lEntity Is Nothing Then Return fp_Stop(psKind & " records cannot be brought from " & psProgram & ".", psProgram)
        Dim ldt As DataTable
        Try
            If psProgram = "MYOB" Then
                Using lFile As MYOB.MYOBCompanyFile = MYOB.MYOBApplication.OpenCompanyFile(My.Resources.ApplicationName, "")
                    ldt = lFile.Receive(psKind)
                End Using
            Else
                Using lCompany As Peachtree.PeachtreeCompany = Peachtree.PeachtreeApplication.OpenCompany(My.Resources.ApplicationName, "")
                    ldt = lCompany.Receive(psKind)
                End Using
            End If
        Catch ex As Exception When TypeOf ex Is MYOB.MYOBException OrElse TypeOf ex Is Peachtree.PeachtreeException
            Return fp_Stop(ex.Message, psProgram)
        End Try
        Try
            Dim liCount As Integer = clsAccountingTransfer.fp_WriteRows(gs_ConnectString, lEntity, psLinkColumn, ldt, psIDColumn)
            Select Case lEntity.Table
                Case "Employee", "Client", "Project", "Activity"
                    gp_UpdateGroupTables("", lEntity.Table, "", True)
                Case "Expense"
                    gp_UpdateGroupTables("", "Expense", "", True)
            End Select
            MessageBox.Show(liCount & " " & lEntity.Caption & " brought from " & psProgram & ".", My.Resources.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        Catch ex As Exception
            Return fp_Stop("Errors encountered in getting " & lEntity.Caption & " from " & psProgram & ": " & ex.Message, psProgram)
        End Try
    End Function

    Private Function fp_Stop(ByVal psMessage As String, ByVal psProgram As String) As Boolean
        MessageBox.Show(psMessage, psProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Return True
    End Function

End Module
