''' <summary>
''' The statements screen (mnuBillingStatements). frmMain makes it with New frmStatements(bNew)
''' and only opens it; its content is not designed here.
''' </summary>
Public Class frmStatements
    Inherits System.Windows.Forms.Form

    ''' <param name="pbNew">True when frmMain makes a new statements window (it always passes True).</param>
    Public Sub New(ByVal pbNew As Boolean)
        MyBase.New()
        Me.Name = "frmStatements"
        Me.Text = "Statements"
    End Sub

End Class
