''' <summary>
''' Import2011's start.
''' </summary>
Module mdlMain

    <STAThread()> _
    Public Sub Main()
        Application.EnableVisualStyles()
        Application.Run(New frmImportExport)
    End Sub

End Module
