using RaltaDex.DAL;
using System;
using System.IO;

namespace RaltaDex.Tests
{
    /// <summary>
    /// Opens a temporary copy of the shipped database for one test class (the DAL keeps one static
    /// connection, so the classes that use it share the xunit collection "Database").
    /// </summary>
    public sealed class AnthroTestDatabase : IDisposable
    {
        private readonly string _file = Path.GetTempFileName();

        public AnthroTestDatabase()
        {
            File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "RaltaDex.db"), _file, true);
            DBHelper.DisposeConnection();
            BLL.Database.Open(_file);
        }

        public void Dispose()
        {
            DBHelper.DisposeConnection();
            File.Delete(_file);
        }
    }
}
