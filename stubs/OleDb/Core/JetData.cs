// Stand-in: Mono has no OLE DB (its System.Data.OleDb classes throw NotImplementedException) and
// the Jet engine behind the program's data file is a Windows DLL. These are the working bases of
// the System.Data.OleDb stand-in classes (stubs/OleDb/vb and stubs/OleDb/cs derive from them):
// they hand on to SQLite through Mono.Data.Sqlite. The connection string's Data Source is the
// database file; Provider and the Jet options are ignored.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Data.Common;
using System.IO;
using Mono.Data.Sqlite;

namespace OleDbCore
{
    public abstract class JetConnection : DbConnection
    {
        string connectionString;
        SqliteConnection db;

        protected JetConnection(string connectionString) { this.connectionString = connectionString ?? ""; }

        public override string ConnectionString
        {
            get { return connectionString; }
            set
            {
                if (db != null) throw new InvalidOperationException("Not allowed to change the 'ConnectionString' property. The connection's current state is open.");
                // Takes any text; OleDbConnection parses the string when it is set and throws
                // ArgumentException for a malformed one, while here that shows up only as an empty
                // DataSource and the failed Open below.
                connectionString = value ?? "";
            }
        }

        /// <summary>The database file named by Data Source (backslashes become slashes off Windows).</summary>
        public override string DataSource
        {
            get
            {
                var b = new DbConnectionStringBuilder();
                object v;
                try { b.ConnectionString = connectionString; } catch (ArgumentException) { return ""; }
                if (!b.TryGetValue("Data Source", out v)) return "";
                return Path.DirectorySeparatorChar == '/' ? v.ToString().Replace('\\', '/') : v.ToString();
            }
        }

        public override string Database => "";
        /// <summary>
        /// A fixed value, given even while the connection is closed; OleDbConnection reports the
        /// provider's version and throws InvalidOperationException when closed.
        /// </summary>
        public override string ServerVersion => "04.00.0000";
        public override ConnectionState State => db == null ? ConnectionState.Closed : ConnectionState.Open;
        public override void ChangeDatabase(string databaseName) { throw new NotSupportedException(); }

        public override void Open()
        {
            if (db != null) throw new InvalidOperationException("The connection was not closed. The connection's current state is open.");
            string file = DataSource;
            if (file == "") throw new InvalidOperationException("The ConnectionString property has not been initialized.");
            // Jet reports a missing file as an OleDbException; here it is a FileNotFoundException,
            // so code that catches only OleDbException does not see it.
            if (!File.Exists(file)) throw new FileNotFoundException("Could not find file '" + file + "'.", file);
            JetSql.RegisterFunctions();
            var c = new SqliteConnection(new SqliteConnectionStringBuilder { DataSource = file, FailIfMissing = true }.ConnectionString);
            c.Open();
            db = c;
            OnStateChange(new StateChangeEventArgs(ConnectionState.Closed, ConnectionState.Open));
        }

        public override void Close()
        {
            if (db == null) return;
            db.Dispose();
            db = null;
            OnStateChange(new StateChangeEventArgs(ConnectionState.Open, ConnectionState.Closed));
        }

        protected override void Dispose(bool disposing) { if (disposing) Close(); base.Dispose(disposing); }

        /// <summary>
        /// The isolation level asked for is dropped and SQLite's own transaction is begun, where
        /// OleDbConnection hands the level to the provider.
        /// </summary>
        protected override DbTransaction BeginDbTransaction(IsolationLevel isolationLevel) => new JetTransaction(this, Inner.BeginTransaction());

        internal SqliteConnection Inner => db ?? throw new InvalidOperationException("The command requires an open and available Connection. The connection's current state is closed.");

        // A table's columns and declared types, in order (from PRAGMA table_info).
        internal List<KeyValuePair<string, string>> Columns(string table)
        {
            var cols = new List<KeyValuePair<string, string>>();
            using (var c = Inner.CreateCommand())
            {
                c.CommandText = "PRAGMA table_info(\"" + table.Replace("\"", "\"\"") + "\")";
                using (var r = c.ExecuteReader()) while (r.Read()) cols.Add(new KeyValuePair<string, string>(r["name"].ToString(), r["type"].ToString()));
            }
            return cols;
        }
    }

    public sealed class JetTransaction : DbTransaction
    {
        readonly JetConnection connection;
        readonly DbTransaction inner;
        internal JetTransaction(JetConnection connection, DbTransaction inner) { this.connection = connection; this.inner = inner; }
        protected override DbConnection DbConnection => connection;
        public override IsolationLevel IsolationLevel => inner.IsolationLevel;
        public override void Commit() { inner.Commit(); }
        public override void Rollback() { inner.Rollback(); }
    }

    public abstract class JetCommand : DbCommand
    {
        JetConnection connection;
        JetParameterCollection parameters;
        string text = "";

        protected abstract JetParameterCollection CreateParameterCollection();
        protected abstract JetDataReader CreateReader(DbDataReader inner);

        public override string CommandText { get { return text; } set { text = value ?? ""; } }
        public override int CommandTimeout { get; set; } = 30;
        public override CommandType CommandType { get; set; } = CommandType.Text;
        public override bool DesignTimeVisible { get; set; } = true;
        public override UpdateRowSource UpdatedRowSource { get; set; } = UpdateRowSource.Both;
        protected override DbConnection DbConnection { get { return connection; } set { connection = (JetConnection)value; } }
        protected override DbParameterCollection DbParameterCollection => parameters ?? (parameters = CreateParameterCollection());
        protected override DbTransaction DbTransaction { get; set; }
        /// <summary>
        /// Does nothing, where OleDbCommand.Cancel asks the provider to stop the running command.
        /// </summary>
        public override void Cancel() { }
        /// <summary>
        /// Does nothing, even with no open connection; OleDbCommand.Prepare throws
        /// InvalidOperationException when the connection is not open.
        /// </summary>
        public override void Prepare() { }

        public override int ExecuteNonQuery() { using (var c = Build()) return c.ExecuteNonQuery(); }

        public override object ExecuteScalar()
        {
            using (var r = ExecuteDbDataReader(CommandBehavior.Default)) return r.Read() ? r.GetValue(0) : null;
        }

        protected override DbDataReader ExecuteDbDataReader(CommandBehavior behavior)
        {
            var r = CreateReader(Build().ExecuteReader(behavior & ~CommandBehavior.CloseConnection));
            if ((behavior & CommandBehavior.CloseConnection) != 0) r.CloseWith = connection;
            r.Sql = CommandText;
            return r;
        }

        // The SQLite command: the rewritten text, and the ? markers bound by position.
        SqliteCommand Build()
        {
            if (connection == null) throw new InvalidOperationException("ExecuteReader: Connection property has not been initialized.");
            int markers;
            var sql = JetSql.Rewrite(CommandText, connection.Columns, out markers);
            // Jet reports this as an OleDbException with the same message; here it is an
            // InvalidOperationException. Parameters past the last ? marker are not bound and raise
            // nothing.
            if (markers > Parameters.Count) throw new InvalidOperationException("No value given for one or more required parameters.");
            var c = connection.Inner.CreateCommand();
            c.CommandText = sql;
            c.CommandTimeout = CommandTimeout;
            for (int i = 0; i < markers; i++) c.Parameters.Add(new SqliteParameter("@p" + i, JetSql.ToDb(Parameters[i].Value, Parameters[i].DbType)));
            return c;
        }
    }

    public abstract class JetParameter : DbParameter
    {
        // OleDbType numbers (as System.Data.OleDb) and the DbType each stands for.
        static readonly Dictionary<int, DbType> Types = new Dictionary<int, DbType> {
            { 2, DbType.Int16 }, { 3, DbType.Int32 }, { 4, DbType.Single }, { 5, DbType.Double }, { 6, DbType.Currency },
            { 7, DbType.DateTime }, { 8, DbType.String }, { 11, DbType.Boolean }, { 14, DbType.Decimal }, { 16, DbType.SByte },
            { 17, DbType.Byte }, { 20, DbType.Int64 }, { 72, DbType.Guid }, { 128, DbType.Binary }, { 129, DbType.AnsiStringFixedLength },
            { 130, DbType.StringFixedLength }, { 131, DbType.Decimal }, { 133, DbType.Date }, { 134, DbType.Time }, { 135, DbType.DateTime },
            { 200, DbType.AnsiString }, { 201, DbType.AnsiString }, { 202, DbType.String }, { 203, DbType.String }, { 204, DbType.Binary }, { 205, DbType.Binary } };
        int? providerType;
        DbType? dbType;
        string name, sourceColumn;

        /// <summary>The OleDbType number: as set, else as System.Data.OleDb infers it from the value.</summary>
        protected int ProviderType
        {
            get
            {
                if (providerType.HasValue) return providerType.Value;
                var v = Value;
                // Value types not listed here, such as uint or TimeSpan, and null all count as
                // 202, while OleDbParameter infers their own types.
                return v is int ? 3 : v is short ? 2 : v is long ? 20 : v is double ? 5 : v is float ? 4 : v is decimal ? 14 : v is DateTime ? 135
                    : v is bool ? 11 : v is Guid ? 72 : v is byte[] ? 204 : v is byte ? 17 : 202;
            }
            set { providerType = value; dbType = null; }
        }

        public override DbType DbType
        {
            get { DbType t; return dbType ?? (Types.TryGetValue(ProviderType, out t) ? t : DbType.Object); }
            // Setting DbType leaves ProviderType unchanged, unlike OleDbParameter, where setting
            // either one sets the other.
            set { dbType = value; }
        }

        public override ParameterDirection Direction { get; set; } = ParameterDirection.Input;
        public override bool IsNullable { get; set; }
        public override string ParameterName { get { return name ?? ""; } set { name = value; } }
        public override int Size { get; set; }
        public override string SourceColumn { get { return sourceColumn ?? ""; } set { sourceColumn = value; } }
        public override bool SourceColumnNullMapping { get; set; }
        public override DataRowVersion SourceVersion { get; set; } = DataRowVersion.Current;
        public override object Value { get; set; }
        public override byte Precision { get; set; }
        public override byte Scale { get; set; }
        public override void ResetDbType() { providerType = null; dbType = null; }
        public override string ToString() => ParameterName;
    }

    public abstract class JetParameterCollection : DbParameterCollection
    {
        readonly List<DbParameter> items = new List<DbParameter>();
        public override int Count => items.Count;
        public override object SyncRoot => items;
        public override bool IsFixedSize => false;
        public override bool IsReadOnly => false;
        public override bool IsSynchronized => false;
        /// <summary>
        /// A null, or a parameter another collection already holds, is taken as it is;
        /// OleDbParameterCollection.Add throws ArgumentNullException and ArgumentException for
        /// those.
        /// </summary>
        public override int Add(object value) { items.Add((DbParameter)value); return items.Count - 1; }
        public override void AddRange(Array values) { foreach (object v in values) Add(v); }
        public override void Clear() { items.Clear(); }
        public override bool Contains(object value) => items.Contains(value as DbParameter);
        public override bool Contains(string value) => IndexOf(value) >= 0;
        public override void CopyTo(Array array, int index) { ((ICollection)items).CopyTo(array, index); }
        public override IEnumerator GetEnumerator() => items.GetEnumerator();
        protected override DbParameter GetParameter(int index) => items[index];
        protected override DbParameter GetParameter(string parameterName)
        {
            int i = IndexOf(parameterName);
            if (i < 0) throw new IndexOutOfRangeException("An OleDbParameter with ParameterName '" + parameterName + "' is not contained by this OleDbParameterCollection.");
            return items[i];
        }
        public override int IndexOf(object value) => items.IndexOf(value as DbParameter);
        public override int IndexOf(string parameterName) => items.FindIndex(p => string.Equals(p.ParameterName, parameterName, StringComparison.OrdinalIgnoreCase));
        public override void Insert(int index, object value) { items.Insert(index, (DbParameter)value); }
        public override void Remove(object value) { items.Remove((DbParameter)value); }
        public override void RemoveAt(int index) { items.RemoveAt(index); }
        /// <summary>
        /// A name that is not in the list fails in List.RemoveAt with ArgumentOutOfRangeException,
        /// where OleDbParameterCollection throws IndexOutOfRangeException; SetParameter by name
        /// below fails the same way.
        /// </summary>
        public override void RemoveAt(string parameterName) { items.RemoveAt(IndexOf(parameterName)); }
        protected override void SetParameter(int index, DbParameter value) { items[index] = value; }
        protected override void SetParameter(string parameterName, DbParameter value) { items[IndexOf(parameterName)] = value; }
    }

    /// <summary>Reads through SQLite's reader. A date column that holds a Jet date number reads as that date.</summary>
    public abstract class JetDataReader : DbDataReader
    {
        readonly DbDataReader r;
        internal JetConnection CloseWith;
        internal string Sql;
        protected JetDataReader(DbDataReader inner) { r = inner; }

        public override object this[int ordinal] => GetValue(ordinal);
        public override object this[string name] => GetValue(GetOrdinal(name));
        public override int Depth => r.Depth;
        public override int FieldCount => r.FieldCount;
        public override int VisibleFieldCount => r.VisibleFieldCount;
        public override bool HasRows => r.HasRows;
        public override bool IsClosed => r.IsClosed;
        public override int RecordsAffected => r.RecordsAffected;
        public override bool Read() => r.Read();
        public override bool NextResult() => r.NextResult();
        public override void Close() { r.Close(); if (CloseWith != null) CloseWith.Close(); }
        // A column of a subquery is an expression, as Jet reports it; SQLite names the subquery's table.
        public override DataTable GetSchemaTable()
        {
            var schema = r.GetSchemaTable();
            var from = JetSql.FromTables(Sql);
            if (schema == null || from.Count == 0) return schema;
            foreach (DataColumn c in schema.Columns) c.ReadOnly = false;
            foreach (DataRow row in schema.Rows)
            {
                var table = row["BaseTableName"] as string;
                if (string.IsNullOrEmpty(table) || from.Exists(f => string.Equals(f, table, StringComparison.OrdinalIgnoreCase))) continue;
                row["BaseTableName"] = ""; row["BaseColumnName"] = ""; row["IsExpression"] = true; row["IsKey"] = false; row["IsReadOnly"] = true;
            }
            return schema;
        }
        public override string GetName(int ordinal) => r.GetName(ordinal);
        public override int GetOrdinal(string name) => r.GetOrdinal(name);
        public override string GetDataTypeName(int ordinal) => r.GetDataTypeName(ordinal);
        public override Type GetFieldType(int ordinal) => r.GetFieldType(ordinal);
        public override bool IsDBNull(int ordinal) => r.IsDBNull(ordinal);
        public override IEnumerator GetEnumerator() => new DbEnumerator(this);

        public override object GetValue(int ordinal)
        {
            try { return r.GetValue(ordinal); }
            catch (FormatException) when (r.GetFieldType(ordinal) == typeof(DateTime)) { return DateTime.FromOADate(r.GetDouble(ordinal)); }
        }

        public override int GetValues(object[] values)
        {
            int n = Math.Min(values.Length, FieldCount);
            for (int i = 0; i < n; i++) values[i] = GetValue(i);
            return n;
        }

        public override bool GetBoolean(int ordinal) => Convert.ToBoolean(GetValue(ordinal));
        public override byte GetByte(int ordinal) => Convert.ToByte(GetValue(ordinal));
        public override char GetChar(int ordinal) => Convert.ToChar(GetValue(ordinal));
        public override DateTime GetDateTime(int ordinal) => Convert.ToDateTime(GetValue(ordinal));
        public override decimal GetDecimal(int ordinal) => Convert.ToDecimal(GetValue(ordinal));
        public override double GetDouble(int ordinal) => Convert.ToDouble(GetValue(ordinal));
        public override float GetFloat(int ordinal) => Convert.ToSingle(GetValue(ordinal));
        public override Guid GetGuid(int ordinal) { var v = GetValue(ordinal); return v is Guid ? (Guid)v : new Guid(v.ToString()); }
        public override short GetInt16(int ordinal) => Convert.ToInt16(GetValue(ordinal));
        public override int GetInt32(int ordinal) => Convert.ToInt32(GetValue(ordinal));
        public override long GetInt64(int ordinal) => Convert.ToInt64(GetValue(ordinal));
        public override string GetString(int ordinal) => Convert.ToString(GetValue(ordinal));
        public override long GetBytes(int ordinal, long dataOffset, byte[] buffer, int bufferOffset, int length) => r.GetBytes(ordinal, dataOffset, buffer, bufferOffset, length);
        public override long GetChars(int ordinal, long dataOffset, char[] buffer, int bufferOffset, int length) => r.GetChars(ordinal, dataOffset, buffer, bufferOffset, length);
    }

    public abstract class JetDataAdapter : DbDataAdapter
    {
        // The command builder's hook: it hands in the command for a row that has none.
        internal EventHandler<RowUpdatingEventArgs> Updating;
        protected override void OnRowUpdating(RowUpdatingEventArgs value) { Updating?.Invoke(this, value); base.OnRowUpdating(value); }
    }

    /// <summary>Builds the INSERT, UPDATE and DELETE for an adapter from its SELECT (with ? markers).</summary>
    public abstract class JetCommandBuilder : DbCommandBuilder
    {
        protected JetCommandBuilder() { QuotePrefix = "["; QuoteSuffix = "]"; }

        protected override void ApplyParameterInfo(DbParameter parameter, DataRow row, StatementType statementType, bool whereClause)
        {
            if (row["ProviderType"] is int) parameter.DbType = (DbType)(int)row["ProviderType"];
        }

        protected override string GetParameterName(int parameterOrdinal) => "p" + parameterOrdinal;
        protected override string GetParameterName(string parameterName) => "@" + parameterName;
        protected override string GetParameterPlaceholder(int parameterOrdinal) => "?";

        protected override void SetRowUpdatingHandler(DbDataAdapter adapter)
        {
            var a = (JetDataAdapter)adapter;
            if (adapter == DataAdapter) a.Updating -= Handler; else a.Updating += Handler;
        }

        void Handler(object sender, RowUpdatingEventArgs e) { RowUpdatingHandler(e); }
    }
}
