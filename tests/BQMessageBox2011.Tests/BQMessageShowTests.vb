Imports Xunit
Imports BQMessageBox2011

Public Class BQMessageShowTests

    ''' <summary>Clicks the button with the given caption in the message box once it is open.</summary>
    Private Shared Function ClickWhenShown(ByVal caption As String) As Timer
        ' Tick and Interval make this the Windows Forms timer. Its ticks run on the UI thread
        ' through the message loop that the modal box pumps, so they fire while Show is still
        ' blocked.
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms
                                   For Each b As Button In f.Controls.OfType(Of Button)()
                                       ' The timer stops before the click so that only one button
                                       ' is ever pressed. The caption must match exactly, so
                                       ' "Close" does not match "Close&&New".
                                       If b.Text = caption Then t.Stop() : b.PerformClick() : Exit Sub
                                   Next
                               Next
                           End Sub
        t.Start()
        Return t
    End Function

    <Fact>
    Public Sub ReturnsTheResultOfTheButtonClicked()
        ClickWhenShown("Auto Adjust")
        ' Auto Adjust is the third caption here, and the test expects Ignore from it under
        ' BQYesNoCancelHelp.
        Dim r = BQMessageShow.Show("Difference", "Reconcile", BQMessageShow.BQButtonType.BQYesNoCancelHelp, BQMessageShow.BQIconType.BQExclamation, BQMessageShow.BQDefaultSelectedButton.BQSecondButton, "Return", "Save Draft", "Auto Adjust", "Help", "Yes to all")
        Assert.Equal(DialogResult.Ignore, r)

        ClickWhenShown("Close")
        ' Close is again the third caption, but under BQYesNoCancelRetry the test expects Retry.
        ' So the result follows the button type as well as the position.
        r = BQMessageShow.Show("Done", "Reconciliation Complete", BQMessageShow.BQButtonType.BQYesNoCancelRetry, BQMessageShow.BQIconType.BQInformation, BQMessageShow.BQDefaultSelectedButton.BQFirstButton, "Report", "Close&&New", "Close", "No to all", "Yes to all")
        Assert.Equal(DialogResult.Retry, r)
    End Sub

    <Fact>
    Public Sub ALongMessageWrapsAboveTheButtons()
        Dim lbl As Label = Nothing, cmd As Button = Nothing
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms
                                   ' This assumes that the first open form is the message box. It
                                   ' takes that form's first label and first button.
                                   lbl = f.Controls.OfType(Of Label)().First()
                                   cmd = f.Controls.OfType(Of Button)().First()
                                   t.Stop() : cmd.PerformClick() : Exit Sub
                               Next
                           End Sub
        t.Start()
        BQMessageShow.Show(String.Join(" ", Enumerable.Repeat("The statement and the cleared balance differ.", 8)), "Reconcile", BQMessageShow.BQButtonType.OK, BQMessageShow.BQIconType.BQInformation, BQMessageShow.BQDefaultSelectedButton.BQFirstButton)
        ' The eight repeats make 8 × 45 + 7 = 367 characters. These must wrap to at least three
        ' lines no wider than 400 pixels, ending above the button.
        Assert.True(lbl.Height >= 3 * lbl.Font.Height AndAlso lbl.Width <= 400 AndAlso lbl.Bottom <= cmd.Top)
    End Sub

End Class
