Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinToolbars

''' <summary>
''' The service fee schedules screen. frmMain reaches its toolbar (export tool "Export"), its
''' grid and its refresh; its content is not designed here.
''' </summary>
Public Class frmFeeShed
    Inherits System.Windows.Forms.Form

    Private Shared m_vb6FormDefInstance As frmFeeShed

    ''' <summary>
    ''' The form's one instance. It is the default instance (My.Forms.frmFeeShed), so frmFeeShed and
    ''' frmFeeShed.DefInstance are the same form; a closed form is replaced by a new one.
    ''' </summary>
    Public Shared ReadOnly Property DefInstance() As frmFeeShed
        Get
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_vb6FormDefInstance = My.Forms.frmFeeShed
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
    End Property

    Friend WithEvents MnuSFS As New UltraToolbarsManager
    Friend WithEvents gridFS As New UltraGrid

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.MnuSFS.Tools.Add(New ButtonTool("Export"))
        Me.gridFS.Dock = DockStyle.Fill
        Me.Controls.Add(Me.gridFS)
        Me.Name = "frmFeeShed"
        Me.Text = "Service Fee Schedules"
    End Sub

    ''' <summary>
    ''' Called by frmMain's refresh timer while this is the active screen. The screen holds no
    ''' list to read again.
    ''' </summary>
    Friend Sub fp_AutoRefreshData()
    End Sub

End Class
