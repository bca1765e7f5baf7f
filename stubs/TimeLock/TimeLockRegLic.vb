' Stand-in for the TimeLock licensing library that the main program (002) checks its licence keys
' with (TimeLockRegLic). The real library asks the vendor's licence server; this one stands in for
' a licence server that refuses every key, so the licence, trial and paid-user checks stay in force
' (README.md, "Stand-ins"): no key is made and no key, date or setting passes.
'
' TimeLockRegLic is a module in the global namespace, as the callers use it both ways:
' TimeLockRegLic.gf_ValidateLicenseKey(...) (frmCompany.LicKey.vb:62), TimeLockRegLic.gs_ProdFlavor
' (frmMain.ProjectsMenu.vb:386), TimeLockRegLic.gb_HasAPLicense (frmReminder.Refresh.vb:108), and
' gf_ValidateLicenseKey(...) unqualified (frmCompany.Init.vb, frmCompany.Events.vb). A name that the main
' program declares itself (its own gs_ProdFlavor, gb_HasAPLicense, ...) is found first.

Public Module TimeLockRegLic

    ''' <summary>
    ''' Checks a licence key for the company name, product code, application and user count.
    ''' The licence server refuses every key, so this is always False.
    ''' </summary>
    Public Function gf_ValidateLicenseKey(ByVal psCompanyName As String, ByVal psLicenseKey As String, _
                                          ByVal psApplicationName As String, ByVal psProductAppendCode As String, _
                                          ByVal psUsers As String) As Boolean
        Return False
    End Function

    ''' <summary>The licensed product flavour ("LITE", "BAS", "PRO", "ENT"): none without a licence.</summary>
    Public ReadOnly Property gs_ProdFlavor() As String
        Get
            Return ""
        End Get
    End Property

    ''' <summary>Whether a licence for the accounts-payable add-on was validated: never.</summary>
    Public ReadOnly Property gb_HasAPLicense() As Boolean
        Get
            Return False
        End Get
    End Property

End Module
