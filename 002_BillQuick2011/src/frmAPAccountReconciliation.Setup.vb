' Runs the AP account reconciliation form from start-up to close, setting it up, preparing each
' statement and saving its settings. The constructor runs fp_InitForm, which applies security,
' fills the account combos and restores saved settings from the registry. Picking a reconciliation
' account in cmbAccounts sets fbIsDebitAccount and the labels, then calls fp_NewStatement, which
' either reloads the latest draft reconciliation or prepares the next serial, and computes the
' beginning balance from cleared transactions. Activated refills the combos when the shared
' account timestamp is newer, and FormClosed saves settings back to the registry.
Imports System.Data.OleDb
Imports Infragistics.Win.UltraWinToolbars

Partial Public Class frmAPAccountReconciliation
  Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

  ''' <summary>
  ''' fp_InitForm is called after InitializeComponent because it reads and sets the designer-created
  ''' controls and toolbar tools.
  ''' </summary>
  Public Sub New()
    MyBase.New()

    'This call is required by the Windows Form Designer.
    InitializeComponent()

    'Add any initialization after the InitializeComponent() call
    fp_InitForm()

  End Sub

  ' This call is required by the Windows Form Designer.
  'Do not modify it using the code editor.
#End Region

#Region " Global Variables "

  ''' <summary>
  ''' One tooltip instance for the form, used for the register-balance button.
  ''' </summary>
  Private lToolTip As New ToolTip
#End Region

#Region " Procedures "
  ''' <summary>
  ''' Security runs first; when read access is denied the combos are never filled and settings are
  ''' not restored. Any exception is silently ignored, so a failure leaves the form partly set up.
  ''' </summary>
  Private Sub fp_InitForm()
    Try

      ' Setup security '
      fp_SetSecurity()
      If Not fbAllowRead Then Exit Sub

      ' Fill the account drop downs '
      gp_FillReconcialiationAccountsOnly(cmbAccounts)
      ' The interest combo is filled with different flags from the service and finance-charge
      ' combos.
      gp_fillAccountsCombo(cmbAccounts_Int, "", True, False, True)
      gp_fillAccountsCombo(cmbAccounts_Ser, "", True, True, False)
      gp_fillAccountsCombo(cmbAccounts_Fin, "", True, True, False)

      ' Get the saved settings from registry '
      fp_Registry(True)


      ' Binds the transaction type list directly to the values of the TransactionType enum.
      cmbTransactionType.DataSource = [Enum].GetValues(GetType(TransactionType))
      ' Focus on Ending Balance textbox '
      txtEndingBalance.Focus()

      ' Set the last refreshed time '
      f_dtLastRefreshedAccounts = Now

      lToolTip.SetToolTip(btnGetLegerBalance, "Get register balance")



      'Hide unnecessary buttons
      gp_HideToolBarTools(TB)


    Catch gobjException As Exception

    End Try
  End Sub

  'The function will check for the form security and enable the tools accordingly.
  Private Sub fp_SetSecurity()
    ' Starts fully permissive; only the branches below turn permissions off.
    Try
      fbAllowRead = True
      fbAllowPrint = True
      fbAllowNew = True

      ' With security off, or for the SUPERVISOR user (compared trimmed and upper-cased), all
      ' three flags stay True and the toolbar is left as designed.
      If (Not gb_SecurityOn) Or (gs_UserID.Trim.ToUpper() = "SUPERVISOR") Then Exit Sub
      'Check main security '
      If gi_MainSec(70) = 0 Or gi_AP_Reconcile(0) = 0 Then

        ' Denying read here makes fp_InitForm stop right after this call.
        MessageBox.Show(My.Resources.MsgPermissions, My.Resources.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        fbAllowRead = False
      Else

        ' Disable New Button '
        If gi_AP_Reconcile(1) = 0 Then
          fbAllowNew = False

          ' Without the second reconcile right, starting the next reconciliation and undoing the
          ' last one are both blocked.
          TB.Tools("kNext").SharedProps.Enabled = False
          TB.Tools("kUndo Last Reconciliation").SharedProps.Enabled = False
        Else
          fbAllowNew = True
          TB.Tools("kNext").SharedProps.Enabled = True
          TB.Tools("kUndo Last Reconciliation").SharedProps.Enabled = True
        End If

        ' Disable print button
        If gi_AP_Reconcile(2) = 0 Then
          ' The third reconcile right controls printing only.
          fbAllowPrint = False
          TB.Tools("kPrint").SharedProps.Enabled = False
        Else
          fbAllowPrint = True
          TB.Tools("kPrint").SharedProps.Enabled = True
        End If

      End If

    Catch gobjException As Exception
      gp_ExceptionHandler(gobjException, False, False)
    End Try

  End Sub

  ''' <summary>
  ''' Shared by the three charge-account combos; row 0 of each list is reserved for adding a new
  ''' account. Sender is used late-bound, so the call fails silently if it has no SelectedRow.
  ''' </summary>
  Private Sub cmbAccounts_Ser_AfterCloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbAccounts_Ser.AfterCloseUp, cmbAccounts_Int.AfterCloseUp, cmbAccounts_Fin.AfterCloseUp
    Try
      If sender.SelectedRow IsNot Nothing AndAlso sender.SelectedRow.Index = 0 Then
        'The user selects the first row for add
        gp_AddNewAccount(0)
        ' Clears the selection so the add row is not left as the chosen account.
        sender.SelectedRow = Nothing
      End If

    Catch ex As Exception

    End Try

  End Sub

  ''' <summary>
  ''' One layout for all four account combos: IDs hidden, account name widened.
  ''' </summary>
  Private Sub cmbAccounts_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbAccounts.InitializeLayout, cmbAccounts_Ser.InitializeLayout, cmbAccounts_Int.InitializeLayout, cmbAccounts_Fin.InitializeLayout
    Try

      With e.Layout
        With .Bands(0)
          .Columns("AccountID").Hidden = True
          ' AccountTypeID is hidden only where the list has that column, so the same handler works
          ' for lists without it.
          If .Columns.Exists("AccountTypeID") Then .Columns("AccountTypeID").Hidden = True
          .Columns("Account").Width = 400

        End With
      End With
    Catch ex As Exception

    End Try

  End Sub

  ''' <summary>
  ''' True reads the settings into the controls, False writes them; all keys sit under "BQ2011" and
  ''' the form name.
  ''' </summary>
  Private Sub fp_Registry(ByRef pIsGet As Boolean)

    Dim lRegKey As String ' Registry key containing the form setting '
    Try
      If pIsGet Then

        lRegKey = GetRegistrySettings.gf_GetRegSetting("BQ2011", Me.Name, "RECON_ACCOUNT", "")
        If lRegKey <> "" Then
          ' Setting Value triggers cmbAccounts_ValueChanged, which loads that account's statement.
          cmbAccounts.Value = lRegKey
        End If
        ' If the saved account is missing from the list, the first row is used; an empty list
        ' clears all four combos.
        If cmbAccounts.SelectedRow Is Nothing Then

          If cmbAccounts.Rows.Count > 0 Then
            cmbAccounts.SelectedRow = cmbAccounts.Rows(0)
          Else
            cmbAccounts.Value = ""
            cmbAccounts_Fin.Value = ""
            cmbAccounts_Int.Value = ""
            cmbAccounts_Ser.Value = ""
          End If
        End If


        ' The stored text is converted to Boolean; the default "1" gives True, so autofit is
        ' checked on first run.
        If GetRegistrySettings.gf_GetRegSetting("BQ2011", Me.Name, "AFC", "1") Then
          CType(TB.Tools("kAutofit"), StateButtonTool).Checked = True
        Else
          CType(TB.Tools("kBestFit"), StateButtonTool).Checked = True
        End If
      Else
        ' Appending "" turns a Nothing value into an empty string before saving.
        GetRegistrySettings.gf_SaveRegSetting("BQ2011", Me.Name, "RECON_ACCOUNT", cmbAccounts.Value & "")
        GetRegistrySettings.gf_SaveRegSetting("BQ2011", Me.Name, "AFC", CType(TB.Tools("kAutofit"), StateButtonTool).Checked)
        ' BFC is written here but fp_Registry(True) does not read it back.
        GetRegistrySettings.gf_SaveRegSetting("BQ2011", Me.Name, "BFC", CType(TB.Tools("kBestFit"), StateButtonTool).Checked)
      End If

    Catch objException As Exception

    End Try

  End Sub

  ''' <summary>
  ''' Reloads the account lists only when g_dtAccounts shows accounts changed after this form last
  ''' loaded them.
  ''' </summary>
  Private Sub frmAPAccountReconciliation_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
    Dim lReconAccount As String
    Dim lServAccount As String
    Dim lIntAccount As String
    Dim lFinAccount As String
    Try
      If f_dtLastRefreshedAccounts < g_dtAccounts Then
        ' Each saved value is written back to the same combo it was read from, whatever the local
        ' variable names suggest.
        lReconAccount = (cmbAccounts.Value)
        lServAccount = cmbAccounts_Int.Value
        lIntAccount = cmbAccounts_Ser.Value
        lFinAccount = cmbAccounts_Fin.Value

        gp_FillReconcialiationAccountsOnly(cmbAccounts)
        gp_fillAccountsCombo(cmbAccounts_Int, "", True, False, True)
        gp_fillAccountsCombo(cmbAccounts_Ser, "", True, True, False)
        gp_fillAccountsCombo(cmbAccounts_Fin, "", True, True, False)

        'Set the last refreshed time '
        f_dtLastRefreshedAccounts = Now
        ' Events are turned off so that restoring values does not fire ValueChanged and reload the
        ' statement, which would discard edits already on screen.
        cmbAccounts.EventManager.AllEventsEnabled = False
        cmbAccounts_Int.EventManager.AllEventsEnabled = False
        cmbAccounts_Ser.EventManager.AllEventsEnabled = False
        cmbAccounts_Fin.EventManager.AllEventsEnabled = False
        cmbAccounts.Value = lReconAccount
        cmbAccounts_Int.Value = lServAccount
        cmbAccounts_Ser.Value = lIntAccount
        cmbAccounts_Fin.Value = lFinAccount
        cmbAccounts.EventManager.AllEventsEnabled = True
        cmbAccounts_Int.EventManager.AllEventsEnabled = True
        cmbAccounts_Ser.EventManager.AllEventsEnabled = True
        cmbAccounts_Fin.EventManager.AllEventsEnabled = True

      End If
    Catch Ex As Exception

    End Try

  End Sub
  ''' <summary>
  ''' Saves the form settings on close, then ends usage tracking if the tracking object exists.
  ''' </summary>
  Private Sub frmAPAccountReconciliation_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

    Try

      fp_Registry(False)

      If Not objBQInstrumentGlobal Is Nothing Then objBQInstrumentGlobal.EndUsageTrack(Me.Name)

    Catch objException As Exception

    End Try

  End Sub

  ''' <summary>
  ''' Account types 4, 13, 5 and 9 get the finance-charge layout and credit-side totals; every other
  ''' type uses service and interest charges with debit-side totals. If no row is active the
  ''' exception is swallowed and nothing is reset.
  ''' </summary>
  Private Sub cmbAccounts_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbAccounts.ValueChanged
    Try
      If Me.cmbAccounts.ActiveRow.Cells("AccountTypeID").Value & "" = "4" _
      OrElse Me.cmbAccounts.ActiveRow.Cells("AccountTypeID").Value & "" = "13" _
      OrElse Me.cmbAccounts.ActiveRow.Cells("AccountTypeID").Value & "" = "5" _
      OrElse Me.cmbAccounts.ActiveRow.Cells("AccountTypeID").Value & "" = "9" Then
        GB_FinanceCharges.Enabled = True
        GB_Service_Int_Charges.Enabled = False
        Me.lblServChgText.Text = "Finance Charge:"
        Me.lblIntEarnedText.Visible = False
        Me.lblIntEarned.Visible = False
        fsGridCreditText = "Charges and Cash Advances"
        fsGridDebitText = "Payments and Credits"
        fbIsDebitAccount = False
      Else
        GB_FinanceCharges.Enabled = False
        GB_Service_Int_Charges.Enabled = True
        Me.lblServChgText.Text = "Service Charge:"
        Me.lblIntEarnedText.Visible = True
        Me.lblIntEarned.Visible = True
        fsGridCreditText = "Checks and Payments"
        fsGridDebitText = "Deposits and other Credits"
        fbIsDebitAccount = True
      End If

      'Initialize totals on label
      cmbAccounts_Ser.Text = ""
      cmbAccounts_Int.Text = ""
      cmbAccounts_Fin.Text = ""
      ' Builds "0.00" with the current decimal separator so CDbl parses it under the current
      ' culture, then shows it as currency.
      txtFinanceChg.Text = CDbl("0" & BQGlobal.DecimalSeperator & "00").ToString("c")
      txtIntEarned.Text = CDbl("0" & BQGlobal.DecimalSeperator & "00").ToString("c")
      txtServCharge.Text = CDbl("0" & BQGlobal.DecimalSeperator & "00").ToString("c")
      lblBeginBalance.Text = CDbl("0" & BQGlobal.DecimalSeperator & "00").ToString("c")


      ' Must come after fbIsDebitAccount is set, because fp_NewStatement uses it to choose the
      ' sign of the beginning balance.
      fp_NewStatement(cmbAccounts.Value)
      fsCurrentReconAccountID = ""
    Catch Ex As System.Exception

    End Try
  End Sub

  ''' <summary>
  ''' Works out the reconciliation serial, loads or starts the statement, then sets the beginning
  ''' balance label.
  ''' </summary>
  Private Sub fp_NewStatement(ByRef pAccountID As String)
    Dim lMaxSerial As String
    Dim lBeginBalance As String
    Dim lSQL As String
    Dim lCommand As OleDbCommand
    Dim lReader As OleDbDataReader
    Dim lPrevReconDate As String
    Try
      ' Single quotes are doubled so the ID can sit inside the SQL string literals below.
      Dim lAccountIDSql As String = Replace(pAccountID, "'", "''")

      ' Get the last reconciliation serial of the account
      lSQL = "SELECT MAX(ReconSerial) FROM Reconciliation WHERE AccountID='" & lAccountIDSql & "';"
      ' An empty result means the account has no reconciliations; a maximum of 3 makes the next
      ' number 4.
      lMaxSerial = gf_ExecuteQueryScalar(lSQL, Nothing, False)
      If lMaxSerial <> "" Then
        fCurrentReconNumber = CInt(lMaxSerial) + 1
      Else
        fCurrentReconNumber = 1
      End If

      If fCurrentReconNumber <> 1 Then
        lSQL = "SELECT StatementDate,EndingBalance,IsDraftRecon,BeginningBalance,ServiceAccountID,InterestAccountID,FCAccountID,ServiceAmount,InterestAmount,FCAmount,ReconID FROM Reconciliation WHERE AccountID='" & lAccountIDSql & "' AND ReconSerial=" & lMaxSerial & ";"
        lCommand = New OleDbCommand
        With lCommand
          .CommandText = lSQL
          .Connection = cnGlobal
        End With
        lReader = lCommand.ExecuteReader()
        While lReader.Read()
          ' IsDraftRecon 0 means the last reconciliation was finished, so a new one is started one
          ' month after its statement date (DateAdd moves 31 Jan to the end of February).
          If lReader("IsDraftRecon") IsNot DBNull.Value AndAlso lReader("IsDraftRecon") = 0 Then
            ' The last reconciliation is complete, start a new one
            If lReader("StatementDate") IsNot DBNull.Value Then
              cmbStatementDate.Value = DateAdd(DateInterval.Month, 1, CDate(lReader("StatementDate")))
              lblPrevReconDate.Text = CStr(CDate(lReader("StatementDate")).Date)
            End If
            txtEndingBalance.Text = ""
            ' A new GUID identifies the reconciliation about to be created.
            fReconID = Guid.NewGuid()
            fbIsDraftRecon = False
          Else
            ' The last reconciliation is a draft, load it
            fCurrentReconNumber = fCurrentReconNumber - 1
            If lReader("StatementDate") IsNot DBNull.Value Then
              cmbStatementDate.Value = lReader("StatementDate")
            End If
            ' For a draft the previous date comes from the serial before it; a draft at serial 1
            ' looks up serial 0, finds nothing and shows "Never".
            lPrevReconDate = gf_ExecuteQueryScalar("SELECT StatementDate FROM Reconciliation WHERE AccountID='" & lAccountIDSql & "' AND ReconSerial=" & CStr(fCurrentReconNumber - 1) & ";", Nothing, False)
            If lPrevReconDate <> "" Then
              ' The last reconciled date is the previous serial's (it showed the draft's own date).
              lblPrevReconDate.Text = CStr(CDate(lPrevReconDate).Date)
            Else
              lblPrevReconDate.Text = "Never"
            End If
            If lReader("EndingBalance") IsNot DBNull.Value Then
              txtEndingBalance.Text = CDbl(lReader("EndingBalance")).ToString("c")
            End If
            If lReader("ServiceAmount") IsNot DBNull.Value Then
              txtServCharge.Text = CDbl(lReader("ServiceAmount")).ToString("c")
            End If
            If lReader("InterestAmount") IsNot DBNull.Value Then
              txtIntEarned.Text = CDbl(lReader("InterestAmount")).ToString("c")
            End If
            If lReader("FCAmount") IsNot DBNull.Value Then
              txtFinanceChg.Text = CDbl(lReader("FCAmount")).ToString("c")
            End If
            If lReader("ReconID") IsNot DBNull.Value Then
              fReconID = CType(lReader("ReconID"), Guid)
            End If
            fbIsDraftRecon = True
          End If
          ' Charge accounts from the last reconciliation are carried forward whether it was a
          ' draft or complete.
          If lReader("ServiceAccountID") IsNot DBNull.Value Then
            cmbAccounts_Ser.Value = lReader("ServiceAccountID")
          End If
          If lReader("InterestAccountID") IsNot DBNull.Value Then
            cmbAccounts_Int.Value = lReader("InterestAccountID")
          End If
          If lReader("FCAccountID") IsNot DBNull.Value Then
            cmbAccounts_Fin.Value = lReader("FCAccountID")
          End If
        End While
        lReader.Close()
        ' Undo is offered whenever at least one reconciliation exists.
        TB.Tools("kUndo Last Reconciliation").SharedProps.Enabled = True
      Else
        lblPrevReconDate.Text = "Never"
        TB.Tools("kUndo Last Reconciliation").SharedProps.Enabled = False
        txtEndingBalance.Text = ""
        fReconID = Guid.NewGuid()
        fbIsDraftRecon = False
      End If

      ' Get the beginning balance from the cleared transactions
      If gs_DataProvider.ToUpper() = "SQL" Then
        ' Debit-style accounts total debits minus credits, others the reverse: debits 500 and
        ' credits 200 give 300 or -300.
        If fbIsDebitAccount Then
          ' Only rows marked cleared (1 or -1) that already belong to a reconciliation count.
          lSQL = "SELECT SUM( ISNULL(DebitAmount,0) - ISNULL(CreditAmount,0)) FROM APTransactionDetails WHERE ThisAccountID='" & lAccountIDSql & "' AND (IsCleared=1 OR IsCleared=-1) AND NOT ReconID IS NULL"
        Else
          lSQL = "SELECT SUM( ISNULL(CreditAmount,0) - ISNULL(DebitAmount,0)) FROM APTransactionDetails WHERE ThisAccountID='" & lAccountIDSql & "' AND (IsCleared=1 OR IsCleared=-1) AND NOT ReconID IS NULL"
        End If
      ElseIf fbIsDebitAccount Then
        ' The non-SQL path uses IIF for nulls and subtracts two separate sums instead of summing
        ' per-row differences.
        lSQL = "SELECT SUM(IIF(DebitAmount IS NULL,0,DebitAmount))- SUM(IIF(CreditAmount IS NULL,0,CreditAmount)) FROM APTransactionDetails WHERE ThisAccountID='" & lAccountIDSql & "' AND (IsCleared=1 OR IsCleared=-1) AND NOT ReconID IS NULL"
      Else
        lSQL = "SELECT SUM(IIF(CreditAmount IS NULL,0,CreditAmount))- SUM(IIF(DebitAmount IS NULL,0,DebitAmount)) FROM APTransactionDetails WHERE ThisAccountID='" & lAccountIDSql & "' AND (IsCleared=1 OR IsCleared=-1) AND NOT ReconID IS NULL"
      End If
      lBeginBalance = gf_ExecuteQueryScalar(lSQL, Nothing, False)
      ' No matching rows return an empty value, shown as a zero balance.
      If lBeginBalance = "" Then
        lblBeginBalance.Text = CDbl("0" & BQGlobal.DecimalSeperator & "00").ToString("c")
      Else
        lblBeginBalance.Text = CDbl(lBeginBalance).ToString("c")
      End If
    Catch ex As Exception

    End Try
  End Sub
#End Region

End Class
