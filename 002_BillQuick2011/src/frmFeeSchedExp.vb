Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinToolbars

''' <summary>
''' The expense fee schedules screen. frmMain reaches its toolbar (export tool "kExport"), its
''' grid and its refresh; its content is not designed here.
''' </summary>
Public Class frmFeeSchedExp
    Inherits System.Windows.Forms.Form

    Private Shared m_vb6FormDefInstance As frmFeeSchedExp

    ''' <summary>
    ''' The form's one instance. It is the default instance (My.Forms.frmFeeSchedExp), so frmFeeSchedExp and
    ''' frmFeeSchedExp.DefInstance are the same form; a closed form is replaced by a new one.
    ''' </summary>
    Public Shared ReadOnly Property DefInstance() As frmFeeSchedExp
        Get
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_vb6FormDefInstance = My.Forms.frmFeeSchedExp
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
    End Property

    Friend WithEvents MnuEFS As New UltraToolbarsManager
    Friend WithEvents gridFSExp As New UltraGrid

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.MnuEFS.Tools.Add(New ButtonTool("kExport"))
        Me.gridFSExp.Dock = DockStyle.Fill
        Me.Controls.Add(Me.gridFSExp)
        Me.Name = "frmFeeSchedExp"
        Me.Text = "Expense Fee Schedules"
    End Sub

    ''' <summary>
    ''' Called by frmMain's refresh timer while this is the active screen. The screen holds no
    ''' list to read again.
    ''' </summary>
    Friend Sub fp_AutoRefreshData()
    End Sub

End Class
