Imports Xunit
Imports BQMYOBSmartMatch2011

Public Class clsProgressTests

    ''' <summary>
    ''' This matches forms by class name, so any open form named frmProgress counts. The
    ''' single-window assertions below rely on that.
    ''' </summary>
    Private Shared Function OpenProgressWindows() As List(Of Form)
        Return Application.OpenForms.Cast(Of Form)().Where(Function(f) f.GetType().Name = "frmProgress").ToList()
    End Function

    <Fact>
    Public Sub WindowShowsUpdatesCancelsAndCloses()
        clsProgress.subShowProgressWindow("Matching clients")
        ' A second show must reuse the one window: the count stays 1 and the caption becomes the
        ' newer text.
        clsProgress.subShowProgressWindow("Matching projects")
        Dim open = OpenProgressWindows()
        Assert.Equal(1, open.Count)
        Assert.Equal("Matching projects", open(0).Text)

        clsProgress.subUpdateProgressWindow(25, 200)
        ' 25 of 200 is 12.5 percent, and the test expects 12, so the half is not rounded up.
        Assert.Equal(12, DirectCast(open(0).Controls.OfType(Of ProgressBar)().First(), ProgressBar).Value)

        Assert.False(clsProgress.funGetCancelStatus())
        open(0).Controls.OfType(Of Button)().First().PerformClick()
        Assert.True(clsProgress.funGetCancelStatus())

        ' After closing, no form of that name may be left open.
        clsProgress.subCloseProgressWindow()
        Assert.Empty(OpenProgressWindows())
    End Sub

End Class
