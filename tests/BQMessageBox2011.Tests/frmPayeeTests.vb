Imports Xunit
Imports BQMessageBox2011
Imports BQMessageBox2011.BQMessageShow

Public Class frmPayeeTests

    ''' <summary>
    ''' Searches the whole control tree (searchAll True) and casts the first match. A missing name
    ''' throws IndexOutOfRangeException, and a control of another type throws InvalidCastException.
    ''' </summary>
    Private Shared Function Ctl(Of T As Control)(ByVal f As Form, ByVal name As String) As T
        Return DirectCast(f.Controls.Find(name, True)(0), T)
    End Function

    <Fact>
    Public Sub OkReturnsThePayeeKindPicked()
        Using f As New frmPayee
            f.Show()
            Assert.Equal(BQDialogResult.Client, f.optionPayeeSelected)
            Ctl(Of RadioButton)(f, "radioBtnAddVendor").PerformClick()
            Ctl(Of Button)(f, "btnOk").PerformClick()
            Assert.Equal(BQDialogResult.Vendor, f.optionPayeeSelected)
        End Using
    End Sub

    <Fact>
    Public Sub CancelOverwritesThePick()
        Using f As New frmPayee
            f.Show()
            ' Employee is picked first, so the assertion shows that Cancel replaces a real pick
            ' rather than leaving the initial Client.
            Ctl(Of RadioButton)(f, "radioBtnAddEmployee").PerformClick()
            Ctl(Of Button)(f, "btnCancel").PerformClick()
            Assert.Equal(BQDialogResult.Cancel, f.optionPayeeSelected)
        End Using
    End Sub

End Class
