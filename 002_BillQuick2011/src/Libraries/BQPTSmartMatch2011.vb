Namespace Global.BQPTSmartMatch2011

    ''' <summary>
    ''' The kinds of record the QuickBooks menu sends and gets (frmMain.QBMenu.vb; SendDataToQB takes
    ''' them as numbers: frmPayment sends payments as 10). frmMain.QBMenu hands the same values to
    ''' frmMain.QBGetAndLayout.vb's GetDataFromQB, which reads them as its list numbers (0 employees,
    ''' 1 vendors, 2 clients, 3 projects, 4 activities, 5 expenses, 13 misc), so those kinds have
    ''' those numbers; the kinds that frmMain.QBGetAndLayout has no list for are numbered past 13, where it
    ''' imports nothing (Payments must stay 10, which frmMain.QBGetAndLayout reads as the checking accounts).
    ''' </summary>
    Public NotInheritable Class QBVars
        Private Sub New()
        End Sub

        Public Enum QBENTITY
            employee = 0
            vendor = 1
            Customer = 2
            job = 3
            Activity = 4
            ExpenseCode = 5
            Payments = 10
            All = 13
            Account = 14
            JobExpenseCode = 15
            TimeEntries = 16
            Invoices = 17
            VendorBill = 18
            Estimates = 19
        End Enum
    End Class

    ''' <summary>The Peachtree SmartMatch's shared state.</summary>
    Public NotInheritable Class BQPTSMMain
        Private Sub New()
        End Sub

        ''' <summary>The data file's provider ("JET", upper case).</summary>
        Public Shared bqDataProvider As String = ""
    End Class

    ''' <summary>
    ''' The Peachtree SmartMatch (frmMain.PTAndMYOBMenus.vb mnuPTSmartMatch): matches the data file's records
    ''' with Peachtree's. It is set through shared properties, then start() runs it. Peachtree is an
    ''' outside program, reached through its stand-in (stubs/Peachtree).
    ''' </summary>
    Public Class clsLink

        ''' <summary>The data file's provider ("JET").</summary>
        Public Shared Property Provider As String = ""
        ''' <summary>The data file.</summary>
        Public Shared Property Database As String = ""
        Public Shared Property ConnectionString As String = ""
        Public Shared Property HelpFile As String = ""
        Public Shared Property HelpIndex As Integer
        ''' <summary>The title of SmartMatch's windows and messages.</summary>
        Public Shared Property ApplicationName As String = ""

        ''' <summary>Opens Peachtree's company and matches its records with the data file's.</summary>
        Public Sub start()
            If ConnectionString = "" Then
                MessageBox.Show("No data file is open to match with Peachtree.", ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
            Try
                Using lCompany As Peachtree.PeachtreeCompany = Peachtree.PeachtreeApplication.OpenCompany(ApplicationName, "")
                    Global.BillQuick2011.frmLibraryScreen.fp_Open(ApplicationName & " - SmartMatch", Color.Empty, Form.ActiveForm, True)
                End Using
            Catch ex As Peachtree.PeachtreeException
                MessageBox.Show(ex.Message, ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End Try
        End Sub

    End Class

End Namespace
