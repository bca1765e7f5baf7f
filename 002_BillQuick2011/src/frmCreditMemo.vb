''' <summary>
''' The credit memo screen (kCreditMemo). frmMain only opens it; its content is not designed
''' here.
''' </summary>
Public Class frmCreditMemo
    Inherits System.Windows.Forms.Form

    Private Shared m_vb6FormDefInstance As frmCreditMemo

    ''' <summary>
    ''' The form's one instance. It is the default instance (My.Forms.frmCreditMemo), so frmCreditMemo and
    ''' frmCreditMemo.DefInstance are the same form; a closed form is replaced by a new one.
    ''' </summary>
    Public Shared ReadOnly Property DefInstance() As frmCreditMemo
        Get
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_vb6FormDefInstance = My.Forms.frmCreditMemo
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
    End Property

    Public Sub New()
        MyBase.New()
        Me.Name = "frmCreditMemo"
        Me.Text = "Credit Memo"
    End Sub

End Class
