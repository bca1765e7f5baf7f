''' <summary>
''' The invoice (billing agent) wizard as the main program starts it: the host sets the shared
''' settings, then start opens the wizard and returns True when the user finishes it, after which
''' the host opens its bill review. The wizard's pages are not part of this code.
''' </summary>
Public Class clsBAWiz

    Public Shared Provider As String
    Public Shared ConnectionString As String
    Public Shared HelpFile As String
    Public Shared HelpIndex As Integer
    Public Shared BQUserName As String
    Public Shared ReportsFolder As String
    Public Shared InvoiceFolder As String
    Public Shared DefaultManInv As String
    Public Shared UsePrinter As Boolean
    Public Shared PrinterSettingIsValid As Boolean
    Public Shared PrinterName As String
    Public Shared Copies As Short
    Public Shared DefaultGENCOMP As String
    Public Shared DefaultGENHOL As String
    Public Shared DefaultGENSICK As String
    Public Shared DefaultGENVAC As String
    Public Shared CoName As String
    Public Shared CoAddress As String
    Public Shared CoCity As String
    Public Shared CoState As String
    Public Shared CoZip As String
    Public Shared CoPhone As String
    Public Shared CoFax As String
    ''' <summary>The host's project journal form, set up for the wizard's journal entries.</summary>
    Public Shared ProjectJournal As Form

    ''' <summary>The options start was given, for the wizard's pages.</summary>
    Public Shared Options As Boolean()
    Public Shared ProjectID As String
    Public Shared RegApp As String
    Public Shared RegKey As String

    ''' <summary>
    ''' Opens the wizard for a project (empty for all). Each flag is one of the host's bill-review
    ''' permissions; the last tells whether invoices may be reviewed before they are sent.
    ''' </summary>
    Public Shared Function start(ByVal strProjectID As String, ByVal bOption1 As Boolean, ByVal bOption2 As Boolean, ByVal bOption3 As Boolean, ByVal bOption4 As Boolean, ByVal bOption5 As Boolean, ByVal bOption6 As Boolean, ByVal bOption7 As Boolean, ByVal bAllowReview As Boolean, ByVal strRegApp As String, ByVal strRegKey As String, ByVal strHelpFile As String) As Boolean
        ProjectID = strProjectID
        Options = New Boolean() {bOption1, bOption2, bOption3, bOption4, bOption5, bOption6, bOption7, bAllowReview}
        RegApp = strRegApp
        RegKey = strRegKey
        HelpFile = strHelpFile
        Using frm As New Form
            Dim cmdFinish As New Button With {.Text = "&Finish", .DialogResult = DialogResult.OK}
            Dim cmdCancel As New Button With {.Text = "&Cancel", .DialogResult = DialogResult.Cancel}
            cmdFinish.SetBounds(232, 120, 75, 23)
            cmdCancel.SetBounds(313, 120, 75, 23)
            frm.Text = "Invoice Wizard - " & CoName
            frm.ClientSize = New Size(400, 155)
            frm.StartPosition = FormStartPosition.CenterScreen
            frm.Controls.AddRange(New Control() {cmdFinish, cmdCancel})
            frm.AcceptButton = cmdFinish
            frm.CancelButton = cmdCancel
            Return frm.ShowDialog() = DialogResult.OK
        End Using
    End Function

End Class
