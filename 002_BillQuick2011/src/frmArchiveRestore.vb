Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinToolbars

''' <summary>
''' The archive and restore screen (mnuArchive). frmMain reaches its toolbar (export tool "Send
''' to Excel"), its grid and NoArchive; its content is not designed here.
''' </summary>
Public Class frmArchiveRestore
    Inherits System.Windows.Forms.Form

    Private Shared m_vb6FormDefInstance As frmArchiveRestore

    ''' <summary>
    ''' The form's one instance. It is the default instance (My.Forms.frmArchiveRestore), so frmArchiveRestore and
    ''' frmArchiveRestore.DefInstance are the same form; a closed form is replaced by a new one.
    ''' </summary>
    Public Shared ReadOnly Property DefInstance() As frmArchiveRestore
        Get
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_vb6FormDefInstance = My.Forms.frmArchiveRestore
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
    End Property

    Friend WithEvents tbrAR As New UltraToolbarsManager
    Friend WithEvents GridProjCli As New UltraGrid

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.tbrAR.Tools.Add(New ButtonTool("Send to Excel"))
        Me.GridProjCli.Dock = DockStyle.Fill
        Me.Controls.Add(Me.GridProjCli)
        Me.Name = "frmArchiveRestore"
        Me.Text = "Archive and Restore"
    End Sub

    ''' <summary>
    ''' Read by frmMain before Show; True would dispose the form unshown. The screen has nothing
    ''' that stops archiving, so it is always False.
    ''' </summary>
    Friend ReadOnly Property NoArchive() As Boolean
        Get
            Return False
        End Get
    End Property

End Class
