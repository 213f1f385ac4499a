/*
 * Owns the single SQL Server Compact connection the data layer uses and runs SQL on it for the
 * table classes. Init must be called first: it builds the connection string and opens the
 * connection. After that, GetNewConnection hands the same connection to every caller, reopening it
 * if it is closed and creating it again after DisposeConnection. The read helpers use that shared
 * connection without a transaction, while ExecuteNonQuery, the transactional ExecuteScalar and
 * GetDBIdentity use the connection of the transaction passed in. AddParamToCommand turns XParam
 * values into command parameters, and the GetNullable helpers map DBNull in result rows back to C#
 * nulls.
 */
using System;
using System.Data;
using System.Data.SqlServerCe;
using System.Globalization;

namespace RaltaDex.DAL
{
    internal static class DBHelper
    {
        /// <summary>
        /// Invariant formats, so the numbers and dates written for the database do not depend on
        /// the thread culture; XParamDateTime formats its text with DBDATETIMEFORMAT.
        /// </summary>
        public static readonly NumberFormatInfo DBNUMBERFORMAT = NumberFormatInfo.InvariantInfo;
        public static readonly DateTimeFormatInfo DBDATETIMEFORMAT = DateTimeFormatInfo.InvariantInfo;
        public const string DBNULL = "NULL";

        private static string _dbFileName;
        private static string _dbConnectionString;
        /// <summary>
        /// The one connection all callers share; it is null before Init and after
        /// DisposeConnection.
        /// </summary>
        private static IDbConnection _currentConnection;



        #region Public methods

        /// <summary>
        /// Writes dbMaxSize into the Max Database Size setting unchanged and puts the password in
        /// the connection string as given. The connection is opened here, so a bad file name or
        /// password fails in Init rather than on the first query.
        /// </summary>
        public static void Init(string dbFileName, string password, int dbMaxSize)
        {
            _dbFileName = dbFileName;
            _dbConnectionString = string.Format(CultureInfo.InvariantCulture,
                "Data Source={0};Password={1};Max Database Size={2};Persist Security Info=False;",
                _dbFileName, password, dbMaxSize);

            GetNewConnection();
        }

        /// <summary>
        /// The out connection is the shared connection, not a new one. The caller commits or rolls
        /// back the ReadCommitted transaction it gets back.
        /// </summary>
        public static IDbTransaction GetNewTransaction(out IDbConnection con)
        {
            con = GetNewConnection();
            return con.BeginTransaction(IsolationLevel.ReadCommitted);
        }

        /// <summary>
        /// On first use, creates the connection from the stored connection string; whenever the
        /// connection is closed, opens it again. Every call returns the same object until
        /// DisposeConnection.
        /// </summary>
        public static IDbConnection GetNewConnection()
        {
            if (_currentConnection == null)
            {
                _currentConnection = new SqlCeConnection(_dbConnectionString);
            }
            if (_currentConnection.State == ConnectionState.Closed)
            {
                // Puts the stored string back if the connection's own string is empty, before
                // reopening.
                if (_currentConnection.ConnectionString.Length == 0)
                {
                    _currentConnection.ConnectionString = _dbConnectionString;
                }
                _currentConnection.Open();
            }

            return _currentConnection;
        }

        private static void RepairDatabase(string connectionString)
        {
            SqlCeEngine engine = new SqlCeEngine(connectionString);
            engine.Repair(connectionString, RepairOption.RecoverCorruptedRows);
        }

        /// <summary>
        /// Clears the field, so the next GetNewConnection builds a fresh connection; does nothing
        /// when there is no connection.
        /// </summary>
        public static void DisposeConnection()
        {
            if (_currentConnection != null)
            {
                _currentConnection.Close();
                _currentConnection.Dispose();
                _currentConnection = null;
            }
        }

        public static IDbDataAdapter GetNewDataAdapter()
        {
            return new SqlCeDataAdapter();
        }

        /// <summary>
        /// Fills a new DataSet through a SQL CE adapter; a single select lands in Tables[0], which
        /// is what the table classes read. Only the command is disposed; the shared connection
        /// stays open.
        /// </summary>
        public static DataSet ExecuteDataset(string commandText, XParam[] parameters)
        {
            DataSet data = new DataSet();
            IDbConnection con = GetNewConnection();
            using (IDbCommand com = con.CreateCommand())
            {
                IDbDataAdapter adapter = GetNewDataAdapter();
                com.CommandText = commandText;
                AddParamToCommand(com, parameters);
                adapter.SelectCommand = com;
                adapter.Fill(data);
            }
            return data;
        }

        /// <summary>
        /// Returns the first column of the first row, boxed as the provider gives it; callers unbox
        /// it to the exact type, such as int for count().
        /// </summary>
        public static object ExecuteScalar(string commandText, XParam[] parameters)
        {
            IDbConnection con = GetNewConnection();
            using (IDbCommand com = con.CreateCommand())
            {
                com.CommandText = commandText;
                AddParamToCommand(com, parameters);
                return com.ExecuteScalar();
            }
        }

        /// <summary>
        /// Works like the overload above, but runs inside the transaction on its connection, so it
        /// sees that transaction's own uncommitted changes.
        /// </summary>
        public static object ExecuteScalar(IDbTransaction trx, string commandText, XParam[] parameters)
        {
            IDbConnection con = trx.Connection;
            using (IDbCommand com = con.CreateCommand())
            {
                com.Transaction = trx;
                com.CommandText = commandText;
                AddParamToCommand(com, parameters);
                return com.ExecuteScalar();
            }
        }

        /// <summary>
        /// Runs the command inside the given transaction. The affected-row count is discarded, so a
        /// command that touches zero rows is not reported.
        /// </summary>
        public static void ExecuteNonQuery(IDbTransaction trx, string commandText, XParam[] parameters)
        {
            IDbConnection con = trx.Connection;
            using (IDbCommand com = con.CreateCommand())
            {
                com.Transaction = trx;
                com.CommandText = commandText;
                AddParamToCommand(com, parameters);
                com.ExecuteNonQuery();
            }
        }

        public static int GetDBIdentity(IDbTransaction trx)
        {
            object o = ExecuteScalar(trx, "select @@identity", null);
            try
            {
                return decimal.ToInt32((decimal)o);
            }
            catch (InvalidCastException)
            {
                return (int)((System.Data.SqlTypes.SqlDecimal)o);
            }
        }

        /// <summary>
        /// A null or empty array adds nothing. Each XParam's Name must match a marker in the SQL
        /// text, and the result of its ValueToDB becomes the parameter value.
        /// </summary>
        private static void AddParamToCommand(IDbCommand com, XParam[] parameters)
        {
            if (parameters != null && parameters.Length > 0)
            {
                foreach (XParam param in parameters)
                {
                    IDbDataParameter para = com.CreateParameter();
                    para.ParameterName = param.Name;
                    para.Value = param.ValueToDB();
                    com.Parameters.Add(para);
                }
            }
        }

        #endregion Public methods


        #region Helper methods

        /// <summary>
        /// Maps DBNull to null and converts anything else with Convert and the invariant culture;
        /// the other GetNullable helpers follow the same rule for their types.
        /// </summary>
        public static bool? GetNullableBool(object value)
        {
            if (value == DBNull.Value)
            {
                return null;
            }
            else
            {
                return Convert.ToBoolean(value, CultureInfo.InvariantCulture);
            }
        }

        public static int? GetNullableInt(object value)
        {
            if (value == DBNull.Value)
            {
                return null;
            }
            else
            {
                return Convert.ToInt32(value, CultureInfo.InvariantCulture);
            }
        }

        public static decimal? GetNullableDecimal(object value)
        {
            if (value == DBNull.Value)
            {
                return null;
            }
            else
            {
                return Convert.ToDecimal(value, CultureInfo.InvariantCulture);
            }
        }

        public static DateTime? GetNullableDateTime(object value)
        {
            if (value == DBNull.Value)
            {
                return null;
            }
            else
            {
                return Convert.ToDateTime(value, CultureInfo.InvariantCulture);
            }
        }

        /// <summary>
        /// A non-null value of any type becomes its invariant text, so the decimal 1.5 gives "1.5"
        /// whatever the thread culture.
        /// </summary>
        public static string GetNullableString(object value)
        {
            if (value == DBNull.Value)
            {
                return null;
            }
            else
            {
                return Convert.ToString(value, CultureInfo.InvariantCulture);
            }
        }

        /// <summary>
        /// Turns user-style wildcards into LIKE ones: * becomes % and ? becomes _, so Sm?th* turns
        /// into Sm_th%. A null input stays null.
        /// </summary>
        public static string ReplaceWildcards(string s)
        {
            if (s == null)
            {
                return null;
            }
            else
            {
                return s.Replace('*', '%').Replace('?', '_');
            }
        }

        #endregion Helper methods


        #region Unused methods

        private static void UpgradeDatabase(string connectionString)
        {
        }

        #endregion Unused methods
    }
}
