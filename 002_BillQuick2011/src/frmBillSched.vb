Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinToolbars

''' <summary>
''' The billing schedule screen (kBS). frmMain reaches its toolbar (export tool "kExport"), its
''' grid and its refresh; its content is not designed here.
''' </summary>
Public Class frmBillSched
    Inherits System.Windows.Forms.Form

    Private Shared m_vb6FormDefInstance As frmBillSched

    ''' <summary>
    ''' The form's one instance. It is the default instance (My.Forms.frmBillSched), so frmBillSched and
    ''' frmBillSched.DefInstance are the same form; a closed form is replaced by a new one.
    ''' </summary>
    Public Shared ReadOnly Property DefInstance() As frmBillSched
        Get
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_vb6FormDefInstance = My.Forms.frmBillSched
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
    End Property

    Friend WithEvents TB As New UltraToolbarsManager
    Friend WithEvents gridProgPay As New UltraGrid

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.TB.Tools.Add(New ButtonTool("kExport"))
        Me.gridProgPay.Dock = DockStyle.Fill
        Me.Controls.Add(Me.gridProgPay)
        Me.Name = "frmBillSched"
        Me.Text = "Billing Schedule"
    End Sub

    ''' <summary>
    ''' Called by frmMain's refresh timer while this is the active screen. The screen holds no
    ''' list to read again.
    ''' </summary>
    Friend Sub frmBillSched_Activated(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

End Class
