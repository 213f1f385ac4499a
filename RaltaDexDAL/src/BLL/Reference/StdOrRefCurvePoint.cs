namespace RaltaDex.BLL.Reference
{
    /// <summary>
    /// The curves of a growth chart, one array per curve, point i of each at age XCoord[i] in months.
    /// Z-score charts fill SD3Neg..SD3 and M; percentile charts fill P03..P97 and M.
    /// </summary>
    public class StdOrRefCurvePoint
    {
        public double[] XCoord;
        public double[] SD3Neg;
        public double[] SD2Neg;
        public double[] SD1Neg;
        public double[] M;
        public double[] SD1;
        public double[] SD2;
        public double[] SD3;
        public double[] P03;
        public double[] P15;
        public double[] P85;
        public double[] P97;
    }
}
