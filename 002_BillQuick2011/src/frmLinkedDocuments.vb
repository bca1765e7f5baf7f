Imports Infragistics.Win.UltraWinGrid

''' <summary>
''' The linked documents screen. frmMain finds it among the open forms and opens the column
''' chooser of its grid; its content is not designed here.
''' </summary>
Public Class frmLinkedDocuments
    Inherits System.Windows.Forms.Form

    Friend WithEvents grdLinkedFiles As New UltraGrid

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.grdLinkedFiles.Dock = DockStyle.Fill
        Me.Controls.Add(Me.grdLinkedFiles)
        Me.Name = "frmLinkedDocuments"
        Me.Text = "Linked Documents"
    End Sub

End Class
