/*
 * Keeps the second level of boundaries, each under one SALBLevel1 row through Level1ID. GetList
 * returns one level-1 boundary's children by name. Add returns the existing Level2ID for a
 * (Level1ID, Name) pair, or inserts the pair and returns the new identity, in the caller's
 * transaction.
 */
using System.Data;


namespace RaltaDex.DAL.Reference
{
    internal static class SALBLevel2
    {

        private const string _GETLIST = @"select Level2ID, Level1ID, Name
from SALBLevel2
where Level1ID = @Level1ID
order by Name asc";

        private const string _ADD = @"insert into SALBLevel2 (Level1ID, Name) values (@Level1ID, @Name)";
        /// <summary>
        /// Name and parent together identify a row, so the same name can appear under different
        /// level-1 boundaries.
        /// </summary>
        private const string _ADD_CHECK = @"select Level2ID from SALBLevel2 where Level1ID = @Level1ID and Name = @Name";

        private const string _DELETEALL = @"delete from SALBLevel2";





        #region Public methods

        #region Select

        public static DataTable GetList(int level1ID)
        {
            XParam[] paras = new XParam[]
            {
                new XParamInt("@Level1ID", level1ID)
            };
            return DBHelper.ExecuteDataset(_GETLIST, paras).Tables[0];
        }

        #endregion Select


        #region Insert

        /// <summary>
        /// Returns the Level2ID of the boundary, adding it only when the level 1 boundary has none of that name.
        /// </summary>
        public static int Add(IDbTransaction trx, int level1ID, string name)
        {
            XParam[] paras = new XParam[]
            {
                new XParamInt("@Level1ID", level1ID),
                new XParamString("@Name", name)
            };
            // An existing row with this parent and name is returned as is, so repeated imports do
            // not duplicate boundaries.
            object id = DBHelper.ExecuteScalar(trx, _ADD_CHECK, paras);
            if (id != null)
            {
                return (int)id;
            }

            // The lookup's parameters are reused for the insert; the identity is read in the same
            // trx.
            DBHelper.ExecuteNonQuery(trx, _ADD, paras);
            return DBHelper.GetDBIdentity(trx);
        }

        /// <summary>
        /// Must run before SALBLevel1.DeleteAll, because these rows refer to level-1 boundaries.
        /// </summary>
        public static void DeleteAll(IDbTransaction trx)
        {
            DBHelper.ExecuteNonQuery(trx, _DELETEALL,
                new XParam[] { });
        }

        #endregion Insert


        #endregion Public methods
    }
}
