' Holds a database type and connection string, set by the constructors, in protected fields that
' derived classes can reach.
Namespace BQExpenseLog
Public Class BQConnection
    Protected _DatabaseType As DataBaseType = DataBaseType.MSAccess
    Protected _ConnectionString As String = String.Empty
    ''' <summary>
    ''' This overload keeps the connection string empty, so callers must supply it elsewhere.
    ''' </summary>
    Public Sub New(ByVal DatabaseType As DataBaseType)
        _DatabaseType = DatabaseType
    End Sub

    Public Sub New(ByVal DatabaseType As DataBaseType, ByVal ConnectionString As String)
        _DatabaseType = DatabaseType
        _ConnectionString = ConnectionString
    End Sub

End Class
End Namespace
