''' <summary>
''' The QuickBooks download screen. frmMain.QBGetAndLayout only declares a variable of this type; its
''' content is not designed here.
''' </summary>
Public Class frmDL
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()
        Me.Name = "frmDL"
        Me.Text = "Download from QuickBooks"
    End Sub

End Class
