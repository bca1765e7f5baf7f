Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinToolbars

''' <summary>
''' The manual invoice screen (mnuBillingManInv). frmMain reaches its toolbar (export tool
''' "Export"), its grid and its refresh; its content is not designed here.
''' </summary>
Public Class frmManInv
    Inherits System.Windows.Forms.Form

    Private Shared m_vb6FormDefInstance As frmManInv

    ''' <summary>
    ''' The form's one instance. It is the default instance (My.Forms.frmManInv), so frmManInv and
    ''' frmManInv.DefInstance are the same form; a closed form is replaced by a new one.
    ''' </summary>
    Public Shared ReadOnly Property DefInstance() As frmManInv
        Get
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_vb6FormDefInstance = My.Forms.frmManInv
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
    End Property

    Friend WithEvents PopUpMI As New UltraToolbarsManager
    Friend WithEvents gridManInv As New UltraGrid

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.PopUpMI.Tools.Add(New ButtonTool("Export"))
        Me.gridManInv.Dock = DockStyle.Fill
        Me.Controls.Add(Me.gridManInv)
        Me.Name = "frmManInv"
        Me.Text = "Manual Invoice"
    End Sub

    ''' <summary>
    ''' Called by frmMain's refresh timer while this is the active screen. The screen holds no
    ''' list to read again.
    ''' </summary>
    Friend Sub frmManInv_Activated(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

End Class
