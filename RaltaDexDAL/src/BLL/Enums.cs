namespace RaltaDex.BLL
{
    /// <summary>The three growth indicators, in this order (screens index arrays by the value).</summary>
    public enum Indicator
    {
        WeightForAge = 0,
        HeightForAge = 1,
        BMIForAge = 2
    }

    /// <summary>A child's sex; -1 stands for both sexes in the analysis calls.</summary>
    public enum Gender
    {
        Female = 0,
        Male = 1
    }

    /// <summary>What a growth chart shows: z-score curves or percentile curves.</summary>
    public enum GraphDisplayType
    {
        ZScore = 0,
        Percentile = 1
    }

    /// <summary>The kind of survey analysis: the standard report or the global estimates (GDB) report.</summary>
    public enum NSAnalysisType
    {
        Standard = 0,
        GDB = 1
    }
}
