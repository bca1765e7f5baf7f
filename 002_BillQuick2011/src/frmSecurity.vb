''' <summary>
''' The security settings screen (kSetSecurity). frmMain opens it and its refresh timer calls
''' fp_AutoRefreshData; its content is not designed here.
''' </summary>
Public Class frmSecurity
    Inherits System.Windows.Forms.Form

    Private Shared m_vb6FormDefInstance As frmSecurity

    ''' <summary>
    ''' The form's one instance. It is the default instance (My.Forms.frmSecurity), so frmSecurity and
    ''' frmSecurity.DefInstance are the same form; a closed form is replaced by a new one.
    ''' </summary>
    Public Shared ReadOnly Property DefInstance() As frmSecurity
        Get
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_vb6FormDefInstance = My.Forms.frmSecurity
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
    End Property

    Public Sub New()
        MyBase.New()
        Me.Name = "frmSecurity"
        Me.Text = "Security"
    End Sub

    ''' <summary>
    ''' Called by frmMain's refresh timer while this is the active screen. The screen holds no
    ''' list to read again.
    ''' </summary>
    Friend Sub fp_AutoRefreshData()
    End Sub

End Class
