' Shows a payee-type choice: each radio button's CheckedChanged handler records its type in the
' public field, and the caller reads that field after the form closes. OK keeps the last recorded
' type, while Cancel overwrites it first.
Imports System.Windows.Forms
Imports BQMessageShow


Public Class frmPayee
    ''' <summary>
    ''' Keeps its previous value if no radio button ever changes.
    ''' </summary>
    Public optionPayeeSelected As BQDialogResult


    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Set before closing so the caller sees Cancel.
        optionPayeeSelected = BQDialogResult.Cancel
        Me.Close()
    End Sub


    Private Sub radioBtnAddClient_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radioBtnAddClient.CheckedChanged
        optionPayeeSelected = BQDialogResult.Client
    End Sub

    Private Sub radioBtnAddVendor_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radioBtnAddVendor.CheckedChanged
        optionPayeeSelected = BQDialogResult.Vendor
    End Sub

    Private Sub radioBtnAddEmployee_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radioBtnAddEmployee.CheckedChanged
        optionPayeeSelected = BQDialogResult.Employee
    End Sub


End Class
