''' <summary>
''' The dashboard navigator (the navigator choice "frmDashboard"). frmMain makes a new one each
''' time and only opens it; its content is not designed here.
''' </summary>
Public Class frmDashboard
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()
        Me.Name = "frmDashboard"
        Me.Text = "Dashboard"
    End Sub

End Class
