Imports Xunit
Imports BillingAgentWiz2011

Public Class clsBAWizTests

    ''' <summary>
    ''' Every 100 ms this checks the buttons placed directly on each open form and clicks the first
    ''' whose text equals the caption exactly, shortcut mark included. The timer then stops itself.
    ''' </summary>
    Private Shared Sub ClickWhenShown(ByVal caption As String)
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms
                                   For Each b As Button In f.Controls.OfType(Of Button)()
                                       If b.Text = caption Then t.Stop() : b.PerformClick() : Exit Sub
                                   Next
                               Next
                           End Sub
        t.Start()
    End Sub

    <Fact>
    Public Sub StartReturnsWhetherTheWizardWasFinished()
        clsBAWiz.CoName = "Acme Engineering"
        clsBAWiz.ProjectJournal = New Form
        ClickWhenShown("&Finish")
        ' Finishing makes start return True, and the eight Booleans after the project ID come back
        ' in the same order as Options. Cancelling makes start return False, yet the project ID
        ' passed in is still stored.
        Assert.True(clsBAWiz.start("", True, False, True, False, True, False, True, True, "BQ2011", "SOFTWARE\BQE\BQ2011\", "help.chm"))
        Assert.Equal({True, False, True, False, True, False, True, True}, clsBAWiz.Options)
        ClickWhenShown("&Cancel")
        Assert.False(clsBAWiz.start("P1", False, False, False, False, False, False, False, False, "BQ2011", "SOFTWARE\BQE\BQ2011\", "help.chm"))
        Assert.Equal("P1", clsBAWiz.ProjectID)
    End Sub

End Class
