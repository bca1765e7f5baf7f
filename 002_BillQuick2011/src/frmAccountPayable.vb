''' <summary>
''' The accounts payable screen. Pay Vendor Bills sets fbTransactionAgainstAPEditedOrAdded after
''' it records payments; its content is not designed here.
''' </summary>
Public Class frmAccountPayable
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()
        Me.Name = "frmAccountPayable"
        Me.Text = "Accounts Payable"
    End Sub

    ''' <summary>
    ''' Set by frmAPPayVendorBill when it has added or changed an accounts payable transaction,
    ''' so that this screen knows its list is out of date. It is Shared: the flag is set whether or
    ''' not the screen is open.
    ''' </summary>
    Friend Shared fbTransactionAgainstAPEditedOrAdded As Boolean

End Class
