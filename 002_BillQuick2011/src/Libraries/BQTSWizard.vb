''' <summary>The Timeslips conversion wizard's start (Wizards menu kBQTS, explorer bar "Timeslips Conversion").</summary>
Module mdlBQTSWizard

    ''' <summary>
    ''' Opens the Timeslips conversion wizard, which brings a Timeslips database into the data
    ''' file, as a window of the main window. Its content is not designed here.
    ''' </summary>
    Public Sub gp_BQTSWizLaunch()
        frmLibraryScreen.fp_Open("Timeslips Conversion Wizard", gc_FormColor, frmMain.DefInstance, False)
    End Sub

End Module
