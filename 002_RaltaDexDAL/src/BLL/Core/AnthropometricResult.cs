using System;

namespace RaltaDex.BLL.Core
{
    /// <summary>
    /// One child's measures at one age and the z-scores and percentiles computed from them.
    /// A value that cannot be computed is AnthroComputation.NA.
    /// </summary>
    public class AnthropometricResult
    {
        public Gender Sex { get; internal set; }
        public int AgeInDays { get; internal set; }
        public decimal AgeInMonths { get; internal set; }
        public decimal Weight { get; internal set; }
        public decimal LengthOrHeightAdjusted { get; internal set; }
        public decimal BMI { get; internal set; }
        public bool IsLength { get; internal set; }

        public decimal GetZScore(Indicator indicator) { throw new NotImplementedException("Anthropometric calculator (AC): the computation core and the ACMain screen"); }
        public decimal GetPercentile(Indicator indicator) { throw new NotImplementedException("Anthropometric calculator (AC): the computation core and the ACMain screen"); }
    }
}
