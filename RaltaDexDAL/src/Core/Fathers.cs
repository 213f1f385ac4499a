/*
 * Reads and writes rows of the Fathers table through DBHelper, in the same pattern as Addresses.
 * Reads use the shared connection with no transaction, while writes run inside a transaction the
 * caller opened and commits. Names, notes, height, weight and birth date may be null and then go
 * to the database as DBNull; DateOfBirthIsApprox is passed as a plain boolean. Search and its
 * count look for the text anywhere in the first name, last name or notes. DeleteOrphans removes
 * fathers that no child row refers to.
 */
using System;
using System.Data;


namespace RaltaDex.DAL.Core
{
    internal static class Fathers
    {
        private const string _GET = @"select FatherID, FirstName, LastName, Height, Weight, DateOfBirth, DateOfBirthIsApprox, Notes, CreatedBy, LastUpdatedBy, LastUpdatedAt
from Fathers
where FatherID = @FatherID";

        /// <summary>
        /// Uses the same filter as _SEARCH. With an empty search the pattern is '%%', which matches
        /// any father with a non-null first name, last name or notes; the last clause adds the
        /// fathers whose first and last names are both null.
        /// </summary>
        private const string _COUNTSEARCHRESULTS = @"select count(FatherID)
from Fathers
where FirstName like @Search or LastName like @Search or Notes like @Search or (FirstName is null and LastName is null and @Search = '%%')";

        /// <summary>
        /// Ordered by last name, then first name, with FatherID breaking ties so equal names keep a
        /// fixed order.
        /// </summary>
        private const string _SEARCH = @"select FatherID, FirstName, LastName, Height, Weight, DateOfBirth, DateOfBirthIsApprox, Notes, CreatedBy, LastUpdatedBy, LastUpdatedAt
from Fathers
where FirstName like @Search or LastName like @Search or Notes like @Search or (FirstName is null and LastName is null and @Search = '%%')
order by LastName, FirstName, FatherID asc";

        private const string _ADD = @"insert into Fathers (FirstName, LastName, Height, Weight, DateOfBirth, DateOfBirthIsApprox, Notes, CreatedBy, LastUpdatedAt)
values (@FirstName, @LastName, @Height, @Weight, @DateOfBirth, @DateOfBirthIsApprox, @Notes, @CreatedBy, @LastUpdatedAt)";

        private const string _UPDATE = @"update Fathers
set FirstName = @FirstName, LastName = @LastName, Height = @Height, Weight = @Weight, DateOfBirth = @DateOfBirth, DateOfBirthIsApprox = @DateOfBirthIsApprox, Notes = @Notes, LastUpdatedBy = @LastUpdatedBy, LastUpdatedAt = @LastUpdatedAt
where FatherID = @FatherID";

        private const string _DELETE = @"delete from Fathers
where FatherID = @FatherID";

        private const string _DELETEORPHANS = @"delete from Fathers
where not exists (select Children.FatherID from Children where Children.FatherID = Fathers.FatherID)";





        #region Public methods

        #region Select

        /// <summary>
        /// Returns a table with the _GET columns; an unknown ID gives a table with no rows.
        /// </summary>
        public static DataTable Get(int fatherID)
        {
            XParam[] paras = new XParam[]
            {
                new XParamInt("@FatherID", fatherID),
            };
            return DBHelper.ExecuteDataset(_GET, paras).Tables[0];
        }

        public static int CountSearchResults(string searchText)
        {
            // Writes the text into the SQL as '%text%' with single quotes doubled, so null becomes
            // '%%' and Ann's becomes '%Ann''s%'. The count() result is unboxed straight to int.
            return (int)DBHelper.ExecuteScalar(_COUNTSEARCHRESULTS.Replace("@Search", "'%" + (searchText ?? string.Empty).Replace("'", "''") + "%'"), null);
        }

        public static DataTable Search(string searchText)
        {
            // Splices the text the same way as CountSearchResults, so the rows returned match that
            // count.
            return DBHelper.ExecuteDataset(_SEARCH.Replace("@Search", "'%" + (searchText ?? string.Empty).Replace("'", "''") + "%'"), 
                new XParam[] { }).Tables[0];
        }

        #endregion Select


        #region Insert

        public static int Add(IDbTransaction trx, string firstName, string lastName,
            decimal? height, decimal? weight, DateTime? dateOfBirth, bool dateOfBirthIsApprox, string notes, string createdBy,
            DateTime lastUpdatedAt)
        {
            XParam[] paras = new XParam[]
            {
                new XParamString("@FirstName", firstName, true),
                new XParamString("@LastName", lastName, true),
                new XParamDecimal("@Height", height, true),
                new XParamDecimal("@Weight", weight, true),
                new XParamDateTime("@DateOfBirth", dateOfBirth, true),
                new XParamBool("@DateOfBirthIsApprox", dateOfBirthIsApprox),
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
        /// Replaces every column except CreatedBy, so unchanged values must be passed in again. A
        /// null height, weight or birth date clears the stored value.
        /// </summary>
        public static void Update(IDbTransaction trx, int fatherID, string firstName, string lastName,
            decimal? height, decimal? weight, DateTime? dateOfBirth, bool dateOfBirthIsApprox, string notes, string lastUpdatedBy,
            DateTime lastUpdatedAt)
        {
            XParam[] paras = new XParam[]
            {
                new XParamInt("@FatherID", fatherID),
                new XParamString("@FirstName", firstName, true),
                new XParamString("@LastName", lastName, true),
                new XParamDecimal("@Height", height, true),
                new XParamDecimal("@Weight", weight, true),
                new XParamDateTime("@DateOfBirth", dateOfBirth, true),
                new XParamBool("@DateOfBirthIsApprox", dateOfBirthIsApprox),
                new XParamString("@Notes", notes, true),
                new XParamString("@LastUpdatedBy", lastUpdatedBy, true),
                new XParamDateTime("@LastUpdatedAt", lastUpdatedAt)
            };
            DBHelper.ExecuteNonQuery(trx, _UPDATE, paras);
        }

        #endregion Update






        #region Delete

        public static void Delete(IDbTransaction trx, int fatherID)
        {
            XParam[] paras = new XParam[]
            {
                new XParamInt("@FatherID", fatherID),
            };
            DBHelper.ExecuteNonQuery(trx, _DELETE, paras);
        }

        /// <summary>
        /// Deletes each father that no Children row points to through FatherID.
        /// </summary>
        public static void DeleteOrphans(IDbTransaction trx)
        {
            DBHelper.ExecuteNonQuery(trx, _DELETEORPHANS, null);
        }

        #endregion Delete


        #endregion Public methods
    }
}
