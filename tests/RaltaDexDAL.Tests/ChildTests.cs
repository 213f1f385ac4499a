/*
 * Drives the Child business object against a fresh database copy per test. Children and their
 * visits are built in memory, written with ApplyDataChanges, then read back through
 * Child.GetAllChildren or the DAL tables. The tests check stored values, visit ordering, cascading
 * deletes, discarding and display ID numbering. Stored is the shared setup: it gives a saved child
 * whose visits all carry the same weight and height.
 */
using RaltaDex.BLL;
using RaltaDex.BLL.Core;
using RaltaDex.BLL.Core.Data;
using RaltaDex.DAL.Core;
using System;
using System.Collections.Generic;
using System.Linq;
using Xunit;
using State = RaltaDex.BLL.Core.BaseBusinessObject.DataState;

namespace RaltaDex.Tests
{
    public class ChildTests : DatabaseTest
    {
        private static readonly DateTime Dob = new DateTime(2021, 6, 1);

        /// <summary>A stored child with a visit on each date, added out of order.</summary>
        private static Child Stored(string id, params DateTime[] dates)
        {
            Child c = new Child { DisplayID = id, FirstName = "Ana", Sex = Gender.Female, DateOfBirth = Dob };
            foreach (DateTime d in dates)
                c.AddVisit(new Visit(c) { Date = d, Weight = 9.5m, Height = 75m });
            // After this call the child and its visits have stored rows, which the delete and
            // discard tests start from.
            c.ApplyDataChanges();
            return c;
        }

        [Fact]
        public void ChildAndVisitsAreInsertedUpdatedAndReloadedInDateOrder()
        {
            // Visit.AdditionalDataTemplate is static, so this one-variable template stays set for
            // later code in the same process. The late visit's AdditionalData is built from it,
            // and its value 3 must read back.
            Visit.AdditionalDataTemplate = new List<VariableDescriptor> { new VariableDescriptor { Name = "Meals", DataType = VariableType.Number } };
            Child c = new Child { DisplayID = "7", LastName = "Paz", Sex = Gender.Male, DateOfBirth = Dob.AddHours(5) };
            Visit late = new Visit(c) { Date = new DateTime(2023, 3, 1, 14, 0, 0), Weight = 11.2m, Height = 86.5m, IsRecumbent = true, Notes = "ok",
                AdditionalData = new AdditionalData(Visit.AdditionalDataTemplate) };
            late.AdditionalData.Variables[0].Value = 3m;
            // A visit already counts as Created before it is added to its child.
            Assert.Equal(State.Created, late.State);
            c.AddVisit(late);
            // The 2022 visit is added after the 2023 one, so the reload order checked below comes
            // from the dates, not from the order of adding.
            c.AddVisit(new Visit(c) { Date = new DateTime(2022, 9, 1), HasOedema = true });
            c.ApplyDataChanges();
            // Applying the child also leaves the added visit Unchanged, so one apply on the child
            // covers its visits.
            Assert.Equal(new[] { State.Unchanged, State.Unchanged }, new[] { c.State, late.State });

            late.Weight = 11.4m;
            Assert.Equal(State.Modified, late.State);
            c.FirstName = "Leo";
            // This second apply writes both the changed first name and the changed visit weight,
            // as the 11.4 read back shows.
            c.ApplyDataChanges();

            Child back = Assert.Single(Child.GetAllChildren());
            // The date of birth was set 5 hours past midnight yet reads back as Dob, so the time
            // of day is not kept. DisplayName joins first and last name into "Leo Paz".
            Assert.Equal(new object[] { c.ChildID, "7", "Leo Paz", Gender.Male, Dob }, new object[] { back.ChildID, back.DisplayID, back.DisplayName, back.Sex, back.DateOfBirth });
            Assert.Equal(new[] { new DateTime(2022, 9, 1), new DateTime(2023, 3, 1) }, back.Visits.Select(v => v.Date));
            Visit v1 = back.Visits[1];
            // HasOedema was never set on this visit and comes back false.
            Assert.Equal(new object[] { 11.4m, 86.5m, true, false, "ok", 3m }, new object[] { v1.Weight, v1.Height, v1.IsRecumbent, v1.HasOedema, v1.Notes, v1.AdditionalData.Variables[0].Value });
            Assert.True(back.Visits[0].HasOedema);
            Assert.Equal(Gender.Male, v1.AnthroResult.Sex);
            // Age in days runs from 2021-06-01 to 2023-03-01: 365 days to 2022-06-01 plus 273 more
            // gives 638. The 05:00 and 14:00 times do not change the count.
            Assert.Equal(638, v1.AnthroResult.AgeInDays);
        }

        [Fact]
        public void VisitsAndChildrenAreDeleted()
        {
            Child c = Stored("1", new DateTime(2022, 1, 1), new DateTime(2022, 2, 1));
            // The following ApplyDataChanges removes the first visit's row, leaving only the
            // 2022-02-01 visit.
            c.Visits.RemoveWithDelete(c.Visits[0]);
            c.ApplyDataChanges();
            Assert.Equal(new DateTime(2022, 2, 1), Assert.Single(Assert.Single(Child.GetAllChildren()).Visits).Date);

            BaseDataList<Child> all = Child.GetAllChildren();
            // Deleting the child through the list also removes its visit rows, as the empty
            // Visits.GetList for its ID shows.
            all.RemoveWithDelete(all[0]);
            all.ApplyDataChanges();
            Assert.Equal(0, Child.GetAllChildren().Count);
            Assert.Equal(0, Visits.GetList(c.ChildID).Rows.Count);
        }

        [Fact]
        public void DeletingAChildRemovesItsAddress()
        {
            Child c = new Child { DisplayID = "1", Sex = Gender.Female, DateOfBirth = Dob };
            c.Address.Place = "Kara";
            // The address is saved together with the child and is then found by its place name.
            c.ApplyDataChanges();
            Assert.Equal(1, Addresses.CountSearchResults("Kara"));
            BaseDataList<Child> all = Child.GetAllChildren();
            // Deleting the child takes its address row with it.
            all.RemoveWithDelete(all[0]);
            all.ApplyDataChanges();
            Assert.Equal(0, Addresses.CountSearchResults("Kara"));
        }

        [Fact]
        public void DiscardDataChangesReloadsTheChildAndItsVisits()
        {
            Child c = Stored("1", new DateTime(2022, 1, 1));
            c.FirstName = "Eva";
            c.Visits[0].Weight = 1m;
            c.AddVisit(new Visit(c));
            // Discard reverts the first name and the visit weight, and drops the visit that was
            // never saved.
            c.DiscardDataChanges();
            Assert.Equal(State.Unchanged, c.State);
            Assert.Equal("Ana", c.FirstName);
            Assert.Equal(9.5m, Assert.Single(c.Visits).Weight);
        }

        [Fact]
        public void NewIDsFollowTheHighestNumberStored()
        {
            Assert.Equal("1", Child.GetNewDisplayID());
            // The non-numeric "x12" does not count as 12, which would give 13. The highest number
            // is 4, so the next ID is 5 whatever order the children were stored in.
            Stored("4"); Stored("x12"); Stored("2");
            Assert.Equal("5", Child.GetNewDisplayID());
        }
    }
}
