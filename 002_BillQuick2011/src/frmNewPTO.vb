''' <summary>
''' The new paid-time-off request screen that frmMain's refresh timer reaches as
''' My.Forms.frmNewPTO. Only the refresh call is used; its content is not designed here.
''' </summary>
Public Class frmNewPTO
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()
        Me.Name = "frmNewPTO"
        Me.Text = "New Paid Time Off Request"
    End Sub

    ''' <summary>
    ''' Called by frmMain's refresh timer while this is the active screen. The screen holds no
    ''' list to read again.
    ''' </summary>
    Friend Sub frmNewPTO_Activated(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

End Class
