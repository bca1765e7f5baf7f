''' <summary>
''' The user preferences screen (mnuSettingsPreferences). frmMain only opens it; its content is
''' not designed here.
''' </summary>
Public Class frmPrefrences
    Inherits System.Windows.Forms.Form

    Private Shared m_vb6FormDefInstance As frmPrefrences

    ''' <summary>
    ''' The form's one instance. It is the default instance (My.Forms.frmPrefrences), so frmPrefrences and
    ''' frmPrefrences.DefInstance are the same form; a closed form is replaced by a new one.
    ''' </summary>
    Public Shared ReadOnly Property DefInstance() As frmPrefrences
        Get
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_vb6FormDefInstance = My.Forms.frmPrefrences
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
    End Property

    Public Sub New()
        MyBase.New()
        Me.Name = "frmPrefrences"
        Me.Text = "Preferences"
    End Sub

End Class
