Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinTabControl

''' <summary>
''' The expense codes screen. frmMain reaches its toolbar (export tool "Export"), its tab
''' control (tab "Expense"), its grid and its refresh; its content is not designed here.
''' </summary>
Public Class frmExpense
    Inherits frmTabGrids

    Private Shared m_vb6FormDefInstance As frmExpense

    ''' <summary>
    ''' The form's one instance. It is the default instance (My.Forms.frmExpense), so frmExpense and
    ''' frmExpense.DefInstance are the same form; a closed form is replaced by a new one.
    ''' </summary>
    Public Shared ReadOnly Property DefInstance() As frmExpense
        Get
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_vb6FormDefInstance = My.Forms.frmExpense
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
    End Property

    Friend WithEvents SSTab1 As New UltraTabControl
    Friend WithEvents gridExpense As New UltraGrid

    Public Sub New()
        MyBase.New()
        fp_InitTabs(Me.SSTab1, New String() {"Expense"}, New UltraGrid() {Me.gridExpense})
        Me.Name = "frmExpense"
        Me.Text = "Expense Codes"
    End Sub

    ''' <summary>
    ''' Called by frmMain's refresh timer while this is the active screen. The screen holds no
    ''' list to read again.
    ''' </summary>
    Friend Sub frmExpense_Activated(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

End Class
