/*
 * Checks the prevalence analysis of AnthroAnalysis on children built in memory rather than read
 * from a table. Child makes each record and adds it to the survey's record list. Compute passes an
 * explicit record array to ComputePrevalences, while the age-group and cluster tests hand over the
 * whole list. Options such as the z-score bounds and age groups come from the survey.
 */
using RaltaDex.BLL;
using RaltaDex.BLL.Core;
using System.Data;
using System.Linq;
using Xunit;
using Record = RaltaDex.BLL.Core.Record;

namespace RaltaDex.Tests
{
    /// <summary>
    /// Boys of 36 months: a height of 96 cm gives a height-for-age z of about 0, 88 cm -2.2, 84 cm -3.3,
    /// 70 cm -7.0 (outside the default bounds, -6 to 6).
    /// </summary>
    public class AnthroAnalysisTests : DatabaseTest
    {
        /// <summary>
        /// xUnit makes a new instance of the class for each test, so records added and options
        /// changed in one test never reach another.
        /// </summary>
        private readonly Survey _survey = new Survey(null);

        private Record Child(decimal height, int? cluster = 1, decimal weight = 1, decimal age = 36, bool oedema = false)
        {
            // Body weight is always 14: the weight parameter sets the weighting factor. The class
            // comment gives the height-for-age z that each height yields at 36 months.
            Record r = new Record(_survey) { Age = age, Sex = Gender.Male, Height = height, Weight = 14, Cluster = cluster, WeightingFactor = weight, HasOedema = oedema };
            _survey.Records.Add(r);
            return r;
        }

        private AnalysisResult Compute(Indicator indicator, bool improvedClusterAnalysis, params Record[] records)
        {
            return AnthroAnalysis.ComputePrevalences(records, true, indicator, _survey.Options, NSAnalysisType.Standard, false, improvedClusterAnalysis);
        }

        private static decimal[] Prevalences(AnalysisResult r)
        {
            // Order: the prevalence below -3 SD with its low and high bounds, then the same three
            // below -2 SD.
            return new[] { r.SD3Neg, r.SD3NegLowCI, r.SD3NegHighCI, r.SD2Neg, r.SD2NegLowCI, r.SD2NegHighCI };
        }

        [Fact]
        public void WeightedPrevalencesWithTheirConfidenceIntervals()
        {
            Record[] records = { Child(96), Child(96), Child(96), Child(96), Child(88), Child(88), Child(84, weight: 2), Child(84, weight: 2) };
            AnalysisResult r = Compute(Indicator.HeightForAge, false, records);
            // Weight 10: 4 below -3 SD, 6 below -2 SD. Effective size 10²/14, so SE = sqrt(.4 x .6 x 14) / 10
            // = 0.1833 for both: 40 % and 60 % +/- 35.9.
            Assert.Equal(10m, r.PopCount);
            // 1.96 x 18.33 = 35.9, so 40 - 35.9 = 4.1 and 40 + 35.9 = 75.9, and 60 -/+ 35.9 gives
            // 24.1 and 95.9.
            Assert.Equal(new[] { 40.0m, 4.1m, 75.9m, 60.0m, 24.1m, 95.9m }, Prevalences(r));
            // PopMean is the weighted mean z, divided by the total weight of 10.
            Assert.Equal(records.Sum(c => c.WeightingFactor * c.AnthroResult.GetZScore(Indicator.HeightForAge)) / 10, r.PopMean);
            // Height-for-age reports only the cut-offs below the median.
            Assert.Equal(AnthroComputation.NA, r.SD1);
        }

        [Fact]
        public void BoundsLeaveOutFlaggedZScores()
        {
            Record[] records = { Child(96), Child(70) };
            // The 70 cm child has a z of -7.0, below the default -6, so only the 96 cm child
            // counts.
            Assert.Equal(1m, Compute(Indicator.HeightForAge, false, records).PopCount);
            _survey.Options.StdMinZScoreBounds[(int)Indicator.HeightForAge] = -8;
            AnalysisResult r = Compute(Indicator.HeightForAge, false, records);
            // With the lower bound at -8 both count, and one of the two is below -3 SD: 50 %.
            Assert.Equal(new[] { 2m, 50.0m }, new[] { r.PopCount, r.SD3Neg });
        }

        [Fact]
        public void OedemaCountsApartForWeightBasedIndicatorsOnly()
        {
            Record[] records = { Child(96), Child(96, weight: 2, oedema: true) };
            AnalysisResult w4a = Compute(Indicator.WeightForAge, false, records), h4a = Compute(Indicator.HeightForAge, false, records);
            // For weight-for-age the oedema child, with weight 2, goes to PopOedemaCount and
            // leaves a PopCount of 1. Height-for-age counts both weights, 1 + 2 = 3, with no
            // oedema count.
            Assert.Equal(new[] { 1m, 2m, 3m, 0m }, new[] { w4a.PopCount, w4a.PopOedemaCount, h4a.PopCount, h4a.PopOedemaCount });
        }

        [Fact]
        public void AgeGroupsStopBeforeTheNextBoundaryButTheLastKeepsItsOwn()
        {
            int[] groups = _survey.Options.AgeGroups;
            Assert.Equal(new[] { 0, 6, 12, 24, 36, 48, 61, 120, 180, 228 }, groups);
            // Ten boundaries make nine groups, index 0 to 8: 60.99 falls in 48-60 (index 5), 61
            // starts index 6, and 228.9 is still in the last group, which runs through month 228.
            // Month 229 and NA give -1.
            Assert.Equal(new[] { 5, 6, 8, -1, -1 }, new[] { 60.99m, 61m, 228.9m, 229m, AnthroComputation.NA }.Select(a => AnthroAnalysis.GetAgeGroupIndex(groups, a)));
            // An age of 12 months (365 days, 11.99 months) stays in the 12-23 group.
            Child(96); Child(110, age: 61); Child(75, age: 12);
            AnalysisResult[] byAge = AnthroAnalysis.GetPrevalencesValuesByAgeGroups(_survey.Options, _survey.Records.ToArray(), Indicator.HeightForAge, NSAnalysisType.Standard, false);
            // The ages 36, 61 and 12 land in groups 4, 6 and 2; each other group has a count of 0.
            Assert.Equal(new[] { 0m, 0m, 1m, 0m, 1m, 0m, 1m, 0m, 0m }, byAge.Select(r => r.PopCount));
        }

        [Fact]
        public void ClustersComeInAscendingOrder()
        {
            Child(96, 7); Child(96, 2); Child(88, 5); Child(84, 2); Child(96, null);
            AnalysisResult[] byCluster = AnthroAnalysis.GetPrevalencesValuesByCluster(_survey.Options, _survey.Records.ToArray(), Indicator.HeightForAge, NSAnalysisType.Standard);
            // The record with no cluster is left out; ClusterNumbers holds the remaining clusters,
            // 2, 5 and 7, sorted.
            Assert.Equal(new[] { 2, 5, 7 }, AnthroAnalysis.ClusterNumbers);
            Assert.Equal(new[] { 2m, 1m, 1m }, byCluster.Select(r => r.PopCount));
            // Cluster 2 holds 96 cm and 84 cm, one of two below -2 SD; cluster 5 holds only 88 cm
            // and cluster 7 only 96 cm.
            Assert.Equal(new[] { 50.0m, 100.0m, 0.0m }, byCluster.Select(r => r.SD2Neg));
        }

        [Fact]
        public void ImprovedClusterAnalysisNeedsClustersAndUsesTheirVariance()
        {
            Record[] first = { Child(88), Child(96), Child(96), Child(96) };
            Record noCluster = Child(96, null);
            // With improved cluster analysis, a record with a null cluster makes
            // ComputePrevalences throw DataException.
            Assert.Throws<DataException>(() => Compute(Indicator.HeightForAge, true, first.Concat(new[] { noCluster }).ToArray()));
            Assert.DoesNotContain(noCluster, AnthroAnalysis.GetFilteredRecords(_survey, (Gender)(-1), true));
            // A single cluster gives no between-cluster variance.
            Assert.Equal(-200m, Compute(Indicator.HeightForAge, true, first).SD2NegLowCI);

            Record[] both = first.Concat(new[] { Child(88, 2), Child(88, 2), Child(96, 2), Child(96, 2) }).ToArray();
            // Below -2 SD: 1 and 2 of 4, p = 3/8; SE² = 2/1 x ((1 - 1.5)² + (2 - 1.5)²) / 8² = 1/64, 37.5 % +/- 24.5.
            // Below -3 SD: p = 0, no interval.
            Assert.Equal(new[] { 0.0m, -1m, -1m, 37.5m, 13.0m, 62.0m }, Prevalences(Compute(Indicator.HeightForAge, true, both)));
        }
    }
}
