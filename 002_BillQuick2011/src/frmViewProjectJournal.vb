''' <summary>
''' The project journal screen (mnuProjectJournal). frmMain opens it as the default instance;
''' its content is not designed here.
''' </summary>
Public Class frmViewProjectJournal
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()
        Me.Name = "frmViewProjectJournal"
        Me.Text = "Project Journal"
    End Sub

End Class
