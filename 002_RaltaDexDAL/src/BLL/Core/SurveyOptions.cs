using System;

namespace RaltaDex.BLL.Core
{
    /// <summary>
    /// A survey's analysis options: age groups (boundaries in months), the z-score bounds of valid values
    /// (indexed by Indicator) and which identifiers are numbered automatically.
    /// </summary>
    public class SurveyOptions
    {
        /// <summary>Options read from the text GetXML wrote.</summary>
        public SurveyOptions(string xml) { throw new NotImplementedException("Nutritional survey (NS): surveys and their records"); }

        public int[] AgeGroups { get; set; }
        public decimal[] StdMinZScoreBounds { get; set; }
        public decimal[] StdMaxZScoreBounds { get; set; }
        public decimal[] RefMinZScoreBounds { get; set; }
        public decimal[] RefMaxZScoreBounds { get; set; }
        public bool UseAutoIDCluster { get; set; }
        public bool UseAutoIDTeam { get; set; }
        public bool UseAutoIDRecord { get; set; }
        public bool UseAutoIDHousehold { get; set; }

        public string GetXML() { throw new NotImplementedException("Nutritional survey (NS): surveys and their records"); }
        public void ResetToDefault() { throw new NotImplementedException("Nutritional survey (NS): surveys and their records"); }
        public void ResetZBoundsToDefault() { throw new NotImplementedException("Nutritional survey (NS): surveys and their records"); }
    }
}
