Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinToolbars

''' <summary>
''' The client contacts screen. frmMain reaches its toolbar (export tool "Excel"), its grid and
''' its refresh; its content is not designed here.
''' </summary>
Public Class frmCliCon
    Inherits System.Windows.Forms.Form

    Private Shared m_vb6FormDefInstance As frmCliCon

    ''' <summary>
    ''' The form's one instance. It is the default instance (My.Forms.frmCliCon), so frmCliCon and
    ''' frmCliCon.DefInstance are the same form; a closed form is replaced by a new one.
    ''' </summary>
    Public Shared ReadOnly Property DefInstance() As frmCliCon
        Get
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_vb6FormDefInstance = My.Forms.frmCliCon
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
    End Property

    Friend WithEvents TB As New UltraToolbarsManager
    Friend WithEvents grdCliCon As New UltraGrid

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.TB.Tools.Add(New ButtonTool("Excel"))
        Me.grdCliCon.Dock = DockStyle.Fill
        Me.Controls.Add(Me.grdCliCon)
        Me.Name = "frmCliCon"
        Me.Text = "Client Contacts"
    End Sub

    ''' <summary>
    ''' Called by frmMain's refresh timer while this is the active screen. The screen holds no
    ''' list to read again.
    ''' </summary>
    Friend Sub frmCliCon_Activated(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

End Class
