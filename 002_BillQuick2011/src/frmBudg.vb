Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.UltraWinTabControl

''' <summary>
''' The budgets screen. frmMain reaches its toolbar (export tool "Export"), its tab control
''' (tabs "Service" and "Expense"), the grid of each tab and its refresh; its content is not
''' designed here.
''' </summary>
Public Class frmBudg
    Inherits System.Windows.Forms.Form

    Private Shared m_vb6FormDefInstance As frmBudg

    ''' <summary>
    ''' The form's one instance. It is the default instance (My.Forms.frmBudg), so frmBudg and
    ''' frmBudg.DefInstance are the same form; a closed form is replaced by a new one.
    ''' </summary>
    Public Shared ReadOnly Property DefInstance() As frmBudg
        Get
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_vb6FormDefInstance = My.Forms.frmBudg
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
    End Property

    Friend WithEvents TB As New UltraToolbarsManager
    Friend WithEvents tabBudget As New UltraTabControl
    Friend WithEvents gridBudgetActivity As New UltraGrid
    Friend WithEvents gridBudgetExpense As New UltraGrid

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.TB.Tools.Add(New ButtonTool("Export"))
        Me.tabBudget.Dock = DockStyle.Fill
        Me.tabBudget.Tabs.Add("Service", "Service")
        Me.gridBudgetActivity.Dock = DockStyle.Fill
        Me.tabBudget.Tabs("Service").TabPage.Controls.Add(Me.gridBudgetActivity)
        Me.tabBudget.Tabs.Add("Expense", "Expense")
        Me.gridBudgetExpense.Dock = DockStyle.Fill
        Me.tabBudget.Tabs("Expense").TabPage.Controls.Add(Me.gridBudgetExpense)
        Me.tabBudget.SelectedTab = Me.tabBudget.Tabs(0)
        Me.Controls.Add(Me.tabBudget)
        Me.Name = "frmBudg"
        Me.Text = "Budgets"
    End Sub

    ''' <summary>
    ''' Called by frmMain's refresh timer while this is the active screen. The screen holds no
    ''' list to read again.
    ''' </summary>
    Friend Sub frmBudg_Activated(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

End Class
