''' <summary>
''' The dialog in which the logged-in user changes the password (kChangePassword). frmMain only
''' opens it; its content is not designed here.
''' </summary>
Public Class frmChangeUserPassword
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()
        Me.Name = "frmChangeUserPassword"
        Me.Text = "Change Password"
    End Sub

End Class
