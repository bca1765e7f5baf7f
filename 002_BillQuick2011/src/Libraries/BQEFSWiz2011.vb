Namespace Global.BQEFSWiz2011

    ''' <summary>
    ''' The Expense Fee Schedule Wizard (sets up expense fee schedules), opened by the main
    ''' program's Wizards menu and explorer bar (frmMain.WizardsMenu.vb, frmMain.ExplorerBar.vb), on what it shares
    ''' with the Service Fee Schedule Wizard (BQSFSWiz2011.vb). Its content is not designed here.
    ''' </summary>
    Public Class FrmEFSWiz
        Inherits Global.BQSFSWiz2011.FrmFeeSchedWiz

        Public Sub New()
            MyBase.New("Expense Fee Schedule Wizard")
        End Sub

    End Class

End Namespace
