''' <summary>
''' The accounting navigator that frmMain.fp_LoadNavigator opens in the main window. Only
''' opening it and relabelling are used; its content is not designed here.
''' </summary>
Public Class frmNAVAccounting
    Inherits System.Windows.Forms.Form

    Private Shared m_vb6FormDefInstance As frmNAVAccounting

    ''' <summary>
    ''' The form's one instance. It is the default instance (My.Forms.frmNAVAccounting), so frmNAVAccounting and
    ''' frmNAVAccounting.DefInstance are the same form; a closed form is replaced by a new one.
    ''' </summary>
    Public Shared ReadOnly Property DefInstance() As frmNAVAccounting
        Get
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_vb6FormDefInstance = My.Forms.frmNAVAccounting
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
    End Property

    Public Sub New()
        MyBase.New()
        ' frmMain finds the navigator by this name, spelt so.
        Me.Name = "frmNavAccounting"
        Me.Text = "Accounting Navigator"
    End Sub

    ''' <summary>
    ''' Called after the custom labels are loaded (M2). The navigator shows no labelled item, so
    ''' there is nothing to rename.
    ''' </summary>
    Friend Sub fp_DisplayCustomLabels()
    End Sub

End Class
