''' <summary>
''' The conversion's progress window: a label, a bar, and Cancel, which sets CancelStatus for the
''' running conversion to see.
''' </summary>
Public Class frmProgess
    Inherits Form

    Friend WithEvents lblProgress As New Label
    Friend WithEvents prgBar As New ProgressBar
    Friend WithEvents cmdCancel As New Button
    Public CancelStatus As Integer = 0

    Public Sub New()
        lblProgress.SetBounds(12, 12, 400, 20)
        prgBar.SetBounds(12, 36, 400, 20)
        cmdCancel.SetBounds(337, 66, 75, 23)
        cmdCancel.Text = "&Cancel"
        Me.Text = "Converting"
        Me.ClientSize = New Size(424, 100)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.ControlBox = False
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.Controls.AddRange(New Control() {lblProgress, prgBar, cmdCancel})
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdCancel.Click
        CancelStatus = 1
    End Sub

End Class
