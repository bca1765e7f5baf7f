''' <summary>
''' The standard reports screen; the Standard Reports and More Reports menus open its one
''' instance. Its content is not designed here.
''' </summary>
Public Class frmReports
    Inherits System.Windows.Forms.Form

    Private Shared m_vb6FormDefInstance As frmReports

    ''' <summary>
    ''' The form's one instance. It is the default instance (My.Forms.frmReports), so frmReports and
    ''' frmReports.DefInstance are the same form; a closed form is replaced by a new one.
    ''' </summary>
    Public Shared ReadOnly Property DefInstance() As frmReports
        Get
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_vb6FormDefInstance = My.Forms.frmReports
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
    End Property

    Public Sub New()
        MyBase.New()
        Me.Name = "frmReports"
        Me.Text = "Reports"
    End Sub

End Class
