/*
 * Reads and writes rows of the Children table through DBHelper, each method binding its SQL
 * constant to XParam parameters whose names match the @-placeholders. Reads run without a
 * transaction and hand back the first table of the returned DataSet. Writes take the caller's
 * IDbTransaction, so several calls can be committed or rolled back together. Add returns the new
 * ChildID read straight after its insert, and Delete clears the child's Visits before the child
 * row in that same transaction.
 */
using System;
using System.Data;

namespace RaltaDex.DAL.Core
{
    internal static class Children
    {
        /// <summary>
        /// Filters on ChildID alone and also returns the audit columns CreatedBy, LastUpdatedBy and
        /// LastUpdatedAt.
        /// </summary>
        private const string _GET =
@"select ChildID, DisplayID, FirstName, LastName, Sex, DateOfBirth, AddressID, FatherID, Notes, CreatedBy, LastUpdatedBy, LastUpdatedAt
from Children
where ChildID = @ChildID";

        /// <summary>
        /// ChildID breaks ties, so two children with the same last and first name always come back
        /// in the same order.
        /// </summary>
        private const string _GETLIST =
@"select ChildID, DisplayID, FirstName, LastName, Sex, DateOfBirth, AddressID, FatherID, Notes, CreatedBy, LastUpdatedBy, LastUpdatedAt
from Children
order by LastName, FirstName, ChildID asc";

        /// <summary>
        /// ChildID is not inserted; it comes back through GetDBIdentity. LastUpdatedBy is not
        /// written on insert: only Update sets it, while CreatedBy is written only here.
        /// </summary>
        private const string _ADD =
@"insert into Children (DisplayID, FirstName, LastName, Sex, DateOfBirth, AddressID, FatherID, Notes, CreatedBy, LastUpdatedAt)
values (@DisplayID, @FirstName, @LastName, @Sex, @DateOfBirth, @AddressID, @FatherID, @Notes, @CreatedBy, @LastUpdatedAt)";

        /// <summary>
        /// Every column but ChildID and CreatedBy is overwritten, so the creator survives any
        /// number of updates.
        /// </summary>
        private const string _UPDATE =
@"update Children
set DisplayID = @DisplayID, FirstName = @FirstName, LastName = @LastName, Sex = @Sex, DateOfBirth = @DateOfBirth, AddressID = @AddressID, FatherID = @FatherID, Notes = @Notes, LastUpdatedBy = @LastUpdatedBy, LastUpdatedAt = @LastUpdatedAt
where ChildID = @ChildID";

        /// <summary>
        /// Runs before _DELETE so that no visit is left pointing at a ChildID that no longer
        /// exists.
        /// </summary>
        private const string _DELETEVISITS =
@"delete from Visits
where ChildID = @ChildID";

        private const string _DELETE =
@"delete from Children
where ChildID = @ChildID";

        /// <summary>
        /// Returns the table even when no row matches, so callers must check the row count.
        /// </summary>
        public static DataTable Get(Int32 childID)
        {
            // The parameter name must match the @ChildID placeholder in _GET exactly.
            XParam[] p =
            {
                new XParamInt("@ChildID", childID)
            };
            // Runs outside any transaction, unlike Add, Update and Delete.
            DataSet ds = DBHelper.ExecuteDataset(_GET, p);
            return ds.Tables[0];
        }

        public static DataTable GetList()
        {
            // The query has no placeholders, so no parameters are passed.
            DataSet ds = DBHelper.ExecuteDataset(_GETLIST, null);
            return ds.Tables[0];
        }

        /// <summary>
        /// Must run inside the caller's transaction: the identity is read right after the insert.
        /// </summary>
        public static Int32 Add(IDbTransaction trx, String displayID, String firstName, String lastName, Boolean sex, DateTime dateOfBirth, Int32? addressID, Int32? fatherID, String notes, String createdBy, DateTime lastUpdatedAt)
        {
            XParam[] p =
            {
                new XParamString("@DisplayID", displayID, true),
                new XParamString("@FirstName", firstName, true),
                new XParamString("@LastName", lastName, true),
                new XParamBool("@Sex", sex),
                new XParamDateTime("@DateOfBirth", dateOfBirth),
                new XParamInt("@AddressID", addressID, true),
                new XParamInt("@FatherID", fatherID, true),
                new XParamString("@Notes", notes, true),
                new XParamString("@CreatedBy", createdBy),
                new XParamDateTime("@LastUpdatedAt", lastUpdatedAt)
            };
            DBHelper.ExecuteNonQuery(trx, _ADD, p);
            return DBHelper.GetDBIdentity(trx);
        }

        public static void Update(IDbTransaction trx, Int32 childID, String displayID, String firstName, String lastName, Boolean sex, DateTime dateOfBirth, Int32? addressID, Int32? fatherID, String notes, String lastUpdatedBy, DateTime lastUpdatedAt)
        {
            // Every column in _UPDATE is replaced, so callers must pass the current values of the
            // fields they mean to keep. For example, a null notes argument overwrites the stored
            // Notes.
            XParam[] p =
            {
                new XParamInt("@ChildID", childID),
                new XParamString("@DisplayID", displayID, true),
                new XParamString("@FirstName", firstName, true),
                new XParamString("@LastName", lastName, true),
                new XParamBool("@Sex", sex),
                new XParamDateTime("@DateOfBirth", dateOfBirth),
                new XParamInt("@AddressID", addressID, true),
                new XParamInt("@FatherID", fatherID, true),
                new XParamString("@Notes", notes, true),
                new XParamString("@LastUpdatedBy", lastUpdatedBy, true),
                new XParamDateTime("@LastUpdatedAt", lastUpdatedAt)
            };
            DBHelper.ExecuteNonQuery(trx, _UPDATE, p);
        }

        /// <summary>
        /// Deletes the child's visits first, in the same transaction. The address and father are
        /// left to Addresses.DeleteOrphans and Fathers.DeleteOrphans.
        /// </summary>
        public static void Delete(IDbTransaction trx, Int32 childID)
        {
            XParam[] p =
            {
                new XParamInt("@ChildID", childID)
            };
            // One parameter array serves both statements, since each uses only @ChildID. If the
            // second statement fails, the visits are already deleted inside the transaction, and
            // only a rollback by the caller brings them back.
            DBHelper.ExecuteNonQuery(trx, _DELETEVISITS, p);
            DBHelper.ExecuteNonQuery(trx, _DELETE, p);
        }
    }
}
