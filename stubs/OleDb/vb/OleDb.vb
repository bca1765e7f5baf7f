' Stand-in: Mono has no OLE DB (its System.Data.OleDb classes throw NotImplementedException) and the
' Jet engine behind the program's data file is a Windows DLL. These are the System.Data.OleDb classes
' that the code uses, compiled from source into each VB project that imports stubs/OleDb/OleDb.props
' (a class compiled from source wins over the framework's class of the same name, so no caller
' changes). They hand on to SQLite through the core in stubs/OleDb/Core (OleDbCore.dll), where the
' connection, the Jet SQL rewrite, the parameter binding, the reader and the command builder live.
Imports System.Data.Common
Imports OleDbCore

Namespace Global.System.Data.OleDb

    ''' <summary>The OLE DB type numbers, as System.Data.OleDb has them.</summary>
    Public Enum OleDbType
        Empty = 0 : SmallInt = 2 : [Integer] = 3 : [Single] = 4 : [Double] = 5 : Currency = 6 : [Date] = 7 : BSTR = 8
        IDispatch = 9 : [Error] = 10 : [Boolean] = 11 : [Variant] = 12 : IUnknown = 13 : [Decimal] = 14 : TinyInt = 16
        UnsignedTinyInt = 17 : UnsignedSmallInt = 18 : UnsignedInt = 19 : BigInt = 20 : UnsignedBigInt = 21 : Filetime = 64
        [Guid] = 72 : Binary = 128 : [Char] = 129 : WChar = 130 : Numeric = 131 : DBDate = 133 : DBTime = 134 : DBTimeStamp = 135
        PropVariant = 138 : VarNumeric = 139 : VarChar = 200 : LongVarChar = 201 : VarWChar = 202 : LongVarWChar = 203
        VarBinary = 204 : LongVarBinary = 205
    End Enum

    Public NotInheritable Class OleDbConnection
        Inherits JetConnection

        Public Sub New()
            MyBase.New("")
        End Sub

        Public Sub New(connectionString As String)
            MyBase.New(connectionString)
        End Sub

        Public Shadows Function CreateCommand() As OleDbCommand
            Return New OleDbCommand("", Me)
        End Function

        Protected Overrides Function CreateDbCommand() As DbCommand
            Return CreateCommand()
        End Function
    End Class

    Public NotInheritable Class OleDbCommand
        Inherits JetCommand

        Public Sub New()
        End Sub

        Public Sub New(cmdText As String)
            CommandText = cmdText
        End Sub

        ''' <summary>
        ''' System.Data.OleDb also has a constructor that takes an OleDbTransaction as a third
        ''' argument, and this stub does not, so a command cannot be given a transaction when it is
        ''' created.
        ''' </summary>
        Public Sub New(cmdText As String, connection As OleDbConnection)
            CommandText = cmdText
            Me.Connection = connection
        End Sub

        Public Shadows Property Connection As OleDbConnection
            Get
                Return CType(MyBase.Connection, OleDbConnection)
            End Get
            Set(value As OleDbConnection)
                MyBase.Connection = value
            End Set
        End Property

        Public Shadows ReadOnly Property Parameters As OleDbParameterCollection
            Get
                Return CType(MyBase.Parameters, OleDbParameterCollection)
            End Get
        End Property

        Public Shadows Function CreateParameter() As OleDbParameter
            Return New OleDbParameter()
        End Function

        Public Shadows Function ExecuteReader() As OleDbDataReader
            Return CType(MyBase.ExecuteReader(), OleDbDataReader)
        End Function

        Public Shadows Function ExecuteReader(behavior As CommandBehavior) As OleDbDataReader
            Return CType(MyBase.ExecuteReader(behavior), OleDbDataReader)
        End Function

        Protected Overrides Function CreateDbParameter() As DbParameter
            Return New OleDbParameter()
        End Function

        Protected Overrides Function CreateParameterCollection() As JetParameterCollection
            Return New OleDbParameterCollection()
        End Function

        Protected Overrides Function CreateReader(inner As DbDataReader) As JetDataReader
            Return New OleDbDataReader(inner)
        End Function
    End Class

    Public NotInheritable Class OleDbParameter
        Inherits JetParameter

        Public Sub New()
        End Sub

        Public Sub New(name As String, value As Object)
            ParameterName = name
            Me.Value = value
        End Sub

        Public Sub New(name As String, dataType As OleDbType)
            ParameterName = name
            OleDbType = dataType
        End Sub

        Public Sub New(name As String, dataType As OleDbType, size As Integer)
            Me.New(name, dataType)
            Me.Size = size
        End Sub

        Public Sub New(name As String, dataType As OleDbType, size As Integer, srcColumn As String)
            Me.New(name, dataType, size)
            SourceColumn = srcColumn
        End Sub

        Public Sub New(parameterName As String, dbType As OleDbType, size As Integer, direction As ParameterDirection, isNullable As Boolean,
                       precision As Byte, scale As Byte, srcColumn As String, srcVersion As DataRowVersion, value As Object)
            Me.New(parameterName, dbType, size, srcColumn)
            Me.Direction = direction
            Me.IsNullable = isNullable
            Me.Precision = precision
            Me.Scale = scale
            SourceVersion = srcVersion
            Me.Value = value
        End Sub

        Public Property OleDbType As OleDbType
            Get
                Return CType(ProviderType, OleDbType)
            End Get
            Set(value As OleDbType)
                ProviderType = value
            End Set
        End Property
    End Class

    Public NotInheritable Class OleDbParameterCollection
        Inherits JetParameterCollection

        Friend Sub New()
        End Sub

        Default Public Shadows Property Item(index As Integer) As OleDbParameter
            Get
                Return CType(MyBase.Item(index), OleDbParameter)
            End Get
            Set(value As OleDbParameter)
                MyBase.Item(index) = value
            End Set
        End Property

        Default Public Shadows Property Item(parameterName As String) As OleDbParameter
            Get
                Return CType(MyBase.Item(parameterName), OleDbParameter)
            End Get
            Set(value As OleDbParameter)
                MyBase.Item(parameterName) = value
            End Set
        End Property

        Public Overloads Function Add(value As OleDbParameter) As OleDbParameter
            MyBase.Add(value)
            Return value
        End Function

        Public Overloads Function Add(parameterName As String, oleDbType As OleDbType) As OleDbParameter
            Return Add(New OleDbParameter(parameterName, oleDbType))
        End Function

        Public Overloads Function Add(parameterName As String, oleDbType As OleDbType, size As Integer) As OleDbParameter
            Return Add(New OleDbParameter(parameterName, oleDbType, size))
        End Function

        Public Overloads Function Add(parameterName As String, oleDbType As OleDbType, size As Integer, sourceColumn As String) As OleDbParameter
            Return Add(New OleDbParameter(parameterName, oleDbType, size, sourceColumn))
        End Function

        Public Function AddWithValue(parameterName As String, value As Object) As OleDbParameter
            Return Add(New OleDbParameter(parameterName, value))
        End Function

        Public Overloads Sub AddRange(values As OleDbParameter())
            MyBase.AddRange(values)
        End Sub
    End Class

    Public NotInheritable Class OleDbDataReader
        Inherits JetDataReader

        Friend Sub New(inner As DbDataReader)
            MyBase.New(inner)
        End Sub
    End Class

    Public NotInheritable Class OleDbDataAdapter
        Inherits JetDataAdapter

        Public Sub New()
        End Sub

        Public Sub New(selectCommand As OleDbCommand)
            Me.SelectCommand = selectCommand
        End Sub

        Public Sub New(selectCommandText As String, selectConnection As OleDbConnection)
            Me.New(New OleDbCommand(selectCommandText, selectConnection))
        End Sub

        Public Sub New(selectCommandText As String, selectConnectionString As String)
            Me.New(New OleDbCommand(selectCommandText, New OleDbConnection(selectConnectionString)))
        End Sub

        Public Shadows Property SelectCommand As OleDbCommand
            Get
                Return CType(MyBase.SelectCommand, OleDbCommand)
            End Get
            Set(value As OleDbCommand)
                MyBase.SelectCommand = value
            End Set
        End Property

        Public Shadows Property InsertCommand As OleDbCommand
            Get
                Return CType(MyBase.InsertCommand, OleDbCommand)
            End Get
            Set(value As OleDbCommand)
                MyBase.InsertCommand = value
            End Set
        End Property

        Public Shadows Property UpdateCommand As OleDbCommand
            Get
                Return CType(MyBase.UpdateCommand, OleDbCommand)
            End Get
            Set(value As OleDbCommand)
                MyBase.UpdateCommand = value
            End Set
        End Property

        Public Shadows Property DeleteCommand As OleDbCommand
            Get
                Return CType(MyBase.DeleteCommand, OleDbCommand)
            End Get
            Set(value As OleDbCommand)
                MyBase.DeleteCommand = value
            End Set
        End Property
    End Class

    Public NotInheritable Class OleDbCommandBuilder
        Inherits JetCommandBuilder

        Public Sub New()
        End Sub

        Public Sub New(adapter As OleDbDataAdapter)
            DataAdapter = adapter
        End Sub

        Public Shadows Property DataAdapter As OleDbDataAdapter
            Get
                Return CType(MyBase.DataAdapter, OleDbDataAdapter)
            End Get
            Set(value As OleDbDataAdapter)
                MyBase.DataAdapter = value
            End Set
        End Property
    End Class

End Namespace
