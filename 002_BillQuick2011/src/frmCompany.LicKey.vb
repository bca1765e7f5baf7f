Option Strict Off
Option Explicit On

Imports Infragistics.Win.UltraWinEditors
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinToolbars
Imports Microsoft.VisualBasic.PowerPacks
Imports Infragistics.Shared


Partial Public Class frmCompany
    Inherits System.Windows.Forms.Form

#Region "Event Procedures"
    '**********************************************************************
    ' Procedure Name            :   cmdApplyMsgOnInvoice_Click
    ' Purpose                   :   This procedure contains the code for Apply Message To Client And Projects
    ' Created Date              :   05 Jun 2011
    '*********************************************************************
    Private Sub cmdApplyMsgOnInvoice_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdApplyMsgOnInvoice.Click
        ' The message is trimmed and passed through gf_CleanString before being placed in every
        ' UPDATE below, so the same cleaned text reaches both the Client and Project tables.
        Dim sSQLCmd As String
        Dim lMsg As String
        Dim strInvMsg As String = gf_CleanString(txtMessageOnInvoice.Text.Trim())

        ' A blank message can only clear everything, so a two-button prompt is used, and its
        ' default is No so that pressing Enter changes nothing.
        If strInvMsg = "" Then
            lMsg = "Are you sure you want to set blank 'Message on Invoice' to all existing " & gs_Client_CusLabels(0) & "(s) and " & gs_Project_CusLabels(0) & "(s)?"
            ' The answer is kept in the form's DialogResult and compared on the next line; No
            ' leaves both tables untouched.
            Me.DialogResult = MessageBox.Show(lMsg, My.Resources.ApplicationName, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
            If (Me.DialogResult = Windows.Forms.DialogResult.Yes) Then
                sSQLCmd = "UPDATE Client SET MessageOnInvoice = '" & strInvMsg & "';"
                gf_ExecuteQuery(sSQLCmd, cnGlobal)
                sSQLCmd = "UPDATE Project SET MessageOnInvoice = '" & strInvMsg & "';"
                gf_ExecuteQuery(sSQLCmd, cnGlobal)
                mdlGProc.gp_ShowConfirmMessage(My.Resources.MsgDataUpdated, True, True)
            End If
        Else
            ' A non-blank message offers three outcomes: Yes fills only blank or null messages, No
            ' overwrites every row, and Cancel (the default) skips all updates.
            lMsg = "Would you like to apply this Message on Invoice to all current " & gs_Client_CusLabels(0) & "(s) and " & gs_Project_CusLabels(0) & "(s)?"
            lMsg = lMsg & vbCrLf & vbCrLf
            lMsg = lMsg & "Press 'Yes' for " & gs_Client_CusLabels(0) & "(s) and " & gs_Project_CusLabels(0) & "(s) with blank Invoice Messages or"
            lMsg = lMsg & vbCrLf
            lMsg = lMsg & "Press 'No' for all " & gs_Client_CusLabels(0) & "(s) and " & gs_Project_CusLabels(0) & "(s)."
            Me.DialogResult = MessageBox.Show(lMsg, My.Resources.ApplicationName, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button3)
            If (Me.DialogResult = Windows.Forms.DialogResult.Yes) Then
                ' Both an empty string and NULL count as blank, so rows that never had a message
                ' are filled as well.
                sSQLCmd = "UPDATE Client SET MessageOnInvoice = '" & strInvMsg & "' WHERE MessageOnInvoice ='' OR MessageOnInvoice IS NULL;"
                gf_ExecuteQuery(sSQLCmd, cnGlobal)
                sSQLCmd = "UPDATE Project SET MessageOnInvoice = '" & strInvMsg & "' WHERE MessageOnInvoice ='' OR MessageOnInvoice IS NULL;"
                gf_ExecuteQuery(sSQLCmd, cnGlobal)
                mdlGProc.gp_ShowConfirmMessage(My.Resources.MsgDataUpdated, True, True)
            ElseIf (Me.DialogResult = Windows.Forms.DialogResult.No) Then
                sSQLCmd = "UPDATE Client SET MessageOnInvoice = '" & strInvMsg & "';"
                gf_ExecuteQuery(sSQLCmd, cnGlobal)
                sSQLCmd = "UPDATE Project SET MessageOnInvoice = '" & strInvMsg & "';"
                gf_ExecuteQuery(sSQLCmd, cnGlobal)
                mdlGProc.gp_ShowConfirmMessage(My.Resources.MsgDataUpdated, True, True)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Validation starts only when an edit ends on a cell and the row's key column (cell 1) holds
    ''' something.
    ''' </summary>
    Private Sub gridLic_AfterExitEditMode(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridLic.AfterExitEditMode
        If gridLic.ActiveCell Is Nothing Then Exit Sub
        If gridLic.ActiveRow.Cells(1).Text.Trim = "" Then Exit Sub
        ' The grid event with id 9 is switched off while the key is checked and the row is
        ' changed, and it is switched back on afterwards whether or not the key is valid.
        gridLic.EventManager.SetEnabled(CType(9, Infragistics.Win.UltraWinGrid.GridEventIds), False)
        ' The key is checked against the company name, the product in cell 0 and the application's
        ' resource codes. On success, cell 2 receives the paid-user count held in
        ' gvi_NumOfPaidUsers.
        If TimeLockRegLic.gf_ValidateLicenseKey(txtCoName.Text.Trim, gridLic.ActiveRow.Cells(0).Text.Trim, My.Resources.ApplicationName, My.Resources.ProductAppendCode, gridLic.ActiveRow.Cells(1).Text.Trim) Then
            gridLic.ActiveRow.Cells(2).Value = gvi_NumOfPaidUsers
            mdlGProc.gp_ShowConfirmMessage("License key for the selected product validated successfully.", False, True)
        End If
        gridLic.EventManager.SetEnabled(CType(9, GridEventIds), True)
    End Sub

    Private Sub gridLic_BeforeRowUpdate(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.CancelableRowEventArgs) Handles gridLic.BeforeRowUpdate
        ' A key that is blank after trimming is saved as a database null rather than as spaces.
        If e.Row.Cells(1).Text.Trim = "" Then
            e.Row.Cells(1).Value = System.DBNull.Value
        Else
            ' Every capital letter O becomes a zero, so "AB0O1" is saved as "AB001"; lowercase o
            ' is left as it is.
            e.Row.Cells(1).Value = e.Row.Cells(1).Text.Replace("O", "0")
        End If
    End Sub

    '**********************************************************************
    ' Procedure Name            :   lnkPurchaseLicense_LinkClicked
    ' Purpose                   :   This procedure contains the code for Purchase Link
    ' Created Date              :   07 Jun 2011
    '*********************************************************************
    Private Sub lnkPurchaseLicense_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkPurchaseLicense.LinkClicked
        On Error Resume Next
        Dim strURL As String
        ' A non-empty Tag on the link replaces the default address, which is built from the
        ' product code.
        If lnkPurchaseLicense.Tag <> "" Then
            strURL = lnkPurchaseLicense.Tag
        Else
            strURL = "http://www.billing-vendor.example/Licenses.asp?src=" & My.Resources.ProductCode
        End If

        ' The browser opens only when the clicked link shows some text.
        If sender.Text.Trim <> "" Then
            Dim psi As New ProcessStartInfo(strURL)
            Process.Start(psi)
        End If
    End Sub

    Private Sub txtLicKey_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtLicKey.KeyPress
        Try
            ' Spaces are dropped as they are typed, and a capital O is typed as a zero; this
            ' matches the replacement made when a grid row is saved.
            If e.KeyChar = " " Then
                e.Handled = True
            ElseIf e.KeyChar = "O" Or e.KeyChar = "0" Then
                e.KeyChar = "0"
            End If
        Catch ex As Exception
        End Try

    End Sub
    Private Sub txtLicKey_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLicKey.TextChanged
        ' InitializeComponent sets the key's mask text before the toolbar has its tools.
        If Not TB.Tools.Exists("kValidate") Then Exit Sub
        ' The validate link is shown only while the toolbar's kValidate tool is enabled.
        lnkValidate.Visible = TB.Tools("kValidate").SharedProps.Enabled
    End Sub
    Private Sub frmCompany_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        ' The link starts hidden each time the form is shown, and it appears only after the key
        ' text changes.
        lnkValidate.Visible = False
    End Sub

    Private Sub Label21_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkValidate.LinkClicked
        ' Clicking the link runs the same validation as the validate command.
        cmdValidate_Click()
    End Sub
#End Region


End Class
