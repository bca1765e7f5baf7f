Imports Infragistics.Win.UltraWinGrid

''' <summary>
''' The reviewer screen. frmMain finds it among the open forms and opens the column chooser of
''' its grid; its content is not designed here.
''' </summary>
Public Class frmReviewer
    Inherits System.Windows.Forms.Form

    Friend WithEvents gridReviewer As New UltraGrid

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.gridReviewer.Dock = DockStyle.Fill
        Me.Controls.Add(Me.gridReviewer)
        Me.Name = "frmReviewer"
        Me.Text = "Reviewer"
    End Sub

End Class
