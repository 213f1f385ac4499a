using System;
using RaltaDex.BLL.Core;
using RaltaDex.BLL.Reference;

namespace RaltaDex.BLL
{
    /// <summary>
    /// Ages, BMI, adjusted length/height, z-scores and percentiles, and the growth curves.
    /// </summary>
    public static class AnthroComputation
    {
        /// <summary>A value that cannot be computed.</summary>
        public static readonly decimal NA = decimal.MinValue;

        public static int GetAgeInDays(DateTime dob, DateTime date) { throw new NotImplementedException("Anthropometric calculator (AC): the computation core and the ACMain screen"); }
        public static decimal GetAgeInMonths(DateTime dob, DateTime date) { throw new NotImplementedException("Anthropometric calculator (AC): the computation core and the ACMain screen"); }
        public static int MonthsToDays(decimal months) { throw new NotImplementedException("Anthropometric calculator (AC): the computation core and the ACMain screen"); }
        public static decimal GetAdjustedLengthOrHeight(int ageInDays, decimal lengthOrHeight, bool isRecumbent) { throw new NotImplementedException("Anthropometric calculator (AC): the computation core and the ACMain screen"); }
        public static decimal ComputeExactBMI(decimal weight, decimal lengthOrHeight) { throw new NotImplementedException("Anthropometric calculator (AC): the computation core and the ACMain screen"); }
        public static decimal Round(decimal value, int decimals) { throw new NotImplementedException("Anthropometric calculator (AC): the computation core and the ACMain screen"); }
        public static AnthropometricResult GetAnthroResult(DateTime dob, DateTime date, Gender sex, decimal? weight, decimal? height, bool isRecumbent, bool hasOedema) { throw new NotImplementedException("Anthropometric calculator (AC): the computation core and the ACMain screen"); }
        /// <summary>For a child whose age, not birth date, is known.</summary>
        public static AnthropometricResult GetAnthroResult(int ageInDays, Gender sex, decimal? weight, decimal? height, bool isRecumbent, bool hasOedema) { throw new NotImplementedException("Anthropometric calculator (AC): the computation core and the ACMain screen"); }
        public static StdOrRefCurvePoint GetStdOrRefCurvePointArrays(Indicator indicator, GraphDisplayType display, Gender sex) { throw new NotImplementedException("Growth charts: NPlot stand-in, GraphDialog, and the reference curves"); }
    }
}
