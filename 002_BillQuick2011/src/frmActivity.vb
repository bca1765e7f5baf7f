Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.UltraWinTabControl

''' <summary>
''' The activity codes screen. frmMain reaches its toolbar (export tool "Export"), its tab
''' control (tab "Activity"), its grid and its refresh; its content is not designed here.
''' </summary>
Public Class frmActivity
    Inherits System.Windows.Forms.Form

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

    Friend WithEvents TB As New UltraToolbarsManager
    Friend WithEvents TabActivity As New UltraTabControl
    Friend WithEvents gridActivity As New UltraGrid

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.TB.Tools.Add(New ButtonTool("Export"))
        Me.TabActivity.Dock = DockStyle.Fill
        Me.TabActivity.Tabs.Add("Activity", "Activity")
        Me.gridActivity.Dock = DockStyle.Fill
        Me.TabActivity.Tabs("Activity").TabPage.Controls.Add(Me.gridActivity)
        Me.TabActivity.SelectedTab = Me.TabActivity.Tabs(0)
        Me.Controls.Add(Me.TabActivity)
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
