// Stand-in for Microsoft SQL Server Compact (System.Data.SqlServerCe), which cannot be had on this
// machine. It offers only the types and members that RaltaDex's DBHelper calls and hands the work
// to SQLite through Mono.Data.Sqlite. It gives the DAL what SQL Server CE gave it: count(...) read
// through ExecuteScalar as Int32, "select @@identity" as a decimal (the row id of the last insert
// on the connection), the 'yyyyMMdd HH:mm:ss' texts written by XParamDateTime read back as
// DateTime, bit columns as Boolean, and named parameters.
// SQLite here has no encryption: the Password, Max Database Size and Persist Security Info
// keywords of the connection string are accepted and ignored.
using System;
using System.Data;
using System.Data.Common;
using System.Globalization;
using System.Text.RegularExpressions;
using Mono.Data.Sqlite;

namespace System.Data.SqlServerCe
{
    /// <summary>
    /// Imitates the SQL Server CE engine, connection, transaction, command and a fill-only data
    /// adapter, each passing its work to the matching Mono.Data.Sqlite object it holds.
    /// </summary>
    public enum RepairOption
    {
        DeleteCorruptedRows,
        RecoverCorruptedRows
    }

    public sealed class SqlCeEngine
    {
        private readonly string _connectionString;

        public SqlCeEngine(string connectionString)
        {
            _connectionString = connectionString;
        }

        /// <summary>Runs SQLite's own check; a damaged file makes it throw.</summary>
        public void Repair(string connectionString, RepairOption options)
        {
            // The options argument is ignored and no row is deleted or recovered, unlike SQL
            // Server CE, whose Repair rebuilds the database file as the option says.
            using (SqlCeConnection con = new SqlCeConnection(connectionString ?? _connectionString))
            {
                con.Open();
                using (IDbCommand com = con.CreateCommand())
                {
                    com.CommandText = "pragma integrity_check";
                    com.ExecuteScalar();
                }
            }
        }
    }

    public sealed class SqlCeConnection : IDbConnection
    {
        private string _connectionString;
        internal readonly SqliteConnection Inner = new SqliteConnection();

        public SqlCeConnection(string connectionString)
        {
            ConnectionString = connectionString;
        }

        public string ConnectionString
        {
            get { return _connectionString ?? string.Empty; }
            set
            {
                _connectionString = value;
                Inner.ConnectionString = ToSqlite(value);
            }
        }

        /// <summary>Keeps only the Data Source of an SQL Server CE connection string.</summary>
        private static string ToSqlite(string connectionString)
        {
            if (string.IsNullOrEmpty(connectionString)) return string.Empty;
            DbConnectionStringBuilder b = new DbConnectionStringBuilder();
            b.ConnectionString = connectionString;
            object file;
            if (!b.TryGetValue("Data Source", out file)) throw new ArgumentException("Data Source is missing.");
            return "Data Source=" + file + ";Version=3;";
        }

        public int ConnectionTimeout { get { return 0; } }
        public string Database { get { return Inner.Database; } }
        public ConnectionState State { get { return Inner.State; } }

        public IDbTransaction BeginTransaction()
        {
            return BeginTransaction(IsolationLevel.ReadCommitted);
        }

        public IDbTransaction BeginTransaction(IsolationLevel il)
        {
            return new SqlCeTransaction(this, Inner.BeginTransaction(il));
        }

        public void ChangeDatabase(string databaseName)
        {
            Inner.ChangeDatabase(databaseName);
        }

        public void Close()
        {
            Inner.Close();
        }

        public IDbCommand CreateCommand()
        {
            return new SqlCeCommand(this);
        }

        public void Open()
        {
            Inner.Open();
        }

        public void Dispose()
        {
            Inner.Dispose();
        }
    }

    public sealed class SqlCeTransaction : IDbTransaction
    {
        private readonly SqlCeConnection _connection;
        internal readonly SqliteTransaction Inner;

        internal SqlCeTransaction(SqlCeConnection connection, SqliteTransaction inner)
        {
            _connection = connection;
            Inner = inner;
        }

        public IDbConnection Connection { get { return _connection; } }
        public IsolationLevel IsolationLevel { get { return Inner.IsolationLevel; } }
        public void Commit() { Inner.Commit(); }
        public void Rollback() { Inner.Rollback(); }
        public void Dispose() { Inner.Dispose(); }
    }

    public sealed class SqlCeCommand : IDbCommand
    {
        private static readonly Regex DateLiteral = new Regex(@"^\d{8} \d{2}:\d{2}:\d{2}$");
        private SqlCeConnection _connection;
        private SqlCeTransaction _transaction;
        // Holds the parameters given before a run; each SQLite command that runs gets them.
        private readonly SqliteCommand _parameters = new SqliteCommand();

        internal SqlCeCommand(SqlCeConnection connection)
        {
            _connection = connection;
        }

        public string CommandText { get; set; }
        public int CommandTimeout { get; set; }
        public CommandType CommandType { get; set; }
        public UpdateRowSource UpdatedRowSource { get; set; }
        public IDataParameterCollection Parameters { get { return _parameters.Parameters; } }

        public IDbConnection Connection
        {
            get { return _connection; }
            set { _connection = (SqlCeConnection)value; }
        }

        public IDbTransaction Transaction
        {
            get { return _transaction; }
            set { _transaction = (SqlCeTransaction)value; }
        }

        private bool AsksIdentity
        {
            get { return CommandText != null && CommandText.IndexOf("@@identity", StringComparison.OrdinalIgnoreCase) >= 0; }
        }

        private SqliteCommand CreateInner()
        {
            string text = Regex.Replace(CommandText ?? string.Empty, "@@identity", "last_insert_rowid()", RegexOptions.IgnoreCase);
            SqliteCommand com = new SqliteCommand(text, _connection.Inner);
            if (_transaction != null) com.Transaction = _transaction.Inner;
            foreach (SqliteParameter p in _parameters.Parameters) com.Parameters.Add(p);
            return com;
        }

        public int ExecuteNonQuery()
        {
            using (SqliteCommand com = CreateInner()) return com.ExecuteNonQuery();
        }

        public object ExecuteScalar()
        {
            object o = null;
            using (SqliteCommand com = CreateInner())
            using (IDataReader reader = com.ExecuteReader())
                if (reader.Read()) o = ReadValue(reader, 0);
            if (o is long)
            {
                if (AsksIdentity) return Convert.ToDecimal(o, CultureInfo.InvariantCulture);
                return Convert.ToInt32(o, CultureInfo.InvariantCulture);
            }
            return o;
        }

        /// <summary>
        /// Reads a column's value, turning a date literal written by the DAL back into a DateTime.
        /// A datetime column is read as text: Mono.Data.Sqlite would parse it itself and does not
        /// know that format.
        /// </summary>
        internal static object ReadValue(IDataReader reader, int i)
        {
            if (reader.IsDBNull(i)) return DBNull.Value;
            if (!(reader.GetDataTypeName(i) ?? string.Empty).StartsWith("datetime", StringComparison.OrdinalIgnoreCase)) return ToClr(reader.GetValue(i));
            return ToClr(reader.GetString(i));
        }

        private static object ToClr(object value)
        {
            string s = value as string;
            if (s != null && DateLiteral.IsMatch(s))
                return DateTime.ParseExact(s, "yyyyMMdd HH:mm:ss", CultureInfo.InvariantCulture);
            return value;
        }

        internal IDataReader ExecuteInnerReader()
        {
            SqliteCommand com = CreateInner();
            return com.ExecuteReader();
        }

        public IDataReader ExecuteReader() { return ExecuteInnerReader(); }
        /// <summary>
        /// The behavior argument is ignored, so flags such as CommandBehavior.CloseConnection have
        /// no effect here, unlike SQL Server CE.
        /// </summary>
        public IDataReader ExecuteReader(CommandBehavior behavior) { return ExecuteInnerReader(); }
        /// <summary>
        /// Gives an SqliteParameter, where SQL Server CE gives an SqlCeParameter.
        /// </summary>
        public IDbDataParameter CreateParameter() { return new SqliteParameter(); }
        public void Cancel() { }
        /// <summary>
        /// Does nothing here, whereas SQL Server CE prepares the command on the data source.
        /// </summary>
        public void Prepare() { }
        public void Dispose() { _parameters.Dispose(); }
    }

    public sealed class SqlCeDataAdapter : IDbDataAdapter
    {
        public IDbCommand SelectCommand { get; set; }
        public IDbCommand InsertCommand { get; set; }
        public IDbCommand UpdateCommand { get; set; }
        public IDbCommand DeleteCommand { get; set; }
        public MissingMappingAction MissingMappingAction { get; set; }
        public MissingSchemaAction MissingSchemaAction { get; set; }
        /// <summary>
        /// Null here, where a real data adapter gives a collection of table mappings.
        /// </summary>
        public ITableMappingCollection TableMappings { get { return null; } }

        /// <summary>
        /// Fills one table, typed from the columns' declared SQL types: bit as Boolean, int as
        /// Int32, decimal and real as Decimal, datetime as DateTime, text as String. A computed
        /// column takes the type of its first value.
        /// </summary>
        public int Fill(DataSet dataSet)
        {
            // A new table named Table is added on each call, so a second Fill into the same
            // DataSet throws DuplicateNameException, whereas a real adapter fills the existing
            // table again.
            DataTable table = dataSet.Tables.Add("Table");
            using (IDataReader reader = ((SqlCeCommand)SelectCommand).ExecuteInnerReader())
            {
                int n = reader.FieldCount;
                Type[] types = new Type[n];
                for (int i = 0; i < n; i++) types[i] = TypeOf(reader.GetDataTypeName(i));
                object[] values = new object[n];
                bool first = true;
                while (reader.Read())
                {
                    for (int i = 0; i < n; i++)
                    {
                        object v = SqlCeCommand.ReadValue(reader, i);
                        if (first && types[i] == null && v != DBNull.Value) types[i] = v is long ? typeof(long) : v is double ? typeof(double) : v is DateTime ? typeof(DateTime) : typeof(string);
                        values[i] = v == DBNull.Value ? v : Convert(v, types[i]);
                    }
                    if (first)
                    {
                        AddColumns(table, reader, types);
                        first = false;
                    }
                    table.Rows.Add(values);
                }
                if (first) AddColumns(table, reader, types);
            }
            table.AcceptChanges();
            return table.Rows.Count;
        }

        private static void AddColumns(DataTable table, IDataReader reader, Type[] types)
        {
            for (int i = 0; i < types.Length; i++)
                table.Columns.Add(reader.GetName(i), types[i] ?? typeof(object));
        }

        private static object Convert(object value, Type type)
        {
            if (type == null || type.IsInstanceOfType(value)) return value;
            return System.Convert.ChangeType(value, type, CultureInfo.InvariantCulture);
        }

        private static Type TypeOf(string declared)
        {
            string d = (declared ?? string.Empty).ToLowerInvariant();
            if (d.Length == 0) return null;
            if (d.StartsWith("bit")) return typeof(bool);
            if (d.StartsWith("int") || d.StartsWith("smallint") || d.StartsWith("tinyint")) return typeof(int);
            if (d.StartsWith("bigint")) return typeof(long);
            if (d.StartsWith("decimal") || d.StartsWith("numeric") || d.StartsWith("real") || d.StartsWith("float") || d.StartsWith("money")) return typeof(decimal);
            if (d.StartsWith("datetime")) return typeof(DateTime);
            return typeof(string);
        }

        /// <summary>
        /// Update and FillSchema throw here, where SQL Server CE writes changed rows back or adds
        /// the schema to the DataSet.
        /// </summary>
        public int Update(DataSet dataSet) { throw new NotSupportedException(); }
        public DataTable[] FillSchema(DataSet dataSet, SchemaType schemaType) { throw new NotSupportedException(); }
        public IDataParameter[] GetFillParameters() { return new IDataParameter[0]; }
    }
}
