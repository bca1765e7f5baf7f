Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinToolbars

''' <summary>
''' The manual invoice expense details screen. frmMain reaches its toolbar (export tool "Send to
''' Excel") and its grid; its content is not designed here.
''' </summary>
Public Class frmMIED
    Inherits System.Windows.Forms.Form

    Private Shared m_vb6FormDefInstance As frmMIED

    ''' <summary>
    ''' The form's one instance. It is the default instance (My.Forms.frmMIED), so frmMIED and
    ''' frmMIED.DefInstance are the same form; a closed form is replaced by a new one.
    ''' </summary>
    Public Shared ReadOnly Property DefInstance() As frmMIED
        Get
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_vb6FormDefInstance = My.Forms.frmMIED
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
    End Property

    Friend WithEvents tbrMIED As New UltraToolbarsManager
    Friend WithEvents gridED As New UltraGrid

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.tbrMIED.Tools.Add(New ButtonTool("Send to Excel"))
        Me.gridED.Dock = DockStyle.Fill
        Me.Controls.Add(Me.gridED)
        Me.Name = "frmMIED"
        Me.Text = "Manual Invoice Expense Details"
    End Sub

End Class
