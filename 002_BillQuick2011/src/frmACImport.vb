''' <summary>
''' The screen that imports records from the QuickBooks add-on (Utilities, Import from AC).
''' frmMain only opens it; its content is not designed here.
''' </summary>
Public Class frmACImport
    Inherits System.Windows.Forms.Form

    Private Shared m_vb6FormDefInstance As frmACImport

    ''' <summary>
    ''' The form's one instance. It is the default instance (My.Forms.frmACImport), so frmACImport and
    ''' frmACImport.DefInstance are the same form; a closed form is replaced by a new one.
    ''' </summary>
    Public Shared ReadOnly Property DefInstance() As frmACImport
        Get
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_vb6FormDefInstance = My.Forms.frmACImport
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
    End Property

    Public Sub New()
        MyBase.New()
        Me.Name = "frmACImport"
        Me.Text = "Import from QuickBooks Add-on"
    End Sub

End Class
