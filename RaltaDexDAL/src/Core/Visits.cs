/*
 * Reads and writes rows of the Visits table, each belonging to one child through ChildID, by
 * passing SQL constants and matching XParam parameters to DBHelper. GetList reads outside any
 * transaction and returns the first table of the DataSet. Add, Update and Delete join the caller's
 * IDbTransaction. Add returns the VisitID read straight after its insert, which is why it needs
 * the transaction.
 */
using System;
using System.Data;

namespace RaltaDex.DAL.Core
{
    internal static class Visits
    {
        /// <summary>
        /// Visits on the same Date are ordered by VisitID, so their order stays the same from one
        /// call to the next.
        /// </summary>
        private const string _GETLIST =
@"select VisitID, ChildID, Date, Weight, Height, IsRecumbent, HasOedema, Notes, AdditionalData, CreatedBy, LastUpdatedBy, LastUpdatedAt
from Visits
where ChildID = @ChildID
order by Date, VisitID asc";

        /// <summary>
        /// ChildID is set only here; _UPDATE never changes it, so moving a visit to another child
        /// takes a delete and an add.
        /// </summary>
        private const string _ADD =
@"insert into Visits (ChildID, Date, Weight, Height, IsRecumbent, HasOedema, Notes, AdditionalData, CreatedBy, LastUpdatedAt)
values (@ChildID, @Date, @Weight, @Height, @IsRecumbent, @HasOedema, @Notes, @AdditionalData, @CreatedBy, @LastUpdatedAt)";

        private const string _UPDATE =
@"update Visits
set Date = @Date, Weight = @Weight, Height = @Height, IsRecumbent = @IsRecumbent, HasOedema = @HasOedema, Notes = @Notes, AdditionalData = @AdditionalData, LastUpdatedBy = @LastUpdatedBy, LastUpdatedAt = @LastUpdatedAt
where VisitID = @VisitID";

        /// <summary>
        /// Removes one visit by its id. Children.Delete removes all of a child's visits with its
        /// own statement.
        /// </summary>
        private const string _DELETE =
@"delete from Visits
where VisitID = @VisitID";

        /// <summary>
        /// A child's visits, oldest first: the charts and the visit list rely on that order.
        /// </summary>
        public static DataTable GetList(Int32 childID)
        {
            // Filters on ChildID only, so a child without visits gives an empty table, not an
            // error.
            XParam[] p =
            {
                new XParamInt("@ChildID", childID)
            };
            DataSet ds = DBHelper.ExecuteDataset(_GETLIST, p);
            return ds.Tables[0];
        }

        /// <summary>
        /// Must run inside the caller's transaction: the identity is read right after the insert.
        /// </summary>
        public static Int32 Add(IDbTransaction trx, Int32 childID, DateTime date, Decimal? weight, Decimal? height, Boolean isRecumbent, Boolean hasOedema, String notes, String additionalData, String createdBy, DateTime lastUpdatedAt)
        {
            // Weight and Height are nullable decimals, so a visit can be stored with either one,
            // both or neither.
            XParam[] p =
            {
                new XParamInt("@ChildID", childID),
                new XParamDateTime("@Date", date),
                new XParamDecimal("@Weight", weight, true),
                new XParamDecimal("@Height", height, true),
                new XParamBool("@IsRecumbent", isRecumbent),
                new XParamBool("@HasOedema", hasOedema),
                new XParamString("@Notes", notes, true),
                new XParamString("@AdditionalData", additionalData, true),
                new XParamString("@CreatedBy", createdBy),
                new XParamDateTime("@LastUpdatedAt", lastUpdatedAt)
            };
            // The insert and GetDBIdentity share trx so the id read back is this insert's VisitID.
            DBHelper.ExecuteNonQuery(trx, _ADD, p);
            return DBHelper.GetDBIdentity(trx);
        }

        /// <summary>
        /// A visit keeps its child and its creator.
        /// </summary>
        public static void Update(IDbTransaction trx, Int32 visitID, DateTime date, Decimal? weight, Decimal? height, Boolean isRecumbent, Boolean hasOedema, String notes, String additionalData, String lastUpdatedBy, DateTime lastUpdatedAt)
        {
            // Every column in _UPDATE is overwritten, so passing null for weight clears a stored
            // Weight.
            XParam[] p =
            {
                new XParamInt("@VisitID", visitID),
                new XParamDateTime("@Date", date),
                new XParamDecimal("@Weight", weight, true),
                new XParamDecimal("@Height", height, true),
                new XParamBool("@IsRecumbent", isRecumbent),
                new XParamBool("@HasOedema", hasOedema),
                new XParamString("@Notes", notes, true),
                new XParamString("@AdditionalData", additionalData, true),
                new XParamString("@LastUpdatedBy", lastUpdatedBy, true),
                new XParamDateTime("@LastUpdatedAt", lastUpdatedAt)
            };
            DBHelper.ExecuteNonQuery(trx, _UPDATE, p);
        }

        public static void Delete(IDbTransaction trx, Int32 visitID)
        {
            XParam[] p =
            {
                new XParamInt("@VisitID", visitID)
            };
            // Touches only Visits; no other table refers to the visit in the shown queries.
            DBHelper.ExecuteNonQuery(trx, _DELETE, p);
        }
    }
}
