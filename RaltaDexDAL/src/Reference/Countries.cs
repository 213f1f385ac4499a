/*
 * Maintains the Countries reference table, keyed by ISO3 code. AddOrUpdate inserts a country the
 * first time its code is seen and afterwards only renames it, returning the CountryID either way,
 * so the same list can be loaded repeatedly without adding duplicates. DeleteAll removes only the
 * countries that no SALBLevel1 row uses, and GetList reads them sorted by name.
 */
using System.Data;


namespace RaltaDex.DAL.Reference
{
    internal static class Countries
    {

        private const string _GETLIST = @"select CountryID, ISO3Code, Name
from Countries
order by Name asc";

        private const string _ADD = @"insert into Countries (ISO3Code, Name) values (@ISO3Code, @Name)";
        private const string _ADD_CHECK = @"select count(*) from Countries where ISO3Code = @ISO3Code";

        private const string _UPDATE = @"update Countries set Name = @Name where ISO3Code = @ISO3Code";
        private const string _GETID = @"select CountryID from Countries where ISO3Code = @ISO3Code";
        private const string _DELETEALL = @"delete from Countries
where CountryID not in (select CountryID from SALBLevel1)";





        #region Public methods

        #region Select

        public static DataTable GetList()
        {
            XParam[] paras = new XParam[] { };
            return DBHelper.ExecuteDataset(_GETLIST, paras).Tables[0];
        }

        #endregion Select


        #region Insert

        public static int AddOrUpdate(IDbTransaction trx, string iso3Code, string name)
        {
            XParam[] paras = new XParam[]
            {
                new XParamString("@ISO3Code", iso3Code),
                new XParamString("@Name", name)
            };
            int nr = (int)DBHelper.ExecuteScalar(trx, _ADD_CHECK,
                new XParam[] { paras[0] });

            if (nr == 0)
            {
                DBHelper.ExecuteNonQuery(trx, _ADD, paras);
            }
            else
            {
                DBHelper.ExecuteNonQuery(trx, _UPDATE, paras);
                return (int)DBHelper.ExecuteScalar(trx, _GETID, new XParam[] { paras[0] });
            }

            return DBHelper.GetDBIdentity(trx);
        }

        public static void DeleteAll(IDbTransaction trx)
        {
            DBHelper.ExecuteNonQuery(trx, _DELETEALL,
                new XParam[] { });
        }

        #endregion Insert


        #endregion Public methods
    }
}
