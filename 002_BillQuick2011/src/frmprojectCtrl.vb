Imports Infragistics.Win.UltraWinGrid

''' <summary>
''' The project control screen (mnuProjectControl) and, with the same class, the employee
''' control screen (mnuEmpControl). frmMain picks the view in cmbViewBy and reads
''' NoProjects; its content is not designed here.
''' </summary>
Public Class frmprojectCtrl
    Inherits System.Windows.Forms.Form

    ''' <summary>The project control instance (0) and the employee control instance (1).</summary>
    Private Shared m_vb6FormDefInstance(1) As frmprojectCtrl

    ''' <summary>
    ''' One instance per role, so project control and employee control can be open together: True
    ''' gives the employee control screen, False the project control screen. A closed form is
    ''' replaced by a new one.
    ''' </summary>
    Public Shared ReadOnly Property DefInstance(ByVal pbEmpControl As Boolean) As frmprojectCtrl
        Get
            Dim li_Role As Integer = If(pbEmpControl, 1, 0)
            If m_vb6FormDefInstance(li_Role) Is Nothing OrElse m_vb6FormDefInstance(li_Role).IsDisposed Then
                m_vb6FormDefInstance(li_Role) = New frmprojectCtrl()
            End If
            DefInstance = m_vb6FormDefInstance(li_Role)
        End Get
    End Property

    Friend WithEvents cmbViewBy As New UltraCombo
    ''' <summary>Set by frmMain: True for the employee control screen.</summary>
    Friend RoleisEmpControl As Boolean

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        ' frmMain picks Rows(0) for project control and Rows(1) for employee control.
        Dim ldt_ViewBy As New DataTable
        ldt_ViewBy.Columns.Add("ViewBy")
        ldt_ViewBy.Rows.Add("Project")
        ldt_ViewBy.Rows.Add("Employee")
        Me.cmbViewBy.DataSource = ldt_ViewBy
        Me.cmbViewBy.Dock = DockStyle.Top
        Me.Controls.Add(Me.cmbViewBy)
        Me.Name = "frmprojectCtrl"
        Me.Text = "Project Control"
    End Sub

    ''' <summary>True when the data file holds no project; frmMain then disposes the form unshown.</summary>
    Friend ReadOnly Property NoProjects() As Boolean
        Get
            Return CInt("0" & gf_ExecuteQueryScalar("SELECT COUNT(*) FROM Project;", cnGlobal, False)) = 0
        End Get
    End Property

    ''' <summary>
    ''' Called by frmMain's refresh timer while this is the active screen. The screen holds no
    ''' list to read again.
    ''' </summary>
    Friend Sub frmprojectCtrl_Activated(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

End Class
