/*
 * Keeps the first level of administrative boundaries for each country in SALBLevel1. GetList
 * returns a country's boundaries sorted by name. Add looks up the (CountryID, Name) pair first and
 * inserts only when it is not there, returning the existing or new Level1ID. DeleteAll empties the
 * table inside the caller's transaction.
 */
using System.Data;


namespace RaltaDex.DAL.Reference
{
    internal static class SALBLevel1
    {

        private const string _GETLIST = @"select Level1ID, CountryID, Name
from SALBLevel1
where CountryID = @CountryID
order by Name asc";

        private const string _ADD = @"insert into SALBLevel1 (CountryID, Name) values (@CountryID, @Name)";
        /// <summary>
        /// Matches name and country together, so the same name may exist once under each country.
        /// </summary>
        private const string _ADD_CHECK = @"select Level1ID from SALBLevel1 where CountryID = @CountryID and Name = @Name";

        private const string _DELETEALL = @"delete from SALBLevel1";





        #region Public methods

        #region Select

        public static DataTable GetList(int countryID)
        {
            XParam[] paras = new XParam[]
            {
                new XParamInt("@CountryID", countryID)
            };
            return DBHelper.ExecuteDataset(_GETLIST, paras).Tables[0];
        }

        #endregion Select


        #region Insert

        /// <summary>
        /// Returns the Level1ID of the boundary, adding it only when the country has none of that name.
        /// </summary>
        public static int Add(IDbTransaction trx, int countryID, string name)
        {
            XParam[] paras = new XParam[]
            {
                new XParamInt("@CountryID", countryID),
                new XParamString("@Name", name)
            };
            // Looks the pair up first. For example, adding the same name twice for one country
            // returns the first Level1ID twice and leaves a single row.
            object id = DBHelper.ExecuteScalar(trx, _ADD_CHECK, paras);
            if (id != null)
            {
                // The cast needs Level1ID to come back boxed as an int.
                return (int)id;
            }

            // The lookup's parameters are reused, since the insert takes the same @CountryID and
            // @Name.
            DBHelper.ExecuteNonQuery(trx, _ADD, paras);
            return DBHelper.GetDBIdentity(trx);
        }

        /// <summary>
        /// Level 2 boundaries refer to these: delete them first (SALBLevel2.DeleteAll).
        /// </summary>
        public static void DeleteAll(IDbTransaction trx)
        {
            // The statement has no placeholders, so an empty parameter array is passed.
            DBHelper.ExecuteNonQuery(trx, _DELETEALL,
                new XParam[] { });
        }

        #endregion Insert


        #endregion Public methods
    }
}
