using System;
using System.Collections.Generic;
using System.Data;
using System.Globalization;
using RaltaDex.BLL.Core;
using RaltaDex.BLL.Reference;
using RaltaDex.DAL.Reference;

namespace RaltaDex.BLL
{
    /// <summary>
    /// Ages, BMI, adjusted length/height, z-scores and percentiles, and the growth curves.
    /// </summary>
    public static class AnthroComputation
    {
        /// <summary>A value that cannot be computed.</summary>
        public static readonly decimal NA = decimal.MinValue;

        private const decimal _DAYSPERMONTH = 30.4375m;
        // Last age in days of the daily standard tables; older children use the monthly reference.
        private const int _LASTSTDDAY = 1856;
        // From this age in days a child is measured standing (height), before it lying (length).
        private const int _FIRSTHEIGHTDAY = 731;

        // LMS rows read once, by (standard?, indicator, sex, age in days or months), when Database.CacheReferenceData is on.
        private static readonly Dictionary<Tuple<bool, Indicator, Gender, decimal>, double[]> _lmsCache = new Dictionary<Tuple<bool, Indicator, Gender, decimal>, double[]>();

        /// <summary>Whole days between birth and visit.</summary>
        public static int GetAgeInDays(DateTime dob, DateTime date)
        {
            return (date.Date - dob.Date).Days;
        }

        /// <summary>Age in days / 30.4375.</summary>
        public static decimal GetAgeInMonths(DateTime dob, DateTime date)
        {
            return GetAgeInDays(dob, date) / _DAYSPERMONTH;
        }

        /// <summary>Months x 30.4375, rounded to whole days (24 months give 731).</summary>
        public static int MonthsToDays(decimal months)
        {
            return (int)Round(months * _DAYSPERMONTH, 0);
        }

        /// <summary>
        /// A child under 731 days measured standing gets +0.7 cm, from 731 days measured lying -0.7 cm.
        /// </summary>
        public static decimal GetAdjustedLengthOrHeight(int ageInDays, decimal lengthOrHeight, bool isRecumbent)
        {
            if (ageInDays < _FIRSTHEIGHTDAY && !isRecumbent)
                return lengthOrHeight + 0.7m;
            if (ageInDays >= _FIRSTHEIGHTDAY && isRecumbent)
                return lengthOrHeight - 0.7m;
            return lengthOrHeight;
        }

        /// <summary>Weight (kg) / length or height (m) squared; NA when either is missing.</summary>
        public static decimal ComputeExactBMI(decimal weight, decimal lengthOrHeight)
        {
            if (weight <= 0 || lengthOrHeight <= 0)
                return NA;
            decimal meters = lengthOrHeight / 100;
            return weight / (meters * meters);
        }

        /// <summary>Rounds half away from zero.</summary>
        public static decimal Round(decimal value, int decimals)
        {
            return Math.Round(value, decimals, MidpointRounding.AwayFromZero);
        }

        public static AnthropometricResult GetAnthroResult(DateTime dob, DateTime date, Gender sex, decimal? weight, decimal? height, bool isRecumbent, bool hasOedema)
        {
            return GetAnthroResult(GetAgeInDays(dob, date), sex, weight, height, isRecumbent, hasOedema);
        }

        /// <summary>For a child whose age, not birth date, is known.</summary>
        public static AnthropometricResult GetAnthroResult(int ageInDays, Gender sex, decimal? weight, decimal? height, bool isRecumbent, bool hasOedema)
        {
            AnthropometricResult result = new AnthropometricResult();
            result.Sex = sex;
            result.AgeInDays = ageInDays;
            result.AgeInMonths = ageInDays / _DAYSPERMONTH;
            result.IsLength = ageInDays < _FIRSTHEIGHTDAY;
            result.Weight = weight ?? NA;
            result.LengthOrHeightAdjusted = height.HasValue ? GetAdjustedLengthOrHeight(ageInDays, height.Value, isRecumbent) : NA;
            result.BMI = ComputeExactBMI(result.Weight, result.LengthOrHeightAdjusted);

            decimal[] measures = { result.Weight, result.LengthOrHeightAdjusted, result.BMI };
            foreach (Indicator indicator in Enum.GetValues(typeof(Indicator)))
            {
                // With oedema the weight-based indicators are not computed.
                if (measures[(int)indicator] == NA || (hasOedema && indicator != Indicator.HeightForAge))
                    continue;
                double[] lms = GetLms(indicator, sex, ageInDays, result.AgeInMonths);
                if (lms != null)
                    result.ZScores[(int)indicator] = (decimal)GetZScore(indicator, lms, (double)measures[(int)indicator]);
            }
            return result;
        }

        /// <summary>
        /// The curves of one indicator and sex from birth to the end of the reference: the standard
        /// (every 4th day, shown in months) followed by the reference (whole months).
        /// </summary>
        public static StdOrRefCurvePoint GetStdOrRefCurvePointArrays(Indicator indicator, GraphDisplayType display, Gender sex)
        {
            bool zScore = display == GraphDisplayType.ZScore;
            DataTable std = AnthroReferenceData.GetIndicatorDataCurves((int)indicator, true, sex == Gender.Male, zScore);
            DataTable rf = AnthroReferenceData.GetIndicatorDataCurves((int)indicator, false, sex == Gender.Male, zScore);

            double firstRefMonth = Convert.ToDouble(rf.Rows[0][0], CultureInfo.InvariantCulture);
            List<DataRow> rows = new List<DataRow>();
            // The standard ends at 1856 days (60.98 months), just before the first reference month (61): keep only standard points below it, so no age repeats.
            foreach (DataRow row in std.Rows)
                if (Convert.ToDouble(row[0], CultureInfo.InvariantCulture) / (double)_DAYSPERMONTH < firstRefMonth)
                    rows.Add(row);
            int stdCount = rows.Count;
            foreach (DataRow row in rf.Rows)
                rows.Add(row);

            // One array per column, in the DAL's column order (XCoord first).
            double[][] c = new double[rf.Columns.Count][];
            for (int j = 0; j < c.Length; j++)
            {
                c[j] = new double[rows.Count];
                for (int i = 0; i < rows.Count; i++)
                    c[j][i] = Convert.ToDouble(rows[i][j], CultureInfo.InvariantCulture) / (j == 0 && i < stdCount ? (double)_DAYSPERMONTH : 1);
            }

            StdOrRefCurvePoint p = new StdOrRefCurvePoint();
            p.XCoord = c[0];
            if (zScore)
            {
                p.SD3Neg = c[1]; p.SD2Neg = c[2]; p.SD1Neg = c[3]; p.M = c[4]; p.SD1 = c[5]; p.SD2 = c[6]; p.SD3 = c[7];
            }
            else
            {
                p.P03 = c[1]; p.P15 = c[2]; p.M = c[3]; p.P85 = c[4]; p.P97 = c[5];
            }
            return p;
        }

        /// <summary>
        /// L, M and S for the age: the standard by exact day up to 1856 days, then the reference by
        /// interpolated month; null when there is no row for the age.
        /// </summary>
        private static double[] GetLms(Indicator indicator, Gender sex, int ageInDays, decimal ageInMonths)
        {
            bool standard = ageInDays <= _LASTSTDDAY;
            Tuple<bool, Indicator, Gender, decimal> key = Tuple.Create(standard, indicator, sex, standard ? ageInDays : ageInMonths);
            double[] lms;
            if (Database.CacheReferenceData && _lmsCache.TryGetValue(key, out lms))
                return lms;

            DataTable t = standard
                ? AnthroReferenceData.Get4AgeIndicatorStdData((int)indicator, sex == Gender.Male, ageInDays)
                : AnthroReferenceData.Get4AgeIndicatorRefData((int)indicator, sex == Gender.Male, ageInMonths);
            lms = t.Rows.Count == 0 ? null : new[]
            {
                Convert.ToDouble(t.Rows[0]["L"], CultureInfo.InvariantCulture),
                Convert.ToDouble(t.Rows[0]["M"], CultureInfo.InvariantCulture),
                Convert.ToDouble(t.Rows[0]["S"], CultureInfo.InvariantCulture)
            };
            if (Database.CacheReferenceData)
                _lmsCache[key] = lms;
            return lms;
        }

        /// <summary>
        /// z by the LMS method. For weight-for-age and BMI-for-age a |z| above 3 is restricted: 3 plus
        /// the distance beyond the 3 SD curve in units of the gap between the 2 SD and 3 SD curves.
        /// </summary>
        private static double GetZScore(Indicator indicator, double[] lms, double x)
        {
            double l = lms[0], m = lms[1], s = lms[2];
            double z = l == 0 ? Math.Log(x / m) / s : (Math.Pow(x / m, l) - 1) / (l * s);
            if (indicator != Indicator.HeightForAge && Math.Abs(z) > 3)
            {
                int sign = Math.Sign(z);
                double sd3 = GetValueAtZ(lms, 3 * sign);
                z = 3 * sign + (x - sd3) / Math.Abs(sd3 - GetValueAtZ(lms, 2 * sign));
            }
            return z;
        }

        private static double GetValueAtZ(double[] lms, double z)
        {
            double l = lms[0], m = lms[1], s = lms[2];
            return l == 0 ? m * Math.Exp(s * z) : m * Math.Pow(1 + l * s * z, 1 / l);
        }
    }
}
