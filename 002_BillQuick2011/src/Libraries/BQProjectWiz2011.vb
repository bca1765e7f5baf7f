Namespace Global.BQProjectWiz2011

    ''' <summary>
    ''' The Project Wizard (adds projects to the data file), opened by the main program's Wizards
    ''' menu and explorer bar (frmMain.WizardsMenu.vb, frmMain.ExplorerBar.vb). Its screen's content is not designed
    ''' here.
    ''' </summary>
    Public Class ProjectWiz

        ''' <summary>The data file's connection string.</summary>
        Public Property ConnectString As String = ""
        ''' <summary>The main window: the wizard opens as its child when not modal.</summary>
        Public Property ParentMDIForm As System.Windows.Forms.Form
        Public Property FormBackColor As System.Drawing.Color
        Public Property ShowAsModal As Boolean

        ''' <summary>
        ''' Opens the wizard (psRegApp, psRegKey: where it keeps its settings in the registry;
        ''' psHelpFile: the help file). Modal when ShowAsModal; one wizard at a time.
        ''' </summary>
        Public Sub LaunchMe(ByVal psRegApp As String, ByVal psRegKey As String, ByVal psHelpFile As String)
            Global.BillQuick2011.frmLibraryScreen.fp_Open("Project Wizard", FormBackColor, ParentMDIForm, ShowAsModal)
        End Sub

    End Class

End Namespace
