namespace RaltaDex.BLL
{
    /// <summary>
    /// The prevalences (in %) of one group of records beyond each z-score cut-off, with their 95 %
    /// confidence intervals, and the group's count, oedema count, mean and SD.
    /// Decimal.MinValue marks a value with no result.
    /// </summary>
    public class AnalysisResult
    {
        public decimal PopCount;
        public decimal PopOedemaCount;
        public decimal PopMean;
        public decimal PopSD;
        public decimal SD3Neg;
        public decimal SD3NegLowCI;
        public decimal SD3NegHighCI;
        public decimal SD2Neg;
        public decimal SD2NegLowCI;
        public decimal SD2NegHighCI;
        public decimal SD1;
        public decimal SD1LowCI;
        public decimal SD1HighCI;
        public decimal SD2;
        public decimal SD2LowCI;
        public decimal SD2HighCI;
        public decimal SD3;
        public decimal SD3LowCI;
        public decimal SD3HighCI;
    }
}
