Namespace Global.BQSFSWiz2011

    ''' <summary>
    ''' What the Service and Expense Fee Schedule Wizards (FrmSFSWiz, BQEFSWiz2011.FrmEFSWiz)
    ''' share: a window titled for the wizard, its connection string and back colour, and LaunchMe.
    ''' </summary>
    Public MustInherit Class FrmFeeSchedWiz
        Inherits System.Windows.Forms.Form

        ''' <summary>The data file's connection string.</summary>
        Public Property ConnectString As String = ""

        Protected Sub New(ByVal psTitle As String)
            Me.Text = psTitle
            Me.StartPosition = FormStartPosition.CenterScreen
            Me.ClientSize = New Size(560, 380)
        End Sub

        Public Property FormBackColor As Color
            Get
                Return Me.BackColor
            End Get
            Set(ByVal value As Color)
                If Not value.IsEmpty Then Me.BackColor = value
            End Set
        End Property

        ''' <summary>
        ''' Opens the wizard, modal when pbShowModal, for the user psUserID (pbSecurityOn: the
        ''' main program's security is on); psRegApp, psRegKey: its registry settings; psHelpFile:
        ''' the help file. One wizard of a kind at a time: an open one is brought to the front, and
        ''' cannot be shown modal.
        ''' </summary>
        Public Sub LaunchMe(ByVal pbShowModal As Boolean, ByVal pbSecurityOn As Boolean, ByVal psUserID As String, _
                            ByVal psRegApp As String, ByVal psRegKey As String, ByVal psHelpFile As String)
            For Each lOpen As Form In Application.OpenForms
                If lOpen.GetType() Is Me.GetType() AndAlso lOpen IsNot Me Then
                    If pbShowModal Then Throw New InvalidOperationException(Global.BillQuick2011.frmLibraryScreen.ALREADY_VISIBLE)
                    lOpen.BringToFront()
                    Me.Dispose()
                    Exit Sub
                End If
            Next
            If pbShowModal Then
                Try
                    Me.ShowDialog()
                Finally
                    Me.Dispose()
                End Try
            Else
                Me.Show()
            End If
        End Sub

    End Class

    ''' <summary>
    ''' The Service Fee Schedule Wizard (sets up service fee schedules), opened by the main
    ''' program's Wizards menu and explorer bar (frmMain.WizardsMenu.vb, frmMain.ExplorerBar.vb). Its content is not
    ''' designed here.
    ''' </summary>
    Public Class FrmSFSWiz
        Inherits FrmFeeSchedWiz

        Public Sub New()
            MyBase.New("Service Fee Schedule Wizard")
        End Sub

    End Class

End Namespace
