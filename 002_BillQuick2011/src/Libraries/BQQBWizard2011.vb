Namespace Global.BQQBWizard2011

    ''' <summary>
    ''' The QuickBooks wizard (frmMain.QBMenu.vb MnuBQQBWiz), shown modal on the data file given in
    ''' ConnectionString. Its content is not designed here.
    ''' </summary>
    Public Class frmMain
        Inherits System.Windows.Forms.Form

        ''' <summary>The data file's connection string.</summary>
        Public Property ConnectionString As String = ""

        Public Sub New()
            Me.Text = "QuickBooks Wizard"
            Me.StartPosition = FormStartPosition.CenterScreen
            Me.ClientSize = New Size(560, 380)
        End Sub

    End Class

End Namespace
