Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinTabControl

''' <summary>
''' The vendors screen (frmPersonList, in frmEmp.vb). frmMain and the reminders (M12, open the
''' item) reach its toolbar (search box "kSearch", export tool "Excel"), its grid, fp_FindRow, the
''' Other tab with the reminder memo and next important date, and its refresh. The grid lists the
''' vendors so that a reminder can find its vendor; the rest of the screen is not designed here.
''' </summary>
Public Class frmVendor
    Inherits frmPersonList

    Private Shared m_vb6FormDefInstance As frmVendor

    ''' <summary>
    ''' The form's one instance. It is the default instance (My.Forms.frmVendor), so frmVendor and
    ''' frmVendor.DefInstance are the same form; a closed form is replaced by a new one.
    ''' </summary>
    Public Shared ReadOnly Property DefInstance() As frmVendor
        Get
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_vb6FormDefInstance = My.Forms.frmVendor
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
    End Property

    Friend WithEvents gridVendor As New UltraGrid
    Friend WithEvents tabVendor As New UltraTabControl

    Public Sub New()
        MyBase.New()
        ' The vendors: the employees marked IsSub.
        fp_InitPerson(Me.gridVendor, Me.tabVendor, "Other", "IsSub <> 0")
        Me.Name = "frmVendor"
        Me.Text = "Vendors"
        fp_ReadRows()
    End Sub

    ''' <summary>
    ''' Read by frmMain before Show; True disposes the form unshown: security is on and the user
    ''' may not read vendors (gi_VendorSec(0) = 0).
    ''' </summary>
    Friend ReadOnly Property NoAccess() As Boolean
        Get
            Return gb_SecurityOn AndAlso gi_VendorSec(0) = 0
        End Get
    End Property

    ''' <summary>frmMain's refresh timer; see frmIDList.fp_ReadAgain.</summary>
    Friend Sub frmVendor_Activated(ByVal sender As Object, ByVal e As System.EventArgs)
        fp_ReadAgain()
    End Sub

End Class
