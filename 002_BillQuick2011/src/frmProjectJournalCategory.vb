''' <summary>
''' The project journal categories screen (kJrnlCategory). frmMain only opens it; its content is
''' not designed here.
''' </summary>
Public Class frmProjectJournalCategory
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()
        Me.Name = "frmProjectJournalCategory"
        Me.Text = "Project Journal Categories"
    End Sub

End Class
