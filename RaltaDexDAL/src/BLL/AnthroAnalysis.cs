using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using RaltaDex.BLL.Core;

namespace RaltaDex.BLL
{
    /// <summary>
    /// Prevalences of a survey's records below and above the z-score cut-offs, with their confidence
    /// intervals, in total, by age group, by sex and by cluster. A sex of -1 stands for both sexes.
    /// Only valid z-scores count (computed, and within the survey options' bounds: see Record.IsFlagged);
    /// each record weighs its WeightingFactor. The standard and the global estimates (GDB) reports use
    /// the same figures; the GDB report only prints fewer of them (no confidence intervals).
    /// </summary>
    public static class AnthroAnalysis
    {
        // 97.5th percentile of the standard normal distribution, for the 95 % confidence intervals.
        private const double _Z975 = 1.959964;
        // Confidence interval bounds not computed: the records come from a single cluster (the report
        // prints "(., .)"), or the prevalence is 0 or 100 % under improved cluster analysis ("(-, -)").
        private const decimal _CISINGLECLUSTER = -200m, _CINOTCOMPUTED = -1m;

        /// <summary>The clusters of the last GetPrevalencesValuesByCluster result, in its order.</summary>
        public static int[] ClusterNumbers { get; private set; }

        /// <summary>
        /// The survey's records of the sex (all of them for -1). With improvedClusterAnalysis only the
        /// records that have a cluster, so that a total matches its cluster rows; the computations with
        /// improved cluster analysis are the ones that refuse a record without a cluster.
        /// </summary>
        public static List<Record> GetFilteredRecords(Survey survey, Gender sex, bool improvedClusterAnalysis)
        {
            return survey.Records.Where(r => ((int)sex == -1 || r.Sex == sex) && (!improvedClusterAnalysis || r.Cluster.HasValue)).ToList();
        }

        /// <summary>True when only the cut-offs below the median (-3 and -2 SD) are reported for the indicator.</summary>
        public static bool ComputeOnlyNegative(Indicator indicator)
        {
            return indicator != Indicator.BMIForAge;
        }

        /// <summary>The record's z-score for the indicator is computed and not flagged by the options' bounds.</summary>
        public static bool HasValidZScore(Record record, Indicator indicator)
        {
            return record.AnthroResult.GetZScore(indicator) != AnthroComputation.NA && !record.IsFlagged(indicator);
        }

        /// <summary>
        /// The index of the age group (boundaries in months) holding the age in completed months: each group
        /// stops one month before the next boundary, the last one keeps its upper boundary; -1 for none.
        /// </summary>
        public static int GetAgeGroupIndex(int[] ageGroups, decimal ageInMonths)
        {
            if (ageInMonths == AnthroComputation.NA)
                return -1;
            decimal months = Math.Truncate(ageInMonths);
            for (int i = 0; i < ageGroups.Length - 1; i++)
                if (months >= ageGroups[i] && (months < ageGroups[i + 1] || (i == ageGroups.Length - 2 && months == ageGroups[i + 1])))
                    return i;
            return -1;
        }

        /// <summary>
        /// The prevalences (%, one decimal) of the records' valid z-scores, with their 95 % confidence
        /// intervals when computeCI; the cut-offs above the median are NA for ComputeOnlyNegative indicators.
        /// PopCount is the weight of the valid z-scores; PopOedemaCount the weight of the children with
        /// oedema, who have no weight-based z-score (0 for height-for-age). With improvedClusterAnalysis
        /// every record needs a cluster (else DataException). byCluster marks the total row of the cluster
        /// table; its records come from GetFilteredRecords with the cluster flag.
        /// </summary>
        public static AnalysisResult ComputePrevalences(Record[] records, bool computeCI, Indicator indicator, SurveyOptions options, NSAnalysisType analysisType, bool byCluster, bool improvedClusterAnalysis)
        {
            if (improvedClusterAnalysis && records.Any(r => !r.Cluster.HasValue))
                throw new DataException("Improved cluster analysis needs the cluster of every record.");
            AnalysisResult result = new AnalysisResult();
            if (indicator != Indicator.HeightForAge)
                result.PopOedemaCount = records.Where(r => r.HasOedema == true).Sum(r => r.WeightingFactor);
            Record[] valid = records.Where(r => HasValidZScore(r, indicator)).ToArray();
            if (valid.Length == 0)
                return result;

            decimal[] z = valid.Select(r => r.AnthroResult.GetZScore(indicator)).ToArray();
            decimal[] w = valid.Select(r => r.WeightingFactor).ToArray();
            decimal total = w.Sum(), mean = z.Zip(w, (zi, wi) => zi * wi).Sum() / total;
            result.PopCount = total;
            result.PopMean = mean;
            // The weighted variance scaled by n/(n-1): the sample SD when the weights are equal.
            result.PopSD = valid.Length < 2 ? AnthroComputation.NA
                : (decimal)Math.Sqrt((double)(z.Zip(w, (zi, wi) => wi * (zi - mean) * (zi - mean)).Sum() / total) * valid.Length / (valid.Length - 1));

            decimal[] p = Prevalence(valid, z, w, v => v < -3, computeCI, improvedClusterAnalysis);
            result.SD3Neg = p[0]; result.SD3NegLowCI = p[1]; result.SD3NegHighCI = p[2];
            p = Prevalence(valid, z, w, v => v < -2, computeCI, improvedClusterAnalysis);
            result.SD2Neg = p[0]; result.SD2NegLowCI = p[1]; result.SD2NegHighCI = p[2];
            bool positive = !ComputeOnlyNegative(indicator);
            p = positive ? Prevalence(valid, z, w, v => v > 1, computeCI, improvedClusterAnalysis) : NotComputed();
            result.SD1 = p[0]; result.SD1LowCI = p[1]; result.SD1HighCI = p[2];
            p = positive ? Prevalence(valid, z, w, v => v > 2, computeCI, improvedClusterAnalysis) : NotComputed();
            result.SD2 = p[0]; result.SD2LowCI = p[1]; result.SD2HighCI = p[2];
            p = positive ? Prevalence(valid, z, w, v => v > 3, computeCI, improvedClusterAnalysis) : NotComputed();
            result.SD3 = p[0]; result.SD3LowCI = p[1]; result.SD3HighCI = p[2];
            return result;
        }

        /// <summary>One result per age group of the options (AgeGroups.Length - 1 results).</summary>
        public static AnalysisResult[] GetPrevalencesValuesByAgeGroups(SurveyOptions options, Record[] records, Indicator indicator, NSAnalysisType analysisType, bool improvedClusterAnalysis)
        {
            AnalysisResult[] results = new AnalysisResult[options.AgeGroups.Length - 1];
            for (int i = 0; i < results.Length; i++)
                results[i] = ComputePrevalences(records.Where(r => GetAgeGroupIndex(options.AgeGroups, r.AnthroResult.AgeInMonths) == i).ToArray(),
                    true, indicator, options, analysisType, false, improvedClusterAnalysis);
            return results;
        }

        public static AnalysisResult[] GetPrevalencesValuesByAgeGroupsAndSex(SurveyOptions options, Record[] records, Indicator indicator, NSAnalysisType analysisType, Gender sex, bool improvedClusterAnalysis)
        {
            return GetPrevalencesValuesByAgeGroups(options, records.Where(r => r.Sex == sex).ToArray(), indicator, analysisType, improvedClusterAnalysis);
        }

        /// <summary>One result per cluster, in ascending cluster order (ClusterNumbers); records without a cluster are left out.</summary>
        public static AnalysisResult[] GetPrevalencesValuesByCluster(SurveyOptions options, Record[] records, Indicator indicator, NSAnalysisType analysisType)
        {
            ClusterNumbers = records.Where(r => r.Cluster.HasValue).Select(r => r.Cluster.Value).Distinct().OrderBy(c => c).ToArray();
            return ClusterNumbers.Select(c => ComputePrevalences(records.Where(r => r.Cluster == c).ToArray(), true, indicator, options, analysisType, true, false)).ToArray();
        }

        /// <summary>
        /// The weighted share (%) of z-scores beyond the cut-off and its 95 % CI, p +/- 1.96 SE kept within
        /// 0-100 %, each rounded to one decimal ({p, low, high}). Without improved cluster analysis the
        /// records are taken as a simple random sample: SE² = p(1-p)/n with Kish's effective size
        /// n = (Σw)²/Σw² (the record count when the weights are equal). With improved cluster analysis the
        /// clusters are the sampling units: p is the ratio Σy_c/Σw_c of the clusters' weighted cases y_c and
        /// weights w_c, and SE² is its between-cluster (linearised) variance k/(k-1) Σ(y_c - p w_c)² / (Σw)²
        /// over the k clusters, which carries the design effect of the clustering. That needs two clusters
        /// (else both bounds are -200) and a prevalence strictly between 0 and 100 % (else -1).
        /// </summary>
        private static decimal[] Prevalence(Record[] valid, decimal[] z, decimal[] w, Func<decimal, bool> beyond, bool computeCI, bool improvedClusterAnalysis)
        {
            double total = 0, cases = 0, sumW2 = 0;
            Dictionary<int, double[]> clusters = new Dictionary<int, double[]>();
            for (int i = 0; i < z.Length; i++)
            {
                double wi = (double)w[i], yi = beyond(z[i]) ? wi : 0;
                total += wi; cases += yi; sumW2 += wi * wi;
                if (improvedClusterAnalysis)
                {
                    double[] c;
                    if (!clusters.TryGetValue(valid[i].Cluster.Value, out c))
                        clusters.Add(valid[i].Cluster.Value, c = new double[2]);
                    c[0] += wi; c[1] += yi;
                }
            }
            double p = cases / total;
            decimal[] result = { Percent(p), AnthroComputation.NA, AnthroComputation.NA };
            if (!computeCI)
                return result;
            double se;
            if (!improvedClusterAnalysis)
                se = Math.Sqrt(p * (1 - p) * sumW2) / total;
            else if (clusters.Count < 2)
                return new[] { result[0], _CISINGLECLUSTER, _CISINGLECLUSTER };
            else if (p == 0 || p == 1)
                return new[] { result[0], _CINOTCOMPUTED, _CINOTCOMPUTED };
            else
                se = Math.Sqrt(clusters.Count / (clusters.Count - 1.0) * clusters.Values.Sum(c => (c[1] - p * c[0]) * (c[1] - p * c[0]))) / total;
            result[1] = Percent(Math.Max(0, p - _Z975 * se));
            result[2] = Percent(Math.Min(1, p + _Z975 * se));
            return result;
        }

        /// <summary>The share in %, rounded to one decimal; + 0.0m keeps that decimal in the text of 0 and 100 as well.</summary>
        private static decimal Percent(double share)
        {
            return AnthroComputation.Round((decimal)share * 100, 1) + 0.0m;
        }

        private static decimal[] NotComputed()
        {
            return new[] { AnthroComputation.NA, AnthroComputation.NA, AnthroComputation.NA };
        }
    }
}
