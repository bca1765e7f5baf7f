''' <summary>
''' The QuickBooks SmartMatch (002 frmMain.QBMenu.vb MnuBQQBSM): matches the data file's records with
''' QuickBooks' records. It is set through shared properties, then start() runs it. QuickBooks is
''' an outside program, reached through its stand-in (stubs/QuickBooks).
''' </summary>
Public Class clsLink

    ''' <summary>The application's ID with QuickBooks ("BQCLIENT").</summary>
    Public Shared Property ApplicationID As String = ""
    ''' <summary>The title of SmartMatch's windows and messages.</summary>
    Public Shared Property ApplicationName As String = ""
    ''' <summary>Open the QuickBooks company file single-user or multi-user.</summary>
    Public Shared Property ConnectionMode As QBVars.QBConnecitonMode = QBVars.QBConnecitonMode.MultiUsers
    Public Shared Property ConnectionString As String = ""
    ''' <summary>The data file.</summary>
    Public Shared Property Database As String = ""
    Public Shared Property HelpFile As String = ""
    Public Shared Property HelpIndex As Integer
    ''' <summary>The data file's provider ("JET", upper case).</summary>
    Public Shared Property Provider As String = ""
    ''' <summary>SmartMatch's settings file (.bqs) beside the program.</summary>
    Public Shared Property SettingPath As String = ""
    ''' <summary>Keep SmartMatch's settings in the data file's table rather than the settings file.</summary>
    Public Shared Property UseBQSTable As Boolean

    ''' <summary>
    ''' Opens the QuickBooks company file (in ConnectionMode, as ApplicationID) and shows the
    ''' matching of its records with the data file's; if QuickBooks cannot be reached, says why.
    ''' </summary>
    Public Sub start()
        If ConnectionString = "" Then
            MessageBox.Show("No data file is open to match with QuickBooks.", ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        Try
            Using lSession As QuickBooks.QBSession = QuickBooks.QuickBooksApplication.OpenSession(ApplicationID, ApplicationName, "", _
                                                        ConnectionMode = QBVars.QBConnecitonMode.SingleUser)
                Using lfrm As New Form With {.Text = ApplicationName & " - SmartMatch", .StartPosition = FormStartPosition.CenterScreen}
                    lfrm.ShowDialog()
                End Using
            End Using
        Catch ex As QuickBooks.QBConnectionException
            MessageBox.Show(ex.Message, ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

End Class

''' <summary>SmartMatch's QuickBooks settings.</summary>
Public NotInheritable Class QBVars
    Private Sub New()
    End Sub

    ''' <summary>How the QuickBooks company file is opened (the name is spelled as the callers spell it).</summary>
    Public Enum QBConnecitonMode
        SingleUser = 0
        MultiUsers = 1
    End Enum
End Class
