Imports System.Data.OleDb
Imports System.Globalization
Imports System.IO
Imports Infragistics.Win
Imports Infragistics.Win.Misc
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinTabControl
Imports Infragistics.Win.UltraWinToolbars
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports CrystalDecisions.Windows.Forms

''' <summary>
''' The main program's helper module: messages and errors, the event log, help, numbers and dates
''' for SQL, grid, combo, tool bar and memo helpers, grid layouts kept in the registry, account
''' lists, company information and custom labels, file backup and restore, reports (handed to the
''' Crystal engine) and the export to Excel. The forms reach it unqualified or as mdlGProc.
''' Settings go through GetRegistrySettings and the data file through cnGlobal (mdlGDatabase).
''' </summary>
Module mdlGProc

    Private ReadOnly fc_Inv As CultureInfo = CultureInfo.InvariantCulture
    Private ReadOnly fc_US As CultureInfo = CultureInfo.GetCultureInfo("en-US")

#Region "Data file access with parameters"

    ' The helpers' own SQL takes its values as ? parameters, bound by position.
    Private Function fo_Command(ByVal psSQL As String, ByVal paValues() As Object) As OleDbCommand
        If cnGlobal Is Nothing OrElse cnGlobal.State <> ConnectionState.Open Then gp_cnGlobal(True)
        Dim lo_Cmd As New OleDbCommand(psSQL, cnGlobal)
        If paValues IsNot Nothing Then
            For li_I As Integer = 0 To paValues.Length - 1
                lo_Cmd.Parameters.AddWithValue("@p" & li_I, If(paValues(li_I), DBNull.Value))
            Next
        End If
        Return lo_Cmd
    End Function

    Private Function fo_Scalar(ByVal psSQL As String, ByVal ParamArray paValues() As Object) As Object
        Using lo_Cmd As OleDbCommand = fo_Command(psSQL, paValues)
            Return lo_Cmd.ExecuteScalar()
        End Using
    End Function

    Friend Function fi_Execute(ByVal psSQL As String, ByVal ParamArray paValues() As Object) As Integer
        Using lo_Cmd As OleDbCommand = fo_Command(psSQL, paValues)
            Return lo_Cmd.ExecuteNonQuery()
        End Using
    End Function

    Private Function fdt_Table(ByVal psSQL As String, ByVal ParamArray paValues() As Object) As DataTable
        Dim ldt As New DataTable
        Using lo_Cmd As OleDbCommand = fo_Command(psSQL, paValues)
            Using lo_DA As New OleDbDataAdapter(lo_Cmd)
                lo_DA.Fill(ldt)
            End Using
        End Using
        Return ldt
    End Function

    ''' <summary>
    ''' The rows a query returns, read on the connection given (cnGlobal when none); Nothing when
    ''' the query fails (the error goes to the event log).
    ''' </summary>
    Public Function gf_GetDataTable(ByVal psSQL As String, Optional ByVal pConnection As OleDbConnection = Nothing) As DataTable
        Try
            If pConnection Is Nothing OrElse pConnection Is cnGlobal Then Return fdt_Table(psSQL)
            If pConnection.State <> ConnectionState.Open Then pConnection.Open()
            Dim ldt As New DataTable
            Using lo_DA As New OleDbDataAdapter(psSQL, pConnection)
                lo_DA.Fill(ldt)
            End Using
            Return ldt
        Catch ex As Exception
            gp_ExceptionHandler(ex, True, False)
            Return Nothing
        End Try
    End Function

    ' A NULL or missing number reads as zero.
    Private Function fd_Number(ByVal pValue As Object) As Double
        If pValue Is Nothing OrElse IsDBNull(pValue) OrElse Not IsNumeric(pValue) Then Return 0
        Return CDbl(pValue)
    End Function

#End Region

#Region "Messages, errors, event log and help"

    ''' <summary>
    ''' The common error reporter: writes the error to the event log file and, unless pbSilent,
    ''' shows its message (with the place it came from when pbDetails). It never throws.
    ''' </summary>
    Public Sub gp_ExceptionHandler(ByVal ex As Exception, Optional ByVal pbSilent As Boolean = False, Optional ByVal pbDetails As Boolean = False)
        Try
            If ex Is Nothing Then Exit Sub
            Dim ls_Where As String = ""
            If ex.TargetSite IsNot Nothing AndAlso ex.TargetSite.DeclaringType IsNot Nothing Then ls_Where = ex.TargetSite.DeclaringType.Name & "." & ex.TargetSite.Name
            WriteToEventLogFile(gs_UserID & "~" & Chr(246) & "~Error~" & Chr(246) & "~" & ls_Where & "~" & Chr(246) & "~" & ex.Message)
            Cursor.Current = Cursors.Default
            If pbSilent Then Exit Sub
            Dim ls_Msg As String = ex.Message
            If pbDetails Then ls_Msg &= vbCrLf & vbCrLf & ex.ToString
            MessageBox.Show(ls_Msg, My.Resources.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' The error reporter of the VB6-style handlers (On Error GoTo): error number, its text and the
    ''' procedure's name, logged and, unless pbSilent, shown.
    ''' </summary>
    Public Sub gp_ErrHandler(ByVal piErrNumber As Integer, ByVal psErrDescription As String, ByVal psProcedure As String, Optional ByVal pbSilent As Boolean = False, Optional ByVal pbDetails As Boolean = False)
        Try
            WriteToEventLogFile(gs_UserID & "~" & Chr(246) & "~Error~" & Chr(246) & "~" & psProcedure & "~" & Chr(246) & "~" & piErrNumber & " " & psErrDescription)
            Cursor.Current = Cursors.Default
            If pbSilent Then Exit Sub
            Dim ls_Msg As String = "Error " & piErrNumber & ": " & psErrDescription
            If pbDetails Then ls_Msg &= vbCrLf & "(" & psProcedure & ")"
            MessageBox.Show(ls_Msg, My.Resources.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Catch
        End Try
    End Sub

    ''' <summary>The event log file: beside the data file, or in the user's application data before one is open.</summary>
    Friend Function gf_EventLogFile() As String
        Dim ls_Dir As String = ""
        Try
            If (gs_DBDir & "").Trim <> "" Then ls_Dir = Path.GetDirectoryName(gs_DBDir.Trim)
        Catch
        End Try
        If ls_Dir = "" OrElse Not Directory.Exists(ls_Dir) Then
            ls_Dir = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "BQE", "BQ2011")
            Directory.CreateDirectory(ls_Dir)
        End If
        Return Path.Combine(ls_Dir, "BQ2011EventLog.txt")
    End Function

    ''' <summary>
    ''' Appends one entry to the event log file: the time, then the caller's fields (user, screen,
    ''' action, details, joined by "~" Chr(246) "~"). A failure to write is ignored.
    ''' </summary>
    Public Sub WriteToEventLogFile(ByVal psEntry As String)
        Try
            File.AppendAllText(gf_EventLogFile(), Now.ToString("yyyy-MM-dd HH:mm:ss", fc_Inv) & "~" & Chr(246) & "~" & psEntry & Environment.NewLine)
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Confirms a finished action in the main window's status bar (its first panel). With
    ''' pbTimed the text clears itself after a few seconds; an empty message clears the panel, as
    ''' the screens do when they close. Without pbStatusBar the message is shown in a message box;
    ''' without a main window it is not shown.
    ''' </summary>
    Public Sub gp_ShowConfirmMessage(ByVal psMessage As String, Optional ByVal pbTimed As Boolean = False, Optional ByVal pbStatusBar As Boolean = True)
        Try
            Dim lo_Main As frmMain = TryCast(Application.OpenForms("frmMain"), frmMain)
            If Not pbStatusBar Then
                If psMessage <> "" Then MessageBox.Show(psMessage, My.Resources.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            If lo_Main Is Nothing OrElse lo_Main.sbFrmMain Is Nothing OrElse lo_Main.sbFrmMain.Items.Count = 0 Then Exit Sub
            Dim lo_Panel As ToolStripItem = lo_Main.sbFrmMain.Items(0)
            lo_Panel.Text = psMessage
            If pbTimed AndAlso psMessage <> "" Then
                Dim lo_Timer As New System.Windows.Forms.Timer With {.Interval = 4000}
                AddHandler lo_Timer.Tick, Sub(s, e)
                                              lo_Timer.Stop()
                                              lo_Timer.Dispose()
                                              If lo_Panel.Text = psMessage Then lo_Panel.Text = ""
                                          End Sub
                lo_Timer.Start()
            End If
        Catch
        End Try
    End Sub

    ''' <summary>Clears the main window's status message.</summary>
    Public Sub gp_ResetStatusbar()
        gp_ShowConfirmMessage("", False, True)
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Help for a screen: there is no help viewer, so a message names the help topic (its number,
    ''' the screen and the help file).
    ''' </summary>
    Public Sub gp_ShowHelp(ByVal piHelpID As Integer, ByVal pForm As Form)
        Dim ls_Msg As String = "Help topic " & piHelpID
        If pForm IsNot Nothing AndAlso pForm.Text <> "" Then ls_Msg &= " (" & pForm.Text & ")"
        If (gsHelpFilePath & "") <> "" Then ls_Msg &= vbCrLf & "Help file: " & gsHelpFilePath
        ls_Msg &= vbCrLf & vbCrLf & "No help viewer is installed on this computer."
        MessageBox.Show(ls_Msg, My.Resources.ApplicationName & " Help", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

#End Region

#Region "Numbers, dates and text"

    ''' <summary>The program's folder (QuickUpdate2011.exe and Import2011.exe sit beside it).</summary>
    Public Function AppPath() As String
        Return Application.StartupPath
    End Function

    ''' <summary>Copies a file as kernel32's CopyFile does: nonzero on success, 0 on failure (or when
    ''' pFailIfExists is set and the target exists).</summary>
    Public Function CopyFile(ByVal psSource As String, ByVal psTarget As String, ByVal pFailIfExists As Integer) As Long
        Try
            File.Copy(psSource, psTarget, pFailIfExists = 0)
            Return 1
        Catch
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' A number as SQL takes it: currency symbols, group separators and blanks dropped, the value
    ''' read in the user's number format and written with a "." decimal point ("$1,234.50" gives
    ''' "1234.5"; "(12.00)" gives "-12"). Anything that is not a number gives "0".
    ''' </summary>
    Public Function gf_CleanNumber(ByVal pValue As Object) As String
        Dim ld_Value As Double
        If pValue Is Nothing OrElse IsDBNull(pValue) Then Return "0"
        If TypeOf pValue Is String Then
            Dim lo_Fmt As NumberFormatInfo = CultureInfo.CurrentCulture.NumberFormat
            Dim ls As String = CStr(pValue).Trim
            If ls = "" Then Return "0"
            ls = ls.Replace(lo_Fmt.CurrencySymbol, "").Replace(lo_Fmt.NumberGroupSeparator, "").Replace(" ", "")
            If BQNumberFormatInfo IsNot Nothing AndAlso BQNumberFormatInfo.CurrencySymbol <> "" Then ls = ls.Replace(BQNumberFormatInfo.CurrencySymbol, "")
            If Not Double.TryParse(ls, NumberStyles.Any, lo_Fmt, ld_Value) Then Return "0"
        ElseIf IsNumeric(pValue) Then
            ld_Value = CDbl(pValue)
        Else
            Return "0"
        End If
        Return ld_Value.ToString("R", fc_Inv)
    End Function

    ''' <summary>Text for a quoted SQL literal: single quotes doubled, Nothing as "".</summary>
    Public Function gf_CleanString(ByVal pValue As Object) As String
        If pValue Is Nothing OrElse IsDBNull(pValue) Then Return ""
        Return CStr(pValue).Replace("'", "''")
    End Function

    ''' <summary>A date as the ISO text the data file stores and compares ("2011-03-07 14:05:00").</summary>
    Public Function gf_ConvertDateToISOFormat(ByVal pDate As Object) As String
        Return CDate(pDate).ToString("yyyy-MM-dd HH:mm:ss", fc_Inv)
    End Function

    ''' <summary>
    ''' A date as the text of its OLE Automation number for SQL (days since 30 Dec 1899, time as the
    ''' fraction, "." as the decimal point); the callers join it to SQL text with + as well as &amp;.
    ''' </summary>
    Public Function gf_GetDecimalDate(ByVal pDate As Object) As String
        Return CDate(pDate).ToOADate().ToString(fc_Inv)
    End Function

    ''' <summary>
    ''' A date (or date text in the user's format) as the en-US text of Jet's #m/d/yyyy# literals,
    ''' e.g. "3/7/2011"; with pbWithTime also the time ("3/7/2011 2:05:00 PM").
    ''' </summary>
    Public Function MakeUSDATE(ByVal pDate As Object, Optional ByVal pbWithTime As Boolean = False) As String
        Dim ld As Date = CDate(pDate)
        If pbWithTime Then Return ld.ToString("M/d/yyyy h:mm:ss tt", fc_US)
        Return ld.ToString("M/d/yyyy", fc_US)
    End Function

    ''' <summary>Time typed as h:mm (or h:mm:ss) as decimal hours, rounded to piPlaces: "1:30" gives 1.5.</summary>
    Public Function gf_ConvertTimeInToDecimal(ByVal psTime As String, Optional ByVal piPlaces As Integer = 2) As Double
        Dim ls As String = (psTime & "").Trim
        Dim lb_Negative As Boolean = ls.StartsWith("-")
        If lb_Negative Then ls = ls.Substring(1)
        Dim la_Parts() As String = ls.Split(":"c)
        Dim ld_Hours As Double = 0
        For li_I As Integer = 0 To Math.Min(la_Parts.Length, 3) - 1
            ld_Hours += Val(la_Parts(li_I)) / (60 ^ li_I)
        Next
        ld_Hours = Math.Round(ld_Hours, piPlaces)
        Return If(lb_Negative, -ld_Hours, ld_Hours)
    End Function

    ''' <summary>
    ''' Hours rounded up to the smallest time increment of the program settings (TIME_ENTRY,
    ''' SMALLEST_INCREMENT, in minutes: 15 makes 1.1 hours 1.25); without one, to two places.
    ''' </summary>
    Public Function GetHoursOnSmallestTimeIncrement(ByVal pdHours As Double) As Double
        Dim ld_Minutes As Double = 0
        Try
            ld_Minutes = Val(gf_GetSettings("TIME_ENTRY", "SMALLEST_INCREMENT", "String", "0") & "")
        Catch
        End Try
        If ld_Minutes <= 0 Then Return Math.Round(pdHours, 2)
        Dim ld_Step As Double = ld_Minutes / 60
        Dim ld_Steps As Double = Math.Ceiling(Math.Round(Math.Abs(pdHours) / ld_Step, 6))
        Return Math.Sign(pdHours) * Math.Round(ld_Steps * ld_Step, 4)
    End Function

    ''' <summary>Text as RTF for a rich text box; text that is RTF already stays as it is.</summary>
    Public Function gf_ConvertToRTF(ByVal psText As String) As String
        If (psText & "").TrimStart.StartsWith("{\rtf") Then Return psText
        Using lo_RTB As New RichTextBox
            lo_RTB.Text = psText & ""
            Return lo_RTB.Rtf
        End Using
    End Function

    ''' <summary>Format handler of a rich text box's binding: a plain text memo shows as RTF.</summary>
    Public Sub gp_subSetRTFFormat(ByVal sender As Object, ByVal e As ConvertEventArgs)
        If e.DesiredType Is GetType(String) Then
            e.Value = gf_ConvertToRTF(If(IsDBNull(e.Value), "", e.Value & ""))
        End If
    End Sub

    ''' <summary>
    ''' The start of the fiscal year that today falls in, from the company's fiscal year start
    ''' (only its month and day count): with a 1 July start, on 3 March 2011 it is 1 July 2010.
    ''' </summary>
    Public Function gf_GetCurrentFiscalYearStartDate(ByVal psFYBeginDate As String) As String
        If Not IsDate(psFYBeginDate) Then Return psFYBeginDate
        Dim ld_Begin As Date = CDate(psFYBeginDate)
        Dim ld_Start As New Date(Today.Year, ld_Begin.Month, Math.Min(ld_Begin.Day, Date.DaysInMonth(Today.Year, ld_Begin.Month)))
        If ld_Start > Today Then ld_Start = ld_Start.AddYears(-1)
        Return ld_Start.ToShortDateString
    End Function

    ''' <summary>
    ''' The number format of money: DecimalPlaces from the program settings (GENERAL,
    ''' DECIMAL_PLACES, 2 when not set), the user's decimal separator, and BQNumberFormatInfo for
    ''' the grids' currency columns.
    ''' </summary>
    Public Sub gp_SetDecFormat()
        Dim li_Places As Integer = 2
        Try
            Dim ls As String = gf_GetSettings("GENERAL", "DECIMAL_PLACES", "String", "2") & ""
            If IsNumeric(ls) Then li_Places = Math.Max(0, Math.Min(6, CInt(ls)))
        Catch
        End Try
        Dim lo_Fmt As NumberFormatInfo = CType(CultureInfo.CurrentCulture.NumberFormat.Clone, NumberFormatInfo)
        lo_Fmt.CurrencyDecimalDigits = li_Places
        lo_Fmt.NumberDecimalDigits = li_Places
        DecimalPlaces = li_Places
        DecimalSeperator = lo_Fmt.NumberDecimalSeparator
        BQNumberFormatInfo = lo_Fmt
    End Sub

    ''' <summary>
    ''' Encodes a name for the security record's first field (SecurityTable.Settings): its UTF-8
    ''' bytes in Base64, which holds no "|".
    ''' </summary>
    Public Function DoEncrypt(ByVal psText As String) As String
        Return Convert.ToBase64String(System.Text.Encoding.UTF8.GetBytes(psText & ""))
    End Function

    ''' <summary>
    ''' The reference number after the last one used: the trailing number goes up by one and keeps
    ''' its width ("ADJ7" gives "ADJ8", "A009" gives "A010"); text without a number gets "1".
    ''' </summary>
    Public Function gf_GetNewRefNum(ByVal psLast As String) As String
        Dim ls As String = (psLast & "").Trim
        Dim li_Start As Integer = ls.Length
        While li_Start > 0 AndAlso Char.IsDigit(ls(li_Start - 1))
            li_Start -= 1
        End While
        If li_Start = ls.Length Then Return ls & "1"
        Dim ls_Digits As String = ls.Substring(li_Start)
        Dim ld_Next As Decimal = Decimal.Parse(ls_Digits, fc_Inv) + 1
        Return ls.Substring(0, li_Start) & ld_Next.ToString(New String("0"c, ls_Digits.Length), fc_Inv)
    End Function

    ''' <summary>A string value of the Windows registry (HKEY_LOCAL_MACHINE, then HKEY_CURRENT_USER), "" when absent.</summary>
    Public Function gf_GetfromReg(ByVal psKeyPath As String, ByVal psValueName As String) As String
        For Each lo_Root As Microsoft.Win32.RegistryKey In New Microsoft.Win32.RegistryKey() {Microsoft.Win32.Registry.LocalMachine, Microsoft.Win32.Registry.CurrentUser}
            Try
                Using lo_Key As Microsoft.Win32.RegistryKey = lo_Root.OpenSubKey(psKeyPath)
                    If lo_Key IsNot Nothing Then
                        Dim lo_Value As Object = lo_Key.GetValue(psValueName)
                        If lo_Value IsNot Nothing Then Return lo_Value.ToString
                    End If
                End Using
            Catch
            End Try
        Next
        Return ""
    End Function

    ''' <summary>
    ''' Downloads a text document (the navigator's links file) and returns its text, or Nothing when
    ''' it cannot be had within piTimeout milliseconds. A proxy is used when pbUseProxy names one.
    ''' </summary>
    Public Function gf_GetWebDoc(ByVal psURL As String, Optional ByVal pbUseProxy As Boolean = False, Optional ByVal psProxy As String = "", Optional ByVal piProxyPort As Integer = 0, Optional ByVal psUser As String = "", Optional ByVal psPassword As String = "", Optional ByVal psDomain As String = "", Optional ByVal pbSilent As Boolean = False, Optional ByVal piTimeout As Integer = 10000) As String
        Try
            Dim lo_Request As Net.WebRequest = Net.WebRequest.Create(psURL)
            lo_Request.Timeout = If(piTimeout > 0, piTimeout, 10000)
            If pbUseProxy AndAlso psProxy <> "" Then
                Dim lo_Proxy As New Net.WebProxy(psProxy, piProxyPort)
                If psUser <> "" Then lo_Proxy.Credentials = New Net.NetworkCredential(psUser, psPassword, psDomain)
                lo_Request.Proxy = lo_Proxy
            End If
            Using lo_Response As Net.WebResponse = lo_Request.GetResponse()
                Using lo_Reader As New StreamReader(lo_Response.GetResponseStream())
                    Return lo_Reader.ReadToEnd()
                End Using
            End Using
        Catch ex As Exception
            If Not pbSilent Then WriteToEventLogFile(gs_UserID & "~" & Chr(246) & "~Web~" & Chr(246) & "~" & psURL & "~" & Chr(246) & "~" & ex.Message)
            Return Nothing
        End Try
    End Function

#End Region

#Region "Keyboard and combos"

    ''' <summary>
    ''' KeyPress check of a number box (KeyAscii as VB6 had it): digits, control keys, one decimal
    ''' separator and a leading minus pass; any other key comes back as 0 (rejected).
    ''' </summary>
    Public Sub gp_DoNumKeyPress(ByVal pControl As Object, ByRef KeyAscii As Short)
        If KeyAscii < 32 OrElse (KeyAscii >= 48 AndAlso KeyAscii <= 57) Then Exit Sub
        Dim ls_Text As String = ""
        Dim li_SelStart As Integer = 0
        Dim lo_Box As TextBoxBase = TryCast(pControl, TextBoxBase)
        If lo_Box IsNot Nothing Then
            ls_Text = lo_Box.Text.Remove(lo_Box.SelectionStart, lo_Box.SelectionLength)
            li_SelStart = lo_Box.SelectionStart
        ElseIf pControl IsNot Nothing Then
            ls_Text = CType(pControl, Control).Text
            li_SelStart = ls_Text.Length
        End If
        Dim ls_Key As String = ChrW(KeyAscii)
        Dim ls_Sep As String = If((DecimalSeperator & "") <> "", DecimalSeperator, CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator)
        If ls_Key = ls_Sep AndAlso Not ls_Text.Contains(ls_Sep) Then Exit Sub
        If ls_Key = "-" AndAlso li_SelStart = 0 AndAlso Not ls_Text.Contains("-") Then Exit Sub
        KeyAscii = 0
    End Sub

    ''' <summary>
    ''' KeyDown of a drop-down combo whose typing is switched off: Up and Down (and Home and End)
    ''' pick the previous or next row, Alt+Down opens the list, and with pbAllowClear Delete or
    ''' Backspace clears the choice.
    ''' </summary>
    Public Sub gp_ddkeyup(ByVal e As KeyEventArgs, ByVal pCombo As Object, Optional ByVal pbAllowClear As Boolean = False)
        Dim lo_Combo As UltraCombo = TryCast(pCombo, UltraCombo)
        If lo_Combo Is Nothing OrElse e Is Nothing Then Exit Sub
        Dim lo_Row As UltraGridRow = lo_Combo.SelectedRow
        Select Case e.KeyCode
            Case Keys.Down
                If e.Alt Then
                    lo_Combo.DropDown()
                    e.Handled = True
                    Exit Sub
                End If
                lo_Row = If(lo_Row Is Nothing, lo_Combo.Rows.GetRowAtVisibleIndex(0), If(lo_Row.GetSibling(SiblingRow.Next), lo_Row))
            Case Keys.Up
                If lo_Row Is Nothing Then Exit Sub
                lo_Row = If(lo_Row.GetSibling(SiblingRow.Previous), lo_Row)
            Case Keys.Home
                lo_Row = lo_Combo.Rows.GetRowAtVisibleIndex(0)
            Case Keys.End
                lo_Row = lo_Combo.Rows.GetRowAtVisibleIndex(lo_Combo.Rows.VisibleRowCount - 1)
            Case Keys.Delete, Keys.Back
                If pbAllowClear Then
                    lo_Combo.SelectedRow = Nothing
                    lo_Combo.Text = ""
                    e.Handled = True
                End If
                Exit Sub
            Case Else
                Exit Sub
        End Select
        If lo_Row IsNot Nothing AndAlso lo_Row IsNot lo_Combo.SelectedRow Then lo_Combo.SelectedRow = lo_Row
        e.Handled = True
    End Sub

    ''' <summary>
    ''' KeyUp of a typed combo box: the text is completed with the first list item it starts, the
    ''' completed part selected so that typing goes on over it.
    ''' </summary>
    Public Sub gp_AutoCompleteCombo(ByVal sender As Object, ByVal e As KeyEventArgs)
        Dim lo_Combo As ComboBox = TryCast(sender, ComboBox)
        If lo_Combo Is Nothing Then Exit Sub
        Select Case e.KeyCode
            Case Keys.Back, Keys.Delete, Keys.Left, Keys.Right, Keys.Up, Keys.Down, Keys.Home, Keys.End,
                 Keys.ShiftKey, Keys.ControlKey, Keys.Menu, Keys.Tab, Keys.Enter, Keys.Escape, Keys.PageUp, Keys.PageDown
                Exit Sub
        End Select
        Dim ls_Typed As String = lo_Combo.Text.Substring(0, Math.Min(lo_Combo.SelectionStart, lo_Combo.Text.Length))
        If ls_Typed = "" Then Exit Sub
        Dim li_Index As Integer = lo_Combo.FindString(ls_Typed)
        If li_Index < 0 Then Exit Sub
        lo_Combo.Text = lo_Combo.GetItemText(lo_Combo.Items(li_Index))
        lo_Combo.SelectionStart = ls_Typed.Length
        lo_Combo.SelectionLength = lo_Combo.Text.Length - ls_Typed.Length
    End Sub

    ''' <summary>
    ''' Finds the row whose psColumn holds psValue in a combo or grid (passed as Object)
    ''' and makes it the chosen row: an exact match, ignoring case unless pbCaseSensitive, or,
    ''' without pbExactMatch and when none is exact, the first that starts with psValue. With
    ''' pbDropDown a combo's list is opened on it.
    ''' </summary>
    Public Sub gp_SearchCombo(ByVal psValue As String, ByVal pList As Object, ByVal psColumn As String, Optional ByVal pbExactMatch As Boolean = False, Optional ByVal pbCaseSensitive As Boolean = False, Optional ByVal pbDropDown As Boolean = False)
        Dim lo_Grid As UltraGridBase = TryCast(pList, UltraGridBase)
        If lo_Grid Is Nothing OrElse Not lo_Grid.DisplayLayout.Bands(0).Columns.Exists(psColumn) Then Exit Sub
        Dim le_Compare As StringComparison = If(pbCaseSensitive, StringComparison.Ordinal, StringComparison.OrdinalIgnoreCase)
        Dim lo_Found As UltraGridRow = Nothing
        For Each lo_Row As UltraGridRow In lo_Grid.Rows
            Dim ls As String = Convert.ToString(lo_Row.Cells(psColumn).Value)
            If String.Equals(ls.Trim, (psValue & "").Trim, le_Compare) Then
                lo_Found = lo_Row
                Exit For
            End If
            If lo_Found Is Nothing AndAlso Not pbExactMatch AndAlso psValue <> "" AndAlso ls.StartsWith(psValue, le_Compare) Then lo_Found = lo_Row
        Next
        If lo_Found Is Nothing Then Exit Sub
        Dim lo_Combo As UltraCombo = TryCast(lo_Grid, UltraCombo)
        If lo_Combo IsNot Nothing Then
            lo_Combo.SelectedRow = lo_Found
            If pbDropDown Then lo_Combo.DropDown()
        Else
            lo_Grid.ActiveRow = lo_Found
            lo_Grid.Selected.Rows.Clear()
            lo_Found.Selected = True
            lo_Grid.ActiveRowScrollRegion.ScrollRowIntoView(lo_Found)
        End If
    End Sub

#End Region

#Region "Grids"

    ''' <summary>
    ''' The suite's grid look, for a grid or a drop-down combo: editing and adding only where
    ''' allowed, whole-row selection, alternate row shading and the font size. pbAllowUpdate opens
    ''' the whole grid; without it the columns' own CellActivation decides (the reconciliation's
    ''' Clear and the pay-bills' Pay columns are opened that way).
    ''' </summary>
    Public Sub gp_SetColorScheme(ByVal sender As Object, Optional ByVal pbAllowUpdate As Boolean = False, Optional ByVal pbAllowAddNew As Boolean = False, Optional ByVal pbRowSelect As Boolean = True, Optional ByVal pbAlternateRows As Boolean = True, Optional ByVal piFontSize As Integer = 10, Optional ByVal piBand As Integer = 0)
        Dim lo_Grid As UltraGridBase = TryCast(sender, UltraGridBase)
        If lo_Grid Is Nothing Then Exit Sub
        With lo_Grid.DisplayLayout.Override
            .AllowUpdate = If(pbAllowUpdate, DefaultableBoolean.True, DefaultableBoolean.Default)
            .AllowAddNew = If(pbAllowAddNew, AllowAddNew.Yes, AllowAddNew.No)
            .CellClickAction = If(pbRowSelect, CellClickAction.RowSelect, CellClickAction.EditAndSelectText)
            .RowAlternateAppearance.BackColor = If(pbAlternateRows, Color.FromArgb(240, 245, 255), Color.White)
            .HeaderAppearance.BackColor = Color.FromArgb(221, 231, 238)
        End With
        If piFontSize > 0 AndAlso lo_Grid.Font.Size <> piFontSize Then lo_Grid.Font = New Font(lo_Grid.Font.FontFamily, piFontSize)
    End Sub

    ''' <summary>
    ''' The layout every list shares: sorting on one or more headers, columns moved within the band,
    ''' and with pbAutoFit the columns fitted to the width.
    ''' </summary>
    Public Sub gp_SetGridlayout(ByVal e As InitializeLayoutEventArgs, Optional ByVal pbAutoFit As Boolean = False)
        If e Is Nothing Then Exit Sub
        With e.Layout
            .Override.HeaderClickAction = HeaderClickAction.SortMulti
            .Override.AllowColMoving = AllowColMoving.WithinBand
            .GroupByBox.Hidden = True
            If pbAutoFit Then .AutoFitStyle = AutoFitStyle.ResizeAllColumns
        End With
    End Sub

    ''' <summary>
    ''' Marks the row at piRow of a list (its "All ..." entry) apart from the others: bold, dark
    ''' blue, described by psText.
    ''' </summary>
    Public Sub gp_SetFirstRowStyle(ByVal pList As Object, ByVal piRow As Integer, ByVal psText As String)
        Dim lo_Grid As UltraGridBase = TryCast(pList, UltraGridBase)
        If lo_Grid Is Nothing OrElse piRow < 0 OrElse piRow >= lo_Grid.Rows.Count Then Exit Sub
        With lo_Grid.Rows(piRow)
            .Appearance.FontData.Bold = DefaultableBoolean.True
            .Appearance.ForeColor = Color.Navy
            .Description = psText
        End With
    End Sub

    ''' <summary>Hides (or shows) every column of the grid's band.</summary>
    Public Sub gp_HideAllGridColumns(ByVal pGrid As UltraGridBase, ByVal pbHide As Boolean)
        For Each lo_Col As UltraGridColumn In pGrid.DisplayLayout.Bands(0).Columns
            lo_Col.Hidden = pbHide
        Next
    End Sub

    ''' <summary>Selects the active row when no row is selected, so that a row command acts on it.</summary>
    Public Sub gp_AutoSelectActiveRow(ByVal pGrid As UltraGridBase)
        If pGrid Is Nothing OrElse pGrid.ActiveRow Is Nothing Then Exit Sub
        If pGrid.Selected.Rows.Count = 0 Then pGrid.ActiveRow.Selected = True
    End Sub

    ''' <summary>
    ''' Sum lines under the grid: one for each column of psColumns (comma separated), in that
    ''' order; those also in psFormatColumns show two decimals. With pbCount a count of rows is added.
    ''' </summary>
    Public Sub gp_SetGridSummary(ByVal psColumns As String, ByVal pGrid As Object, Optional ByVal pbCount As Boolean = False, Optional ByVal psFormatColumns As String = "")
        Dim lo_Grid As UltraGridBase = TryCast(pGrid, UltraGridBase)
        If lo_Grid Is Nothing Then Exit Sub
        Dim lo_Band As UltraGridBand = lo_Grid.DisplayLayout.Bands(0)
        Dim la_Format As New List(Of String)
        For Each ls As String In (psFormatColumns & "").Split(","c)
            la_Format.Add(ls.Trim.ToUpper)
        Next
        For Each ls_Key As String In (psColumns & "").Split(","c)
            ls_Key = ls_Key.Trim
            If ls_Key = "" OrElse Not lo_Band.Columns.Exists(ls_Key) OrElse fb_HasSummary(lo_Band, ls_Key) Then Continue For
            Dim lo_Sum As SummarySettings = lo_Band.Summaries.Add(ls_Key, SummaryType.Sum, lo_Band.Columns(ls_Key))
            If la_Format.Contains(ls_Key.ToUpper) Then lo_Sum.DisplayFormat = "{0:N2}"
        Next
        If pbCount AndAlso lo_Band.Columns.Count > 0 AndAlso Not fb_HasSummary(lo_Band, "Count") Then
            lo_Band.Summaries.Add("Count", SummaryType.Count, lo_Band.Columns(0)).DisplayFormat = "Count: {0}"
        End If
    End Sub

    Private Function fb_HasSummary(ByVal pBand As UltraGridBand, ByVal psKey As String) As Boolean
        For Each lo_Sum As SummarySettings In pBand.Summaries
            If String.Equals(lo_Sum.Key, psKey, StringComparison.OrdinalIgnoreCase) Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' Filter by selection: pbOn keeps only the rows whose value in the active cell's column equals
    ''' the active cell's (False when no cell is active); otherwise every filter is cleared.
    ''' </summary>
    Public Function gp_FilterBySelection(ByVal pGrid As UltraGrid, ByVal pbOn As Boolean) As Boolean
        If Not pbOn Then
            pGrid.Rows.ColumnFilters.ClearAllFilters()
            Return True
        End If
        Dim lo_Cell As UltraGridCell = pGrid.ActiveCell
        If lo_Cell Is Nothing Then Return False
        With pGrid.Rows.ColumnFilters(lo_Cell.Column.Key)
            .FilterConditions.Clear()
            .FilterConditions.Add(FilterComparisionOperator.Equals, lo_Cell.Value)
        End With
        Return True
    End Function

    ''' <summary>
    ''' Finds and activates the first row whose value in one of the given columns equals the text
    ''' of pText (ignoring case), or failing that starts with it. Empty column names are skipped.
    ''' </summary>
    Public Function gp_FindRow(ByVal pGrid As UltraGrid, ByVal pText As TextBox, ByVal psColumn1 As String, Optional ByVal psColumn2 As String = "", Optional ByVal psColumn3 As String = "", Optional ByVal psColumn4 As String = "", Optional ByVal psColumn5 As String = "") As Boolean
        Dim ls_Find As String = If(pText Is Nothing, "", pText.Text.Trim)
        If pGrid Is Nothing OrElse ls_Find = "" Then Return False
        Dim la_Columns As New List(Of String)
        For Each ls As String In New String() {psColumn1, psColumn2, psColumn3, psColumn4, psColumn5}
            If (ls & "") <> "" AndAlso pGrid.DisplayLayout.Bands(0).Columns.Exists(ls) Then la_Columns.Add(ls)
        Next
        Dim lo_Found As UltraGridRow = Nothing
        For li_Pass As Integer = 0 To 1
            For Each lo_Row As UltraGridRow In pGrid.Rows
                If lo_Row.HiddenResolved Then Continue For
                For Each ls_Col As String In la_Columns
                    Dim ls As String = (lo_Row.Cells(ls_Col).Value & "").Trim
                    If (li_Pass = 0 AndAlso String.Equals(ls, ls_Find, StringComparison.OrdinalIgnoreCase)) OrElse
                       (li_Pass = 1 AndAlso ls.StartsWith(ls_Find, StringComparison.OrdinalIgnoreCase)) Then
                        lo_Found = lo_Row
                        Exit For
                    End If
                Next
                If lo_Found IsNot Nothing Then Exit For
            Next
            If lo_Found IsNot Nothing Then Exit For
        Next
        If lo_Found Is Nothing Then Return False
        pGrid.Selected.Rows.Clear()
        pGrid.ActiveRow = lo_Found
        lo_Found.Selected = True
        pGrid.ActiveRowScrollRegion.ScrollRowIntoView(lo_Found)
        Return True
    End Function

    ''' <summary>
    ''' KeyDown of an editable grid: Enter moves to the next visible cell (Shift+Enter to the
    ''' previous one), on to the next row after the last column.
    ''' </summary>
    Public Sub gp_GridNavigation(ByVal sender As Object, ByVal e As KeyEventArgs)
        Dim lo_Grid As UltraGrid = TryCast(sender, UltraGrid)
        If lo_Grid Is Nothing OrElse e Is Nothing OrElse e.Handled OrElse e.KeyCode <> Keys.Enter Then Exit Sub
        Dim lo_Cell As UltraGridCell = lo_Grid.ActiveCell
        If lo_Cell Is Nothing Then Exit Sub
        Dim lb_Back As Boolean = e.Shift
        Dim lo_Row As UltraGridRow = lo_Cell.Row
        Dim lo_Col As UltraGridColumn = lo_Cell.Column.GetRelatedVisibleColumn(If(lb_Back, VisibleRelation.Previous, VisibleRelation.Next))
        If lo_Col Is Nothing Then
            lo_Row = lo_Row.GetSibling(If(lb_Back, SiblingRow.Previous, SiblingRow.Next))
            If lo_Row Is Nothing Then Exit Sub
            lo_Col = lo_Cell.Column.GetRelatedVisibleColumn(If(lb_Back, VisibleRelation.Last, VisibleRelation.First))
        End If
        If lo_Col Is Nothing Then Exit Sub
        lo_Grid.ActiveRow = lo_Row
        lo_Row.Cells(lo_Col).Activate()
        e.Handled = True
    End Sub

    Private ReadOnly fo_EnterGrids As New List(Of UltraGrid)

    ''' <summary>Makes Enter in the grid move to the next cell, as Tab does (once per grid).</summary>
    Public Sub gp_MakeEnterActLikeTab(ByVal pGrid As UltraGrid)
        If pGrid Is Nothing OrElse fo_EnterGrids.Contains(pGrid) Then Exit Sub
        fo_EnterGrids.Add(pGrid)
        AddHandler pGrid.KeyDown, AddressOf gp_GridNavigation
        AddHandler pGrid.Disposed, Sub(s, e) fo_EnterGrids.Remove(pGrid)
    End Sub

    Private ReadOnly fo_ChooserExclusions As New Dictionary(Of UltraGridBase, List(Of String))

    ''' <summary>
    ''' Switches the grid's column chooser on; the columns of psExcluded (comma separated) are left
    ''' out of it, so the user cannot show or hide them.
    ''' </summary>
    Public Sub gp_SetColumnChooser(ByVal pGrid As UltraGrid, ByVal psExcluded As String, Optional ByVal piBand As Integer = 0)
        If pGrid Is Nothing Then Exit Sub
        pGrid.DisplayLayout.ColumnChooserEnabled = DefaultableBoolean.True
        Dim la As New List(Of String)
        For Each ls As String In (psExcluded & "").Split(","c)
            If ls.Trim <> "" Then la.Add(ls.Trim.ToUpper)
        Next
        If Not fo_ChooserExclusions.ContainsKey(pGrid) Then
            AddHandler pGrid.BeforeColumnChooserDisplayed, AddressOf fp_ChooserWithoutExclusions
            AddHandler pGrid.Disposed, Sub(s, e) fo_ChooserExclusions.Remove(pGrid)
        End If
        fo_ChooserExclusions(pGrid) = la
    End Sub

    ' The chooser's list made again with only the columns the user may show or hide, in their
    ' display positions.
    Private Sub fp_ChooserWithoutExclusions(ByVal sender As Object, ByVal e As BeforeColumnChooserDisplayedEventArgs)
        Dim lo_Grid As UltraGridBase = TryCast(sender, UltraGridBase)
        If lo_Grid Is Nothing OrElse e.Cancel OrElse Not fo_ChooserExclusions.ContainsKey(lo_Grid) Then Exit Sub
        Dim la_Excluded As List(Of String) = fo_ChooserExclusions(lo_Grid)
        Dim la_Cols As New List(Of UltraGridColumn)
        For Each lo_Col As UltraGridColumn In lo_Grid.DisplayLayout.Bands(0).Columns
            If Not la_Excluded.Contains(lo_Col.Key.ToUpper) Then la_Cols.Add(lo_Col)
        Next
        la_Cols = la_Cols.OrderBy(Function(c) c.Header.VisiblePosition).ToList()
        Dim lo_List As New CheckedListBox With {.Dock = DockStyle.Fill, .CheckOnClick = True}
        For Each lo_Col As UltraGridColumn In la_Cols
            lo_List.Items.Add(If(String.IsNullOrEmpty(lo_Col.ColumnChooserCaption), lo_Col.Header.Caption, lo_Col.ColumnChooserCaption), Not lo_Col.Hidden)
        Next
        AddHandler lo_List.ItemCheck, Sub(s, a) la_Cols(a.Index).Hidden = (a.NewValue <> CheckState.Checked)
        e.Dialog.Controls.Clear()
        e.Dialog.Controls.Add(lo_List)
    End Sub

    ''' <summary>The column chooser's size and title (psCaption, or "Column Chooser").</summary>
    Public Sub gp_CustomizeColChooserDialog(ByVal e As BeforeColumnChooserDisplayedEventArgs, Optional ByVal piWidth As Integer = 200, Optional ByVal psCaption As String = "")
        If e Is Nothing OrElse e.Dialog Is Nothing Then Exit Sub
        If piWidth > 0 Then e.Dialog.Width = piWidth
        e.Dialog.Text = If(psCaption <> "", psCaption, "Column Chooser")
        e.Dialog.StartPosition = FormStartPosition.CenterParent
    End Sub

    ''' <summary>
    ''' Writes the grid's visible rows and columns to a spreadsheet file in the temporary folder
    ''' and returns its name ("" when there is no list to export).
    ''' </summary>
    Public Function gp_SendToExcel(ByVal pGrid As UltraGrid) As String
        If pGrid Is Nothing Then
            MessageBox.Show("There is no list on this screen to export.", My.Resources.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return ""
        End If
        Try
            Cursor.Current = Cursors.WaitCursor
            Dim lo_Form As Form = pGrid.FindForm()
            Dim ls_Name As String = If(lo_Form Is Nothing, pGrid.Name, lo_Form.Name) & "_" & Now.ToString("yyyyMMdd_HHmmss", fc_Inv) & ".xls"
            Dim ls_File As String = Path.Combine(Path.GetTempPath(), ls_Name)
            Using lo_Exporter As New ExcelExport.UltraGridExcelExporter
                lo_Exporter.Export(pGrid, ls_File)
            End Using
            Return ls_File
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, False)
            Return ""
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Function

#End Region

#Region "Grid layouts and screen positions in the registry"

    ' The layout of a grid is kept in the registry section of its form (application "BQ2011"),
    ' under keys led by the grid's name, as gp_GetPreferences reads them: <grid>_<column>_Width,
    ' <grid>_<column>_Position, <grid>_<column>_Hidden, <grid>_RowHeight, <grid>_<sort key names>.

    ''' <summary>Saves the widths of the grid's columns (up to column index piLast).</summary>
    Public Sub gp_RegistrySetColWidths(ByVal pForm As Form, ByVal pGrid As UltraGridBase, ByVal piLast As Integer)
        Dim lo_Cols As ColumnsCollection = pGrid.DisplayLayout.Bands(0).Columns
        For li_I As Integer = 0 To Math.Min(piLast, lo_Cols.Count - 1)
            gf_SaveRegSetting("BQ2011", pForm.Name, pGrid.Name & "_" & lo_Cols(li_I).Key & "_Width", lo_Cols(li_I).Width)
        Next
    End Sub

    ''' <summary>Saves the display positions of the grid's columns (up to column index piLast).</summary>
    Public Sub gp_RegistrySetColPos(ByVal pForm As Form, ByVal pGrid As UltraGridBase, ByVal piLast As Integer)
        Dim lo_Cols As ColumnsCollection = pGrid.DisplayLayout.Bands(0).Columns
        Dim lo_Pos As New Dictionary(Of UltraGridColumn, Integer)
        Dim li_Pos As Integer = 0
        Dim lo_Col As UltraGridColumn = Nothing
        If lo_Cols.Count > 0 Then lo_Col = lo_Cols(0).GetRelatedVisibleColumn(VisibleRelation.First)
        While lo_Col IsNot Nothing AndAlso Not lo_Pos.ContainsKey(lo_Col)
            lo_Pos(lo_Col) = li_Pos
            li_Pos += 1
            lo_Col = lo_Col.GetRelatedVisibleColumn(VisibleRelation.Next)
        End While
        For li_I As Integer = 0 To Math.Min(piLast, lo_Cols.Count - 1)
            Dim li As Integer = If(lo_Pos.ContainsKey(lo_Cols(li_I)), lo_Pos(lo_Cols(li_I)), lo_Cols(li_I).Header.VisiblePosition)
            gf_SaveRegSetting("BQ2011", pForm.Name, pGrid.Name & "_" & lo_Cols(li_I).Key & "_Position", li)
        Next
    End Sub

    ''' <summary>Saves the grid's row height.</summary>
    Public Sub gp_RegistrySetRowHeight(ByVal pForm As Form, ByVal pGrid As UltraGridBase)
        For Each lo_Ctl As Control In pGrid.Controls
            Dim lo_View As DataGridView = TryCast(lo_Ctl, DataGridView)
            If lo_View IsNot Nothing Then
                gf_SaveRegSetting("BQ2011", pForm.Name, pGrid.Name & "_RowHeight", If(lo_View.Rows.Count > 0, lo_View.Rows(0).Height, lo_View.RowTemplate.Height))
                Exit Sub
            End If
        Next
    End Sub

    ''' <summary>
    ''' Restores the saved widths and positions of a drop-down combo's columns (the first piCount),
    ''' as gp_RegistrySetColWidths and gp_RegistrySetColPos keep them.
    ''' </summary>
    Public Sub gp_GetPreferencesDropDowns2(ByVal psFormName As String, ByVal pCombo As UltraGridBase, ByVal piCount As Integer, Optional ByVal pbAutoFit As Boolean = False, Optional ByVal pbHeadersHidden As Boolean = False)
        If pCombo Is Nothing Then Exit Sub
        Dim lo_Cols As ColumnsCollection = pCombo.DisplayLayout.Bands(0).Columns
        For li_I As Integer = 0 To Math.Min(piCount, lo_Cols.Count) - 1
            Dim ls As String = gf_GetRegSetting("BQ2011", psFormName, pCombo.Name & "_" & lo_Cols(li_I).Key & "_Width", "") & ""
            If IsNumeric(ls) AndAlso CInt(ls) > 0 Then lo_Cols(li_I).Width = CInt(ls)
            ls = gf_GetRegSetting("BQ2011", psFormName, pCombo.Name & "_" & lo_Cols(li_I).Key & "_Position", "") & ""
            If IsNumeric(ls) AndAlso CInt(ls) >= 0 Then lo_Cols(li_I).Header.VisiblePosition = CInt(ls)
        Next
        If pbAutoFit Then pCombo.DisplayLayout.AutoFitStyle = AutoFitStyle.ResizeAllColumns
        If pbHeadersHidden Then pCombo.DisplayLayout.Bands(0).ColHeadersVisible = False
    End Sub

    ''' <summary>Saves which of the grid's columns are hidden.</summary>
    Public Sub gp_SaveShowHideColumns(ByVal pGrid As UltraGridBase, ByVal psFormName As String)
        For Each lo_Col As UltraGridColumn In pGrid.DisplayLayout.Bands(0).Columns
            gf_SaveRegSetting("BQ2011", psFormName, pGrid.Name & "_" & lo_Col.Key & "_Hidden", If(lo_Col.Hidden, "1", "0"))
        Next
    End Sub

    ''' <summary>Hides and shows the grid's columns as gp_SaveShowHideColumns saved them.</summary>
    Public Sub gp_GetShowHideColumns(ByVal pGrid As UltraGridBase, ByVal psFormName As String)
        For Each lo_Col As UltraGridColumn In pGrid.DisplayLayout.Bands(0).Columns
            Dim ls As String = gf_GetRegSetting("BQ2011", psFormName, pGrid.Name & "_" & lo_Col.Key & "_Hidden", "") & ""
            If ls <> "" Then lo_Col.Hidden = (ls = "1")
        Next
    End Sub

    ''' <summary>
    ''' Saves the grid's sort: the first sorted column's key under psSourceKey and "ASC" or "DESC"
    ''' under psSortKey; an unsorted grid saves psDefaultColumn ascending.
    ''' </summary>
    Public Sub SaveGridSort(ByVal pGrid As UltraGridBase, ByVal psFormName As String, ByVal psSortKey As String, ByVal psSourceKey As String, Optional ByVal psDefaultColumn As String = "")
        Dim lo_Sorted As SortedColumnsCollection = pGrid.DisplayLayout.Bands(0).SortedColumns
        Dim ls_Column As String = psDefaultColumn
        Dim ls_Order As String = "ASC"
        If lo_Sorted.Count > 0 Then
            ls_Column = lo_Sorted(0).Key
            If lo_Sorted(0).SortIndicator = SortIndicator.Descending Then ls_Order = "DESC"
        End If
        gf_SaveRegSetting("BQ2011", psFormName, pGrid.Name & "_" & psSourceKey, ls_Column)
        gf_SaveRegSetting("BQ2011", psFormName, pGrid.Name & "_" & psSortKey, ls_Order)
    End Sub

    ''' <summary>Sorts the grid as SaveGridSort saved it (on psDefaultColumn when nothing was saved).</summary>
    Public Sub gp_SortFromRegistry(ByVal pGrid As UltraGridBase, ByVal psFormName As String, Optional ByVal psSourceKey As String = "RECORDSOURCE", Optional ByVal psSortKey As String = "RECORDSORT", Optional ByVal psDefaultColumn As String = "")
        Dim ls_Column As String = gf_GetRegSetting("BQ2011", psFormName, pGrid.Name & "_" & psSourceKey, psDefaultColumn) & ""
        Dim ls_Order As String = gf_GetRegSetting("BQ2011", psFormName, pGrid.Name & "_" & psSortKey, "ASC") & ""
        With pGrid.DisplayLayout.Bands(0)
            If ls_Column = "" OrElse Not .Columns.Exists(ls_Column) Then Exit Sub
            .SortedColumns.Clear()
            .SortedColumns.Add(.Columns(ls_Column), ls_Order.ToUpper = "DESC")
        End With
    End Sub

    ''' <summary>Restores (pbLoad) or saves whether a folding panel of the screen is open.</summary>
    Public Sub RememberCPanelState(ByVal psFormName As String, ByVal pPanel As UltraExpandableGroupBox, ByVal pbLoad As Boolean)
        If pPanel Is Nothing Then Exit Sub
        If pbLoad Then
            Dim ls As String = gf_GetRegSetting("BQ2011", psFormName, pPanel.Name & "_Expanded", "") & ""
            If ls <> "" Then pPanel.Expanded = (ls = "1" OrElse ls.ToUpper = "TRUE")
        Else
            gf_SaveRegSetting("BQ2011", psFormName, pPanel.Name & "_Expanded", If(pPanel.Expanded, "1", "0"))
        End If
    End Sub

    ''' <summary>
    ''' Places a screen where it was last closed (its saved Left, Top, Width and Height), at
    ''' piLeft, piTop the first time. With pbFill it then fills the main window's client area;
    ''' with pbCenter it is centred there. It is kept inside the working area of the screen.
    ''' </summary>
    Public Sub gp_SetFormPosition(ByVal pForm As Form, ByVal piLeft As Integer, ByVal piTop As Integer, Optional ByVal pbFill As Boolean = False, Optional ByVal pbCenter As Boolean = False)
        If pForm Is Nothing Then Exit Sub
        Dim ls_Left As String = gf_GetRegSetting("BQ2011", pForm.Name, "Left", "") & ""
        Dim ls_Top As String = gf_GetRegSetting("BQ2011", pForm.Name, "Top", "") & ""
        Dim ls_Width As String = gf_GetRegSetting("BQ2011", pForm.Name, "Width", "") & ""
        Dim ls_Height As String = gf_GetRegSetting("BQ2011", pForm.Name, "Height", "") & ""
        Dim lb_Saved As Boolean = IsNumeric(ls_Left) AndAlso IsNumeric(ls_Top)
        Dim lo_Bounds As Rectangle = pForm.Bounds
        If IsNumeric(ls_Width) AndAlso CInt(ls_Width) > 100 Then lo_Bounds.Width = CInt(ls_Width)
        If IsNumeric(ls_Height) AndAlso CInt(ls_Height) > 50 Then lo_Bounds.Height = CInt(ls_Height)
        lo_Bounds.Location = If(lb_Saved, New Point(CInt(ls_Left), CInt(ls_Top)), New Point(piLeft, piTop))
        Dim lo_Area As Rectangle = Screen.FromControl(pForm).WorkingArea
        If pForm.MdiParent IsNot Nothing Then lo_Area = New Rectangle(Point.Empty, pForm.MdiParent.ClientSize)
        If Not lb_Saved AndAlso pbFill Then lo_Bounds = New Rectangle(Point.Empty, lo_Area.Size)
        If Not lb_Saved AndAlso pbCenter Then lo_Bounds.Location = New Point(Math.Max(0, (lo_Area.Width - lo_Bounds.Width) \ 2), Math.Max(0, (lo_Area.Height - lo_Bounds.Height) \ 2))
        If pForm.MdiParent Is Nothing Then
            lo_Bounds.X = Math.Max(lo_Area.Left, Math.Min(lo_Bounds.X, lo_Area.Right - 100))
            lo_Bounds.Y = Math.Max(lo_Area.Top, Math.Min(lo_Bounds.Y, lo_Area.Bottom - 50))
        End If
        If pForm.WindowState = FormWindowState.Normal Then pForm.Bounds = lo_Bounds
    End Sub

    ''' <summary>
    ''' The saved bounds of a screen in the ByRef arguments, piHeight by piWidth when none were
    ''' saved, kept within the screen's working area.
    ''' </summary>
    Public Sub gp_GetSetFormBounds(ByVal pForm As Form, ByRef piLeft As Integer, ByRef piTop As Integer, ByRef piHeight As Integer, ByRef piWidth As Integer, ByVal piDefaultHeight As Integer, ByVal piDefaultWidth As Integer)
        Dim lo_Area As Rectangle = Screen.PrimaryScreen.WorkingArea
        piWidth = CInt(Val(gf_GetRegSetting("BQ2011", pForm.Name, "Width", CStr(piDefaultWidth)) & ""))
        piHeight = CInt(Val(gf_GetRegSetting("BQ2011", pForm.Name, "Height", CStr(piDefaultHeight)) & ""))
        If piWidth < 200 Then piWidth = piDefaultWidth
        If piHeight < 150 Then piHeight = piDefaultHeight
        piWidth = Math.Min(piWidth, lo_Area.Width)
        piHeight = Math.Min(piHeight, lo_Area.Height)
        piLeft = CInt(Val(gf_GetRegSetting("BQ2011", pForm.Name, "Left", CStr((lo_Area.Width - piWidth) \ 2)) & ""))
        piTop = CInt(Val(gf_GetRegSetting("BQ2011", pForm.Name, "Top", CStr((lo_Area.Height - piHeight) \ 2)) & ""))
        piLeft = Math.Max(lo_Area.Left, Math.Min(piLeft, lo_Area.Right - piWidth))
        piTop = Math.Max(lo_Area.Top, Math.Min(piTop, lo_Area.Bottom - piHeight))
    End Sub

    ''' <summary>
    ''' Restores (pbLoad) or saves the main window's tool bars: each one's visibility, side and
    ''' place, under the form's "_Toolbars" registry section.
    ''' </summary>
    Public Sub gp_LoadSaveToolbar(ByVal pForm As Form, ByVal pbLoad As Boolean)
        Dim lo_Main As frmMain = TryCast(pForm, frmMain)
        If lo_Main Is Nothing OrElse lo_Main.MainMenu Is Nothing Then Exit Sub
        Dim ls_Section As String = pForm.Name & "_Toolbars"
        For Each lo_Bar As UltraToolbar In lo_Main.MainMenu.Toolbars
            If pbLoad Then
                Dim ls As String = gf_GetRegSetting("BQ2011", ls_Section, lo_Bar.Key & "_Visible", "") & ""
                If ls <> "" Then lo_Bar.Visible = (ls = "1")
                ls = gf_GetRegSetting("BQ2011", ls_Section, lo_Bar.Key & "_Docked", "") & ""
                If IsNumeric(ls) AndAlso [Enum].IsDefined(GetType(DockedPosition), CInt(ls)) Then lo_Bar.DockedPosition = CType(CInt(ls), DockedPosition)
                ls = gf_GetRegSetting("BQ2011", ls_Section, lo_Bar.Key & "_Row", "") & ""
                If IsNumeric(ls) Then lo_Bar.DockedRow = CInt(ls)
                ls = gf_GetRegSetting("BQ2011", ls_Section, lo_Bar.Key & "_Column", "") & ""
                If IsNumeric(ls) Then lo_Bar.DockedColumn = CInt(ls)
            Else
                gf_SaveRegSetting("BQ2011", ls_Section, lo_Bar.Key & "_Visible", If(lo_Bar.Visible, "1", "0"))
                gf_SaveRegSetting("BQ2011", ls_Section, lo_Bar.Key & "_Docked", CInt(lo_Bar.DockedPosition))
                gf_SaveRegSetting("BQ2011", ls_Section, lo_Bar.Key & "_Row", lo_Bar.DockedRow)
                gf_SaveRegSetting("BQ2011", ls_Section, lo_Bar.Key & "_Column", lo_Bar.DockedColumn)
            End If
        Next
    End Sub

#End Region

#Region "Tool bars, tabs and memos"

    ''' <summary>
    ''' When features the user cannot use are to be hidden (gb_HideFeaturesThatIDontHaveAccess,
    ''' any user but SUPERVISOR), the tool bar's disabled tools are hidden.
    ''' </summary>
    Public Sub gp_HideToolBarTools(ByVal pToolbars As UltraToolbarsManager)
        If pToolbars Is Nothing OrElse Not gb_HideFeaturesThatIDontHaveAccess OrElse (gs_UserID & "").ToUpper = "SUPERVISOR" Then Exit Sub
        For Each lo_Tool As ToolBase In pToolbars.Tools
            If Not lo_Tool.SharedProps.Enabled Then lo_Tool.SharedProps.Visible = False
        Next
    End Sub

    ''' <summary>Puts a memo's tool bar floating at piX, piY of the form (or docked on top with pbDock) and shows it.</summary>
    Public Sub gp_PositionToolbar(ByVal piX As Integer, ByVal piY As Integer, ByVal pToolbar As UltraToolbar, ByVal pForm As Form, Optional ByVal pbDock As Boolean = False)
        If pToolbar Is Nothing Then Exit Sub
        If pbDock Then
            pToolbar.DockedPosition = DockedPosition.Top
        Else
            pToolbar.DockedPosition = DockedPosition.Floating
            If pForm IsNot Nothing Then pToolbar.FloatingLocation = pForm.PointToScreen(New Point(Math.Max(0, piX), Math.Max(0, piY)))
        End If
        pToolbar.Visible = True
    End Sub

    ''' <summary>Opens the first page of a tab control when none is chosen.</summary>
    Public Sub gp_SetTabs(ByVal pTabs As UltraTabControl)
        If pTabs Is Nothing OrElse pTabs.Tabs.Count = 0 Then Exit Sub
        If pTabs.SelectedTab Is Nothing Then pTabs.SelectedTab = pTabs.Tabs(0)
    End Sub

    ''' <summary>The memo defaults: links shown as links, tabs typed into the memo.</summary>
    Public Sub gp_SetSpellCheckDefaults(ByVal pMemo As RichTextBox)
        If pMemo Is Nothing Then Exit Sub
        pMemo.DetectUrls = True
        pMemo.AcceptsTab = True
        pMemo.ShortcutsEnabled = True
    End Sub

    ''' <summary>
    ''' The memo font of the user settings (GENERAL, MemoFontName and MemoFontSize; Arial 10 when
    ''' not set) on the memo, and in its tool bar's font list and size box.
    ''' </summary>
    Public Sub gp_GlobalMemoFontSettings(ByVal pMemo As RichTextBox, ByVal pToolbars As UltraToolbarsManager)
        If pMemo Is Nothing Then Exit Sub
        Dim ls_Name As String = gf_GetRegSetting("BQ2011", "GENERAL", "MemoFontName", "Arial") & ""
        Dim ld_Size As Single = CSng(Val(gf_GetRegSetting("BQ2011", "GENERAL", "MemoFontSize", "10") & ""))
        If ld_Size <= 0 Then ld_Size = 10
        Try
            pMemo.Font = New Font(ls_Name, ld_Size)
        Catch
        End Try
        fp_ShowFontInTools(pToolbars, pMemo.Font)
    End Sub

    Private Sub fp_ShowFontInTools(ByVal pToolbars As UltraToolbarsManager, ByVal pFont As Font)
        If pToolbars Is Nothing OrElse pFont Is Nothing Then Exit Sub
        If pToolbars.Tools.Exists("kFontList") AndAlso TypeOf pToolbars.Tools("kFontList") Is FontListTool Then CType(pToolbars.Tools("kFontList"), FontListTool).Text = pFont.Name
        If pToolbars.Tools.Exists("kFontSize") AndAlso TypeOf pToolbars.Tools("kFontSize") Is ComboBoxTool Then CType(pToolbars.Tools("kFontSize"), ComboBoxTool).Text = CStr(CInt(pFont.SizeInPoints))
    End Sub

    ''' <summary>The memo tool bar follows the selection: bold, italic, underline, strikeout, font and size.</summary>
    Public Sub gp_RTBSelectionChanged(ByVal sender As Object, ByVal e As EventArgs, ByVal pMemo As RichTextBox, ByVal pToolbars As UltraToolbarsManager)
        If pMemo Is Nothing OrElse pToolbars Is Nothing Then Exit Sub
        Dim lo_Font As Font = If(pMemo.SelectionFont, pMemo.Font)
        For Each lo_Pair As KeyValuePair(Of String, FontStyle) In fa_StyleTools()
            If pToolbars.Tools.Exists(lo_Pair.Key) AndAlso TypeOf pToolbars.Tools(lo_Pair.Key) Is StateButtonTool Then
                CType(pToolbars.Tools(lo_Pair.Key), StateButtonTool).Checked = (lo_Font.Style And lo_Pair.Value) <> 0
            End If
        Next
        fp_ShowFontInTools(pToolbars, lo_Font)
    End Sub

    Private Function fa_StyleTools() As Dictionary(Of String, FontStyle)
        Return New Dictionary(Of String, FontStyle) From {{"kBold", FontStyle.Bold}, {"kItalics", FontStyle.Italic}, {"kUnderline", FontStyle.Underline}, {"kStrikeout", FontStyle.Strikeout}}
    End Function

    ''' <summary>
    ''' A memo tool bar's command on the memo: bold, italic, underline and strikeout (the style kept
    ''' in pStyle), font and size (kept in psFontName and piFontSize), cut, copy, paste, undo,
    ''' redo, alignment, bullets, the date and time, and the spelling check.
    ''' </summary>
    Public Sub gp_SpellCheckToolClick(ByVal sender As Object, ByVal e As ToolClickEventArgs, ByVal pMemo As RichTextBox, ByVal pToolbars As UltraToolbarsManager, ByRef pStyle As FontStyle, ByRef psFontName As String, ByRef piFontSize As Short)
        If e Is Nothing OrElse e.Tool Is Nothing OrElse pMemo Is Nothing Then Exit Sub
        ' The selection's own font is the start; the command changes one part of it.
        Dim lo_Font As Font = If(pMemo.SelectionFont, pMemo.Font)
        psFontName = lo_Font.Name
        piFontSize = CShort(Math.Max(1, Math.Round(lo_Font.SizeInPoints)))
        pStyle = lo_Font.Style
        Dim la_Styles As Dictionary(Of String, FontStyle) = fa_StyleTools()
        Select Case e.Tool.Key
            Case "kBold", "kItalics", "kUnderline", "kStrikeout"
                Dim lb_On As Boolean = (pStyle And la_Styles(e.Tool.Key)) = 0
                If TypeOf e.Tool Is StateButtonTool Then lb_On = CType(e.Tool, StateButtonTool).Checked
                pStyle = If(lb_On, pStyle Or la_Styles(e.Tool.Key), pStyle And Not la_Styles(e.Tool.Key))
            Case "kFontList"
                Dim ls As String = If(TypeOf e.Tool Is FontListTool, CType(e.Tool, FontListTool).Text, "")
                If ls <> "" Then psFontName = ls
            Case "kFontSize"
                Dim ld As Double = If(TypeOf e.Tool Is ComboBoxTool, Val(CType(e.Tool, ComboBoxTool).Text & ""), 0)
                If ld > 0 Then piFontSize = CShort(ld)
            Case "kCut" : pMemo.Cut() : Exit Sub
            Case "kCopy" : pMemo.Copy() : Exit Sub
            Case "kPaste" : pMemo.Paste() : Exit Sub
            Case "kUndo" : pMemo.Undo() : Exit Sub
            Case "kRedo" : pMemo.Redo() : Exit Sub
            Case "kLeft" : pMemo.SelectionAlignment = HorizontalAlignment.Left : Exit Sub
            Case "kCenter" : pMemo.SelectionAlignment = HorizontalAlignment.Center : Exit Sub
            Case "kRight" : pMemo.SelectionAlignment = HorizontalAlignment.Right : Exit Sub
            Case "kBullet" : pMemo.SelectionBullet = Not pMemo.SelectionBullet : Exit Sub
            Case "kDateTime" : pMemo.SelectedText = Now.ToString("g") & " " : Exit Sub
            Case "kSpell", "kSpellCheck"
                MessageBox.Show("No spelling dictionary is installed on this computer, so the memo was not checked.", My.Resources.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            Case Else
                Exit Sub
        End Select
        Try
            pMemo.SelectionFont = New Font(psFontName, CSng(piFontSize), pStyle)
        Catch
        End Try
        pMemo.Focus()
    End Sub

#End Region

#Region "Screens, files and programs"

    ' A screen opened by a helper: a child of the main window unless the windows are separate.
    Private Sub fp_ShowScreen(ByVal pForm As Form)
        Dim lo_Main As Form = Application.OpenForms("frmMain")
        If Not gb_NonMdi AndAlso lo_Main IsNot Nothing AndAlso lo_Main.IsMdiContainer Then
            pForm.MdiParent = lo_Main
        Else
            pForm.ShowInTaskbar = True
        End If
        If pForm.WindowState = FormWindowState.Minimized Then pForm.WindowState = FormWindowState.Normal
        pForm.Show()
        pForm.BringToFront()
    End Sub

    ''' <summary>Opens the search screen for psType ("PROJECT", ...), its type in its Tag and its type-ahead search (Find) on its records.</summary>
    Public Sub gp_LoadSearchScreen(ByVal psType As String)
        Dim lo_Search As frmSearch = frmSearch.DefInstance
        lo_Search.Tag = psType
        fp_ShowScreen(lo_Search)
        lo_Search.fp_LoadSearch(psType)
    End Sub

    ''' <summary>
    ''' Runs a menu item of the main window as if it were clicked: psMenu names its menu
    ''' ("Billing" is mnuBilling), psToolKey the item.
    ''' </summary>
    Public Function gf_LoadMenuItem(ByVal psMenu As String, ByVal psToolKey As String) As Boolean
        Dim lo_Main As frmMain = frmMain.DefInstance
        If lo_Main.MainMenu Is Nothing OrElse Not lo_Main.MainMenu.Tools.Exists(psToolKey) Then Return False
        Dim lo_Args As New ToolClickEventArgs(lo_Main.MainMenu.Tools(psToolKey), Nothing)
        If psMenu.ToUpper = "BILLING" Then
            lo_Main.mnuBilling(lo_Main.MainMenu, lo_Args)
        Else
            CallByName(lo_Main, "mnu" & psMenu, CallType.Method, lo_Main.MainMenu, lo_Args)
        End If
        Return True
    End Function

    ''' <summary>Opens a new timer screen (for the reminder's psFor); False when it could not be opened.</summary>
    Public Function gf_OpenNewTimer(ByVal pbShow As Boolean, ByVal psFor As String) As Boolean
        Try
            Dim lo_Timer As New frmTimer(False, Nothing)
            lo_Timer.Tag = psFor
            If pbShow Then fp_ShowScreen(lo_Timer)
            Return True
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, False)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' The register of an account (psAccountID, of the type named in pAccountType): its
    ''' transactions with their running balance, in a window of their own.
    ''' </summary>
    Public Function gf_OpenJournal(ByVal pAccountType As Object, ByVal psAccountID As String) As Boolean
        Try
            Dim lb_Credit As Boolean = (gf_IsCreditOrDebitAccount("", False, psAccountID) = "CREDIT")
            Dim ldt As DataTable = fdt_Table("SELECT TransactionDate AS [Date], Ref, PayeeID AS Payee, TransactionMemo AS Memo, DebitAmount AS Debit, CreditAmount AS Credit FROM APTransactionDetails WHERE ThisAccountID=? ORDER BY TransactionDate;", psAccountID)
            ldt.Columns.Add("Balance", GetType(Double))
            Dim ld_Balance As Double = fd_Number(fo_Scalar("SELECT OpenBalance FROM AccountList WHERE AccountID=?;", psAccountID))
            For Each lo_Row As DataRow In ldt.Rows
                ld_Balance += If(lb_Credit, -1, 1) * (fd_Number(lo_Row("Debit")) - fd_Number(lo_Row("Credit")))
                lo_Row("Balance") = Math.Round(ld_Balance, 2)
            Next
            Dim lo_Form As New Form With {.Text = "Register - " & psAccountID & If((pAccountType & "") <> "", " (" & pAccountType & ")", ""), .Size = New Size(760, 480), .Name = "frmRegister"}
            Dim lo_List As New DataGridView With {.Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False, .DataSource = ldt, .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill}
            lo_Form.Controls.Add(lo_List)
            lo_Form.BackColor = gc_FormColor
            fp_ShowScreen(lo_Form)
            Return True
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, False)
            Return False
        End Try
    End Function

    ''' <summary>Opens a file (an exported list) with the program the system has for it.</summary>
    Public Sub gp_Navigate(ByVal pForm As Form, ByVal psFile As String)
        Try
            Process.Start(New ProcessStartInfo(psFile) With {.UseShellExecute = True})
        Catch ex As Exception
            MessageBox.Show("The file was saved as" & vbCrLf & psFile & vbCrLf & vbCrLf & "No program could open it: " & ex.Message, My.Resources.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    ''' <summary>Opens a link (a web page) in the system's browser.</summary>
    Public Sub gp_RunProcess(ByVal psLink As String)
        Try
            Process.Start(New ProcessStartInfo(psLink) With {.UseShellExecute = True})
        Catch ex As Exception
            MessageBox.Show("Could not open " & psLink & vbCrLf & ex.Message, My.Resources.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    ''' <summary>Program updates are published on the vendor's download page: it is opened (after asking, unless pbSilent).</summary>
    Public Sub gp_GetUpdates(ByVal pbSilent As Boolean)
        Const ls_Page As String = "http://www.support-portal.example/Support.asp?pageId=Download"
        If Not pbSilent AndAlso MessageBox.Show("Updates of " & My.Resources.ApplicationName & " are published on the download page." & vbCrLf & "Open it now?", My.Resources.ApplicationName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.Yes Then Exit Sub
        gp_RunProcess(ls_Page)
    End Sub

    ''' <summary>
    ''' Backs up the data file: the user picks the backup file (in gs_backupdir by default), the
    ''' data file is copied to it with the connection closed, the backup time stamp file
    ''' (&lt;name&gt;_TimeStamp.bak beside it, which the backup reminder reads) is written, and the
    ''' date goes into the settings (REMINDER, LASTBACKUPON).
    ''' </summary>
    Public Sub gp_filebackup()
        Dim ls_Source As String = (gs_DBDir & "").Trim
        If ls_Source = "" OrElse Not File.Exists(ls_Source) Then
            MessageBox.Show("There is no open data file to back up.", My.Resources.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Dim ls_Dir As String = (gs_backupdir & "").Trim
        If ls_Dir = "" OrElse Not Directory.Exists(ls_Dir) Then ls_Dir = Path.GetDirectoryName(ls_Source)
        Using lo_Dialog As New SaveFileDialog With {.Title = "Backup", .InitialDirectory = ls_Dir, .FileName = Path.GetFileNameWithoutExtension(ls_Source) & "_" & Now.ToString("yyyyMMdd", fc_Inv) & ".bak", .Filter = "Backup files (*.bak)|*.bak|All files (*.*)|*.*", .OverwritePrompt = True}
            If lo_Dialog.ShowDialog() <> DialogResult.OK Then Exit Sub
            Try
                Cursor.Current = Cursors.WaitCursor
                gp_cnGlobal(False)
                File.Copy(ls_Source, lo_Dialog.FileName, True)
                gp_cnGlobal(True)
                Dim ls_Stamp As String = Path.Combine(Path.GetDirectoryName(lo_Dialog.FileName), Path.GetFileNameWithoutExtension(If((gs_DBName & "") <> "", gs_DBName, ls_Source)) & "_TimeStamp.bak")
                File.WriteAllText(ls_Stamp, Now.ToString("yyyy-MM-dd HH:mm:ss", fc_Inv))
                ff_WriteSettings("REMINDER", "LASTBACKUPON", Now.ToShortDateString)
                WriteToEventLogFile(gs_UserID & "~" & Chr(246) & "~Backup~" & Chr(246) & "~Backup~" & Chr(246) & "~" & lo_Dialog.FileName)
                Cursor.Current = Cursors.Default
                MessageBox.Show("The data file was backed up to" & vbCrLf & lo_Dialog.FileName, My.Resources.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Catch ex As Exception
                Try
                    gp_cnGlobal(True)
                Catch
                End Try
                gp_ExceptionHandler(ex, False, False)
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' Restores the data file from a backup the user picks: after a confirmation the connection is
    ''' closed, the backup is copied over the data file (the replaced file kept as .old) and the
    ''' connection opened again.
    ''' </summary>
    Public Sub gp_FileRestore()
        Dim ls_Target As String = (gs_DBDir & "").Trim
        If ls_Target = "" Then
            MessageBox.Show("There is no open data file to restore.", My.Resources.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Dim ls_Dir As String = (gs_backupdir & "").Trim
        If ls_Dir = "" OrElse Not Directory.Exists(ls_Dir) Then ls_Dir = Path.GetDirectoryName(ls_Target)
        Using lo_Dialog As New OpenFileDialog With {.Title = "Restore", .InitialDirectory = ls_Dir, .Filter = "Backup files (*.bak)|*.bak|All files (*.*)|*.*", .CheckFileExists = True}
            If lo_Dialog.ShowDialog() <> DialogResult.OK Then Exit Sub
            If lo_Dialog.FileName.EndsWith("_TimeStamp.bak", StringComparison.OrdinalIgnoreCase) Then
                MessageBox.Show("That file is the backup time stamp, not a backup.", My.Resources.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            If MessageBox.Show("Restoring replaces the data file" & vbCrLf & ls_Target & vbCrLf & "with the backup" & vbCrLf & lo_Dialog.FileName & vbCrLf & vbCrLf & "Make sure no one else is using " & My.Resources.ApplicationName & ". Continue?", My.Resources.ApplicationName, MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2) <> DialogResult.Yes Then Exit Sub
            Try
                Cursor.Current = Cursors.WaitCursor
                gp_cnGlobal(False)
                If File.Exists(ls_Target) Then File.Copy(ls_Target, ls_Target & ".old", True)
                File.Copy(lo_Dialog.FileName, ls_Target, True)
                gp_cnGlobal(True)
                WriteToEventLogFile(gs_UserID & "~" & Chr(246) & "~Restore~" & Chr(246) & "~Restore~" & Chr(246) & "~" & lo_Dialog.FileName)
                Cursor.Current = Cursors.Default
                MessageBox.Show("The data file was restored from" & vbCrLf & lo_Dialog.FileName, My.Resources.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Catch ex As Exception
                Try
                    gp_cnGlobal(True)
                Catch
                End Try
                gp_ExceptionHandler(ex, False, False)
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' Repairs the data file's detail tables: rows whose parent record is gone (transaction details,
    ''' deposit lines, manual invoice lines, group members, credits used) are deleted.
    ''' </summary>
    Public Sub gp_RepairOtherTables()
        Dim la_Repairs() As String = {
            "DELETE FROM APTransactionDetails WHERE APTransactionID NOT IN (SELECT APTransactionID FROM APTransactionTable);",
            "DELETE FROM DepositDetails WHERE DepositTransactionID NOT IN (SELECT DepositTransactionID FROM Deposit);",
            "DELETE FROM CheckDetails WHERE APTransactionID NOT IN (SELECT APTransactionID FROM APTransactionTable);",
            "DELETE FROM ManInvDetail WHERE TransactionID NOT IN (SELECT TransactionID FROM TransactionTable) AND TransactionID NOT IN (SELECT TransactionID FROM TransactionArchive);",
            "DELETE FROM ProjectGroupDetail WHERE ProjectID NOT IN (SELECT ProjectID FROM Project);",
            "DELETE FROM EmployeeGroupDetail WHERE EmployeeID NOT IN (SELECT EmployeeID FROM Employee);",
            "DELETE FROM APCreditUsed WHERE VendorBillID NOT IN (SELECT VendorBillID FROM VendorBill);"}
        For Each ls_SQL As String In la_Repairs
            Try
                fi_Execute(ls_SQL)
            Catch ex As Exception
                WriteToEventLogFile(gs_UserID & "~" & Chr(246) & "~Repair~" & Chr(246) & "~" & ls_SQL & "~" & Chr(246) & "~" & ex.Message)
            End Try
        Next
    End Sub

    ''' <summary>Refreshes the data file's statistics, which its queries plan with.</summary>
    Public Sub gp_OptimizeViews()
        Try
            Cursor.Current = Cursors.WaitCursor
            fi_Execute("ANALYZE;")
            Cursor.Current = Cursors.Default
            MessageBox.Show("Views optimized.", My.Resources.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, False)
        End Try
    End Sub

#End Region

#Region "Company, custom labels, currencies and messages"

    ''' <summary>The company record in the company globals (name, address, phone, closing date, fiscal year, taxes).</summary>
    Public Sub gp_GetCompanyInfo(Optional ByVal pbShowErrors As Boolean = False)
        Try
            Dim ldt As DataTable = fdt_Table("SELECT * FROM Company;")
            If ldt.Rows.Count = 0 Then Exit Sub
            With ldt.Rows(0)
                gs_CoName = .Item("CoName") & ""
                gs_CoAddress = .Item("CoAddress") & ""
                gs_CoCity = .Item("CoCity") & ""
                gs_CoState = .Item("CoState") & ""
                gs_CoZip = .Item("CoZip") & ""
                gs_CoPhone = .Item("CoPhone") & ""
                gs_CoFax = .Item("CoFax") & ""
                gs_MainServiceTax = .Item("MainServiceTax") & ""
                gs_MainExpenseTax = .Item("MainExpenseTax") & ""
                gs_ClosingDate = If(IsDBNull(.Item("ClosingDate")), "", FormatDateTime(CDate(.Item("ClosingDate")), DateFormat.ShortDate))
                gs_CoFYBeginDate = If(IsDBNull(.Item("CoFYBeginDate")), "", gf_GetCurrentFiscalYearStartDate(FormatDateTime(CDate(.Item("CoFYBeginDate")), DateFormat.ShortDate)))
            End With
        Catch ex As Exception
            gp_ExceptionHandler(ex, Not pbShowErrors, False)
        End Try
    End Sub

    ' An entity's label array, at least 20 long, entry 0 the stored label (program settings,
    ' CUSTOMLABELS) or the built-in name; other stored entries are read for the company only.
    Private Function fa_Labels(ByVal paLabels() As String, ByVal psEntity As String, ByVal psDefault As String, ByVal piRead As Integer) As String()
        Dim la() As String = paLabels
        If la Is Nothing OrElse la.Length < 20 Then ReDim Preserve la(19)
        For li_I As Integer = 0 To piRead - 1
            Dim ls As String = ""
            Try
                ls = gf_GetSettings("CUSTOMLABELS", psEntity & "_" & li_I, "String", "") & ""
            Catch
            End Try
            If ls.Trim <> "" Then la(li_I) = ls.Trim
            ' Screens trim the entries they read (frmCompany.fp_DisplayCustomLabels), so an unset one is "".
            If la(li_I) Is Nothing Then la(li_I) = ""
        Next
        If (la(0) & "").Trim = "" Then la(0) = psDefault
        Return la
    End Function

    ''' <summary>
    ''' Fills the custom label arrays (psWhich "ALL", or one entity such as "COMPANY"): entry 0 of
    ''' each is the label the user gave the entity (program settings, CUSTOMLABELS), or its built-in
    ''' name; the company's entries 1-19 are its custom field labels and gs_Company_CusLabelsType
    ''' their kinds (TEXT, NUMERIC, DATE, CURRENCY).
    ''' </summary>
    Public Sub gp_FloodCustomLabels(Optional ByVal psWhich As String = "ALL")
        Dim ls As String = (psWhich & "").ToUpper
        Dim lb_All As Boolean = (ls = "ALL" OrElse ls = "")
        If lb_All OrElse ls = "PROJECT" Then gs_Project_CusLabels = fa_Labels(gs_Project_CusLabels, "PROJECT", "Project", 1)
        If lb_All OrElse ls = "EMPLOYEE" Then gs_Employee_CusLabels = fa_Labels(gs_Employee_CusLabels, "EMPLOYEE", "Employee", 1)
        If lb_All OrElse ls = "CLIENT" Then gs_Client_CusLabels = fa_Labels(gs_Client_CusLabels, "CLIENT", "Client", 1)
        If lb_All OrElse ls = "TIMEENTRY" Then gs_TimeEntry_CusLabels = fa_Labels(gs_TimeEntry_CusLabels, "TIMEENTRY", "Time Entry", 1)
        If lb_All OrElse ls = "EXPENSELOG" Then gs_ExpenseLog_CusLabels = fa_Labels(gs_ExpenseLog_CusLabels, "EXPENSELOG", "Expense Log", 1)
        If lb_All OrElse ls = "VENDOR" Then gs_Vendor_CusLabels = fa_Labels(gs_Vendor_CusLabels, "VENDOR", "Vendor", 1)
        If lb_All OrElse ls = "CLIENTCONTACT" Then gs_ClientContact_CusLabels = fa_Labels(gs_ClientContact_CusLabels, "CLIENTCONTACT", "Client Contact", 1)
        If lb_All OrElse ls = "ACTIVITY" Then gs_ActivityCode_CusLabels = fa_Labels(gs_ActivityCode_CusLabels, "ACTIVITY", "Activity", 1)
        If lb_All OrElse ls = "EXPENSE" Then gs_ExpenseCode_CusLabels = fa_Labels(gs_ExpenseCode_CusLabels, "EXPENSE", "Expense", 1)
        If lb_All OrElse ls = "BUDGET" Then gs_Budget_Cuslabels = fa_Labels(gs_Budget_Cuslabels, "BUDGET", "Budget", 1)
        If lb_All OrElse ls = "ESTIMATE" Then gs_Estimate_Cuslabels = fa_Labels(gs_Estimate_Cuslabels, "ESTIMATE", "Estimate", 1)
        If lb_All OrElse ls = "PO" Then gs_PO_Cuslabels = fa_Labels(gs_PO_Cuslabels, "PO", "Purchase Order", 1)
        If lb_All OrElse ls = "COMPANY" Then
            gs_Company_CusLabels = fa_Labels(gs_Company_CusLabels, "COMPANY", "Company", 20)
            Dim la() As String = gs_Company_CusLabelsType
            If la Is Nothing OrElse la.Length < 5 Then ReDim Preserve la(4)
            For li_I As Integer = 0 To la.Length - 1
                Dim ls_Type As String = ""
                Try
                    ls_Type = gf_GetSettings("CUSTOMLABELS", "COMPANY_TYPE_" & li_I, "String", "") & ""
                Catch
                End Try
                la(li_I) = If(ls_Type.Trim <> "", ls_Type.Trim.ToUpper, If((la(li_I) & "") <> "", la(li_I), "TEXT"))
            Next
            gs_Company_CusLabelsType = la
        End If
    End Sub

    ''' <summary>The company's custom labels (gs_Company_CusLabels and their kinds).</summary>
    Public Sub gp_GetCompanyCustomLabel()
        gp_FloodCustomLabels("COMPANY")
    End Sub

    ''' <summary>
    ''' Readies a screen's custom field boxes for their kinds (the company's custom label kinds):
    ''' each box's Tag holds its kind, numbers and amounts align right, and with pbToolTips the box
    ''' tells what it takes.
    ''' </summary>
    Public Sub gp_RedoCustomFieldsUI(ByVal psFormName As String, ByVal paControls() As Control, Optional ByVal pbToolTips As Boolean = True)
        If paControls Is Nothing Then Exit Sub
        If gs_Company_CusLabelsType Is Nothing Then gp_GetCompanyCustomLabel()
        For li_I As Integer = 0 To paControls.Length - 1
            Dim lo_Ctl As Control = paControls(li_I)
            If lo_Ctl Is Nothing Then Continue For
            Dim ls_Type As String = "TEXT"
            If gs_Company_CusLabelsType IsNot Nothing AndAlso li_I < gs_Company_CusLabelsType.Length AndAlso (gs_Company_CusLabelsType(li_I) & "") <> "" Then ls_Type = gs_Company_CusLabelsType(li_I).ToUpper
            lo_Ctl.Tag = ls_Type
            If TypeOf lo_Ctl Is TextBox Then CType(lo_Ctl, TextBox).TextAlign = If(ls_Type = "NUMERIC" OrElse ls_Type = "CURRENCY", HorizontalAlignment.Right, HorizontalAlignment.Left)
            If pbToolTips AndAlso lo_Ctl.FindForm() IsNot Nothing Then
                Dim lo_Tip As New ToolTip
                lo_Tip.SetToolTip(lo_Ctl, "Takes " & If(ls_Type = "TEXT", "text", If(ls_Type = "DATE", "a date", If(ls_Type = "CURRENCY", "an amount", "a number"))))
            End If
        Next
    End Sub

    ''' <summary>
    ''' The multiplier and display format of a currency (psCurrencyID) in the ByRef arguments. The
    ''' home currency (an empty ID) is 1 and ""; others come from the Currency table (CurrencyID,
    ''' CurrencyMultiplier, CurrencyDataFormat) and fall back to the home currency.
    ''' </summary>
    Public Sub gp_subGetCurMF(ByVal psCurrencyID As String, ByRef pMultiplier As Single, ByRef psDataFormat As String)
        pMultiplier = 1
        psDataFormat = ""
        Dim lg As Guid
        If Not Guid.TryParse((psCurrencyID & "").Trim("{"c, "}"c), lg) OrElse lg = Guid.Empty Then Exit Sub
        Try
            Dim ldt As DataTable = fdt_Table("SELECT CurrencyMultiplier, CurrencyDataFormat FROM Currency WHERE CurrencyID=?;", lg)
            If ldt.Rows.Count = 0 Then Exit Sub
            If fd_Number(ldt.Rows(0)(0)) > 0 Then pMultiplier = CSng(fd_Number(ldt.Rows(0)(0)))
            psDataFormat = ldt.Rows(0)(1) & ""
        Catch ex As Exception
            WriteToEventLogFile(gs_UserID & "~" & Chr(246) & "~Currency~" & Chr(246) & "~" & psCurrencyID & "~" & Chr(246) & "~" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Shows the user, once, the messages (Message table, written by frmMessage) waiting for an
    ''' action (log in, billing, payments, time off); with a last check (the main window's timer
    ''' passes g_dtMessages, in UTC) only those sent since. The time of the check is kept in g_dtMessages.
    ''' </summary>
    Public Sub gp_CheckForMessages(ByVal psUserID As String, ByVal peAction As Integer, ByVal pLastCheck As Object)
        g_dtMessages = Now.ToUniversalTime()
        Dim ls_Text As String = ""
        Try
            Dim ldt As DataTable = fdt_Table("SELECT MessageID, SentBy, MessageText FROM Message WHERE EmployeeID=? AND MessageAction=? AND ShownOn IS NULL AND SentOn>=? ORDER BY MessageID;", _
                                             psUserID, peAction, If(TypeOf pLastCheck Is Date, CDate(pLastCheck).ToLocalTime(), Date.MinValue))
            For Each ldr As DataRow In ldt.Rows
                fi_Execute("UPDATE Message SET ShownOn=? WHERE MessageID=?;", Now, ldr("MessageID"))
                ls_Text &= ldr("SentBy") & ": " & ldr("MessageText") & vbCrLf
            Next
        Catch ex As Exception
            WriteToEventLogFile(psUserID & "~" & Chr(246) & "~Message~" & Chr(246) & "~Check~" & Chr(246) & "~" & ex.Message)
        End Try
        If ls_Text <> "" Then MsgBox(ls_Text, MsgBoxStyle.Information, My.Resources.ApplicationName)
    End Sub

    ''' <summary>
    ''' The report list restricted for the user. The data file keeps no report restrictions, so
    ''' every report stays open to the user and nothing is built.
    ''' </summary>
    Public Sub gp_SetRestrictedReports_DataTable()
    End Sub

    ''' <summary>
    ''' Records that a record's ID changed (or that it was removed, old and new the same):
    ''' ChangeIDHistory (ModuleID, TableName, OldID, NewID, ChangedBy, ChangedOn).
    ''' </summary>
    Public Sub gp_ChangeIDHistoryAddRecord(ByVal peModule As Integer, ByVal psTable As String, ByVal psOldID As String, ByVal psNewID As String, ByVal psUserID As String)
        Try
            fi_Execute("INSERT INTO ChangeIDHistory (ModuleID, TableName, OldID, NewID, ChangedBy, ChangedOn) VALUES (?, ?, ?, ?, ?, ?);", peModule, psTable, psOldID, psNewID, psUserID, Now)
        Catch ex As Exception
            WriteToEventLogFile(psUserID & "~" & Chr(246) & "~" & psTable & "~" & Chr(246) & "~Change ID~" & Chr(246) & "~" & psOldID & " -> " & psNewID)
        End Try
    End Sub

    ''' <summary>
    ''' Whether the user may open a screen (by its form name): with security on, any user but
    ''' SUPERVISOR needs the screen's read rights (vendor bills, bill payments, checks, credit card
    ''' payments, reconciliation); when they are missing a message says so and the result is False.
    ''' </summary>
    Public Function gf_SecurityAllowOpenForm(ByVal psFormName As String) As Boolean
        If Not gb_SecurityOn OrElse (gs_UserID & "").ToUpper = "SUPERVISOR" Then Return True
        Dim lb_Allow As Boolean = True
        Try
            Select Case (psFormName & "").ToUpper
                Case "FRMVENDORBILLS" : lb_Allow = gi_MainSec(46) <> 0 AndAlso gi_VendorBillSec(0) <> 0
                Case "FRMAPPAYVENDORBILL" : lb_Allow = gi_MainSec(58) <> 0 AndAlso gi_AP_PayVendorBills(0) <> 0
                Case "FRMAPWRITECHECKS" : lb_Allow = gi_MainSec(65) <> 0
                Case "FRMAPBILLCCPAYMENT" : lb_Allow = gi_MainSec(66) <> 0
                Case "FRMAPACCOUNTRECONCILIATION" : lb_Allow = gi_MainSec(70) <> 0 AndAlso gi_AP_Reconcile(0) <> 0
            End Select
        Catch ex As ArgumentOutOfRangeException
            lb_Allow = False
        End Try
        If Not lb_Allow Then MessageBox.Show(My.Resources.MsgPermissions, My.Resources.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Return lb_Allow
    End Function

    ''' <summary>True when a credit card merchant account is set up; otherwise a message says one is needed.</summary>
    Public Function gf_HasMerchantAccount() As Boolean
        If (gs_CCAccountID & "").Trim <> "" Then Return True
        MessageBox.Show("No merchant account is set up for credit card processing." & vbCrLf & "Enter your merchant account in the program settings first.", My.Resources.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Return False
    End Function

    ''' <summary>
    ''' The navigator role of a user: the one chosen last (user settings, NAVIGATOR, ROLE), else
    ''' "Principal" for the supervisor or with security off, else "Time and Expense".
    ''' </summary>
    Public Function gf_GetMyRole(ByVal psUserID As String) As String
        Dim ls As String = gf_GetRegSetting("BQ2011", "NAVIGATOR", "ROLE_" & psUserID, "") & ""
        If ls <> "" Then Return ls
        If Not gb_SecurityOn OrElse (psUserID & "").ToUpper = "SUPERVISOR" Then Return "Principal"
        Return "Time and Expense"
    End Function

    ''' <summary>
    ''' Writes the security settings of a module for an employee (SecurityTable), adding the record
    ''' when there is none; psResult is "" on success, else the error.
    ''' </summary>
    Public Function gf_setSecuritySettings(ByVal piModuleID As Integer, ByVal psEmployeeID As String, ByVal psSettings As String, ByRef psResult As String) As Boolean
        Try
            psResult = ""
            If fi_Execute("UPDATE SecurityTable SET Settings=?, LastUpdated=? WHERE EmployeeID=? AND ModuleID=?;", psSettings, Now, psEmployeeID, piModuleID) = 0 Then
                fi_Execute("INSERT INTO SecurityTable (EmployeeID, ModuleID, Settings, LastUpdated) VALUES (?, ?, ?, ?);", psEmployeeID, piModuleID, psSettings, Now)
            End If
            Return True
        Catch ex As Exception
            psResult = ex.Message
            Return False
        End Try
    End Function

    ''' <summary>The number of rows a query returns (the MySQL login check counts users so).</summary>
    Public Function MySQLExecuteScalar(ByVal psSQL As String) As Integer
        Return fdt_Table(psSQL).Rows.Count
    End Function

    ''' <summary>
    ''' An invoice number the user gives: not empty, not "0" (the number of retainer rows) and not
    ''' used by another invoice; otherwise a message says why and the result is False.
    ''' </summary>
    Public Function gp_IsInvoiceNumValid(ByVal psInvNum As String, Optional ByVal psLabel As String = "Invoice") As Boolean
        Dim ls As String = (psInvNum & "").Trim
        Dim ls_Why As String = ""
        If ls = "" Then
            ls_Why = "Please enter the " & psLabel.ToLower & " number."
        ElseIf ls = "0" OrElse ls = "{0}" Then
            ls_Why = "0 cannot be used as an " & psLabel.ToLower & " number."
        ElseIf fd_Number(fo_Scalar("SELECT COUNT(*) FROM TransactionTable WHERE TransactionInvNum=?;", ls)) + fd_Number(fo_Scalar("SELECT COUNT(*) FROM TransactionArchive WHERE TransactionInvNum=?;", ls)) > 0 Then
            ls_Why = psLabel & " number " & ls & " is already used."
        End If
        If ls_Why = "" Then Return True
        MessageBox.Show(ls_Why, My.Resources.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Return False
    End Function

#End Region

#Region "Groups, totals and retainers"

    ''' <summary>
    ''' Keeps the group tables in step after records came in or went: with a group and a member,
    ''' the member joins the group; with pbClean, members of records that no longer exist are
    ''' removed (the entity's group table: Employee or Project).
    ''' </summary>
    Public Sub gp_UpdateGroupTables(ByVal psGroupID As String, ByVal psEntity As String, ByVal psMemberID As String, ByVal pbClean As Boolean)
        Dim ls_Table As String = "", ls_Group As String = "", ls_Key As String = "", ls_Parent As String = ""
        Select Case (psEntity & "").ToUpper
            Case "EMPLOYEE", "VENDOR" : ls_Table = "EmployeeGroupDetail" : ls_Group = "EGID" : ls_Key = "EmployeeID" : ls_Parent = "Employee"
            Case "PROJECT" : ls_Table = "ProjectGroupDetail" : ls_Group = "PGID" : ls_Key = "ProjectID" : ls_Parent = "Project"
            Case Else : Exit Sub
        End Select
        Try
            If (psGroupID & "") <> "" AndAlso (psMemberID & "") <> "" AndAlso fd_Number(fo_Scalar("SELECT COUNT(*) FROM " & ls_Table & " WHERE " & ls_Group & "=? AND " & ls_Key & "=?;", psGroupID, psMemberID)) = 0 Then
                fi_Execute("INSERT INTO " & ls_Table & " (" & ls_Group & ", " & ls_Key & ") VALUES (?, ?);", psGroupID, psMemberID)
            End If
            If pbClean Then fi_Execute("DELETE FROM " & ls_Table & " WHERE " & ls_Key & " NOT IN (SELECT " & ls_Key & " FROM " & ls_Parent & ");")
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, False)
        End Try
    End Sub

    ''' <summary>
    ''' Recalculation of project totals (psProjects "GETALLPROJECTS" or one project ID): the data
    ''' file stores no project or client totals (they are summed when shown), so the projects'
    ''' invoices are checked to be complete (no NULL amounts, which would drop out of the sums).
    ''' </summary>
    Public Sub gp_RefreshProjectTotals(ByVal psProjects As String)
        Try
            Cursor.Current = Cursors.WaitCursor
            Dim ls_Where As String = If((psProjects & "").ToUpper = "GETALLPROJECTS", "", " AND ProjectID=?")
            Dim li_Fixed As Integer = 0
            For Each ls_Column As String In New String() {"TransactionInvBillAmt", "TransactionPayAmtApplied", "TransactionInvDiscount", "RetainageAmount"}
                Dim ls_SQL As String = "UPDATE TransactionTable SET " & ls_Column & "=0 WHERE " & ls_Column & " IS NULL" & ls_Where & ";"
                li_Fixed += If(ls_Where = "", fi_Execute(ls_SQL), fi_Execute(ls_SQL, psProjects))
            Next
            Cursor.Current = Cursors.Default
            MessageBox.Show("Balances are summed from the invoices and payments whenever they are shown." & vbCrLf & li_Fixed & " empty invoice amount(s) were set to 0.", My.Resources.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, False)
        End Try
    End Sub

    ''' <summary>Retainer a client paid: the retainer rows (invoice number "0", project "{CLIENT RETAINER}").</summary>
    Public Function gf_GetClientRetainerPaid(ByVal psClientID As String) As Double
        Return fd_Number(fo_Scalar("SELECT SUM(TransactionPayAmtApplied) FROM TransactionTable WHERE TransactionInvNum='0' AND ClientID=? AND ProjectID='{CLIENT RETAINER}';", psClientID))
    End Function

    ''' <summary>Client retainer applied to the client's invoices (CRA).</summary>
    Public Function gf_GetClientRetainerApplied(ByVal psClientID As String) As Double
        Return fd_Number(fo_Scalar("SELECT SUM(CRA) FROM TransactionTable WHERE ClientID=?;", psClientID))
    End Function

    ''' <summary>Retainer paid for a project: its retainer rows (invoice number "0").</summary>
    Public Function gf_GetProjectRetainerPaid(ByVal psProjectID As String) As Double
        Return fd_Number(fo_Scalar("SELECT SUM(TransactionPayAmtApplied) FROM TransactionTable WHERE TransactionInvNum='0' AND ProjectID=?;", psProjectID))
    End Function

    ''' <summary>Project retainer applied to the project's invoices (PRA).</summary>
    Public Function gf_GetProjectRetainerApplied(ByVal psProjectID As String) As Double
        Return fd_Number(fo_Scalar("SELECT SUM(PRA) FROM TransactionTable WHERE ProjectID=?;", psProjectID))
    End Function

#End Region

#Region "Accounts"

    ' Account types whose balance grows by credits: accounts payable (0), credit cards (4) and the
    ' other credit-side types the reconciliation treats so (5, 9, 13).
    Private ReadOnly fa_CreditTypes As Integer() = {0, 4, 5, 9, 13}

    ''' <summary>
    ''' "CREDIT" for an account whose balance grows by credits (payables, credit cards, the types
    ''' the reconciliation treats so, and any type named for income, equity or liabilities), else
    ''' "DEBIT"; psTypeName gets the account's type name.
    ''' </summary>
    Public Function gf_IsCreditOrDebitAccount(ByRef psTypeName As String, ByVal pbSilent As Boolean, ByVal pAccountID As Object) As String
        Dim ldt As DataTable = fdt_Table("SELECT AccountList.AccountTypeID, AccountTypeName FROM AccountList LEFT JOIN AccountTypeList ON AccountList.AccountTypeID=AccountTypeList.AccountTypeID WHERE AccountID=?;", pAccountID & "")
        If ldt.Rows.Count = 0 Then
            psTypeName = ""
            Return "DEBIT"
        End If
        psTypeName = ldt.Rows(0)("AccountTypeName") & ""
        Dim ls As String = psTypeName.ToUpper
        If Array.IndexOf(fa_CreditTypes, CInt(fd_Number(ldt.Rows(0)("AccountTypeID")))) >= 0 OrElse ls.Contains("INCOME") OrElse ls.Contains("EQUITY") OrElse ls.Contains("LIABILIT") OrElse ls.Contains("PAYABLE") OrElse ls.Contains("CREDIT CARD") Then Return "CREDIT"
        Return "DEBIT"
    End Function

    ''' <summary>
    ''' An account's balance: its opening balance plus its transactions (debits less credits, or
    ''' credits less debits for a credit-side account).
    ''' </summary>
    Public Function gf_GetBankBalance(ByVal pAccountID As Object) As Double
        Dim ls_ID As String = pAccountID & ""
        If ls_ID = "" Then Return 0
        Dim ld_Sign As Double = If(gf_IsCreditOrDebitAccount("", True, ls_ID) = "CREDIT", -1, 1)
        Dim ld_Open As Double = fd_Number(fo_Scalar("SELECT OpenBalance FROM AccountList WHERE AccountID=?;", ls_ID))
        Dim ld_Debits As Double = fd_Number(fo_Scalar("SELECT SUM(DebitAmount) FROM APTransactionDetails WHERE ThisAccountID=?;", ls_ID))
        Dim ld_Credits As Double = fd_Number(fo_Scalar("SELECT SUM(CreditAmount) FROM APTransactionDetails WHERE ThisAccountID=?;", ls_ID))
        Return Math.Round(ld_Open + ld_Sign * (ld_Debits - ld_Credits), 2)
    End Function

    ''' <summary>
    ''' The transaction type of a reconciliation adjustment: interest earned is a deposit (3), a
    ''' service or finance charge a check (0).
    ''' </summary>
    Public Function gf_GetTransactionType(ByVal psReconAccountID As String, ByVal psOtherAccountID As String, ByVal psRef As String, ByVal pdChargeAmt As Double, ByVal pdEarnedAmt As Double, ByVal pb1 As Boolean, ByVal pb2 As Boolean, ByVal pb3 As Boolean, ByVal pb4 As Boolean, ByVal psMemo As String) As Integer
        If pdEarnedAmt <> 0 AndAlso pdChargeAmt = 0 Then Return TransactionType.Deposit
        Return TransactionType.Check
    End Function

    ''' <summary>The ORDER BY of account lists: by account ID, or by name (pbByName), with pbByType grouped by type first.</summary>
    Public Function gf_SetAccountOrderBy(ByVal pbByName As Boolean, ByVal pbByType As Boolean) As String
        Dim ls As String = If(pbByName, "AccountList.AccountName", "AccountList.AccountID")
        If pbByType Then ls = "AccountList.AccountTypeID, " & ls
        Return ls
    End Function

    ' An account list for a combo: AccountID (its value), Account ("1010 - Checking") and the
    ' given extra columns; with pbAddNew row 0 is the "<Add New>" entry the screens open the
    ' account screen with.
    Private Sub fp_FillAccounts(ByVal pCombo As UltraCombo, ByVal psWhere As String, ByVal pbAddNew As Boolean, ByVal psExtra As String, ByVal ParamArray paValues() As Object)
        Dim ls_SQL As String = "SELECT AccountList.AccountID, AccountList.AccountID + ' - ' + AccountList.AccountName AS Account" & psExtra &
            " FROM AccountList LEFT JOIN AccountTypeList ON AccountList.AccountTypeID=AccountTypeList.AccountTypeID" &
            " WHERE (AccountList.IsInActive=0 OR AccountList.IsInActive IS NULL)" & If(psWhere <> "", " AND (" & psWhere & ")", "") &
            " ORDER BY " & gf_SetAccountOrderBy(False, False) & ";"
        Dim ldt As DataTable = fdt_Table(ls_SQL, paValues)
        If pbAddNew Then
            Dim lo_Row As DataRow = ldt.NewRow
            lo_Row("AccountID") = ""
            lo_Row("Account") = "<Add New>"
            ldt.Rows.InsertAt(lo_Row, 0)
        End If
        pCombo.DataSource = ldt
        pCombo.ValueMember = "AccountID"
        pCombo.DisplayMember = "Account"
    End Sub

    ' Account types by what the type's name says.
    Private Const fs_IncomeTypes As String = "AccountTypeList.AccountTypeName LIKE '%Income%'"
    Private Const fs_ExpenseTypes As String = "AccountTypeList.AccountTypeName LIKE '%Expense%'"

    ''' <summary>
    ''' Accounts for a charge or interest combo of the reconciliation: expense accounts
    ''' (pbExpense), income accounts (pbIncome), or all; psType limits the type name; with
    ''' pbAddNew the list starts with "&lt;Add New&gt;".
    ''' </summary>
    Public Sub gp_fillAccountsCombo(ByVal pCombo As UltraCombo, ByVal psType As String, ByVal pbAddNew As Boolean, ByVal pbExpense As Boolean, ByVal pbIncome As Boolean)
        Dim la As New List(Of String)
        If pbExpense Then la.Add(fs_ExpenseTypes)
        If pbIncome Then la.Add(fs_IncomeTypes)
        Dim ls_Where As String = String.Join(" OR ", la)
        If (psType & "") <> "" Then
            fp_FillAccounts(pCombo, If(ls_Where = "", "", "(" & ls_Where & ") AND ") & "AccountTypeList.AccountTypeName=?", pbAddNew, "", psType)
        Else
            fp_FillAccounts(pCombo, ls_Where, pbAddNew, "")
        End If
    End Sub

    ''' <summary>
    ''' The accounts that can be reconciled (every account but income and expense ones), with their
    ''' type (AccountTypeID).
    ''' </summary>
    Public Sub gp_FillReconcialiationAccountsOnly(ByVal pCombo As UltraCombo)
        fp_FillAccounts(pCombo, "NOT (" & fs_IncomeTypes & ") AND NOT (" & fs_ExpenseTypes & ")", False, ", AccountList.AccountTypeID")
    End Sub

    ''' <summary>
    ''' The accounts that have a register (every account but income and expense ones), with their
    ''' type (AccountTypeID, "Account Type").
    ''' </summary>
    Public Sub gp_FillAccounts_RegisterOnly(ByVal pCombo As UltraCombo)
        fp_FillAccounts(pCombo, "NOT (" & fs_IncomeTypes & ") AND NOT (" & fs_ExpenseTypes & ")", False, ", AccountList.AccountTypeID, AccountTypeList.AccountTypeName AS [Account Type]")
    End Sub

    ''' <summary>
    ''' The accounts bills are paid from: bank (type 2) and credit card (type 4) accounts, with
    ''' AccountTypeID and OpenBalance; with pbAddNew the list starts with "&lt;Add New&gt;".
    ''' piOption is not used (the screen picks the account itself).
    ''' </summary>
    Public Sub gp_fillBankAccountCombo(ByVal pCombo As UltraCombo, ByVal pbAddNew As Boolean, Optional ByVal piOption As Integer = 0)
        fp_FillAccounts(pCombo, "AccountList.AccountTypeID=2 OR AccountList.AccountTypeID=4", pbAddNew, ", AccountList.AccountTypeID, AccountList.OpenBalance")
    End Sub

    ''' <summary>
    ''' Adds an account of the type piTypeID (2 bank, 4 credit card; with 0 the type is asked for
    ''' from the account types): its number and name are asked for, and it is saved with a zero
    ''' opening balance.
    ''' </summary>
    Public Sub gp_AddNewAccount(ByVal piTypeID As Integer)
        Try
            If piTypeID = 0 Then
                Dim ldt_Types As DataTable = fdt_Table("SELECT AccountTypeID, AccountTypeName FROM AccountTypeList ORDER BY AccountTypeID;")
                Dim ls_List As String = ""
                For Each lo_Row As DataRow In ldt_Types.Rows
                    ls_List &= vbCrLf & lo_Row(0) & " - " & lo_Row(1)
                Next
                Dim ls_Answer As String = InputBox("Type of the new account (its number):" & ls_List, My.Resources.ApplicationName).Trim
                If ls_Answer = "" OrElse Not IsNumeric(ls_Answer) Then Exit Sub
                piTypeID = CInt(ls_Answer)
            End If
            Dim ls_Type As String = fo_Scalar("SELECT AccountTypeName FROM AccountTypeList WHERE AccountTypeID=?;", piTypeID) & ""
            Dim ls_ID As String = InputBox("Account number of the new " & If(ls_Type <> "", ls_Type & " ", "") & "account:", My.Resources.ApplicationName).Trim
            If ls_ID = "" Then Exit Sub
            If fd_Number(fo_Scalar("SELECT COUNT(*) FROM AccountList WHERE AccountID=?;", ls_ID)) > 0 Then
                MessageBox.Show("Account " & ls_ID & " already exists.", My.Resources.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            Dim ls_Name As String = InputBox("Name of account " & ls_ID & ":", My.Resources.ApplicationName).Trim
            If ls_Name = "" Then Exit Sub
            fi_Execute("INSERT INTO AccountList (AccountID, AccountName, AccountTypeID, OpenBalance, OpenBalanceDate, IsInActive, LastUpdated) VALUES (?, ?, ?, 0, ?, 0, ?);", ls_ID, ls_Name, piTypeID, Today, Now.ToUniversalTime())
            WriteToEventLogFile(gs_UserID & "~" & Chr(246) & "~Account~" & Chr(246) & "~New~" & Chr(246) & "~" & ls_ID & " " & ls_Name)
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, False)
        End Try
    End Sub

#End Region

#Region "QuickBooks"

    ''' <summary>
    ''' Deletes a record (piEntity a QBENTITY, psLinkID its QuickBooks ID) from QuickBooks after it
    ''' was deleted here, through the QuickBooks SDK (stubs/QuickBooks). False
    ''' when QuickBooks could not be reached; the error is logged (and shown unless pbSilent).
    ''' </summary>
    Public Function gf_DeleteRecordInQB(ByVal piEntity As Integer, ByVal psLinkID As String, Optional ByVal pbSilent As Boolean = True) As Boolean
        Try
            Dim ls_File As String = gf_GetRegSetting("BQ2011", "QB", "CompanyFile", "") & ""
            Using lo_Session As QuickBooks.QBSession = QuickBooks.QuickBooksApplication.OpenSession("BQ2011", My.Resources.ApplicationName, ls_File, False)
                Dim la_Kinds() As String = {"Employee", "Vendor", "Customer", "Job", "Account", "Activity", "Expense", "JobExpense", "TimeTracking", "Invoice", "ReceivePayment", "Bill"}
                lo_Session.Delete(la_Kinds(Math.Max(0, Math.Min(piEntity, la_Kinds.Length - 1))), psLinkID)
            End Using
            Return True
        Catch ex As Exception
            WriteToEventLogFile(gs_UserID & "~" & Chr(246) & "~QuickBooks~" & Chr(246) & "~Delete~" & Chr(246) & "~" & psLinkID & ": " & ex.Message)
            If Not pbSilent Then MessageBox.Show(ex.Message, My.Resources.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End Try
    End Function

#End Region

#Region "Reports"

    ''' <summary>
    ''' Builds a memorized report's selection formula from its saved query row: the row's
    ''' QueryFilter when the data file keeps one (else ""). pFormulas gets a table "Formulas"
    ''' (Name, Value) of the query's saved formulas (its QueryFormula lines "name=value").
    ''' </summary>
    Public Function gf_FilterString(ByVal pQuery As DataRow, ByRef pFormulas As DataSet) As String
        If pFormulas Is Nothing Then pFormulas = New DataSet
        Dim ldt As DataTable = pFormulas.Tables.Add("Formulas")
        ldt.Columns.Add("Name", GetType(String))
        ldt.Columns.Add("Value", GetType(String))
        If pQuery Is Nothing Then Return ""
        If pQuery.Table.Columns.Contains("QueryFormula") Then
            For Each ls_Line As String In (pQuery("QueryFormula") & "").Split(New String() {vbCrLf, vbLf}, StringSplitOptions.RemoveEmptyEntries)
                Dim li As Integer = ls_Line.IndexOf("="c)
                If li > 0 Then ldt.Rows.Add(ls_Line.Substring(0, li).Trim, ls_Line.Substring(li + 1).Trim)
            Next
        End If
        If pQuery.Table.Columns.Contains("QueryFilter") Then Return pQuery("QueryFilter") & ""
        Return ""
    End Function

    ''' <summary>
    ''' Hands a report to the Crystal engine: the report file (psReportFile), its record selection
    ''' formula (added to the report's own with pbAppendSelection, else replacing it), the first
    ''' piFormulaCount formulas of psFormulaNames and psFormulaValues, the formulas of pdsFormulas
    ''' (its first table's name and value columns) and the heading of the chosen parameters
    ''' (psHeading, as the formula "Parameters"; for a memorized report, pbMemorized, it is the
    ''' query's ID). psDestination says where it goes: "PV" a preview window (modal with pbModal),
    ''' "PR" the printer (psOutputFile names one; pbPromptPrinter asks), "FL" (or "FILE") the file
    ''' psOutputFile (its extension picks the format). psTitle titles the preview.
    ''' </summary>
    Public Sub gp_PrintReport(ByVal psDestination As String, ByVal psReportFile As String, ByVal psSelectionFormula As String, ByVal piFormulaCount As Integer, ByVal psFormulaNames() As String, ByVal psFormulaValues() As String, Optional ByVal psOutputFile As String = "", Optional ByVal pbAppendSelection As Boolean = False, Optional ByVal psTitle As String = "", Optional ByVal pbPromptPrinter As Boolean = False, Optional ByVal pdsFormulas As DataSet = Nothing, Optional ByVal pbModal As Boolean = False, Optional ByVal pbMemorized As Boolean = False, Optional ByVal psHeading As String = "")
        Dim ls_Error As String = fs_RunReport(psDestination, psReportFile, psSelectionFormula, piFormulaCount, psFormulaNames, psFormulaValues, psOutputFile, pbAppendSelection, psTitle, pbPromptPrinter, pdsFormulas, pbModal, pbMemorized, psHeading, Nothing)
        If ls_Error <> "" Then MessageBox.Show("The report could not be produced:" & vbCrLf & ls_Error, My.Resources.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
    End Sub

    ''' <summary>
    ''' gp_PrintReport for the screens that hand over no selection formula: the same report run,
    ''' with a report already loaded (poReport, a ReportDocument) used as it is. An error is given
    ''' back in psErrorDescription (and shown); psReportName gets the title used.
    ''' </summary>
    Public Sub gp_PrintReportNET(ByVal psDestination As String, ByVal psReportFile As String, ByRef psErrorDescription As String, ByVal piFormulaCount As Integer, ByVal psFormulaNames() As String, ByVal psFormulaValues() As String, ByVal psOutputFile As String, ByVal pbAppendSelection As Boolean, ByVal psTitle As String, ByVal pbPromptPrinter As Boolean, ByVal pdsFormulas As DataSet, ByRef psReportName As String, ByVal pbModal As Boolean, ByVal pbMemorized As Boolean, ByVal psHeading As String, ByVal poReport As Object)
        Dim ls_Title As String = If((psReportName & "") <> "", psReportName, psTitle)
        psErrorDescription = fs_RunReport(psDestination, psReportFile, "", piFormulaCount, psFormulaNames, psFormulaValues, psOutputFile, pbAppendSelection, ls_Title, pbPromptPrinter, pdsFormulas, pbModal, pbMemorized, psHeading, TryCast(poReport, ReportDocument))
        psReportName = ls_Title
        If psErrorDescription <> "" Then MessageBox.Show("The report could not be produced:" & vbCrLf & psErrorDescription, My.Resources.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
    End Sub

    ' One report run (see gp_PrintReport); the error's text, or "".
    Private Function fs_RunReport(ByVal psDestination As String, ByVal psReportFile As String, ByVal psSelectionFormula As String, ByVal piFormulaCount As Integer, ByVal psFormulaNames() As String, ByVal psFormulaValues() As String, ByVal psOutputFile As String, ByVal pbAppendSelection As Boolean, ByRef psTitle As String, ByVal pbPromptPrinter As Boolean, ByVal pdsFormulas As DataSet, ByVal pbModal As Boolean, ByVal pbMemorized As Boolean, ByVal psHeading As String, ByVal poReport As ReportDocument) As String
        Dim lo_Report As ReportDocument = poReport
        Try
            Cursor.Current = Cursors.WaitCursor
            If lo_Report Is Nothing Then
                If (psReportFile & "").Trim = "" Then Return "No report file was given."
                lo_Report = New ReportDocument
                lo_Report.Load(psReportFile)
            End If
            If (psTitle & "") = "" Then psTitle = Path.GetFileNameWithoutExtension((psReportFile & "").Replace("\", "/"))

            Dim ls_Formula As String = (psSelectionFormula & "").Trim
            If ls_Formula <> "" Then
                If pbAppendSelection AndAlso (lo_Report.RecordSelectionFormula & "").Trim <> "" Then
                    lo_Report.RecordSelectionFormula = "(" & lo_Report.RecordSelectionFormula & ") AND (" & ls_Formula & ")"
                Else
                    lo_Report.RecordSelectionFormula = ls_Formula
                End If
            End If

            If psFormulaNames IsNot Nothing Then
                For li_I As Integer = 0 To Math.Min(piFormulaCount, psFormulaNames.Length) - 1
                    Dim ls_Value As String = ""
                    If psFormulaValues IsNot Nothing AndAlso li_I < psFormulaValues.Length Then ls_Value = psFormulaValues(li_I) & ""
                    fp_SetFormula(lo_Report, psFormulaNames(li_I), ls_Value)
                Next
            End If
            If pdsFormulas IsNot Nothing AndAlso pdsFormulas.Tables.Count > 0 AndAlso pdsFormulas.Tables(0).Columns.Count >= 2 Then
                For Each lo_Row As DataRow In pdsFormulas.Tables(0).Rows
                    fp_SetFormula(lo_Report, lo_Row(0) & "", lo_Row(1) & "")
                Next
            End If
            If (psHeading & "") <> "" AndAlso Not pbMemorized Then fp_SetFormula(lo_Report, "Parameters", "'" & psHeading.Replace("'", "''") & "'")

            Select Case (psDestination & "").Trim.ToUpper
                Case "PR", "PRINT", "PRINTER"
                    If (psOutputFile & "") <> "" Then lo_Report.PrintOptions.PrinterName = psOutputFile
                    If pbPromptPrinter Then
                        Using lo_Dialog As New PrintDialog With {.UseEXDialog = True}
                            If lo_Dialog.ShowDialog() <> DialogResult.OK Then Return ""
                            lo_Report.PrintOptions.PrinterName = lo_Dialog.PrinterSettings.PrinterName
                        End Using
                    End If
                    lo_Report.PrintToPrinter(1, False, 0, 0)
                Case "FL", "FILE", "EX", "EXPORT", "DISK", "PDF"
                    If (psOutputFile & "").Trim = "" Then Return "No file was named for the report."
                    lo_Report.ExportToDisk(fe_ExportFormat(psOutputFile), psOutputFile)
                Case Else
                    fp_PreviewReport(lo_Report, psTitle, pbModal)
                    lo_Report = Nothing
            End Select
            WriteToEventLogFile(gs_UserID & "~" & Chr(246) & "~Report~" & Chr(246) & "~" & psDestination & "~" & Chr(246) & "~" & psReportFile)
            Return ""
        Catch ex As Exception
            WriteToEventLogFile(gs_UserID & "~" & Chr(246) & "~Report~" & Chr(246) & "~" & psDestination & "~" & Chr(246) & "~" & psReportFile & ": " & ex.Message)
            Return ex.Message
        Finally
            ' A report printed or exported here is closed; a preview keeps its report open.
            If lo_Report IsNot Nothing AndAlso poReport Is Nothing Then lo_Report.Close()
            Cursor.Current = Cursors.Default
        End Try
    End Function

    ' Sets one formula of the report; an empty name is skipped.
    Private Sub fp_SetFormula(ByVal pReport As ReportDocument, ByVal psName As String, ByVal psValue As String)
        If (psName & "").Trim = "" Then Exit Sub
        pReport.DataDefinition.FormulaFields(psName.Trim).Text = psValue
    End Sub

    ' The export format for a file's extension (PDF when it names none of the others).
    Private Function fe_ExportFormat(ByVal psFile As String) As ExportFormatType
        Select Case Path.GetExtension(psFile).ToLower
            Case ".xls", ".xlsx" : Return ExportFormatType.Excel
            Case ".doc", ".docx" : Return ExportFormatType.WordForWindows
            Case ".rtf" : Return ExportFormatType.RichText
            Case ".htm", ".html" : Return ExportFormatType.HTML40
            Case ".csv" : Return ExportFormatType.CharacterSeparatedValues
            Case ".txt" : Return ExportFormatType.Text
            Case Else : Return ExportFormatType.PortableDocFormat
        End Select
    End Function

    ' The preview: a window of the report viewer, a child of the main window unless the windows
    ' are separate; the report is closed with the window.
    Private Sub fp_PreviewReport(ByVal pReport As ReportDocument, ByVal psTitle As String, ByVal pbModal As Boolean)
        Dim lo_Form As New Form With {.Text = psTitle, .Name = "frmReportPreview", .Size = New Size(820, 620), .StartPosition = FormStartPosition.CenterScreen}
        Dim lo_Viewer As New CrystalReportViewer With {.Dock = DockStyle.Fill}
        lo_Form.Controls.Add(lo_Viewer)
        lo_Viewer.ReportSource = pReport
        AddHandler lo_Form.FormClosed, Sub(s, e) pReport.Close()
        Cursor.Current = Cursors.Default
        If pbModal Then
            lo_Form.ShowDialog()
            lo_Form.Dispose()
        Else
            fp_ShowScreen(lo_Form)
        End If
    End Sub

#End Region

End Module
