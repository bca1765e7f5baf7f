''' <summary>
''' The part's progress window: clsProgress shows it through ProgressBox, sets its bar, and reads
''' Cancel, which its Cancel button sets.
''' </summary>
Public Class frmProgress
    Inherits Form

    Friend WithEvents prgBar As New ProgressBar
    Friend WithEvents cmdCancel As New Button
    Private mbCancel As Boolean

    Public Sub New()
        prgBar.SetBounds(12, 12, 300, 20)
        cmdCancel.SetBounds(237, 42, 75, 23)
        cmdCancel.Text = "&Cancel"
        Me.ClientSize = New Size(324, 76)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.ControlBox = False
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.Controls.AddRange(New Control() {prgBar, cmdCancel})
    End Sub

    Public Property BarValue() As Integer
        Get
            Return prgBar.Value
        End Get
        Set(ByVal value As Integer)
            prgBar.Value = value
        End Set
    End Property

    Public ReadOnly Property Cancel() As Boolean
        Get
            Return mbCancel
        End Get
    End Property

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdCancel.Click
        mbCancel = True
    End Sub

End Class

''' <summary>
''' The one progress window that clsProgress shows, updates and closes.
''' </summary>
Friend Module mdlProgressBox

    Friend Structure ProgressBoxState
        Public IsCreated As Boolean
        Public Form As frmProgress
    End Structure

    Friend ProgressBox As ProgressBoxState

End Module
