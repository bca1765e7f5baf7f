Namespace Global.BQQBClient2011Net

    ''' <summary>
    ''' The QuickBooks link's settings (frmMain.QBMenu.vb mnuQBSettings): ShowSyncSetting opens its
    ''' synchronisation settings screen.
    ''' </summary>
    Public Class clsMain

        Public Property ConnectionString As String = ""
        Public Property HelpFilePath As String = ""
        ''' <summary>The help topic of the settings screen ("212").</summary>
        Public Property HelpID As String = ""

        ''' <summary>Shows the QuickBooks synchronisation settings screen (modal).</summary>
        Public Sub ShowSyncSetting()
            Global.BillQuick2011.frmLibraryScreen.fp_Open("QuickBooks Synchronization Settings", Color.Empty, Form.ActiveForm, True)
        End Sub

    End Class

End Namespace
