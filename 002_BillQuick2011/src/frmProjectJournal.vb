''' <summary>
''' The project journal entry dialog. Payments, the phased invoice wizard and the billing agent
''' wizard make it with New frmProjectJournal(Boolean), set the fields below and show it or hand
''' it on; its content is not designed here.
''' </summary>
Public Class frmProjectJournal
    Inherits System.Windows.Forms.Form

    ''' <summary>True when the dialog adds a new journal entry.</summary>
    Friend bInsertMode As Boolean
    ''' <summary>The kind of entry (3 from Payments, 6 from the phased invoice wizard).</summary>
    Friend ln_JournalType As Integer
    Friend ls_EmployeeID As String = ""
    Friend ls_ProjectID As String = ""
    ''' <summary>The record the entry is linked to.</summary>
    Friend ls_LinkID As String = ""

    ''' <param name="pbFromWizard">True when a wizard makes the dialog (frmMain.WizardsMenu, frmMain.Navigator).</param>
    Public Sub New(ByVal pbFromWizard As Boolean)
        MyBase.New()
        Me.Name = "frmProjectJournal"
        Me.Text = "Project Journal Entry"
    End Sub

End Class
