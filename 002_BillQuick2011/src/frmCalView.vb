Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinToolbars

''' <summary>
''' The calendar view of time entries. frmMain reaches its toolbar (export tool "Excel"), its
''' grid, its refresh and Edit, Delete; its content is not designed here.
''' </summary>
Public Class frmCalView
    Inherits System.Windows.Forms.Form

    Private Shared m_vb6FormDefInstance As frmCalView

    ''' <summary>
    ''' The form's one instance. It is the default instance (My.Forms.frmCalView), so frmCalView and
    ''' frmCalView.DefInstance are the same form; a closed form is replaced by a new one.
    ''' </summary>
    Public Shared ReadOnly Property DefInstance() As frmCalView
        Get
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_vb6FormDefInstance = My.Forms.frmCalView
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
    End Property

    Friend WithEvents TB As New UltraToolbarsManager
    Friend WithEvents gridWV As New UltraGrid

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.TB.Tools.Add(New ButtonTool("Excel"))
        Me.gridWV.Dock = DockStyle.Fill
        Me.Controls.Add(Me.gridWV)
        Me.Name = "frmCalView"
        Me.Text = "Calendar View"
    End Sub

    ''' <summary>
    ''' Edit, Delete on the main menu while this is the active screen. The screen holds no entries,
    ''' so there is nothing to do.
    ''' </summary>
    Friend Sub fp_DeleteEntry()
    End Sub

    ''' <summary>
    ''' Called by frmMain's refresh timer while this is the active screen. The screen holds no
    ''' entries, so there is nothing to do.
    ''' </summary>
    Friend Sub fp_RefreshData()
    End Sub

End Class
