' Records a database type and an optional connection string, both set at construction and kept in
' protected fields that derived classes can read.
Namespace BQTimeEntry
Public Class BQConnection
    Protected _DatabaseType As DataBaseType = DataBaseType.MSAccess
    Protected _ConnectionString As String = String.Empty

    ''' <summary>
    ''' Only the type is set here, so the connection string stays empty.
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
