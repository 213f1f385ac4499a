using RaltaDex.DAL;

namespace RaltaDex.BLL
{
    /// <summary>
    /// The program's database, opened once at start; every business class reads and writes it.
    /// </summary>
    public static class Database
    {
        /// <summary>
        /// When true, reference data (growth tables, countries, lists) read once is kept in memory.
        /// </summary>
        public static bool CacheReferenceData { get; set; }

        /// <summary>Opens the database file, closing one opened before.</summary>
        public static void Open(string fileName)
        {
            DBHelper.DisposeConnection();
            DBHelper.Init(fileName, string.Empty, 256);
        }
    }
}
