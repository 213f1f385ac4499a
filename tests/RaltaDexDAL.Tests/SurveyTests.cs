/*
 * Exercises the Survey business object and its records. They are built in memory, saved with
 * ApplyDataChanges and read back through Survey.GetAllSurveys; they are also deleted, archived and
 * discarded. ID numbering, option XML, z-score flagging and additional data are checked as well.
 * Stored saves a survey with one record per first name, while surveys built with null and never
 * saved serve the computation-only tests.
 */
using RaltaDex.BLL;
using RaltaDex.BLL.Core;
using RaltaDex.BLL.Core.Data;
using RaltaDex.DAL.Core;
using System;
using System.Collections.Generic;
using System.Linq;
using Xunit;
using Record = RaltaDex.BLL.Core.Record;
using State = RaltaDex.BLL.Core.BaseBusinessObject.DataState;

namespace RaltaDex.Tests
{
    public class SurveyTests : DatabaseTest
    {
        /// <summary>A stored survey with one record of each first name.</summary>
        private static Survey Stored(string name, params string[] firstNames)
        {
            Survey s = new Survey(null) { Name = name };
            foreach (string firstName in firstNames)
                s.Records.Add(new Record(s) { FirstName = firstName });
            // One apply writes the survey and all of its records.
            s.ApplyDataChanges();
            return s;
        }

        [Fact]
        public void NewSurveyAndRecordAreInsertedThenUpdated()
        {
            Survey s = new Survey(null);
            // A survey that is still Created stays Created when marked modified, so it will be
            // inserted rather than updated.
            s.SetModified();
            Assert.Equal(State.Created, s.State);
            Record r = new Record(s) { FirstName = "Ana", Sex = Gender.Male, Weight = 12.3m, Date = new DateTime(2023, 5, 2) };
            // A new record's weighting factor starts at 1.
            Assert.Equal(1m, r.WeightingFactor);
            s.Records.Add(r);
            s.Name = "North";
            s.ApplyDataChanges();
            Assert.Equal(new[] { State.Unchanged, State.Unchanged }, new[] { s.State, r.State });
            // CreatedBy is filled from Environment.UserName when the record is inserted.
            Assert.Equal(Environment.UserName, r.CreatedBy);

            r.LastName = "Paz";
            // Changing a saved record moves it to Modified, and the survey's next apply writes it.
            Assert.Equal(State.Modified, r.State);
            s.ApplyDataChanges();

            Record back = Assert.Single(Assert.Single(Survey.GetAllSurveys(false)).Records);
            Assert.Equal("Ana Paz", back.DisplayName);
            Assert.Equal(Gender.Male, back.Sex);
            Assert.Equal(12.3m, back.Weight);
            Assert.Equal(new DateTime(2023, 5, 2), back.Date);
            // HasOedema is nullable on records and stays null when it is never set.
            Assert.Null(back.HasOedema);
            // The update stamps LastUpdatedBy with the same user name.
            Assert.Equal(Environment.UserName, back.LastUpdatedBy);
        }

        [Fact]
        public void RemoveWithDeleteShiftsTheListAndDeletesOnApply()
        {
            int a = Stored("A", "Ana").SurveyID;
            Stored("B", "Bea"); Stored("C");
            BaseDataList<Survey> list = Survey.GetAllSurveys(false);
            // After A is removed the list shifts to B, C, so index 1 is now C, which leaves only
            // B.
            list.RemoveWithDelete(list[0]);
            list.RemoveWithDelete(list[1]);
            Survey b = Assert.Single(list);
            list.ApplyDataChanges();
            Assert.Equal("B", Assert.Single(Survey.GetAllSurveys(false)).Name);
            // Deleting survey A also removed its record rows.
            Assert.Equal(0, Records.GetList(a).Rows.Count);

            // Removing B's only record and applying the survey deletes that row.
            b.Records.RemoveWithDelete(b.Records[0]);
            b.ApplyDataChanges();
            Assert.Equal(0, Records.GetList(b.SurveyID).Rows.Count);
        }

        [Fact]
        public void IsArchivedMovesTheSurveyBetweenTheLists()
        {
            Stored("North");
            BaseDataList<Survey> active = Survey.GetAllSurveys(false);
            active[0].IsArchived = true;
            active.ApplyDataChanges();
            // Archived surveys drop out of the list for false and are found with true.
            Assert.Equal(0, Survey.GetAllSurveys(false).Count);

            BaseDataList<Survey> archived = Survey.GetAllSurveys(true);
            archived[0].IsArchived = false;
            archived.ApplyDataChanges();
            Assert.Equal("North", Survey.GetAllSurveys(false)[0].Name);
        }

        [Fact]
        public void DiscardDataChangesReloadsTheSurveyAndItsRecords()
        {
            Survey s = Stored("North", "Ana");
            s.Name = "South";
            s.Records[0].FirstName = "Eva";
            s.Records.Add(new Record(s));
            // Discard reloads from the database. It reverts the survey name and the first name,
            // and drops the record that was never saved.
            s.DiscardDataChanges();
            Assert.Equal(State.Unchanged, s.State);
            Assert.Equal("North", s.Name);
            Assert.Equal("Ana", Assert.Single(s.Records).FirstName);
        }

        [Fact]
        public void NewIDsFollowTheHighestOfTheRecords()
        {
            Survey s = new Survey(null);
            Assert.Equal(1, s.GetNewClusterID());
            // The second record sets only Cluster, so its other IDs count as absent.
            s.Records.Add(new Record(s) { Cluster = 4, DisplayID = 2, Household = 9 });
            s.Records.Add(new Record(s) { Cluster = 3 });
            // Each new ID is the highest present plus one, or 1 when none is set. Clusters 4 and 3
            // give 5, no team gives 1, display ID 2 gives 3, and household 9 gives 10.
            Assert.Equal(new int?[] { 5, 1, 3, 10 }, new[] { s.GetNewClusterID(), s.GetNewTeamID(), s.GetNewRecordID(), s.GetNewHouseholdID() });
        }

        [Fact]
        public void OptionsDefaultAndSurviveTheirXml()
        {
            SurveyOptions o = new SurveyOptions(null);
            // Default options include the 61-month age group and reference minimum bounds of -6,
            // -6 and -5.
            Assert.Contains(61, o.AgeGroups);
            Assert.Equal(new[] { -6m, -6m, -5m }, o.RefMinZScoreBounds);
            o.AgeGroups = new[] { 0, 24, 61 };
            o.StdMaxZScoreBounds = new[] { 4.5m, 6m, 5m };
            o.UseAutoIDTeam = true;

            // The XML from GetXML rebuilds equal options, including UseAutoIDCluster at its
            // default of false.
            SurveyOptions back = new SurveyOptions(o.GetXML());
            Assert.Equal(new[] { 0, 24, 61 }, back.AgeGroups);
            Assert.Equal(new[] { 4.5m, 6m, 5m }, back.StdMaxZScoreBounds);
            Assert.True(back.UseAutoIDTeam);
            Assert.False(back.UseAutoIDCluster);
            // The reset restores the standard maximum bounds to 5, 6 and 5 but leaves the age
            // groups as set.
            back.ResetZBoundsToDefault();
            Assert.Equal(new[] { 5m, 6m, 5m }, back.StdMaxZScoreBounds);
            Assert.Equal(new[] { 0, 24, 61 }, back.AgeGroups);
        }

        [Fact]
        public void TheStandardBoundsFlagBelow61MonthsAndTheReferenceBoundsFrom61()
        {
            // Height 110 cm: z -0.11 at 1856 days (standard), -0.06 at 1857 days (reference).
            Survey s = new Survey(null);
            // Only the middle minimum is raised, to 0, which puts it above the z of -0.11.
            s.Options.StdMinZScoreBounds = new[] { -6m, 0m, -5m };
            DateTime dob = new DateTime(2015, 1, 1);
            Record r = new Record(s) { Sex = Gender.Male, Height = 110m, DateOfBirth = dob, Date = dob.AddDays(1856) };
            // At 1856 days the standard bounds apply, and -0.11 lies below their new minimum of 0.
            Assert.True(r.IsFlagged(Indicator.HeightForAge));
            // No weight is given, so weight-for-age raises no flag.
            Assert.False(r.IsFlagged(Indicator.WeightForAge));
            r.Date = dob.AddDays(1857);
            // At 1857 days the reference bounds apply, and their defaults do not flag -0.06.
            Assert.False(r.IsFlagged(Indicator.HeightForAge));
        }

        [Fact]
        public void AdditionalDataValuesAreStoredWithTheRecord()
        {
            Survey s = new Survey(null);
            s.AdditionalDataDef = new List<VariableDescriptor>
            {
                new VariableDescriptor { Name = "Village", DataType = VariableType.Text },
                new VariableDescriptor { Name = "Meals", DataType = VariableType.Number },
                new VariableDescriptor { Name = "Vaccinated", DataType = VariableType.Date },
                new VariableDescriptor { Name = "Breastfed", DataType = VariableType.YesNo }
            };
            Record r = new Record(s);
            object[] values = { "Alto", 2.5m, new DateTime(2022, 3, 4), true };
            // The values follow the order of the definitions, one value per variable type.
            for (int i = 0; i < values.Length; i++)
                r.AdditionalData.Variables[i].Value = values[i];
            s.Records.Add(r);
            s.ApplyDataChanges();

            Record back = Survey.GetAllSurveys(false)[0].Records[0];
            Assert.Equal(new[] { "Village", "Meals", "Vaccinated", "Breastfed" }, back.AdditionalData.Variables.Select(v => v.Descriptor.Name));
            // Names, order and typed values all survive the save, including the decimal, the
            // DateTime and the bool.
            Assert.Equal(values, back.AdditionalData.Variables.Select(v => v.Value));
        }

        [Fact]
        public void ARecordWithoutBirthDateGetsZScoresFromItsAge()
        {
            Record r = new Record(new Survey(null)) { Sex = Gender.Male, Height = 110m };
            // With neither a birth date nor an age, the z-score is the NA value.
            Assert.Equal(AnthroComputation.NA, r.AnthroResult.GetZScore(Indicator.HeightForAge));
            r.Age = 61m;
            // An Age of 61 gives -0.06, the same height-for-age z as the reference result at 1857
            // days in the flagging test.
            Assert.Equal(-0.06m, AnthroComputation.Round(r.AnthroResult.GetZScore(Indicator.HeightForAge), 2));
        }
    }
}
