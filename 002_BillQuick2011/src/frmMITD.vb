Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinToolbars

''' <summary>
''' The manual invoice time details screen. frmMain reaches its toolbar (export tool "Send to
''' Excel") and its grid; its content is not designed here.
''' </summary>
Public Class frmMITD
    Inherits System.Windows.Forms.Form

    Private Shared m_vb6FormDefInstance As frmMITD

    ''' <summary>
    ''' The form's one instance. It is the default instance (My.Forms.frmMITD), so frmMITD and
    ''' frmMITD.DefInstance are the same form; a closed form is replaced by a new one.
    ''' </summary>
    Public Shared ReadOnly Property DefInstance() As frmMITD
        Get
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_vb6FormDefInstance = My.Forms.frmMITD
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
    End Property

    Friend WithEvents tbrMITD As New UltraToolbarsManager
    Friend WithEvents gridTD As New UltraGrid

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.tbrMITD.Tools.Add(New ButtonTool("Send to Excel"))
        Me.gridTD.Dock = DockStyle.Fill
        Me.Controls.Add(Me.gridTD)
        Me.Name = "frmMITD"
        Me.Text = "Manual Invoice Time Details"
    End Sub

End Class
