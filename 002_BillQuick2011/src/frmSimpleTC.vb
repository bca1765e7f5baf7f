Imports Infragistics.Win.UltraWinGrid

''' <summary>
''' The simple time card screen. frmMain reaches it as My.Forms.frmSimpleTC (its grid and its
''' refresh); its content is not designed here.
''' </summary>
Public Class frmSimpleTC
    Inherits System.Windows.Forms.Form

    Friend WithEvents gridTESimple As New UltraGrid

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.gridTESimple.Dock = DockStyle.Fill
        Me.Controls.Add(Me.gridTESimple)
        Me.Name = "frmSimpleTC"
        Me.Text = "Time Card (Simple)"
    End Sub

    ''' <summary>
    ''' Called by frmMain's refresh timer while this is the active screen. The screen holds no
    ''' list to read again.
    ''' </summary>
    Friend Sub frmSimpleTC_Activated(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

End Class
