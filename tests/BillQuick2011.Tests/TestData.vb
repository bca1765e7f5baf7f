Imports System.Data.Common
Imports BillQuick2011

''' <summary>
''' A new data file made through the program's own path (mdlGDatabase.fp_createNewFile), open as
''' the program's data file, for the tests of the main program's jobs.
''' </summary>
Friend Module TestData

    Friend Function NewDataFile() As String
        Dim file As String = IO.Path.Combine(IO.Path.GetTempPath(), "bqtest_" & Guid.NewGuid().ToString("N") & ".mdb")
        If fp_createNewFile(file) <> 1 Then Throw New InvalidOperationException("no data file made")
        Return file
    End Function

    Private Function Command(ByVal sql As String, ByVal values() As Object) As DbCommand
        Dim cmd As DbCommand = DirectCast(CObj(cnGlobal), DbConnection).CreateCommand()
        cmd.CommandText = sql
        For Each v In values
            Dim p = cmd.CreateParameter()
            p.Value = v
            cmd.Parameters.Add(p)
        Next
        Return cmd
    End Function

    ''' <summary>Runs SQL with ? values on the program's open data file.</summary>
    Friend Sub Exec(ByVal sql As String, ParamArray values() As Object)
        Using cmd = Command(sql, values)
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>The first value that SQL with ? values reads from the open data file.</summary>
    Friend Function Scalar(ByVal sql As String, ParamArray values() As Object) As Object
        Using cmd = Command(sql, values)
            Return cmd.ExecuteScalar()
        End Using
    End Function

End Module
