Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinToolbars

''' <summary>
''' The grouping screen. frmMain reaches its toolbar (export tool "Export") and its grid; its
''' content is not designed here.
''' </summary>
Public Class frmGrouping
    Inherits System.Windows.Forms.Form

    Private Shared m_vb6FormDefInstance As frmGrouping

    ''' <summary>
    ''' The form's one instance. It is the default instance (My.Forms.frmGrouping), so frmGrouping and
    ''' frmGrouping.DefInstance are the same form; a closed form is replaced by a new one.
    ''' </summary>
    Public Shared ReadOnly Property DefInstance() As frmGrouping
        Get
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_vb6FormDefInstance = My.Forms.frmGrouping
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
    End Property

    Friend WithEvents TB As New UltraToolbarsManager
    Friend WithEvents gridGrouped As New UltraGrid

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.TB.Tools.Add(New ButtonTool("Export"))
        Me.gridGrouped.Dock = DockStyle.Fill
        Me.Controls.Add(Me.gridGrouped)
        Me.Name = "frmGrouping"
        Me.Text = "Grouping"
    End Sub

End Class
