using System;
using System.Globalization;
using System.Linq;
using System.Xml.Linq;

namespace RaltaDex.BLL.Core
{
    /// <summary>
    /// A survey's analysis options: age groups (boundaries in months), the z-score bounds of valid values
    /// (indexed by Indicator) and which identifiers are numbered automatically.
    /// </summary>
    public class SurveyOptions
    {
        /// <summary>Options read from the text GetXML wrote; the defaults when xml is null or empty.</summary>
        public SurveyOptions(string xml)
        {
            ResetToDefault();
            if (string.IsNullOrEmpty(xml))
                return;
            XElement x = XElement.Parse(xml);
            AgeGroups = Array.ConvertAll(Split(x, "AgeGroups"), s => int.Parse(s, CultureInfo.InvariantCulture));
            StdMinZScoreBounds = Decimals(x, "StdMin");
            StdMaxZScoreBounds = Decimals(x, "StdMax");
            RefMinZScoreBounds = Decimals(x, "RefMin");
            RefMaxZScoreBounds = Decimals(x, "RefMax");
            UseAutoIDCluster = (bool)x.Attribute("UseAutoIDCluster");
            UseAutoIDTeam = (bool)x.Attribute("UseAutoIDTeam");
            UseAutoIDRecord = (bool)x.Attribute("UseAutoIDRecord");
            UseAutoIDHousehold = (bool)x.Attribute("UseAutoIDHousehold");
        }

        public int[] AgeGroups { get; set; }
        public decimal[] StdMinZScoreBounds { get; set; }
        public decimal[] StdMaxZScoreBounds { get; set; }
        public decimal[] RefMinZScoreBounds { get; set; }
        public decimal[] RefMaxZScoreBounds { get; set; }
        public bool UseAutoIDCluster { get; set; }
        public bool UseAutoIDTeam { get; set; }
        public bool UseAutoIDRecord { get; set; }
        public bool UseAutoIDHousehold { get; set; }

        public string GetXML()
        {
            return new XElement("SurveyOptions",
                new XAttribute("AgeGroups", Join(AgeGroups)),
                new XAttribute("StdMin", Join(StdMinZScoreBounds)),
                new XAttribute("StdMax", Join(StdMaxZScoreBounds)),
                new XAttribute("RefMin", Join(RefMinZScoreBounds)),
                new XAttribute("RefMax", Join(RefMaxZScoreBounds)),
                new XAttribute("UseAutoIDCluster", UseAutoIDCluster),
                new XAttribute("UseAutoIDTeam", UseAutoIDTeam),
                new XAttribute("UseAutoIDRecord", UseAutoIDRecord),
                new XAttribute("UseAutoIDHousehold", UseAutoIDHousehold)).ToString(SaveOptions.DisableFormatting);
        }

        /// <summary>
        /// Age groups up to 5 years, then 5-10, 10-15 and 15-19 years (61 months starts the reference);
        /// no automatic identifiers; the default z-score bounds.
        /// </summary>
        public void ResetToDefault()
        {
            AgeGroups = new[] { 0, 6, 12, 24, 36, 48, 61, 120, 180, 228 };
            UseAutoIDCluster = UseAutoIDTeam = UseAutoIDRecord = UseAutoIDHousehold = false;
            ResetZBoundsToDefault();
        }

        /// <summary>Weight-for-age -6 to 5, height-for-age -6 to 6, BMI-for-age -5 to 5, for the standard and the reference.</summary>
        public void ResetZBoundsToDefault()
        {
            StdMinZScoreBounds = new[] { -6m, -6m, -5m };
            StdMaxZScoreBounds = new[] { 5m, 6m, 5m };
            RefMinZScoreBounds = new[] { -6m, -6m, -5m };
            RefMaxZScoreBounds = new[] { 5m, 6m, 5m };
        }

        private static string Join<T>(T[] values) where T : IFormattable
        {
            return string.Join(" ", values.Select(v => v.ToString(null, CultureInfo.InvariantCulture)));
        }

        private static string[] Split(XElement x, string name)
        {
            return ((string)x.Attribute(name)).Split(' ');
        }

        private static decimal[] Decimals(XElement x, string name)
        {
            return Array.ConvertAll(Split(x, name), s => decimal.Parse(s, CultureInfo.InvariantCulture));
        }
    }
}
