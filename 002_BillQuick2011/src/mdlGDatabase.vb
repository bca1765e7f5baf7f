Imports System.Data.OleDb
Imports System.IO

''' <summary>
''' The data file: open the one the settings name (registry BQ2011\GENERAL, value DBDir), make a new one
''' from the schema (BillQuick.sql beside the program), run SQL on the global connection, the licence
''' check and the security arrays.
''' </summary>
Public Module mdlGDatabase

    ''' <summary>The connection to the open data file (closed until a data file is opened).</summary>
    Public cnGlobal As New OleDbConnection

    ''' <summary>Opens (True) or closes (False) cnGlobal on the open data file.</summary>
    Public Sub gp_cnGlobal(ByVal pb_Open As Boolean)
        If Not pb_Open Then
            cnGlobal.Close()
        ElseIf cnGlobal.State <> ConnectionState.Open Then
            If cnGlobal.ConnectionString <> gs_ConnectString Then cnGlobal.ConnectionString = gs_ConnectString
            cnGlobal.Open()
        End If
    End Sub

    ''' <summary>
    ''' Opens the data file sender (the File menu's choice); "" is the one the settings name, and when
    ''' that does not exist the user picks one. Errors are reported and leave cnGlobal closed.
    ''' </summary>
    Public Sub fp_openDB(ByVal sender As String)
        Dim ls_File As String = If(sender <> "", sender, gf_GetRegSetting("BQ2011", "GENERAL", "DBDir", ""))
        Try
            If Not File.Exists(ls_File) Then ls_File = fp_AskFile(New OpenFileDialog With {.Title = "Open Data File"}, ls_File)
            If ls_File <> "" Then fp_UseDataFile(ls_File)
        Catch ex As Exception
            cnGlobal.Close()
            gp_ExceptionHandler(ex, False, False)
        End Try
    End Sub

    ''' <summary>
    ''' Makes the new data file sender ("": the user says where) from the schema and opens it. Returns 2
    ''' when the user cancels or the file cannot be made (the open data file stays open), else 1.
    ''' </summary>
    Public Function fp_createNewFile(ByVal sender As String) As Integer
        Dim ls_File As String = If(sender <> "", sender, fp_AskFile(New SaveFileDialog With {.Title = "New Data File", .FileName = "BillQuick.mdb"}, gs_DBDir))
        If ls_File = "" Then Return 2
        Try
            Dim ls_Schema As String = File.ReadAllText(Path.Combine(Path.GetDirectoryName(GetType(mdlGDatabase).Assembly.Location), "BillQuick.sql"))
            cnGlobal.Close()
            File.WriteAllBytes(ls_File, New Byte() {})  ' an empty file is an empty database
            Using lo_Cn As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ls_File), lo_Cmd As New OleDbCommand(ls_Schema, lo_Cn)
                lo_Cn.Open()
                lo_Cmd.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, False)
            If gs_DBDir <> "" AndAlso File.Exists(gs_DBDir) Then gp_cnGlobal(True)
            Return 2
        End Try
        fp_UseDataFile(ls_File)
        Return 1
    End Function

    ''' <summary>The data file the user picks in po_Dlg (starting at ps_Near), "" when cancelled.</summary>
    Private Function fp_AskFile(ByVal po_Dlg As FileDialog, ByVal ps_Near As String) As String
        Using po_Dlg
            po_Dlg.Filter = "Data files (*.mdb;*.db)|*.mdb;*.db|All files (*.*)|*.*"
            po_Dlg.DefaultExt = "mdb"
            If ps_Near <> "" AndAlso Directory.Exists(Path.GetDirectoryName(ps_Near)) Then po_Dlg.InitialDirectory = Path.GetDirectoryName(ps_Near)
            Return If(po_Dlg.ShowDialog() = DialogResult.OK, po_Dlg.FileName, "")
        End Using
    End Function

    ''' <summary>Makes ps_File the open data file: the globals, the connection and the setting.</summary>
    Private Sub fp_UseDataFile(ByVal ps_File As String)
        cnGlobal.Close()
        gs_DBDir = ps_File
        gs_DBName = Path.GetFileName(ps_File)
        gs_DataProvider = gf_GetRegSetting("BQ2011", "GENERAL", "DataProvider", "JET")
        gs_ConnectString = "Provider=Microsoft.Jet.OLEDB.4.0;Jet OLEDB:Database Password=" & gs_DBPwd & ";Data Source=" & ps_File
        gp_cnGlobal(True)
        gf_SaveRegSetting("BQ2011", "GENERAL", "DBDir", ps_File)
        gs_backupdir = gf_GetRegSetting("BQ2011", "GENERAL", "BackupDir", Path.Combine(Path.GetDirectoryName(ps_File), "Backup"))
        gp_GetCompanyInfo(False)
    End Sub

    ''' <summary>Runs a statement on pc_Conn (cnGlobal when Nothing); errors go to the caller.</summary>
    Public Function gf_ExecuteQuery(ByVal ps_SQL As String, Optional ByVal pc_Conn As OleDbConnection = Nothing) As Integer
        Using lo_Cmd As New OleDbCommand(ps_SQL, fp_OpenConnection(pc_Conn))
            Return lo_Cmd.ExecuteNonQuery()
        End Using
    End Function

    ''' <summary>
    ''' The first value of a query as text ("" for no row or Null) on pc_Conn (cnGlobal when Nothing).
    ''' An error returns "" unless pb_RaiseError, which hands it to the caller.
    ''' </summary>
    Public Function gf_ExecuteQueryScalar(ByVal ps_SQL As String, Optional ByVal pc_Conn As OleDbConnection = Nothing, Optional ByVal pb_RaiseError As Boolean = False) As String
        Try
            Using lo_Cmd As New OleDbCommand(ps_SQL, fp_OpenConnection(pc_Conn))
                Dim lo_Value As Object = lo_Cmd.ExecuteScalar()
                If TypeOf lo_Value Is Guid Then Return lo_Value.ToString ' a GUID reads as its digits (CStr takes none)
                Return If(lo_Value Is Nothing OrElse IsDBNull(lo_Value), "", CStr(lo_Value))
            End Using
        Catch ex As Exception When Not pb_RaiseError
            Return ""
        End Try
    End Function

    Private Function fp_OpenConnection(ByVal pc_Conn As OleDbConnection) As OleDbConnection
        If pc_Conn Is Nothing OrElse pc_Conn Is cnGlobal Then
            gp_cnGlobal(True)
            Return cnGlobal
        End If
        If pc_Conn.State <> ConnectionState.Open Then pc_Conn.Open()
        Return pc_Conn
    End Function

    ''' <summary>
    ''' The licence check (stays in force): the data file's licence keys (BQLicense) go to the licence
    ''' library. 0: a key is valid (the licence's users are paid users); 999: none is, and the program
    ''' goes on as an unlicensed copy (no paid users, not in evaluation).
    ''' </summary>
    Public Function gf_LicKeyCheck60() As Integer
        Dim li_Result As Integer = 999
        gvi_NumOfPaidUsers = 0
        gb_InEvalMode = False
        Try
            Dim lo_Keys As New DataTable
            Using lo_Da As New OleDbDataAdapter("SELECT ProductCode, LicKey, NumofUsers FROM BQLicense WHERE ProductCode LIKE ? AND LicKey <> '';", fp_OpenConnection(Nothing))
                lo_Da.SelectCommand.Parameters.AddWithValue("?", My.Resources.ProductCode & "%")
                lo_Da.Fill(lo_Keys)
            End Using
            For Each lo_Row As DataRow In lo_Keys.Rows
                If TimeLockRegLic.gf_ValidateLicenseKey(gs_CoName, lo_Row("ProductCode") & "", My.Resources.ApplicationName, My.Resources.ProductAppendCode, lo_Row("LicKey") & "") Then
                    gvi_NumOfPaidUsers = CInt(Val(lo_Row("NumofUsers") & ""))
                    li_Result = 0
                    Exit For
                End If
            Next
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, False)
        End Try
        gs_ProdFlavor = TimeLockRegLic.gs_ProdFlavor & ""
        gb_HasAPLicense = TimeLockRegLic.gb_HasAPLicense
        Return li_Result
    End Function

    ''' <summary>The security arrays by SecurityTable.ModuleID: module 0 is gi_MainSec, the others follow in this order.</summary>
    Private Function fp_SecurityModules() As SecurityArray()
        Return {gi_MainSec, gi_ActivitySec, gi_AllocateHoursUnits, gi_AP_PayVendorBills,
        gi_AP_Reconcile, gi_AssignSec, gi_AutoCompleteSec, gi_BillReviewSec, gi_BudgetSec, gi_ClientSec, gi_CompanySec,
        gi_CurrencyMultiplierSec, gi_EmployeeSec, gi_EstimateSec, gi_ExpenseCodeSec, gi_ExpLogSec, gi_FeeScheduleExpSec,
        gi_FeeScheduleSec, gi_InvRevSec, gi_MessageSec, gi_NavigatorSec, gi_PaymentSec, gi_PJCategorySec, gi_ProjectControlSec,
        gi_ProjectJournalSec, gi_ProjectSec, gi_PTOSec, gi_PurchaseOrder, gi_QuickBooksSec, gi_RecurringScheduleSec,
        gi_ReminderSec, gi_ReportsMenuStandardSec, gi_TimeEntrySec, gi_TimerSec, gi_ToDoTasks, gi_UtilitiesSec,
        gi_VendorBillSec, gi_VendorSec}
    End Function

    ''' <summary>
    ''' Fills the security arrays for gs_UserID: every right with security off or for SUPERVISOR, else the
    ''' user's SecurityTable rows ("1|0|..." per item; module 0 starts with its password and general
    ''' fields), and no right where the user has none.
    ''' </summary>
    Public Sub gp_fillSecurityArrays()
        Dim lb_All As Boolean = Not gb_SecurityOn OrElse gs_UserID.ToUpper = "SUPERVISOR"
        Dim lo_Modules As SecurityArray() = fp_SecurityModules()
        For Each lo_Sec In lo_Modules
            For i As Integer = 0 To lo_Sec.Count - 1
                lo_Sec(i) = If(lb_All, 1, 0)
            Next
        Next
        If lb_All Then Exit Sub
        Dim lo_Rows As New DataTable
        Using lo_Da As New OleDbDataAdapter("SELECT ModuleID, Settings FROM SecurityTable WHERE EmployeeID = ?;", fp_OpenConnection(Nothing))
            lo_Da.SelectCommand.Parameters.AddWithValue("?", gs_UserID)
            lo_Da.Fill(lo_Rows)
        End Using
        For Each lo_Row As DataRow In lo_Rows.Rows
            Dim li_Module As Integer = CInt(lo_Row("ModuleID"))
            If li_Module < 0 OrElse li_Module >= lo_Modules.Length Then Continue For
            Dim ls_Items As New List(Of String)(CStr(lo_Row("Settings") & "").Split("|"c))
            If li_Module = 0 Then ls_Items.RemoveRange(0, Math.Min(2, ls_Items.Count))
            Dim lo_Sec = lo_Modules(li_Module)
            For i As Integer = 0 To Math.Min(ls_Items.Count, lo_Sec.Count) - 1
                lo_Sec(i) = CInt(Val(ls_Items(i)))
            Next
        Next
    End Sub

    ''' <summary>Shows the security state in the main menu and status bar (only SUPERVISOR may turn it on or off) and builds the memorized, favourite and register menus.</summary>
    Public Sub gp_ModifyMainMenu(ByVal ps_Key As String)
        With frmMain.DefInstance
            .MainMenu.Tools("kTurnSecurityOnOff").SharedProps.Caption = If(gb_SecurityOn, "Turn Security Off", "Turn Security On")
            .MainMenu.Tools("kTurnSecurityOnOff").SharedProps.Enabled = gs_UserID.ToUpper = "SUPERVISOR"
            .sbFrmMain.Items(2).Text = If(gb_SecurityOn, "Security On", "Security Off")
            ' The run-time menus follow the data file and the user logged in.
            .fp_AddMemorizedReports()
            .fp_AddFavoriteReports()
            .fp_AddAccountRegisterMenuItems()
        End With
    End Sub

End Module
