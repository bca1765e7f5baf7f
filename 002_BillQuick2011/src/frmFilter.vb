''' <summary>
''' The filter screen that frmMain's refresh timer reaches as My.Forms.frmFilter. Only the
''' refresh call is used; its content is not designed here.
''' </summary>
Public Class frmFilter
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()
        Me.Name = "frmFilter"
        Me.Text = "Filter"
    End Sub

    ''' <summary>
    ''' Called by frmMain's refresh timer while this is the active screen. The screen holds no
    ''' list to read again.
    ''' </summary>
    Friend Sub frmFilter_Activated(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

End Class
