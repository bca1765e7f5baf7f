''' <summary>
''' The screen that allocates hours and units to projects (kAllocateUnits). frmMain opens it as
''' the default instance; its content is not designed here.
''' </summary>
Public Class frmAllocate
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()
        Me.Name = "frmAllocate"
        Me.Text = "Allocate Hours and Units"
    End Sub

End Class
