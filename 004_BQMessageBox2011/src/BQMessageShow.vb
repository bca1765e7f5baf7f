''' <summary>
''' The part's message box. frmPayee answers with a BQDialogResult.
''' </summary>
Public Class BQMessageShow

    Public Enum BQDialogResult
        Cancel
        Client
        Vendor
        Employee
    End Enum

End Class
