''' <summary>
''' The retainer billing screen. frmMain's refresh timer reaches it through DefInstance; its
''' content is not designed here.
''' </summary>
Public Class frmRetainerBilling
    Inherits System.Windows.Forms.Form

    Private Shared m_vb6FormDefInstance As frmRetainerBilling

    ''' <summary>
    ''' The form's one instance. It is the default instance (My.Forms.frmRetainerBilling), so frmRetainerBilling and
    ''' frmRetainerBilling.DefInstance are the same form; a closed form is replaced by a new one.
    ''' </summary>
    Public Shared ReadOnly Property DefInstance() As frmRetainerBilling
        Get
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_vb6FormDefInstance = My.Forms.frmRetainerBilling
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
    End Property

    Public Sub New()
        MyBase.New()
        Me.Name = "frmRetainerBilling"
        Me.Text = "Retainer Billing"
    End Sub

    ''' <summary>
    ''' Called by frmMain's refresh timer while this is the active screen. The screen holds no
    ''' list to read again.
    ''' </summary>
    Friend Sub frmRetainerBilling_Activated(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

End Class
