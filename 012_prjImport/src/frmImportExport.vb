''' <summary>
''' The import and export window of Import2011. Its import content is not part of this code; it
''' opens the Selected Records view (frmViewGrid) on the records picked, and knows while that view
''' is open.
''' </summary>
Public Class frmImportExport
    Inherits System.Windows.Forms.Form

    Public isViewOpen As Boolean = False
    Public SelectedRecords As New DataTable
    Friend WithEvents cmdViewSelected As New Button

    Public Sub New()
        Me.Name = "frmImportExport"
        Me.Text = "Import / Export"
        Me.ClientSize = New Size(400, 120)
        cmdViewSelected.SetBounds(12, 12, 160, 25)
        cmdViewSelected.Text = "&View Selected Records"
        Me.Controls.Add(cmdViewSelected)
    End Sub

    Public Sub fp_ViewSelectedRecords(ByVal dtRecords As DataTable)
        If isViewOpen Then Exit Sub
        Dim frm As New frmViewGrid
        frm.gridDataSource = dtRecords
        frm.callingForm = Me
        isViewOpen = True
        frm.Show()
    End Sub

    Private Sub cmdViewSelected_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdViewSelected.Click
        fp_ViewSelectedRecords(SelectedRecords)
    End Sub

End Class
