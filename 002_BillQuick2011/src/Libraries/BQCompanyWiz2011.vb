Namespace Global.BQCompanyWiz2011

    ''' <summary>
    ''' The company set-up wizard ("interview", frmMain.WizardsMenu.vb MnuInterview and frmMain.ExplorerBar.vb), set
    ''' through shared properties and started with StartWizard. Its screen's content is not designed
    ''' here.
    ''' </summary>
    Public Class clsCompanyWiz

        Public Shared Property CurrentUser As String = ""
        ''' <summary>The data file's connection string.</summary>
        Public Shared Property ConnectionString As String = ""
        Public Shared Property Provider As String = ""
        Public Shared Property ShowAsModal As Boolean
        ''' <summary>The main window: the wizard opens as its child when not modal.</summary>
        Public Shared Property ParentMDIForm As System.Windows.Forms.Form
        Public Shared Property FormBackColor As System.Drawing.Color

        ''' <summary>
        ''' Opens the wizard (psRegApp, psRegKey: its registry settings; psHelpFile: the help
        ''' file). Modal when ShowAsModal; one at a time.
        ''' </summary>
        Public Shared Sub StartWizard(ByVal psRegApp As String, ByVal psRegKey As String, ByVal psHelpFile As String)
            Global.BillQuick2011.frmLibraryScreen.fp_Open("Company Setup Wizard", FormBackColor, ParentMDIForm, ShowAsModal)
        End Sub

    End Class

End Namespace
