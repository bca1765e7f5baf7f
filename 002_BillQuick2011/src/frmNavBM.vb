''' <summary>
''' The billing manager navigator that frmMain.fp_LoadNavigator opens in the main window. Only
''' opening it and relabelling are used; its content is not designed here.
''' </summary>
Public Class frmNavBM
    Inherits System.Windows.Forms.Form

    Private Shared m_vb6FormDefInstance As frmNavBM

    ''' <summary>
    ''' The form's one instance. It is the default instance (My.Forms.frmNavBM), so frmNavBM and
    ''' frmNavBM.DefInstance are the same form; a closed form is replaced by a new one.
    ''' </summary>
    Public Shared ReadOnly Property DefInstance() As frmNavBM
        Get
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_vb6FormDefInstance = My.Forms.frmNavBM
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
    End Property

    Public Sub New()
        MyBase.New()
        Me.Name = "frmNavBM"
        Me.Text = "Billing Manager Navigator"
    End Sub

    ''' <summary>
    ''' Called after the custom labels are loaded (M2). The navigator shows no labelled item, so
    ''' there is nothing to rename.
    ''' </summary>
    Friend Sub fp_DisplayCustomLabels()
    End Sub

End Class
