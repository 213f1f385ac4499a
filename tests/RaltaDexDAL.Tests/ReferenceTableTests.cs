/*
 * Reads anthropometric reference rows and SALB level tables straight from the DAL on the shipped
 * database. It covers exact standard rows, reference rows interpolated between months, computed
 * curves, and the add-once and delete-all behaviour of the boundary tables.
 */
using RaltaDex.DAL.Reference;
using System;
using System.Data;
using Xunit;

namespace RaltaDex.Tests
{
    public class ReferenceTableTests : DatabaseTest
    {
        [Fact]
        public void StandardRowIsTheExactDay()
        {
            // Day 365 has its own row in the standard table, so no interpolation is involved.
            DataRow row = Only(AnthroReferenceData.Get4AgeIndicatorStdData(0, true, 365));
            Assert.Equal(0.0645m, row["L"]);
            Assert.Equal(9.646m, row["M"]);
            Assert.Equal(0.10925m, row["S"]);
        }

        [Fact]
        public void ReferenceRowIsInterpolatedBetweenMonths()
        {
            // Girls' height-for-age, months 125 (1, 141.2594, 0.04605) and 126 (1, 141.7892, 0.04603).
            DataRow row = Only(AnthroReferenceData.Get4AgeIndicatorRefData(1, false, 125.5m));
            // Halfway between the months each value is the mean: M is (141.2594 + 141.7892) / 2 =
            // 141.5243 and S is (0.04605 + 0.04603) / 2 = 0.04604. L is 1 on both sides.
            Assert.Equal(125.5m, row["Age"]);
            Assert.Equal(1m, row["L"]);
            Assert.Equal(141.5243m, row["M"]);
            Assert.Equal(0.04604m, row["S"]);
        }

        [Fact]
        public void CurvesAreComputedWithPower()
        {
            DataTable curves = AnthroReferenceData.GetIndicatorDataCurves(0, true, true, true);
            // Curve points come every 4 days from day 0 to day 1856. 1857 / 4 is 464 in integer
            // division, plus the day-0 row, gives 465 rows, and row 91 sits at day 364.
            Assert.Equal(1857 / 4 + 1, curves.Rows.Count);
            DataRow row = curves.Rows[91];
            Assert.Equal(364, Convert.ToInt32(row["XCoord"]));
            // Boys' weight-for-age at day 364: L 0.0648, M 9.6384, S 0.10925.
            double expected = 9.6384 * Math.Pow(1 + 0.0648 * 0.10925 * 2, 1 / 0.0648);
            // SD2 is M × (1 + L × S × z)^(1/L) with z = 2, compared to six decimals.
            Assert.Equal(expected, Convert.ToDouble(row["SD2"]), 6);
            Assert.Equal(9.6384, Convert.ToDouble(row["M"]), 6);
        }

        [Fact]
        public void SalbLevelsAreAddedOncePerNameAndCleared()
        {
            IDbConnection con;
            IDbTransaction trx = RaltaDex.DAL.DBHelper.GetNewTransaction(out con);
            int countryID = Countries.AddOrUpdate(trx, "PER", "Peru");
            int lima = SALBLevel1.Add(trx, countryID, "Lima");
            // A second Add with the same name returns the existing ID rather than adding a row.
            Assert.Equal(lima, SALBLevel1.Add(trx, countryID, "Lima"));
            int level2 = SALBLevel2.Add(trx, lima, "Barranco");
            Assert.Equal(level2, SALBLevel2.Add(trx, lima, "Barranco"));
            trx.Commit();

            Assert.Equal("Lima", Only(SALBLevel1.GetList(countryID))["Name"]);
            Assert.Equal(level2, Only(SALBLevel2.GetList(lima))["Level2ID"]);

            trx = RaltaDex.DAL.DBHelper.GetNewTransaction(out con);
            // The level 2 rows are deleted before the level 1 rows they belong to.
            SALBLevel2.DeleteAll(trx);
            SALBLevel1.DeleteAll(trx);
            trx.Commit();
            Assert.Equal(0, SALBLevel2.GetList(lima).Rows.Count);
            Assert.Equal(0, SALBLevel1.GetList(countryID).Rows.Count);
        }
    }
}
