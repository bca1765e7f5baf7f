Imports System.Data.OleDb

''' <summary>
''' The conversion's helper module: the shared connection to the Wind2 file, the data provider,
''' the cancel flag, and the query, SQL-literal and log helpers that clsBQInvoice and
''' clsBQPayment call.
''' </summary>
Public Module GlbProc

    Public cnW2 As OleDbConnection
    Public bqDataProvider As String = "JET"
    Public CancelPressed As Boolean = False
    ''' <summary>After the payments: make Inactive the parent projects whose children all are (MainStatus), and the children of Inactive parents (PhaseStatus).</summary>
    Public MainStatus As Boolean
    Public PhaseStatus As Boolean

    Public Function gf_GetDataTable(ByVal conn As OleDbConnection, ByVal strSQL As String, ByVal startRecord As Integer, ByVal maxRecords As Integer, ByVal timeout As Integer, ByVal fillAll As Boolean) As DataTable
        Dim cmd As New OleDbCommand(strSQL, conn)
        Dim tbl As New DataTable
        cmd.CommandTimeout = timeout
        Using da As New OleDbDataAdapter(cmd)
            If fillAll Then
                da.Fill(tbl)
            Else
                da.Fill(startRecord, maxRecords, tbl)
            End If
        End Using
        Return tbl
    End Function

    Public Function gf_ExecuteQuery(ByVal strSQL As String, ByVal conn As OleDbConnection) As Integer
        Using cmd As New OleDbCommand(strSQL, conn)
            Return cmd.ExecuteNonQuery()
        End Using
    End Function

    Public Function gf_ExecuteQueryScalar(ByVal strSQL As String, ByVal conn As OleDbConnection) As String
        Using cmd As New OleDbCommand(strSQL, conn)
            Return cmd.ExecuteScalar() & ""
        End Using
    End Function

    ''' <summary>
    ''' One value as an SQL literal for an INSERT: String quoted, Number and Currency bare, Guid as
    ''' Jet's {guid {...}} literal for JET (as frmPayment.Toolbar.vb writes it; quoted for SQL), Date as
    ''' a date, Date2 as a date and time that is now when empty. Any other empty value is Null.
    ''' </summary>
    Public Function gf_AppendSQLInsertString(ByVal strValue As String, ByVal strType As String, ByVal strProvider As String) As String
        Dim isJet As Boolean = (strProvider.ToUpper() <> "SQL")
        strValue = (strValue & "").Trim
        If strValue = "" AndAlso strType.ToUpper() = "DATE2" Then strValue = Now.ToString("MM/dd/yyyy HH:mm:ss")
        If strValue = "" Then Return "Null"
        Select Case strType.ToUpper()
            Case "STRING"
                Return "'" & strValue.Replace("'", "''") & "'"
            Case "NUMBER", "CURRENCY"
                Return Val(strValue).ToString(Globalization.CultureInfo.InvariantCulture)
            Case "GUID"
                Return If(isJet, "{guid {" & strValue & "}}", "'" & strValue & "'")
            Case "DATE"
                Dim d As Date = CDate(strValue)
                Return If(isJet, "#" & d.ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "#", "'" & d.ToString("yyyy-MM-dd") & "'")
            Case Else
                Dim d As Date = CDate(strValue)
                Return If(isJet, "#" & d.ToString("MM/dd/yyyy HH:mm:ss", Globalization.CultureInfo.InvariantCulture) & "#", "'" & d.ToString("yyyy-MM-dd HH:mm:ss") & "'")
        End Select
    End Function

    ''' <summary>
    ''' The time left for a loop that has done intDone of intTotal items since dtStart.
    ''' </summary>
    Public Function gf_CalcTimeLeft(ByVal dtStart As Date, ByVal intDone As Integer, ByVal intTotal As Integer) As String
        If intDone <= 0 Then Return ""
        Dim left As TimeSpan = TimeSpan.FromSeconds(Now.Subtract(dtStart).TotalSeconds / intDone * (intTotal - intDone))
        Return "(" & intDone & " of " & intTotal & ", " & CInt(Math.Floor(left.TotalMinutes)) & ":" & left.Seconds.ToString("00") & " left)"
    End Function

    ''' <summary>
    ''' Drops quotes and control characters from an ID read from the Wind2 file.
    ''' </summary>
    Public Function gf_ReplaceJunkChars(ByVal strValue As String) As String
        Dim sb As New System.Text.StringBuilder
        For Each c As Char In strValue & ""
            If Not Char.IsControl(c) AndAlso c <> "'"c AndAlso c <> """"c Then sb.Append(c)
        Next
        Return sb.ToString()
    End Function

    Public Sub WriteToLogFile(ByVal strMessage As String)
        IO.File.AppendAllText(IO.Path.Combine(Application.StartupPath, "BQWind2Conversion.log"), Now.ToString() & " " & strMessage & Environment.NewLine)
    End Sub

End Module
