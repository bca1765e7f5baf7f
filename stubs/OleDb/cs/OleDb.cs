// Stand-in: Mono has no OLE DB (its System.Data.OleDb classes throw NotImplementedException) and the
// Jet engine behind the program's data file is a Windows DLL. These are the System.Data.OleDb classes
// that the code uses, compiled from source into each C# project that imports stubs/OleDb/OleDb.props
// (a class compiled from source wins over the framework's class of the same name, so no caller
// changes). They hand on to SQLite through the core in stubs/OleDb/Core (OleDbCore.dll), where the
// connection, the Jet SQL rewrite, the parameter binding, the reader and the command builder live.
using System.Data.Common;
using OleDbCore;

namespace System.Data.OleDb
{
    /// <summary>The OLE DB type numbers, as System.Data.OleDb has them.</summary>
    public enum OleDbType
    {
        Empty = 0, SmallInt = 2, Integer = 3, Single = 4, Double = 5, Currency = 6, Date = 7, BSTR = 8, IDispatch = 9, Error = 10,
        Boolean = 11, Variant = 12, IUnknown = 13, Decimal = 14, TinyInt = 16, UnsignedTinyInt = 17, UnsignedSmallInt = 18,
        UnsignedInt = 19, BigInt = 20, UnsignedBigInt = 21, Filetime = 64, Guid = 72, Binary = 128, Char = 129, WChar = 130,
        Numeric = 131, DBDate = 133, DBTime = 134, DBTimeStamp = 135, PropVariant = 138, VarNumeric = 139, VarChar = 200,
        LongVarChar = 201, VarWChar = 202, LongVarWChar = 203, VarBinary = 204, LongVarBinary = 205
    }

    public sealed class OleDbConnection : JetConnection
    {
        public OleDbConnection() : base("") { }
        public OleDbConnection(string connectionString) : base(connectionString) { }
        public new OleDbCommand CreateCommand() => new OleDbCommand("", this);
        protected override DbCommand CreateDbCommand() => CreateCommand();
    }

    public sealed class OleDbCommand : JetCommand
    {
        public OleDbCommand() { }
        public OleDbCommand(string cmdText) { CommandText = cmdText; }
        public OleDbCommand(string cmdText, OleDbConnection connection) { CommandText = cmdText; Connection = connection; }
        public new OleDbConnection Connection { get => (OleDbConnection)base.Connection; set => base.Connection = value; }
        public new OleDbParameterCollection Parameters => (OleDbParameterCollection)base.Parameters;
        public new OleDbParameter CreateParameter() => new OleDbParameter();
        public new OleDbDataReader ExecuteReader() => (OleDbDataReader)base.ExecuteReader();
        public new OleDbDataReader ExecuteReader(CommandBehavior behavior) => (OleDbDataReader)base.ExecuteReader(behavior);
        protected override DbParameter CreateDbParameter() => new OleDbParameter();
        protected override JetParameterCollection CreateParameterCollection() => new OleDbParameterCollection();
        protected override JetDataReader CreateReader(DbDataReader inner) => new OleDbDataReader(inner);
    }

    public sealed class OleDbParameter : JetParameter
    {
        public OleDbParameter() { }
        public OleDbParameter(string name, object value) { ParameterName = name; Value = value; }
        public OleDbParameter(string name, OleDbType dataType) { ParameterName = name; OleDbType = dataType; }
        public OleDbParameter(string name, OleDbType dataType, int size) : this(name, dataType) { Size = size; }
        public OleDbParameter(string name, OleDbType dataType, int size, string srcColumn) : this(name, dataType, size) { SourceColumn = srcColumn; }
        public OleDbType OleDbType { get => (OleDbType)ProviderType; set => ProviderType = (int)value; }
    }

    public sealed class OleDbParameterCollection : JetParameterCollection
    {
        internal OleDbParameterCollection() { }
        public new OleDbParameter this[int index] { get => (OleDbParameter)base[index]; set => base[index] = value; }
        public new OleDbParameter this[string parameterName] { get => (OleDbParameter)base[parameterName]; set => base[parameterName] = value; }
        public OleDbParameter Add(OleDbParameter value) { base.Add(value); return value; }
        public OleDbParameter Add(string parameterName, OleDbType oleDbType) => Add(new OleDbParameter(parameterName, oleDbType));
        public OleDbParameter AddWithValue(string parameterName, object value) => Add(new OleDbParameter(parameterName, value));
    }

    public sealed class OleDbDataReader : JetDataReader
    {
        internal OleDbDataReader(DbDataReader inner) : base(inner) { }
    }

    public sealed class OleDbDataAdapter : JetDataAdapter
    {
        public OleDbDataAdapter() { }
        public OleDbDataAdapter(OleDbCommand selectCommand) { SelectCommand = selectCommand; }
        public OleDbDataAdapter(string selectCommandText, OleDbConnection selectConnection) : this(new OleDbCommand(selectCommandText, selectConnection)) { }
        public OleDbDataAdapter(string selectCommandText, string selectConnectionString) : this(selectCommandText, new OleDbConnection(selectConnectionString)) { }
        public new OleDbCommand SelectCommand { get => (OleDbCommand)base.SelectCommand; set => base.SelectCommand = value; }
        public new OleDbCommand InsertCommand { get => (OleDbCommand)base.InsertCommand; set => base.InsertCommand = value; }
        public new OleDbCommand UpdateCommand { get => (OleDbCommand)base.UpdateCommand; set => base.UpdateCommand = value; }
        public new OleDbCommand DeleteCommand { get => (OleDbCommand)base.DeleteCommand; set => base.DeleteCommand = value; }
    }

    public sealed class OleDbCommandBuilder : JetCommandBuilder
    {
        public OleDbCommandBuilder() { }
        public OleDbCommandBuilder(OleDbDataAdapter adapter) { DataAdapter = adapter; }
        public new OleDbDataAdapter DataAdapter { get => (OleDbDataAdapter)base.DataAdapter; set => base.DataAdapter = value; }
    }
}
