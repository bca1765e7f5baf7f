Imports Infragistics.Win.UltraWinGrid

''' <summary>
''' The simple expense log screen. frmMain reaches it as My.Forms.frmSimpleEL (its grid and its
''' refresh); its content is not designed here.
''' </summary>
Public Class frmSimpleEL
    Inherits System.Windows.Forms.Form

    Friend WithEvents gridELSimple As New UltraGrid

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.gridELSimple.Dock = DockStyle.Fill
        Me.Controls.Add(Me.gridELSimple)
        Me.Name = "frmSimpleEL"
        Me.Text = "Expense Log (Simple)"
    End Sub

    ''' <summary>
    ''' Called by frmMain's refresh timer while this is the active screen. The screen holds no
    ''' list to read again.
    ''' </summary>
    Friend Sub frmSimpleEL_Activated(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

End Class
