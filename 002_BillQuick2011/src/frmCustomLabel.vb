''' <summary>
''' The custom labels screen (mnuCustomLabel). frmMain opens it unless NoAccess is set; its
''' content is not designed here.
''' </summary>
Public Class frmCustomLabel
    Inherits System.Windows.Forms.Form

    Private Shared m_vb6FormDefInstance As frmCustomLabel

    ''' <summary>
    ''' The form's one instance. It is the default instance (My.Forms.frmCustomLabel), so frmCustomLabel and
    ''' frmCustomLabel.DefInstance are the same form; a closed form is replaced by a new one.
    ''' </summary>
    Public Shared ReadOnly Property DefInstance() As frmCustomLabel
        Get
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_vb6FormDefInstance = My.Forms.frmCustomLabel
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
    End Property

    Public Sub New()
        MyBase.New()
        Me.Name = "frmCustomLabel"
        Me.Text = "Custom Labels"
    End Sub

    ''' <summary>
    ''' Read by frmMain before Show; True would dispose the form unshown. No right in the security
    ''' arrays guards this screen, so access is never refused.
    ''' </summary>
    Friend ReadOnly Property NoAccess() As Boolean
        Get
            Return False
        End Get
    End Property

End Class
