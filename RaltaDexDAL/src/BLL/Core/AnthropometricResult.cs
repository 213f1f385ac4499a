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

        // Unrounded z-scores, indexed by Indicator.
        internal readonly decimal[] ZScores = { AnthroComputation.NA, AnthroComputation.NA, AnthroComputation.NA };

        public decimal GetZScore(Indicator indicator)
        {
            return ZScores[(int)indicator];
        }

        /// <summary>Normal CDF of the unrounded z-score x 100.</summary>
        public decimal GetPercentile(Indicator indicator)
        {
            decimal z = GetZScore(indicator);
            return z == AnthroComputation.NA ? AnthroComputation.NA : (decimal)(NormalCdf((double)z) * 100);
        }

        /// <summary>
        /// Phi(x) = erfc(-x/sqrt 2)/2, erfc by a Chebyshev fit (fractional error below 1.2e-7).
        /// </summary>
        private static double NormalCdf(double x)
        {
            double a = Math.Abs(x) / Math.Sqrt(2), t = 1 / (1 + 0.5 * a);
            double erfc = t * Math.Exp(-a * a - 1.26551223 + t * (1.00002368 + t * (0.37409196 + t * (0.09678418 + t * (-0.18628806
                + t * (0.27886807 + t * (-1.13520398 + t * (1.48851587 + t * (-0.82215223 + t * 0.17087277)))))))));
            return x >= 0 ? 1 - erfc / 2 : erfc / 2;
        }
    }
}
