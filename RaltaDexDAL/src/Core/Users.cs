/*
 * Reads and writes rows of the Users table through DBHelper. Lookups run on the shared connection
 * without a transaction, while Add, Update and Delete need an open IDbTransaction from the caller.
 * User name, password and role are stored as given; only Notes and, on update, LastUpdatedBy turn
 * a null into DBNull. Add itself does not check for duplicate names, so DoesUserNameExist is there
 * for a caller to check one first.
 */
using System;
using System.Data;


namespace RaltaDex.DAL.Core
{
    internal static class Users
    {
        private const string _CHECKUSERNAME = @"select count(UserID)
from Users
where UserName = @UserName";

        private const string _GET = @"select UserID, UserName, Password, Role, Notes, CreatedBy, LastUpdatedBy, LastUpdatedAt
from Users
where UserID = @UserID";

        private const string _GETLIST = @"select UserID, UserName, Password, Role, Notes, CreatedBy, LastUpdatedBy, LastUpdatedAt
from Users
order by UserName";

        private const string _ADD = @"insert into Users (UserName, Password, Role, Notes, CreatedBy, LastUpdatedAt)
values (@UserName, @Password, @Role, @Notes, @CreatedBy, @LastUpdatedAt)";

        private const string _UPDATE = @"update Users
set UserName = @UserName, Password = @Password, Role = @Role, Notes = @Notes, LastUpdatedBy = @LastUpdatedBy, LastUpdatedAt = @LastUpdatedAt
where UserID = @UserID";

        private const string _DELETE = @"delete from Users
where UserID = @UserID";





        #region Public methods

        #region Select

        /// <summary>
        /// Counts the rows carrying exactly this user name and reports true for one or more.
        /// </summary>
        public static bool DoesUserNameExist(string userName)
        {
            XParam[] paras = new XParam[]
            {
                new XParamString("@UserName", userName),
            };
            return ((int)DBHelper.ExecuteScalar(_CHECKUSERNAME, paras) != 0);
        }

        public static DataTable Get(int userID)
        {
            XParam[] paras = new XParam[] 
            {
                new XParamInt("@UserID", userID),
            };
            return DBHelper.ExecuteDataset(_GET, paras).Tables[0];
        }

        /// <summary>
        /// Returns all users sorted by user name, with no filter.
        /// </summary>
        public static DataTable GetList()
        {
            XParam[] paras = new XParam[] { };
            return DBHelper.ExecuteDataset(_GETLIST, paras).Tables[0];
        }

        #endregion Select


        #region Insert

        public static int Add(IDbTransaction trx, string userName, string password,
            int role, string notes, string createdBy, DateTime lastUpdatedAt)
        {
            XParam[] paras = new XParam[]
            { 
                new XParamString("@UserName", userName),
                new XParamString("@Password", password),
                new XParamInt("@Role", role),
                new XParamString("@Notes", notes, true),
                new XParamString("@CreatedBy", createdBy),
                new XParamDateTime("@LastUpdatedAt", lastUpdatedAt)
            };
            DBHelper.ExecuteNonQuery(trx, _ADD, paras);
            return DBHelper.GetDBIdentity(trx);
        }

        #endregion Insert


        #region Update

        /// <summary>
        /// Overwrites user name, password, role and notes together, so a caller changing one of
        /// them must pass the others unchanged; CreatedBy keeps its stored value.
        /// </summary>
        public static void Update(IDbTransaction trx, int userID, string userName, string password,
            int role, string notes, string lastUpdatedBy, DateTime lastUpdatedAt)
        {
            XParam[] paras = new XParam[]
            { 
                new XParamInt("@UserID", userID),
                new XParamString("@UserName", userName),
                new XParamString("@Password", password),
                new XParamInt("@Role", role),
                new XParamString("@Notes", notes, true),
                new XParamString("@LastUpdatedBy", lastUpdatedBy, true),
                new XParamDateTime("@LastUpdatedAt", lastUpdatedAt)
            };
            DBHelper.ExecuteNonQuery(trx, _UPDATE, paras);
        }

        #endregion Update


        #region Delete

        public static void Delete(IDbTransaction trx, int userID)
        {
            XParam[] paras = new XParam[]
            {
                new XParamInt("@UserID", userID),
            };
            DBHelper.ExecuteNonQuery(trx, _DELETE, paras);
        }

        #endregion Delete


        #endregion Public methods
    }
}
