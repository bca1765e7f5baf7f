Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinToolbars

''' <summary>
''' The invoice review screen (mnuBillingInvoiceReview). frmMain and the reminders reach its
''' toolbar (export tool "Export"), its grid, its filter check boxes, fs_FromReminder and its
''' refresh; its content is not designed here.
''' </summary>
Public Class frmInvRev
    Inherits System.Windows.Forms.Form

    Private Shared m_vb6FormDefInstance As frmInvRev

    ''' <summary>
    ''' The form's one instance. It is the default instance (My.Forms.frmInvRev), so frmInvRev and
    ''' frmInvRev.DefInstance are the same form; a closed form is replaced by a new one.
    ''' </summary>
    Public Shared ReadOnly Property DefInstance() As frmInvRev
        Get
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_vb6FormDefInstance = My.Forms.frmInvRev
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
    End Property

    Friend WithEvents TB As New UltraToolbarsManager
    Friend WithEvents gridIR As New UltraGrid
    Friend WithEvents chkDraftInv As New CheckBox
    Friend WithEvents chkLateFee As New CheckBox
    Friend WithEvents chkUnprinted As New CheckBox
    Private WithEvents pnlFilter As New FlowLayoutPanel
    ''' <summary>The invoice a reminder opens this screen for.</summary>
    Friend fs_FromReminder As String = ""

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.TB.Tools.Add(New ButtonTool("Export"))
        Me.gridIR.Dock = DockStyle.Fill
        Me.Controls.Add(Me.gridIR)
        Me.chkDraftInv.Text = "Draft invoices"
        Me.chkLateFee.Text = "Late fees"
        Me.chkUnprinted.Text = "Unprinted"
        Me.pnlFilter.Controls.AddRange(New Control() {Me.chkDraftInv, Me.chkLateFee, Me.chkUnprinted})
        Me.pnlFilter.Dock = DockStyle.Top
        Me.pnlFilter.Height = 30
        Me.Controls.Add(Me.pnlFilter)
        Me.Name = "frmInvRev"
        Me.Text = "Invoice Review"
    End Sub

    ''' <summary>
    ''' Called by frmMain's refresh timer while this is the active screen. The screen holds no
    ''' list to read again.
    ''' </summary>
    Friend Sub frmInvRev_Activated(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    ''' <summary>
    ''' Called by the reminders after they tick chkDraftInv. The screen holds no entries, so there
    ''' is nothing to do.
    ''' </summary>
    Friend Sub chkDraftInv_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    ''' <summary>
    ''' Called by the reminders after they set the filters. The screen holds no entries, so there is
    ''' nothing to do.
    ''' </summary>
    Friend Sub cmdRefresh_Click()
    End Sub

End Class
