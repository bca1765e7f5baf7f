''' <summary>
''' The project dialog. Utilities, Re-Assign Employee (kReAssignEmployee) opens it with
''' DialogType REASSIGN_EMP and its merge panel shown; its content is not designed here.
''' </summary>
Public Class frmProjDialog
    Inherits System.Windows.Forms.Form

    ''' <summary>The kinds of dialog this form is opened as.</summary>
    Friend Enum DlgType
        REASSIGN_EMP
    End Enum

    ''' <summary>Set by the caller before ShowDialog.</summary>
    Friend DialogType As DlgType
    Friend WithEvents pnlMerge As New Panel

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.pnlMerge.Dock = DockStyle.Fill
        Me.pnlMerge.Visible = False
        Me.Controls.Add(Me.pnlMerge)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.StartPosition = FormStartPosition.CenterParent
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmProjDialog"
        Me.Text = "Project Dialog"
    End Sub

End Class
