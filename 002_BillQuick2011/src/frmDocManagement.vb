''' <summary>
''' The document management screen (mnuDocManagement). frmMain keeps one in its field fDocMang
''' and only opens it; its content is not designed here.
''' </summary>
Public Class frmDocManagement
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()
        Me.Name = "frmDocManagement"
        Me.Text = "Document Management"
    End Sub

    ''' <summary>
    ''' Read by frmMain after Show. The menu checks the user's rights before it opens the screen,
    ''' so the screen itself refuses nothing.
    ''' </summary>
    Friend fbAllowRead As Boolean = True

End Class
