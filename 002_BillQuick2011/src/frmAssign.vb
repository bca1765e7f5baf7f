Imports Infragistics.Win.UltraWinGrid

''' <summary>
''' The assign screen (kAssign, kProjectSFS, KProjectEFS, kProjectBudget, kProjectEstimate).
''' frmMain opens it as the default instance, hands it the connection, picks the view in
''' cmbViewBy and reaches its grid and refresh; its content is not designed here.
''' </summary>
Public Class frmAssign
    Inherits System.Windows.Forms.Form

    Friend WithEvents gridAssign As New UltraGrid
    Friend WithEvents cmbViewBy As New UltraCombo
    ''' <summary>The connection frmMain hands over (cnGlobal).</summary>
    Friend myConn As System.Data.OleDb.OleDbConnection

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.gridAssign.Dock = DockStyle.Fill
        Me.Controls.Add(Me.gridAssign)
        ' The rows' order is the one frmMain picks them by: Rows(0) to Rows(3).
        Dim ldt_ViewBy As New DataTable
        ldt_ViewBy.Columns.Add("ViewBy")
        For Each ls_View As String In New String() {"Service Fee Schedule", "Expense Fee Schedule", "Budget", "Estimate"}
            ldt_ViewBy.Rows.Add(ls_View)
        Next
        Me.cmbViewBy.DataSource = ldt_ViewBy
        Me.cmbViewBy.Dock = DockStyle.Top
        Me.Controls.Add(Me.cmbViewBy)
        Me.Name = "frmAssign"
        Me.Text = "Assign"
    End Sub

    ''' <summary>
    ''' Called by frmMain's refresh timer while this is the active screen. The screen holds no
    ''' list to read again.
    ''' </summary>
    Friend Sub frmAssign_Activated(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

End Class
