using System;
using System.Collections.Generic;
using RaltaDex.BLL.Core;

namespace RaltaDex.BLL
{
    /// <summary>
    /// Prevalences of a survey's records below and above the z-score cut-offs, with their confidence
    /// intervals, in total, by age group, by sex and by cluster. A sex of -1 stands for both sexes.
    /// </summary>
    public static class AnthroAnalysis
    {
        /// <summary>The clusters of the last GetPrevalencesValuesByCluster result, in its order.</summary>
        public static int[] ClusterNumbers { get; private set; }

        public static List<Record> GetFilteredRecords(Survey survey, Gender sex, bool improvedClusterAnalysis) { throw new NotImplementedException("NS analysis: results tab, standard report, global estimates report"); }
        /// <summary>True when only the cut-offs below the median (-3 and -2 SD) are reported for the indicator.</summary>
        public static bool ComputeOnlyNegative(Indicator indicator) { throw new NotImplementedException("NS analysis: results tab, standard report, global estimates report"); }
        public static AnalysisResult ComputePrevalences(Record[] records, bool computeCI, Indicator indicator, SurveyOptions options, NSAnalysisType analysisType, bool byCluster, bool improvedClusterAnalysis) { throw new NotImplementedException("NS analysis: results tab, standard report, global estimates report"); }
        public static AnalysisResult[] GetPrevalencesValuesByAgeGroups(SurveyOptions options, Record[] records, Indicator indicator, NSAnalysisType analysisType, bool improvedClusterAnalysis) { throw new NotImplementedException("NS analysis: results tab, standard report, global estimates report"); }
        public static AnalysisResult[] GetPrevalencesValuesByAgeGroupsAndSex(SurveyOptions options, Record[] records, Indicator indicator, NSAnalysisType analysisType, Gender sex, bool improvedClusterAnalysis) { throw new NotImplementedException("NS analysis: results tab, standard report, global estimates report"); }
        public static AnalysisResult[] GetPrevalencesValuesByCluster(SurveyOptions options, Record[] records, Indicator indicator, NSAnalysisType analysisType) { throw new NotImplementedException("NS analysis: results tab, standard report, global estimates report"); }
    }
}
