Imports Infragistics.Win.UltraWinGrid

''' <summary>
''' The search screen. frmMain reaches its grid and the label whose Enabled state enables the
''' main menu's export; its content is not designed here.
''' </summary>
Public Class frmSearch
    Inherits System.Windows.Forms.Form

    Private Shared m_vb6FormDefInstance As frmSearch

    ''' <summary>
    ''' The form's one instance. It is the default instance (My.Forms.frmSearch), so frmSearch and
    ''' frmSearch.DefInstance are the same form; a closed form is replaced by a new one.
    ''' </summary>
    Public Shared ReadOnly Property DefInstance() As frmSearch
        Get
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_vb6FormDefInstance = My.Forms.frmSearch
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
    End Property

    Friend WithEvents gridDetails As New UltraGrid
    Friend WithEvents lblSeacrch As New Label

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.gridDetails.Dock = DockStyle.Fill
        Me.Controls.Add(Me.gridDetails)
        Me.lblSeacrch.Dock = DockStyle.Top
        Me.lblSeacrch.Text = "Search"
        Me.Controls.Add(Me.lblSeacrch)
        Me.Name = "frmSearch"
        Me.Text = "Search"
    End Sub

End Class
