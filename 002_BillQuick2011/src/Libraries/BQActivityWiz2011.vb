Namespace Global.BQActivityWiz2011

    ''' <summary>
    ''' The Activity Wizard (adds activity codes to the data file), opened by the main program's
    ''' Wizards menu and explorer bar (frmMain.WizardsMenu.vb, frmMain.ExplorerBar.vb). Its screen's content is not
    ''' designed here.
    ''' </summary>
    Public Class ActivityWiz

        ''' <summary>The data file's connection string.</summary>
        Public Property ConnectString As String = ""
        ''' <summary>The main window: the wizard opens as its child when not modal.</summary>
        Public Property ParentMDIForm As System.Windows.Forms.Form
        Public Property FormBackColor As System.Drawing.Color
        Public Property ShowAsModal As Boolean
        Public Property DataProvider As String = ""
        Public Property LoggedUser As String = ""
        Public Property SecurityON As Boolean
        Public Property NumberOfPaidUsers As Integer

        ''' <summary>
        ''' Opens the wizard (psRegApp, psRegKey: where it keeps its settings in the registry;
        ''' psHelpFile: the help file). Modal when ShowAsModal; one wizard at a time.
        ''' </summary>
        Public Sub LaunchMe(ByVal psRegApp As String, ByVal psRegKey As String, ByVal psHelpFile As String)
            Global.BillQuick2011.frmLibraryScreen.fp_Open("Activity Wizard", FormBackColor, ParentMDIForm, ShowAsModal)
        End Sub

    End Class

End Namespace
