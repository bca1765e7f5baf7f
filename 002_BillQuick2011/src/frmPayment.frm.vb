Option Strict Off
Option Explicit On
Imports Infragistics.Win.UltraWinEditors
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinCalcManager
Imports Infragistics.Win.UltraWinMaskedEdit
Imports Infragistics.Win

Partial Public Class frmPayment
	Inherits System.Windows.Forms.Form

    Private Function ff_CopyPayment() As Boolean

        Dim SQLStatement As String = ""
        Dim iCounter As Integer

        Dim dataAdap As System.Data.OleDb.OleDbDataAdapter ' classic ADO data adapter
        Dim cmdBuilder As System.Data.OleDb.OleDbCommandBuilder ' as above, allows datasets to be easily updated
        Dim dbDataSet As System.Data.DataSet

        Dim recordsToCopy As System.Data.OleDb.OleDbDataAdapter
        Dim row As Object()

        Dim PayID As System.Guid

        Try
            Dim objActiveRow As Infragistics.Win.UltraWinGrid.UltraGridRow
            ' If no payment is selected this fails inside the Try, so the user sees the message
            ' and the function returns False.
            objActiveRow = cmbPay.ActiveRow

            ' copy the transaction rows to the archive
            PayID = objActiveRow.Cells("PayId").Value
            SQLStatement = "SELECT * FROM TransactionTable WHERE TransactionTable.PayID ='" & PayID.ToString() & "';"

            dbDataSet = New System.Data.DataSet ' create an in-memory table
            recordsToCopy = New System.Data.OleDb.OleDbDataAdapter(SQLStatement, gs_ConnectString) 'load the records to copy into an adapter, ready for download to a dataset
            recordsToCopy.Fill(dbDataSet, "TransactionTable") ' load dataset


            SQLStatement = "SELECT * FROM TransactionArchive WHERE 1=2" ' "WHERE" is an attempt to keep download to bare minimum by returning no records
            dataAdap = New System.Data.OleDb.OleDbDataAdapter(SQLStatement, gs_ConnectString) ' create a classic data adapter for creating SQL statements on-the-fly
            ' The builder derives the INSERT for the archive from the empty SELECT above. It has
            ' to be attached before Update is called.
            cmdBuilder = New System.Data.OleDb.OleDbCommandBuilder(dataAdap) ' create command builder for adapter

            ' This table takes its columns from the TransactionTable query, so the insert into
            ' TransactionArchive relies on matching column names. Rows loaded by Fill are marked
            ' Unchanged, so Update at 90 writes only the rows added in the loop below.
            recordsToCopy.Fill(dbDataSet, "TransactionArchive") ' retrive the record structure of the archive without copying individual records, unable to use the "WHERE 1=2" idiom here, seems the ado crap doesn't like it

            ' transfer table rows from the db dataset to the active dataset, ready for upload to archive table
            iCounter = 0
            For iCounter = 0 To dbDataSet.Tables("TransactionTable").Rows.Count - 1
                row = dbDataSet.Tables("TransactionTable").Rows(iCounter).ItemArray()
                dbDataSet.Tables("TransactionArchive").Rows.Add(row)
            Next
            dataAdap.Update(dbDataSet, "TransactionArchive")
            ' This empties every table in the set but keeps the tables, so the transaction rows
            ' are not carried into the payment copy.
            dbDataSet.Clear()

            ' copy the payment rows to the archive
            SQLStatement = "SELECT * FROM Payment WHERE Payment.PayID ='" & PayID.ToString() & "';"
            recordsToCopy = New System.Data.OleDb.OleDbDataAdapter(SQLStatement, gs_ConnectString)
            recordsToCopy.Fill(dbDataSet, "Payment") ' load dataset

            SQLStatement = "SELECT * FROM PaymentArchive WHERE 1=2" ' "WHERE" is an attempt to keep download to bare minimum by returning no records
            dataAdap = New System.Data.OleDb.OleDbDataAdapter(SQLStatement, gs_ConnectString) ' create a classic data adapter for creating SQL statements on-the-fly
            cmdBuilder = New System.Data.OleDb.OleDbCommandBuilder(dataAdap) ' create command builder for adapter

            ' As at 82, the PaymentArchive insert relies on Payment column names, and only the
            ' rows added in the loop are written.
            recordsToCopy.Fill(dbDataSet, "PaymentArchive") ' retrive the record structure of the archive without copying individual records, unable to use the "WHERE 1=2" idiom here, seems the ado crap doesn't like it

            ' transfer table rows from the db dataset to the active dataset, ready for upload to archive table
            For iCounter = 0 To dbDataSet.Tables("Payment").Rows.Count - 1
                row = dbDataSet.Tables("Payment").Rows(iCounter).ItemArray()
                dbDataSet.Tables("PaymentArchive").Rows.Add(row)
            Next
            dataAdap.Update(dbDataSet, "PaymentArchive")

            ' The two archive writes run separately. If the payment write fails, the transaction
            ' rows are already archived and the caller gets False.
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Return False
        End Try
    End Function
    Private Sub fp_VoidPayment()

        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor 'show the hourglass

        Dim ADOC As New System.Data.OleDb.OleDbCommand
        Dim rdo_rs As System.Data.OleDb.OleDbDataReader
        Dim szSQLStatement As String
        Dim k As Short
        Dim z As Short
        Dim PayID As System.Guid

        gp_cnGlobal(True) 'Connects to the Database.

        ' This runs outside any error handler, so a missing selection raises to the caller before
        ' anything is deleted.
        PayID = cmbPay.ActiveRow.Cells("PayId").Value

        ' Indices 0 to 100 give 101 slots for link IDs.
        Dim aryLInkID(100) As String

        'clear the arrarys
        k = -1

        If frmMain.DefInstance.MainMenu.Tools.Item("mnuSubscribe").SharedProps.Caption = "Real-Tim&e Synchronization with QuickBooks" Then
            szSQLStatement = "SELECT QBLinkID FROM TransactionTable WHERE PayID = '" & PayID.ToString() & "';"

            'Get the links to all the QBs entries
            With ADOC
                .Connection = cnGlobal
                .CommandType = CommandType.Text
                .CommandText = szSQLStatement
                .CommandTimeout = CInt(gf_GetRegSetting("BQ2011", "GENERAL", "CommandTimeOut", "90"))
                rdo_rs = .ExecuteReader
            End With
            ' Not binds looser than =, so this reads as Not (Read = False) and loops while Read
            ' returns True.
            Do While Not rdo_rs.Read = False
                If k = -1 Then
                    k = 0
                End If
                If Not IsDBNull(rdo_rs("QBLInkID")) Then
                    If k > UBound(aryLInkID) Then
                        ReDim Preserve aryLInkID(k)
                    End If
                    aryLInkID(k) = Convert.ToString(rdo_rs("QBLInkID"))
                    k = k + 1
                End If

            Loop
            rdo_rs.Close()
        End If

        szSQLStatement = "DELETE FROM Payment "
        szSQLStatement = szSQLStatement & "WHERE Payment.PayID ='" & PayID.ToString() & "';"

        ' The reader was closed at 158 before this command object and connection are reused, since
        ' an open data reader keeps the connection from running another command.
        With ADOC
            .Connection = cnGlobal
            .CommandType = CommandType.Text
            .CommandText = szSQLStatement
            .CommandTimeout = CInt(gf_GetRegSetting("BQ2011", "GENERAL", "CommandTimeOut", "90"))
            .ExecuteNonQuery()
        End With

        'delete the payment's transactions from the table
        szSQLStatement = "DELETE FROM TransactionTable "
        szSQLStatement = szSQLStatement & "WHERE TransactionTable.PayID ='" & PayID.ToString() & "';"
        ' This keeps the connection, command type and timeout set on the command above.
        ADOC.CommandText = szSQLStatement
        ADOC.ExecuteNonQuery()

        ' After the read loop k is the number of IDs stored, so the loop stops at the last ID.
        ' With 3 links k is 3, and slots 0 to 2 are visited. With no rows read, k stays -1 and
        ' no sync entry is deleted.
        If k >= 0 Then
            For z = 0 To k - 1
                If aryLInkID(z) <> "" Then
                    Call gf_DeleteRecordInQB(10, aryLInkID(z), False)
                End If
            Next z
        End If
        Call fp_FillInvoices()
        ' ******************************************************************
        'Clean up
        ' ******************************************************************
        ADOC.Dispose()
        On Error Resume Next
        Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub
    Public Sub fp_NewPayment()
        ' A Short holds True as -1.
        fi_AddNew = True
        cmbPay.Text = ""
        mskPayAmt.Text = ""
        cmbMethod.Text = "Check"
        cmbRef.Text = ""
        chkRetainer.CheckState = System.Windows.Forms.CheckState.Unchecked
        chkAutoApply.CheckState = System.Windows.Forms.CheckState.Unchecked
        cmbMemo.Text = ""
        lblProjName.Text = ""
        lblPN.Visible = False
        ' Client notes are kept only when the view is by the first client label.
        If cmbViewBy.Text.Trim() <> gs_Client_CusLabels(0) Then
            txtCliNotes.Text = ""
        End If
        ' When this form is opened from RH, the caller sets dbAmount first, and it is entered as a
        ' retainer payment.
        If bFromRH = True Then
            mskPayAmt.Text = dbAmount
            chkRetainer.Checked = True
        End If
        ' Both callers must set szProjectID before calling, as it is preselected here.
        If (bFromIR = True) Or (bFromRH = True) Then
            cmbProj.Value = szProjectID
            ' The close-up handler is called directly so the project's dependent fields load
            ' before the payment details are retrieved.
            cmbProj_AfterCloseUp(cmbProj, New System.EventArgs)
        End If
        System.Windows.Forms.Application.DoEvents()
        fp_RetrievePaymentDetails()

        'After all the load-up and reload, we want focus to go to the Client
        'Dropdown list
        On Error Resume Next
        ' Any focus error is ignored here. The change flag is cleared only after this point
        ' because clearing txtCliNotes and reloading the project above raise TextChanged, which
        ' sets it to -1.
        cmbClient.Focus()

        'Null the change variable for the text fields
        fi_ClientChange = 0
    End Sub

    Private Sub FillTable()
        ' The columns are added only once. Amount columns are stored as strings; only Date and
        ' ApplyTo are typed.
        If f_PaymenTable.Columns.Count <> 0 Then

            Exit Sub

        End If

        f_PaymenTable.Columns.Add("ProjectID", System.Type.GetType("System.String"))
        f_PaymenTable.Columns.Add("Inv #", System.Type.GetType("System.String"))
        f_PaymenTable.Columns.Add("Date", System.Type.GetType("System.DateTime"))
        f_PaymenTable.Columns.Add("BillAmt", System.Type.GetType("System.String"))
        f_PaymenTable.Columns.Add("Disc", System.Type.GetType("System.String"))
        f_PaymenTable.Columns.Add("RetApplied", System.Type.GetType("System.String"))
        f_PaymenTable.Columns.Add("NetBill", System.Type.GetType("System.String"))
        f_PaymenTable.Columns.Add("Credit", System.Type.GetType("System.String"))
        f_PaymenTable.Columns.Add("WriteOff", System.Type.GetType("System.String"))
        f_PaymenTable.Columns.Add("Paid", System.Type.GetType("System.String"))
        f_PaymenTable.Columns.Add("Bal", System.Type.GetType("System.String"))
        f_PaymenTable.Columns.Add("AmtApplied", System.Type.GetType("System.String"))
        f_PaymenTable.Columns.Add("Row", System.Type.GetType("System.String"))
        f_PaymenTable.Columns.Add("ApplyTo", System.Type.GetType("System.Boolean"))
        f_PaymenTable.Columns.Add("Foreign", System.Type.GetType("System.String"))
        f_PaymenTable.Columns.Add("CurrentMultiplier", System.Type.GetType("System.String"))
        f_PaymenTable.Columns.Add("CurrencyDataFormat", System.Type.GetType("System.String"))
    End Sub


    Private Sub frmPayment_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Dim sCmdBar As String

        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        System.Windows.Forms.Application.DoEvents()

        Try

            'Save the window position
            If Me.WindowState = FormWindowState.Normal Then
                Call gf_SaveRegSetting("BQ2011", Me.Name, "Top", (Me.Top))
                Call gf_SaveRegSetting("BQ2011", Me.Name, "Height", (Me.Height))
                Call gf_SaveRegSetting("BQ2011", Me.Name, "Width", (Me.Width))
                Call gf_SaveRegSetting("BQ2011", Me.Name, "Left", (Me.Left))
                Call gf_SaveRegSetting("BQ2011", Me.Name, "State", "0")
            ElseIf Me.WindowState = FormWindowState.Maximized Then
                Call gf_SaveRegSetting("BQ2011", Me.Name, "State", "2")
            End If

            ' The last column index is passed, for example 16 for 17 columns.
            Call gp_RegistrySetColWidths(Me, Me.gridP, CShort(Me.gridP.DisplayLayout.Bands(0).Columns.Count - 1))
            Call gp_RegistrySetRowHeight(Me, Me.gridP)
            Call gp_RegistrySetColPos(Me, Me.gridP, CShort(Me.gridP.DisplayLayout.Bands(0).Columns.Count - 1))
            ' Appending "" turns Nothing into an empty string. An empty combo leaves the earlier
            ' saved value untouched.
            sCmdBar = cmbClient.Text & ""
            If sCmdBar <> "" Then
                Call gf_SaveRegSetting("BQ2011", Me.Name, "CMBCLIENT", sCmdBar)
            End If
            sCmdBar = cmbViewBy.Text & ""
            If sCmdBar <> "" Then
                Call gf_SaveRegSetting("BQ2011", Me.Name, "CMBVIEWBY", sCmdBar)
            End If
            sCmdBar = cmbProj.Text & ""
            If sCmdBar <> "" Then
                Call gf_SaveRegSetting("BQ2011", Me.Name, "CMBPROJ", sCmdBar)
            End If

            'these are used to save toolbars states
            Call gf_SaveRegSetting("BQ2011", Me.Name, "AFC", CType(Me.TB.Tools("kAutoFit"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked)
            Call gf_SaveRegSetting("BQ2011", Me.Name, "BF", CType(Me.TB.Tools("kBestFit"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked)
            ' CInt(True) stores -1 and False stores 0.
            Call gf_SaveRegSetting("BQ2011", Me.Name, "ClientStatus", CInt(chkClient.Checked))
            Call gf_SaveRegSetting("BQ2011", Me.Name, "ProjectStatus", CInt(chkProject.Checked))
            Call gf_SaveRegSetting("BQ2011", Me.Name, "DockedPosition", Me.TB.Toolbars(0).DockedPosition)

            'Show default status of toolbar -- plain mode
            Call gp_ResetStatusbar()

            'Load the columns and their width to registry -- for bottom grid
            Call fp_SaveReadGridColumns(True)

            'Here we will clean up the temporary journal entries made in this form.


            If fb_DeleteJournalEntries Then
                'Delete the temporary journal entries
                Call gf_ExecuteQuery("DELETE FROM ProjectJournal WHERE JType = 3 AND LinkID Like '%{}'", Nothing)
            End If

            ' the next command performs the act of closing the form from the clients perspective
            Me.Visible = False ' invisibility

            'Notify BQInstrument of End Usage
            If objBQInstrumentGlobal IsNot Nothing Then objBQInstrumentGlobal.EndUsageTrack(Me.Name)

            ' This must be read before the state is set back to Normal below.
            If Me.WindowState = FormWindowState.Maximized Then
                'To fix the Department Combo not showing all the data while we set the BillQuick display into two
                'columns
                gi_ResizeProblem = True
            End If
            'if this call has been made from any other module, then return to normal status

            Me.WindowState = System.Windows.Forms.FormWindowState.Normal

        Catch ex As Exception
            Call gp_ExceptionHandler(ex, False, False)
        Finally
            'UPGRADE_NOTE: Object f_dsCombos may not be destroyed until it is garbage collected.
            f_dsCombos.Dispose()
            'UPGRADE_NOTE: Object f_daPayment may not be destroyed until it is garbage collected.
            f_daPayment.Dispose()
            'UPGRADE_NOTE: Object f_daProject may not be destroyed until it is garbage collected.
            f_daProject.Dispose()
            'UPGRADE_NOTE: Object f_daClient may not be destroyed until it is garbage collected.
            f_daClient.Dispose()
            'UPGRADE_NOTE: Object f_ObjCmd may not be destroyed until it is garbage collected.
            f_ObjCmd.Dispose()
            ' This is in Finally so the adapters are disposed and the instance is cleared even if
            ' saving the settings fails.
            DefInstance = Nothing

            Cursor.Current = System.Windows.Forms.Cursors.Default

        End Try
    End Sub
    Private Sub fp_SaveReadGridColumns(ByVal doSave As Boolean)
        If doSave = True Then
            Try
                With Me.gridP.DisplayLayout.Bands(0)
                    ' Hidden flags are stored under each column name. A missing column ends the
                    ' whole block without saving the rest.
                    Call gf_SaveRegSetting("BQ2011", Me.Name & "\ShowHideCols", "ProjectID", .Columns("ProjectID").Hidden)
                    Call gf_SaveRegSetting("BQ2011", Me.Name & "\ShowHideCols", "Inv #", .Columns("Inv #").Hidden)
                    Call gf_SaveRegSetting("BQ2011", Me.Name & "\ShowHideCols", "Date", .Columns("Date").Hidden)
                    Call gf_SaveRegSetting("BQ2011", Me.Name & "\ShowHideCols", "NetBill", .Columns("NetBill").Hidden)
                    Call gf_SaveRegSetting("BQ2011", Me.Name & "\ShowHideCols", "Paid", .Columns("Paid").Hidden)
                    Call gf_SaveRegSetting("BQ2011", Me.Name & "\ShowHideCols", "Bal", .Columns("Bal").Hidden)
                    Call gf_SaveRegSetting("BQ2011", Me.Name & "\ShowHideCols", "Foreign", .Columns("Foreign").Hidden)
                    Call gf_SaveRegSetting("BQ2011", Me.Name & "\ShowHideCols", "ProjectJournal", .Columns("ProjectJournal").Hidden)
                End With
            Catch ex As Exception
            End Try
        Else
            Try
                With Me.gridP.DisplayLayout.Bands(0)
                    ' The saved text "True" or "False" is converted to Boolean by late binding. A
                    ' value that cannot be read stops the remaining columns from loading.
                    .Columns("ProjectID").Hidden = gf_GetRegSetting("BQ2011", Me.Name & "\ShowHideCols", "ProjectID", CStr(False))
                    .Columns("Inv #").Hidden = gf_GetRegSetting("BQ2011", Me.Name & "\ShowHideCols", "Inv #", CStr(False))
                    .Columns("Date").Hidden = gf_GetRegSetting("BQ2011", Me.Name & "\ShowHideCols", "Date", CStr(False))
                    .Columns("NetBill").Hidden = gf_GetRegSetting("BQ2011", Me.Name & "\ShowHideCols", "NetBill", CStr(False))
                    .Columns("Paid").Hidden = gf_GetRegSetting("BQ2011", Me.Name & "\ShowHideCols", "Paid", CStr(False))
                    .Columns("Bal").Hidden = gf_GetRegSetting("BQ2011", Me.Name & "\ShowHideCols", "Bal", CStr(False))
                    ' Foreign and ProjectJournal start hidden when nothing is saved yet, while the
                    ' other columns start visible.
                    .Columns("Foreign").Hidden = gf_GetRegSetting("BQ2011", Me.Name & "\ShowHideCols", "Foreign", CStr(True))
                    .Columns("ProjectJournal").Hidden = gf_GetRegSetting("BQ2011", Me.Name & "\ShowHideCols", "ProjectJournal", CStr(True))
                End With
            Catch ex As Exception
            End Try
        End If
    End Sub

    Private Sub txtCliNotes_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtCliNotes.TextChanged, txtCliNotesFake.TextChanged
        fi_ClientChange = True
    End Sub
    ''' <summary>
    ''' Entering the fake box selects all of the real notes text.
    ''' </summary>
    Private Sub txtCliNotes_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtCliNotesFake.Enter
        txtCliNotes.SelectionStart = 0
        txtCliNotes.SelectionLength = Len(txtCliNotes.Text)
    End Sub

    Private Sub mskPayAmt_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles mskPayAmt.TextChanged
        Dim PmtAmt As String
        ' Null characters are stripped for the numeric test and for the formatting.
        PmtAmt = Me.mskPayAmt.Text.Replace(vbNullChar, "").Trim
        If Not IsNumeric(PmtAmt) Then
            ' Any non-numeric entry is shown as zero currency.
            PmtAmt = 0 ' set amount to 0 if incorrect text entered
        Else
            PmtAmt = Me.mskPayAmt.Text.Replace(vbNullChar, "").Trim ' otherwise, set text to entered amount
        End If
        ' update the text below amount field
        lblMskAmt.Text = FormatCurrency(PmtAmt, BQGlobal.DecimalPlaces)
    End Sub

    Private Sub chkHidePaidInv_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkHidePaidInv.Click
        ' The refresh handler is called directly, so a change to the paid-invoice filter reloads
        ' the grid.
        cmdRefresh_Click(False)
    End Sub


End Class
