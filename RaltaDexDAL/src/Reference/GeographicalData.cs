/*
 * Manages three single-column name lists whose table names come from the DataType enum. Each SQL
 * template has a {0} that is filled with the enum member's name, so Districts reads and writes the
 * Districts table. AddOrUpdate inserts a name only when it is absent and otherwise leaves the
 * table unchanged; DeleteAll empties the whole chosen table.
 */
using System.Data;
using System.Globalization;


namespace RaltaDex.DAL.Reference
{
    internal static class GeographicalData
    {

        /// <summary>
        /// Each member name must equal a table name, since the member's ToString() goes into the
        /// SQL; renaming a member changes the table used.
        /// </summary>
        public enum DataType
        {
            Districts,
            Provinces,
            States
        }

        private const string _GETLIST = @"select Name
from {0}";

        private const string _ADD = @"insert into {0} (Name) values (@Name)";
        private const string _ADD_CHECK = @"select count(*) from {0} where Name = @Name";
        private const string _DELETEALL = @"delete from {0}";





        #region Public methods

        #region Select
        
        public static DataTable GetList(DataType dataType)
        {
            XParam[] paras = new XParam[] { };

            return DBHelper.ExecuteDataset(string.Format(CultureInfo.InvariantCulture,
                _GETLIST, dataType.ToString()), paras).Tables[0];
        }

        #endregion Select


        #region Insert

        public static void AddOrUpdate(IDbTransaction trx, DataType dataType, string name)
        {
            XParam[] paras = new XParam[]
            {
                new XParamString("@Name", name)
            };

            if ((int)DBHelper.ExecuteScalar(trx, string.Format(CultureInfo.InvariantCulture,
                _ADD_CHECK, dataType.ToString()), paras) == 0)
            {
                DBHelper.ExecuteNonQuery(trx, string.Format(CultureInfo.InvariantCulture,
                    _ADD, dataType.ToString()), paras);
            }
        }

        public static void DeleteAll(IDbTransaction trx, DataType dataType)
        {
            DBHelper.ExecuteNonQuery(trx, string.Format(CultureInfo.InvariantCulture,
                _DELETEALL, dataType.ToString()),
                new XParam[] { });
        }

        #endregion Insert


        #endregion Public methods
    }
}
