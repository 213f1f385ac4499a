/*
 * Reads and writes rows of the Surveys table through DBHelper, binding each SQL constant to XParam
 * parameters named after its placeholders. Get and GetList read outside any transaction and return
 * the first table of the DataSet. Add, Update and Delete run in the caller's IDbTransaction so
 * they can commit or roll back with other writes. Deleting a survey first removes its rows in
 * Records, both in that transaction.
 */
using System;
using System.Data;

namespace RaltaDex.DAL.Core
{
    internal static class Surveys
    {
        /// <summary>
        /// No IsArchived filter here, so an archived survey can still be read by its id.
        /// </summary>
        private const string _GET =
@"select SurveyID, Name, Notes, Options, AdditionalDataDef, IsArchived, CreatedBy, LastUpdatedBy, LastUpdatedAt
from Surveys
where SurveyID = @SurveyID";

        /// <summary>
        /// Lists only one side at a time: listing every survey takes two calls, one with true and
        /// one with false.
        /// </summary>
        private const string _GETLIST =
@"select SurveyID, Name, Notes, Options, AdditionalDataDef, IsArchived, CreatedBy, LastUpdatedBy, LastUpdatedAt
from Surveys
where IsArchived = @IsArchived
order by Name asc";

        /// <summary>
        /// SurveyID is left out and returned afterwards through GetDBIdentity; LastUpdatedBy is not
        /// written on insert.
        /// </summary>
        private const string _ADD =
@"insert into Surveys (Name, Notes, Options, AdditionalDataDef, IsArchived, CreatedBy, LastUpdatedAt)
values (@Name, @Notes, @Options, @AdditionalDataDef, @IsArchived, @CreatedBy, @LastUpdatedAt)";

        /// <summary>
        /// Archiving or restoring a survey is done through this full update, with IsArchived set to
        /// the new state.
        /// </summary>
        private const string _UPDATE =
@"update Surveys
set Name = @Name, Notes = @Notes, Options = @Options, AdditionalDataDef = @AdditionalDataDef, IsArchived = @IsArchived, LastUpdatedBy = @LastUpdatedBy, LastUpdatedAt = @LastUpdatedAt
where SurveyID = @SurveyID";

        /// <summary>
        /// Runs before _DELETE so that no record keeps a SurveyID whose survey is gone.
        /// </summary>
        private const string _DELETERECORDS =
@"delete from Records
where SurveyID = @SurveyID";

        private const string _DELETE =
@"delete from Surveys
where SurveyID = @SurveyID";

        /// <summary>
        /// Returns the table even when no row matches, so callers must check the row count.
        /// </summary>
        public static DataTable Get(Int32 surveyID)
        {
            XParam[] p =
            {
                new XParamInt("@SurveyID", surveyID)
            };
            // Read without a transaction; the writes below each need one.
            DataSet ds = DBHelper.ExecuteDataset(_GET, p);
            return ds.Tables[0];
        }

        /// <summary>
        /// Either the active or the archived surveys, ordered by name.
        /// </summary>
        public static DataTable GetList(Boolean isArchived)
        {
            XParam[] p =
            {
                new XParamBool("@IsArchived", isArchived)
            };
            // The boolean becomes the @IsArchived filter, so true gives archived surveys and false
            // gives active ones.
            DataSet ds = DBHelper.ExecuteDataset(_GETLIST, p);
            return ds.Tables[0];
        }

        /// <summary>
        /// Must run inside the caller's transaction: the identity is read right after the insert.
        /// </summary>
        public static Int32 Add(IDbTransaction trx, String name, String notes, String options, String additionalDataDef, Boolean isArchived, String createdBy, DateTime lastUpdatedAt)
        {
            XParam[] p =
            {
                new XParamString("@Name", name),
                new XParamString("@Notes", notes, true),
                new XParamString("@Options", options, true),
                new XParamString("@AdditionalDataDef", additionalDataDef, true),
                new XParamBool("@IsArchived", isArchived),
                new XParamString("@CreatedBy", createdBy),
                new XParamDateTime("@LastUpdatedAt", lastUpdatedAt)
            };
            // The insert and the identity read must share trx so the id returned is the one this
            // insert produced.
            DBHelper.ExecuteNonQuery(trx, _ADD, p);
            return DBHelper.GetDBIdentity(trx);
        }

        /// <summary>
        /// CreatedBy is kept.
        /// </summary>
        public static void Update(IDbTransaction trx, Int32 surveyID, String name, String notes, String options, String additionalDataDef, Boolean isArchived, String lastUpdatedBy, DateTime lastUpdatedAt)
        {
            // All columns in _UPDATE are replaced, including Options and AdditionalDataDef, so
            // callers pass back the values they are not changing.
            XParam[] p =
            {
                new XParamInt("@SurveyID", surveyID),
                new XParamString("@Name", name),
                new XParamString("@Notes", notes, true),
                new XParamString("@Options", options, true),
                new XParamString("@AdditionalDataDef", additionalDataDef, true),
                new XParamBool("@IsArchived", isArchived),
                new XParamString("@LastUpdatedBy", lastUpdatedBy, true),
                new XParamDateTime("@LastUpdatedAt", lastUpdatedAt)
            };
            DBHelper.ExecuteNonQuery(trx, _UPDATE, p);
        }

        /// <summary>
        /// Deletes the survey's records first, in the same transaction.
        /// </summary>
        public static void Delete(IDbTransaction trx, Int32 surveyID)
        {
            XParam[] p =
            {
                new XParamInt("@SurveyID", surveyID)
            };
            // Same parameter array for both statements, since each needs only @SurveyID. If the
            // survey delete fails, the records are already gone inside the transaction until the
            // caller rolls back.
            DBHelper.ExecuteNonQuery(trx, _DELETERECORDS, p);
            DBHelper.ExecuteNonQuery(trx, _DELETE, p);
        }
    }
}
