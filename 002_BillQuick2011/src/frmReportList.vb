''' <summary>
''' The report list screen (kReportList). frmMain opens it as the default instance; its content
''' is not designed here.
''' </summary>
Public Class frmReportList
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()
        Me.Name = "frmReportList"
        Me.Text = "Report List"
    End Sub

End Class
