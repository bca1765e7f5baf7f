Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinTabControl

''' <summary>
''' The activity codes screen. frmMain reaches its toolbar (export tool "Export"), its tab
''' control (tab "Activity"), its grid and its refresh; its content is not designed here.
''' </summary>
Public Class frmActivity
    Inherits frmTabGrids

    Private Shared m_vb6FormDefInstance As frmActivity

    ''' <summary>
    ''' The form's one instance. It is the default instance (My.Forms.frmActivity), so frmActivity and
    ''' frmActivity.DefInstance are the same form; a closed form is replaced by a new one.
    ''' </summary>
    Public Shared ReadOnly Property DefInstance() As frmActivity
        Get
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_vb6FormDefInstance = My.Forms.frmActivity
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
    End Property

    Friend WithEvents TabActivity As New UltraTabControl
    Friend WithEvents gridActivity As New UltraGrid

    Public Sub New()
        MyBase.New()
        fp_InitTabs(Me.TabActivity, New String() {"Activity"}, New UltraGrid() {Me.gridActivity})
        Me.Name = "frmActivity"
        Me.Text = "Activity Codes"
    End Sub

    ''' <summary>
    ''' Called by frmMain's refresh timer while this is the active screen. The screen holds no
    ''' list to read again.
    ''' </summary>
    Friend Sub frmActivity_Activated(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

End Class
