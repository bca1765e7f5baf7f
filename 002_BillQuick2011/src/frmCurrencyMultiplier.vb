''' <summary>
''' The currency multiplier screen (mnuCurrencyMultiplier). frmMain keeps one in its field
''' fCurMulti and only opens it; its content is not designed here.
''' </summary>
Public Class frmCurrencyMultiplier
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()
        Me.Name = "frmCurrencyMultiplier"
        Me.Text = "Currency Multiplier"
    End Sub

    ''' <summary>
    ''' Read by frmMain after Show. The menu checks the user's rights before it opens the screen,
    ''' so the screen itself refuses nothing.
    ''' </summary>
    Friend fbAllowRead As Boolean = True

End Class
