using RaltaDex.DAL;
using System;
using System.Data;
using System.IO;
using Xunit;

namespace RaltaDex.Tests
{
    [CollectionDefinition("Database")]
    public class DatabaseCollection { }

    /// <summary>
    /// Each test works on its own copy of the shipped RaltaDex.db. DBHelper keeps one static
    /// connection, so the classes deriving from this share the "Database" collection and never
    /// run in parallel.
    /// </summary>
    [Collection("Database")]
    public abstract class DatabaseTest : IDisposable
    {
        private readonly string _file = Path.GetTempFileName();

        protected DatabaseTest()
        {
            string shipped = Path.Combine(Path.GetDirectoryName(typeof(DatabaseTest).Assembly.Location), "RaltaDex.db");
            File.Copy(shipped, _file, true);
            DBHelper.DisposeConnection();
            BLL.Database.Open(_file);
        }

        /// <summary>Runs work in a transaction on the shared connection and commits it.</summary>
        protected static T Commit<T>(Func<IDbTransaction, T> work)
        {
            IDbConnection con;
            IDbTransaction trx = DBHelper.GetNewTransaction(out con);
            T result = work(trx);
            trx.Commit();
            return result;
        }

        /// <summary>The table's one row.</summary>
        protected static DataRow Only(DataTable table)
        {
            Assert.Equal(1, table.Rows.Count);
            return table.Rows[0];
        }

        public void Dispose()
        {
            DBHelper.DisposeConnection();
            File.Delete(_file);
        }
    }
}
