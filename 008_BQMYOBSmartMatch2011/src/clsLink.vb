''' <summary>
''' The MYOB SmartMatch (002 frmMain.PTAndMYOBMenus.vb mnuMYOBSmartMatch): matches the data file's records with
''' MYOB's records. It is set through shared properties, then start() runs it. MYOB is an outside
''' program, reached through its stand-in (stubs/MYOB).
''' </summary>
Public Class clsLink

    ''' <summary>The data file's provider ("JET", upper case).</summary>
    Public Shared Property Provider As String = ""
    ''' <summary>The data file.</summary>
    Public Shared Property Database As String = ""
    Public Shared Property ConnectionString As String = ""
    Public Shared Property HelpFile As String = ""
    Public Shared Property HelpIndex As Integer
    ''' <summary>The title of SmartMatch's windows and messages.</summary>
    Public Shared Property ApplicationName As String = ""

    ''' <summary>
    ''' Opens the MYOB company file and shows the matching of its records with the data file's;
    ''' if MYOB cannot be reached, says why.
    ''' </summary>
    Public Sub start()
        If ConnectionString = "" Then
            MessageBox.Show("No data file is open to match with MYOB.", ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        Try
            Using lFile As MYOB.MYOBCompanyFile = MYOB.MYOBApplication.OpenCompanyFile(ApplicationName, "")
                Using lfrm As New Form With {.Text = ApplicationName & " - SmartMatch", .StartPosition = FormStartPosition.CenterScreen}
                    lfrm.ShowDialog()
                End Using
            End Using
        Catch ex As MYOB.MYOBException
            MessageBox.Show(ex.Message, ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

End Class
