/*
 * Calls the static DAL table classes directly, wrapping each write in DatabaseTest.Commit so it
 * runs in one committed transaction. Rows are then read back as DataTables to check column types,
 * null handling, ordering and cascading deletes. AddRecord supplies a record whose fields are
 * fixed except its survey, first name and notes.
 */
using RaltaDex.DAL;
using RaltaDex.DAL.Core;
using RaltaDex.DAL.Reference;
using System;
using System.Data;
using System.Threading.Tasks;
using Xunit;

namespace RaltaDex.Tests
{
    public class CoreTableTests : DatabaseTest
    {
        private static readonly DateTime Now = new DateTime(2023, 5, 17, 14, 30, 5);

        private static int AddRecord(IDbTransaction trx, int surveyID, string firstName, string notes = null)
        {
            // The read-back assertions below pin which positional value lands in which column. The
            // null arguments are stored as database nulls and come back through the DBHelper
            // nullable getters.
            return Records.Add(trx, surveyID, new DateTime(2023, 5, 2), 3, null, 7, null, 1.25m, firstName, null,
                new DateTime(2021, 1, 31), true, 27.03m, false, 12.35m, 88.4m, true, null, notes, "<d/>", "tester", Now);
        }

        [Fact]
        public void RecordAddedInATransactionReadsBackWithItsTypesAndNulls()
        {
            int surveyID = Commit(trx => Surveys.Add(trx, "Survey", null, "<o/>", null, false, "tester", Now));
            // Both records go through one transaction, yet each receives its own ID.
            int[] ids = Commit(trx => new[] { AddRecord(trx, surveyID, "Ana"), AddRecord(trx, surveyID, "Bea") });

            Assert.NotEqual(ids[0], ids[1]);
            DataRow row = Records.Get(ids[1]).Rows[0];
            // Integers, decimals and DateTimes come back as the same CLR values, with decimals
            // such as 27.03 and 12.35 kept exactly.
            Assert.Equal(ids[1], row["RecordID"]);
            Assert.Equal(surveyID, row["SurveyID"]);
            Assert.Equal("Bea", row["FirstName"]);
            Assert.Equal(new DateTime(2023, 5, 2), row["Date"]);
            Assert.Equal(new DateTime(2021, 1, 31), row["DateOfBirth"]);
            // LastUpdatedAt keeps the full time of Now, down to the 5 seconds.
            Assert.Equal(Now, row["LastUpdatedAt"]);
            Assert.Equal(1.25m, row["WeightingFactor"]);
            Assert.Equal(27.03m, row["Age"]);
            Assert.Equal(12.35m, row["Weight"]);
            Assert.Equal(88.4m, row["Height"]);
            Assert.Equal(3, row["Cluster"]);
            Assert.Equal(true, row["DateOfBirthIsApprox"]);
            // Sex is stored as a bool, and false was passed.
            Assert.Equal(false, row["Sex"]);
            Assert.Equal(true, row["IsRecumbent"]);
            Assert.Null(DBHelper.GetNullableBool(row["HasOedema"]));
            Assert.Null(DBHelper.GetNullableInt(row["Team"]));
            Assert.Null(DBHelper.GetNullableString(row["LastName"]));
            // LastUpdatedBy reads null on a fresh insert, although "tester" is among the
            // arguments.
            Assert.Null(DBHelper.GetNullableString(row["LastUpdatedBy"]));
            // Only the two records of the earlier transaction belong to the survey at this point;
            // Cy is added after this count.
            Assert.Equal(2, Records.GetList(surveyID).Rows.Count);

            // A value holding another parameter's name is stored as typed; the wait keeps a store
            // that never ends from holding up the run.
            Task<int> add = Task.Run(() => Commit(trx => AddRecord(trx, surveyID, "Cy", "Weighed twice, see @Date")));
            // Wait returns false once the 30 seconds pass, so the test fails instead of blocking.
            Assert.True(add.Wait(TimeSpan.FromSeconds(30)));
            Assert.Equal("Weighed twice, see @Date", Records.Get(add.Result).Rows[0]["Notes"]);
        }

        [Fact]
        public void CountQueriesComeBackAsInt32()
        {
            // The user name is unknown until the user row is committed.
            Assert.False(Users.DoesUserNameExist("ana"));
            Commit(trx => Users.Add(trx, "ana", "pw", 1, null, "tester", Now));
            Assert.True(Users.DoesUserNameExist("ana"));

            // The third call finds the ISO code through its count, updates the name and gives the
            // country's own ID.
            int peru = Commit(trx => Countries.AddOrUpdate(trx, "PER", "Peru"));
            Commit(trx => Countries.AddOrUpdate(trx, "ARG", "Argentina"));
            // Adding PER again returns the first call's ID, and the country count stays at 2.
            Assert.Equal(peru, Commit(trx => Countries.AddOrUpdate(trx, "PER", "Perú")));
            DataTable countries = Countries.GetList();
            Assert.Equal(2, countries.Rows.Count);
            // Perú sits at index 1 although it was inserted before Argentina, so the list is not
            // in insertion order. Its name holds the updated accented spelling.
            Assert.Equal("Perú", countries.Rows[1]["Name"]);
        }

        [Fact]
        public void VisitsAreListedByDateAndDeletedWithTheirChild()
        {
            int childID = Commit(trx => Children.Add(trx, "C-1", "Ana", null, false, new DateTime(2022, 1, 1), null, null, null, "tester", Now));
            // The later visit is added first.
            Commit(trx => new[]
            {
                Visits.Add(trx, childID, new DateTime(2023, 3, 1), 9.5m, null, false, false, null, null, "tester", Now),
                Visits.Add(trx, childID, new DateTime(2022, 12, 1), 8.75m, 71.2m, true, false, null, null, "tester", Now)
            });

            DataTable visits = Visits.GetList(childID);
            // GetList returns the visits by date, which puts the 2022-12-01 visit first.
            Assert.Equal(new DateTime(2022, 12, 1), visits.Rows[0]["Date"]);
            Assert.Equal(8.75m, visits.Rows[0]["Weight"]);
            // The first-added visit was given no height, and its null reads back as null.
            Assert.Null(DBHelper.GetNullableDecimal(visits.Rows[1]["Height"]));
            Assert.Equal("C-1", Children.Get(childID).Rows[0]["DisplayID"]);

            // The lambda returns 0 only because Commit needs a result.
            Commit(trx => { Children.Delete(trx, childID); return 0; });
            Assert.Equal(0, Children.GetList().Rows.Count);
            // Deleting the child leaves no visit rows for its ID.
            Assert.Equal(0, Visits.GetList(childID).Rows.Count);
        }
    }
}
