/*
 * Maps rows of the Records table to and from ADO.NET through DBHelper, with one SQL constant per
 * operation. Get and GetList run without a transaction and hand back the first DataTable of the
 * result set. Add, Update and Delete take a caller-supplied IDbTransaction, so commit or rollback
 * stays with the caller. Each method builds an XParam array whose names match the placeholders in
 * its SQL text, so a renamed placeholder must be renamed in both places.
 */
using System;
using System.Data;

namespace RaltaDex.DAL.Core
{
    internal static class Records
    {
        /// <summary>
        /// Returns the full column set for one record. The same column list is repeated in
        /// _GETLIST, so a new column must be added to both.
        /// </summary>
        private const string _GET =
@"select RecordID, SurveyID, Date, Cluster, Team, DisplayID, Household, WeightingFactor, FirstName, LastName, DateOfBirth, DateOfBirthIsApprox, Age, Sex, Weight, Height, IsRecumbent, HasOedema, Notes, AdditionalData, CreatedBy, LastUpdatedBy, LastUpdatedAt
from Records
where RecordID = @RecordID";

        /// <summary>
        /// Rows come back ordered by the CreatedBy value ascending, not by Date or RecordID.
        /// </summary>
        private const string _GETLIST =
@"select RecordID, SurveyID, Date, Cluster, Team, DisplayID, Household, WeightingFactor, FirstName, LastName, DateOfBirth, DateOfBirthIsApprox, Age, Sex, Weight, Height, IsRecumbent, HasOedema, Notes, AdditionalData, CreatedBy, LastUpdatedBy, LastUpdatedAt
from Records
where SurveyID = @SurveyID
order by CreatedBy asc";

        /// <summary>
        /// RecordID is not supplied and LastUpdatedBy is left out, so a fresh row carries only
        /// CreatedBy. Add reads the new key back afterwards.
        /// </summary>
        private const string _ADD =
@"insert into Records (SurveyID, Date, Cluster, Team, DisplayID, Household, WeightingFactor, FirstName, LastName, DateOfBirth, DateOfBirthIsApprox, Age, Sex, Weight, Height, IsRecumbent, HasOedema, Notes, AdditionalData, CreatedBy, LastUpdatedAt)
values (@SurveyID, @Date, @Cluster, @Team, @DisplayID, @Household, @WeightingFactor, @FirstName, @LastName, @DateOfBirth, @DateOfBirthIsApprox, @Age, @Sex, @Weight, @Height, @IsRecumbent, @HasOedema, @Notes, @AdditionalData, @CreatedBy, @LastUpdatedAt)";

        /// <summary>
        /// SurveyID and CreatedBy are absent from the set list, so an update cannot move a record
        /// to another survey or change its creator.
        /// </summary>
        private const string _UPDATE =
@"update Records
set Date = @Date, Cluster = @Cluster, Team = @Team, DisplayID = @DisplayID, Household = @Household, WeightingFactor = @WeightingFactor, FirstName = @FirstName, LastName = @LastName, DateOfBirth = @DateOfBirth, DateOfBirthIsApprox = @DateOfBirthIsApprox, Age = @Age, Sex = @Sex, Weight = @Weight, Height = @Height, IsRecumbent = @IsRecumbent, HasOedema = @HasOedema, Notes = @Notes, AdditionalData = @AdditionalData, LastUpdatedBy = @LastUpdatedBy, LastUpdatedAt = @LastUpdatedAt
where RecordID = @RecordID";

        private const string _DELETE =
@"delete from Records
where RecordID = @RecordID";

        /// <summary>
        /// Yields a table with zero rows when no record has the given ID.
        /// </summary>
        public static DataTable Get(Int32 recordID)
        {
            XParam[] p =
            {
                new XParamInt("@RecordID", recordID)
            };
            DataSet ds = DBHelper.ExecuteDataset(_GET, p);
            return ds.Tables[0];
        }

        /// <summary>
        /// Returns every record of one survey, or an empty table for a survey with none.
        /// </summary>
        public static DataTable GetList(Int32 surveyID)
        {
            XParam[] p =
            {
                new XParamInt("@SurveyID", surveyID)
            };
            DataSet ds = DBHelper.ExecuteDataset(_GETLIST, p);
            return ds.Tables[0];
        }

        /// <summary>
        /// Each argument maps one-to-one to a parameter of _ADD. The nullable and optional ones are
        /// built with a trailing true in their XParam constructors.
        /// </summary>
        public static Int32 Add(IDbTransaction trx, Int32 surveyID, DateTime? date, Int32? cluster, Int32? team, Int32? displayID, Int32? household, Decimal weightingFactor, String firstName, String lastName, DateTime? dateOfBirth, Boolean dateOfBirthIsApprox, Decimal? age, Boolean sex, Decimal? weight, Decimal? height, Boolean isRecumbent, Boolean? hasOedema, String notes, String additionalData, String createdBy, DateTime lastUpdatedAt)
        {
            XParam[] p =
            {
                new XParamInt("@SurveyID", surveyID),
                new XParamDateTime("@Date", date, true),
                new XParamInt("@Cluster", cluster, true),
                new XParamInt("@Team", team, true),
                new XParamInt("@DisplayID", displayID, true),
                new XParamInt("@Household", household, true),
                new XParamDecimal("@WeightingFactor", weightingFactor),
                new XParamString("@FirstName", firstName, true),
                new XParamString("@LastName", lastName, true),
                new XParamDateTime("@DateOfBirth", dateOfBirth, true),
                new XParamBool("@DateOfBirthIsApprox", dateOfBirthIsApprox),
                new XParamDecimal("@Age", age, true),
                new XParamBool("@Sex", sex),
                new XParamDecimal("@Weight", weight, true),
                new XParamDecimal("@Height", height, true),
                new XParamBool("@IsRecumbent", isRecumbent),
                new XParamBool("@HasOedema", hasOedema, true),
                new XParamString("@Notes", notes, true),
                new XParamString("@AdditionalData", additionalData, true),
                new XParamString("@CreatedBy", createdBy),
                new XParamDateTime("@LastUpdatedAt", lastUpdatedAt)
            };
            // The insert and the identity lookup both use trx, and the lookup must come after the
            // insert so that it refers to the row just added. Its value is what Add returns.
            DBHelper.ExecuteNonQuery(trx, _ADD, p);
            return DBHelper.GetDBIdentity(trx);
        }

        /// <summary>
        /// Takes the same values as Add, except that the record is chosen by recordID and
        /// lastUpdatedBy takes the place of createdBy.
        /// </summary>
        public static void Update(IDbTransaction trx, Int32 recordID, DateTime? date, Int32? cluster, Int32? team, Int32? displayID, Int32? household, Decimal weightingFactor, String firstName, String lastName, DateTime? dateOfBirth, Boolean dateOfBirthIsApprox, Decimal? age, Boolean sex, Decimal? weight, Decimal? height, Boolean isRecumbent, Boolean? hasOedema, String notes, String additionalData, String lastUpdatedBy, DateTime lastUpdatedAt)
        {
            XParam[] p =
            {
                new XParamInt("@RecordID", recordID),
                new XParamDateTime("@Date", date, true),
                new XParamInt("@Cluster", cluster, true),
                new XParamInt("@Team", team, true),
                new XParamInt("@DisplayID", displayID, true),
                new XParamInt("@Household", household, true),
                new XParamDecimal("@WeightingFactor", weightingFactor),
                new XParamString("@FirstName", firstName, true),
                new XParamString("@LastName", lastName, true),
                new XParamDateTime("@DateOfBirth", dateOfBirth, true),
                new XParamBool("@DateOfBirthIsApprox", dateOfBirthIsApprox),
                new XParamDecimal("@Age", age, true),
                new XParamBool("@Sex", sex),
                new XParamDecimal("@Weight", weight, true),
                new XParamDecimal("@Height", height, true),
                new XParamBool("@IsRecumbent", isRecumbent),
                new XParamBool("@HasOedema", hasOedema, true),
                new XParamString("@Notes", notes, true),
                new XParamString("@AdditionalData", additionalData, true),
                new XParamString("@LastUpdatedBy", lastUpdatedBy, true),
                new XParamDateTime("@LastUpdatedAt", lastUpdatedAt)
            };
            // The affected-row count is not inspected, so an unknown recordID leaves the table as
            // it was and the method still returns normally.
            DBHelper.ExecuteNonQuery(trx, _UPDATE, p);
        }

        /// <summary>
        /// Runs inside the caller's transaction, so a rollback of trx undoes the delete.
        /// </summary>
        public static void Delete(IDbTransaction trx, Int32 recordID)
        {
            XParam[] p =
            {
                new XParamInt("@RecordID", recordID)
            };
            // As with Update, no check is made that a row matched.
            DBHelper.ExecuteNonQuery(trx, _DELETE, p);
        }
    }
}
