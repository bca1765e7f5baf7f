''' <summary>
''' Dialog that lets the user pick an account whose register will be opened, checks the user's
''' permission for that account's type, and hands the chosen account's ID and type back through two
''' public fields for the caller to read after the form closes. On load it fills the combo, restores
''' the last chosen account from the registry and starts usage tracking. On close it saves the combo
''' text and ends tracking. Only a permitted selection with OK sets the fields; Cancel leaves them
''' unchanged.
''' </summary>
Public Class frmAPOpenRegister
    '
    '
    'Public variables
    Public fAccountID As String
    Public fAccountType As String
    '
    Private Sub frmAPOpenRegister_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        '
        '**************************************
        'Close Processing
        '*************************************
        '
        Try
            ' Any exception from saving is swallowed so that closing and ending the tracking below
            ' still run.
            gf_SaveRegSetting("BQ2011", Me.Name, "cmbAccounts", cmbAccounts.Text)
        Catch ex As Exception

        End Try

        'End Tracking
        If Not objBQInstrumentGlobal Is Nothing Then
            objBQInstrumentGlobal.EndUsageTrack(Me.Name)
        End If

        '
    End Sub

    Private Sub frmOpenRegister_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '
        '********************
        ' Initialize and Load Combos and read registry Settings
        '********************
        '
        gp_HideToolBarTools(TB)
        Me.BackColor = gc_FormColor
        '
        'Load combos
        Call gp_FillAccounts_RegisterOnly(cmbAccounts)
        'Read registry Settings
        Dim ls_SavedAccount As String
        '
        ls_SavedAccount = gf_GetRegSetting("BQ2011", Me.Name, "cmbAccounts", "")
        ' An empty saved value means nothing was stored, so the combo keeps its default state.
        If ls_SavedAccount <> "" Then
            cmbAccounts.Text = ls_SavedAccount
        End If
        'Start Tracking
        If Not objBQInstrumentGlobal Is Nothing Then
            objBQInstrumentGlobal.StartUsageTrack(Me.Name)
        End If

    End Sub

    Private Sub cmbAccounts_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbAccounts.InitializeLayout
        gp_SetColorScheme(sender, True, True, False, False, 10, 0)
        With e.Layout.Bands(0)
            ' The ID columns are only hidden from view, so the OK handler can still read
            ' AccountTypeID from the selected row.
            .Columns("AccountID").Hidden = True
            .Columns("AccountTypeID").Hidden = True
        End With
        ' DropDownList stops free typing, so the user can only choose rows from the list.
        cmbAccounts.DropDownStyle = Infragistics.Win.UltraWinGrid.UltraComboStyle.DropDownList
        sender.DisplayLayout.AutoFitStyle = mdlGDecl.AF_STYLE.ResizeAllColumns
    End Sub

    Private Sub TB_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles TB.ToolClick
        Dim issues As String
        Select Case e.Tool.Key
            Case "kOk"
                If Not cmbAccounts.SelectedRow Is Nothing Then
                    ' Each account type maps to one or more gi_MainSec slots, and a zero in any
                    ' required slot denies access. For example, type 4 with slot 66 set to 1 but
                    ' slot 67 set to 0 still sets issues and blocks the register.
                    Select Case cmbAccounts.SelectedRow.Cells("AccountTypeID").Value
                        Case Is = 0
                            If gi_MainSec(62) = 0 Then
                                issues = "Accounts Payable"
                            End If
                        Case Is = 1
                            If gi_MainSec(63) = 0 Then
                                issues = "Accounts Receivable"
                            End If
                        Case Is = 2
                            If gi_MainSec(65) = 0 Then
                                issues = "Bank Account"
                            End If
                        Case Is = 4
                            If gi_MainSec(66) = 0 Or gi_MainSec(67) = 0 Then
                                issues = "Credit Card Account"
                            End If
                        Case Else
                            If gi_MainSec(61) = 0 Or gi_MainSec(64) = 0 Or gi_MainSec(68) = 0 Then
                                issues = "Account Journal"
                            End If
                    End Select
                    ' issues is only assigned on denial; otherwise it stays Nothing, which Visual
                    ' Basic treats as equal to an empty string.
                    If issues <> "" Then
                        MessageBox.Show("You do not have permission to view " & issues, My.Resources.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                    Me.fAccountID = cmbAccounts.Value
                    ' The type returned is the "Account Type" column, not the numeric
                    ' AccountTypeID used in the permission check.
                    Me.fAccountType = cmbAccounts.SelectedRow.Cells("Account Type").Value
                Else
                    MessageBox.Show("Please choose an Account for the Register", My.Resources.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                Me.Close()
            Case "kCancel"
                Me.Close()
            Case "kHelp"
                Call gp_ShowHelp(109, Me)
        End Select
    End Sub

End Class
