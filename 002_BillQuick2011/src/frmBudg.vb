Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.UltraWinTabControl

''' <summary>
''' What the budgets, estimates, activity codes and expense codes screens share: a toolbar with
''' the export tool "Export" and a tab control filling the form, whose tabs each hold one grid.
''' Each form hands its tab control, tab keys and grids to fp_InitTabs.
''' </summary>
Public MustInherit Class frmTabGrids
    Inherits System.Windows.Forms.Form

    Friend WithEvents TB As New UltraToolbarsManager

    Protected Sub fp_InitTabs(ByVal pTab As UltraTabControl, ByVal psKeys() As String, ByVal pGrids() As UltraGrid)
        Me.TB.Tools.Add(New ButtonTool("Export"))
        pTab.Dock = DockStyle.Fill
        For li As Integer = 0 To psKeys.Length - 1
            pTab.Tabs.Add(psKeys(li), psKeys(li))
            pGrids(li).Dock = DockStyle.Fill
            pTab.Tabs(psKeys(li)).TabPage.Controls.Add(pGrids(li))
        Next
        pTab.SelectedTab = pTab.Tabs(0)
        Me.Controls.Add(pTab)
    End Sub

End Class

''' <summary>
''' The budgets screen. frmMain reaches its toolbar (export tool "Export"), its tab control
''' (tabs "Service" and "Expense"), the grid of each tab and its refresh; its content is not
''' designed here.
''' </summary>
Public Class frmBudg
    Inherits frmTabGrids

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

    Friend WithEvents tabBudget As New UltraTabControl
    Friend WithEvents gridBudgetActivity As New UltraGrid
    Friend WithEvents gridBudgetExpense As New UltraGrid

    Public Sub New()
        MyBase.New()
        fp_InitTabs(Me.tabBudget, New String() {"Service", "Expense"}, New UltraGrid() {Me.gridBudgetActivity, Me.gridBudgetExpense})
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
