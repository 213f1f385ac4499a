/*
 * Checks single-child results from AnthroComputation: z-scores, percentiles, BMI, the age in days
 * or months and the length or height adjustment, by date range or by age in days. It also checks
 * the curves built for graphs and the caching of reference rows. The caching test writes to the
 * reference table through DAL.DBHelper and turns the static Database.CacheReferenceData flag back
 * off however it ends.
 */
using RaltaDex.BLL;
using RaltaDex.BLL.Core;
using RaltaDex.BLL.Reference;
using System;
using System.Linq;
using Xunit;

namespace RaltaDex.Tests
{
    public class AnthroComputationTests : DatabaseTest
    {
        private static readonly decimal NA = AnthroComputation.NA;

        private static decimal Z(AnthropometricResult r, Indicator i)
        {
            decimal z = r.GetZScore(i);
            // NA is passed through without rounding, so assertions can compare it directly with
            // the value.
            return z == NA ? z : AnthroComputation.Round(z, 2);
        }

        private static decimal P(AnthropometricResult r, Indicator i)
        {
            // Unlike Z, this also rounds NA, so the NA percentile checks read GetPercentile
            // directly.
            return AnthroComputation.Round(r.GetPercentile(i), 1);
        }

        private static AnthropometricResult AtDays(int days, Gender sex, decimal? weight, decimal? height, bool isRecumbent = false, bool hasOedema = false)
        {
            return AnthroComputation.GetAnthroResult(days, sex, weight, height, isRecumbent, hasOedema);
        }

        [Fact]
        public void TheThreeChildrenOfTheCalculatorGetTheirZScoresPercentilesAndBmi()
        {
            // From 10 March 2021 to 10 March 2022 is 365 days, below 731, so the recumbent measure
            // counts as length. BMI = 9.6 / 0.76² = 16.62, which rounds to 16.6.
            AnthropometricResult boy = AnthroComputation.GetAnthroResult(new DateTime(2021, 3, 10), new DateTime(2022, 3, 10), Gender.Male, 9.6m, 76.0m, true, false);
            Assert.Equal(365, boy.AgeInDays);
            Assert.True(boy.IsLength);
            Assert.Equal(16.6m, AnthroComputation.Round(boy.BMI, 1));
            Assert.Equal(new[] { -0.04m, 0.11m, -0.13m }, new[] { Z(boy, Indicator.WeightForAge), Z(boy, Indicator.HeightForAge), Z(boy, Indicator.BMIForAge) });
            Assert.Equal(new[] { 48.3m, 54.4m, 44.7m }, new[] { P(boy, Indicator.WeightForAge), P(boy, Indicator.HeightForAge), P(boy, Indicator.BMIForAge) });

            AnthropometricResult girl = AnthroComputation.GetAnthroResult(new DateTime(2012, 5, 20), new DateTime(2022, 11, 5), Gender.Female, 30.2m, 139.0m, false, false);
            Assert.Equal(125.5m, AnthroComputation.Round(girl.AgeInMonths, 1));
            // At 125.5 months the girl is past month 120, where the weight-for-age curves end (see
            // the curve test), so her weight-for-age is NA.
            Assert.Equal(new[] { NA, -0.39m, -0.66m }, new[] { Z(girl, Indicator.WeightForAge), Z(girl, Indicator.HeightForAge), Z(girl, Indicator.BMIForAge) });
            Assert.Equal(NA, girl.GetPercentile(Indicator.WeightForAge));

            AnthropometricResult heavy = AnthroComputation.GetAnthroResult(new DateTime(2020, 1, 1), new DateTime(2022, 9, 27), Gender.Male, 25m, 95m, false, false);
            // 366 days of 2020 and 365 of 2021, then 243 days to the end of August and 26 more
            // make 1000.
            Assert.Equal(1000, heavy.AgeInDays);
            // BMI 25 / 0.95² = 27.7 gives a z of 7.65, far above 3 SD.
            Assert.Equal(new[] { 5.28m, 0.29m, 7.65m }, new[] { Z(heavy, Indicator.WeightForAge), Z(heavy, Indicator.HeightForAge), Z(heavy, Indicator.BMIForAge) });
        }

        [Fact]
        public void TheDailyStandardRunsTo1856DaysAndTheMonthlyReferenceFrom1857()
        {
            Assert.Equal(-0.11m, Z(AtDays(1856, Gender.Male, null, 110m), Indicator.HeightForAge));
            // The same 110 cm boy gets -0.11 on day 1856, the last day of the daily standard, and
            // -0.06 on day 1857, read from the monthly reference.
            Assert.Equal(-0.06m, Z(AtDays(1857, Gender.Male, null, 110m), Indicator.HeightForAge));
        }

        [Fact]
        public void TheReferenceIsInterpolatedBetweenWholeMonths()
        {
            // 3059 days = 100.50 months: the median interpolated between months 100 and 101 gives z 0 (month 100 alone: 0.04).
            Assert.Equal(0m, AnthroComputation.Round(AtDays(3059, Gender.Female, null, 128.7577m).GetZScore(Indicator.HeightForAge), 3));
        }

        [Fact]
        public void WeightBasedZScoresBeyondThreeSdFollowTheRestrictedRuleOnBothSides()
        {
            AnthropometricResult low = AtDays(1000, Gender.Male, 8.8m, 120m);
            // Height-for-age stays at 7.32, and weight-for-age at -3.73 and BMI-for-age at -9.70
            // (BMI 8.8 / 1.2² = 6.11) follow the restricted rule beyond -3 SD.
            Assert.Equal(new[] { -3.73m, 7.32m, -9.70m }, new[] { Z(low, Indicator.WeightForAge), Z(low, Indicator.HeightForAge), Z(low, Indicator.BMIForAge) });
            AnthropometricResult high = AtDays(3000, Gender.Female, 60m, 130m);
            Assert.Equal(new[] { 4.66m, 5.36m }, new[] { Z(high, Indicator.WeightForAge), Z(high, Indicator.BMIForAge) });
        }

        [Fact]
        public void LengthAndHeightAreAdjustedForThePositionAt731Days()
        {
            // The last argument tells whether the child lay down. Below 731 days a standing height
            // gets 0.7 added and a length is kept; from 731 days a lying length loses 0.7 and a
            // height is kept.
            Assert.Equal(new[] { 85.7m, 85m, 85m, 84.3m }, new[] {
                AnthroComputation.GetAdjustedLengthOrHeight(730, 85m, false), AnthroComputation.GetAdjustedLengthOrHeight(730, 85m, true),
                AnthroComputation.GetAdjustedLengthOrHeight(731, 85m, false), AnthroComputation.GetAdjustedLengthOrHeight(731, 85m, true) });
            AnthropometricResult length = AtDays(730, Gender.Female, 12m, 85m);
            AnthropometricResult height = AtDays(731, Gender.Female, 12m, 85m, true);
            Assert.True(length.IsLength);
            // IsLength follows the age, not the position: standing at 730 days is still length,
            // lying at 731 days is height.
            Assert.False(height.IsLength);
            Assert.Equal(85.7m, length.LengthOrHeightAdjusted);
            Assert.Equal(new[] { -0.22m, -0.44m }, new[] { Z(length, Indicator.HeightForAge), Z(height, Indicator.HeightForAge) });
            // BMI uses the adjusted 84.3 cm: 12 / 0.843² = 16.89, which rounds to 16.9; the
            // measured 85 cm would give 16.6.
            Assert.Equal(16.9m, AnthroComputation.Round(height.BMI, 1));
            // 24 months x 30.4375 = 730.5 days, which gives 731.
            Assert.Equal(731, AnthroComputation.MonthsToDays(24m));
        }

        [Fact]
        public void OedemaLeavesOutTheWeightBasedIndicators()
        {
            // The one-year-old boy of the first test, now with oedema.
            AnthropometricResult r = AnthroComputation.GetAnthroResult(new DateTime(2021, 3, 10), new DateTime(2022, 3, 10), Gender.Male, 9.6m, 76.0m, true, true);
            Assert.Equal(new[] { NA, 0.11m, NA }, new[] { Z(r, Indicator.WeightForAge), Z(r, Indicator.HeightForAge), Z(r, Indicator.BMIForAge) });
            Assert.Equal(NA, r.GetPercentile(Indicator.BMIForAge));
        }

        [Fact]
        public void AMissingMeasureLeavesOutItsIndicatorsOnly()
        {
            AnthropometricResult noWeight = AtDays(365, Gender.Male, null, 76.0m, true);
            // Without a weight, BMI and both weight-based z-scores are NA, while height-for-age
            // keeps the 0.11 of the same boy with both measures.
            Assert.Equal(new[] { NA, NA, NA }, new[] { noWeight.Weight, noWeight.BMI, noWeight.GetZScore(Indicator.WeightForAge) });
            Assert.Equal(new[] { 0.11m, NA }, new[] { Z(noWeight, Indicator.HeightForAge), Z(noWeight, Indicator.BMIForAge) });
            AnthropometricResult noHeight = AtDays(365, Gender.Male, 9.6m, null);
            Assert.Equal(new[] { NA, -0.04m, NA }, new[] { noHeight.LengthOrHeightAdjusted, Z(noHeight, Indicator.WeightForAge), Z(noHeight, Indicator.HeightForAge) });
        }

        [Fact]
        public void WithCachingOnTheLmsRowsReadOnceAreKeptInMemory()
        {
            Database.CacheReferenceData = true;
            try
            {
                decimal z = AtDays(400, Gender.Female, 9m, null).GetZScore(Indicator.WeightForAge);
                // Doubles the median M for females (Sex false) at day 400, so a fresh read would
                // give another z.
                DAL.DBHelper.ExecuteScalar("update AnthroStd_Weight4Age set M = M * 2 where Sex = @Sex and Age = @Age",
                    new DAL.XParam[] { new DAL.XParamBool("@Sex", false), new DAL.XParamInt("@Age", 400) });
                // With caching on, the row read above stays in memory and the z does not change.
                Assert.Equal(z, AtDays(400, Gender.Female, 9m, null).GetZScore(Indicator.WeightForAge));
                Database.CacheReferenceData = false;
                // With caching off, the row is read again and the doubled M changes the z.
                Assert.NotEqual(z, AtDays(400, Gender.Female, 9m, null).GetZScore(Indicator.WeightForAge));
            }
            finally
            {
                // The flag is static, so it is reset here even when an assertion fails, so that
                // later tests are not affected.
                Database.CacheReferenceData = false;
            }
        }

        [Fact]
        public void ZScoreCurvesRunFromBirthInMonthsThroughTheReferenceWithoutGapOrRepeat()
        {
            StdOrRefCurvePoint boys = AnthroComputation.GetStdOrRefCurvePointArrays(Indicator.HeightForAge, GraphDisplayType.ZScore, Gender.Male);
            double[] x = boys.XCoord;
            // Days 0 to 1856 in steps of 4 give 1856 / 4 + 1 = 465 points, and months 61 to 228
            // give 168.
            Assert.Equal(465 + 168, x.Length); // days 0, 4 .. 1856 and months 61 .. 228
            // Days are turned into months by dividing by 30.4375.
            Assert.Equal(new[] { 0, 4 / 30.4375, 1856 / 30.4375, 61, 228 }, new[] { x[0], x[1], x[464], x[465], x[x.Length - 1] });
            // Each step is positive and at most one month; the step from day 1856 (60.98 months)
            // to month 61 is 0.02.
            Assert.True(x.Zip(x.Skip(1), (a, b) => b - a).All(d => d > 0 && d <= 1));
            foreach (double[] curve in new[] { boys.SD3Neg, boys.SD2Neg, boys.SD1Neg, boys.M, boys.SD1, boys.SD2, boys.SD3 })
                Assert.Equal(x.Length, curve.Length);
            Assert.True(boys.SD3Neg[0] < boys.SD2Neg[0] && boys.SD2Neg[0] < boys.M[0] && boys.M[0] < boys.SD3[0]);
            // P03 is null in the z-score display.
            Assert.Null(boys.P03);

            StdOrRefCurvePoint girls = AnthroComputation.GetStdOrRefCurvePointArrays(Indicator.HeightForAge, GraphDisplayType.ZScore, Gender.Female);
            Assert.Equal(x, girls.XCoord);
            // Both sexes share the same X values; the girls' median lies below the boys' at birth
            // and at month 61.
            Assert.True(girls.M[0] < boys.M[0] && girls.M[465] < boys.M[465]);
            // Weight-for-age curves end at month 120.
            Assert.Equal(120, AnthroComputation.GetStdOrRefCurvePointArrays(Indicator.WeightForAge, GraphDisplayType.ZScore, Gender.Male).XCoord.Last());
        }

        [Fact]
        public void PercentileCurvesFillTheFivePercentilesAroundTheSameMedian()
        {
            StdOrRefCurvePoint z = AnthroComputation.GetStdOrRefCurvePointArrays(Indicator.BMIForAge, GraphDisplayType.ZScore, Gender.Female);
            StdOrRefCurvePoint p = AnthroComputation.GetStdOrRefCurvePointArrays(Indicator.BMIForAge, GraphDisplayType.Percentile, Gender.Female);
            Assert.Equal(z.XCoord, p.XCoord);
            Assert.Equal(z.M, p.M);
            // In the percentile display the SD curves are null.
            Assert.Null(p.SD3Neg);
            for (int i = 0; i < p.XCoord.Length; i += 100)
                Assert.True(z.SD2Neg[i] < p.P03[i] && p.P03[i] < p.P15[i] && p.P15[i] < p.M[i] && p.M[i] < p.P85[i] && p.P85[i] < p.P97[i] && p.P97[i] < z.SD2[i]);
        }
    }
}
