Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinTabControl

''' <summary>
''' The estimates screen. frmMain reaches its toolbar (export tool "Export"), its tab control
''' (tabs "Service" and "Expense"), the grid of each tab and its refresh; its content is not
''' designed here.
''' </summary>
Public Class frmEstimate
    Inherits frmTabGrids

    Private Shared m_vb6FormDefInstance As frmEstimate

    ''' <summary>
    ''' The form's one instance. It is the default instance (My.Forms.frmEstimate), so frmEstimate and
    ''' frmEstimate.DefInstance are the same form; a closed form is replaced by a new one.
    ''' </summary>
    Public Shared ReadOnly Property DefInstance() As frmEstimate
        Get
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_vb6FormDefInstance = My.Forms.frmEstimate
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
        Me.Name = "frmEstimate"
        Me.Text = "Estimates"
    End Sub

    ''' <summary>
    ''' Called by frmMain's refresh timer while this is the active screen. The screen holds no
    ''' list to read again.
    ''' </summary>
    Friend Sub frmEstimate_Activated(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

End Class
