/*
 * Reads LMS growth parameters (L, M and S per sex and age) for three indicators, coded 0 for
 * weight for age, 1 for height for age and 2 for BMI for age. They come from two families of
 * tables: standard tables queried by age in days and reference tables queried by age in months.
 * Each public method maps the indicator code to a table name with its own switch and throws
 * ArgumentException for any other code. Get4AgeIndicatorRefData linearly interpolates between the
 * whole-month rows on either side of a fractional age, using GetInterpolatedValue and the local
 * Round. GetIndicatorDataCurves computes curve values from L, M and S inside SQL.
 */
using System;
using System.Data;
using System.Globalization;

namespace RaltaDex.DAL.Reference
{
    internal static class AnthroReferenceData
    {
        /// <summary>
        /// Table names are concatenated into the SQL text. Every such name is one of these
        /// constants picked by a switch, never caller text.
        /// </summary>
        private const String _STDTABLE_WEIGHT4AGE = "AnthroStd_Weight4Age";
        private const String _STDTABLE_HEIGHT4AGE = "AnthroStd_Height4Age";
        private const String _STDTABLE_BMI4AGE = "AnthroStd_BMI4Age";

        private const String _REFTABLE_WEIGHT4AGE = "AnthroRef_Weight4Age";
        private const String _REFTABLE_HEIGHT4AGE = "AnthroRef_Height4Age";
        private const String _REFTABLE_BMI4AGE = "AnthroRef_BMI4Age";

        /// <summary>
        /// Exact lookup on day and sex with no interpolation. An age absent from the table gives an
        /// empty result.
        /// </summary>
        public static DataTable Get4AgeIndicatorStdData(Int32 indicator, Boolean sex, Int32 ageInDays)
        {
            String table = null;
            switch (indicator)
            {
                case 0: table = _STDTABLE_WEIGHT4AGE; break; // Weight for Age
                case 1: table = _STDTABLE_HEIGHT4AGE; break; // Height for Age
                case 2: table = _STDTABLE_BMI4AGE; break; // BMI for Age
                default:
                    throw new ArgumentException("The indicator is unknown.");
            }
            XParam[] p =
            {
                new XParamInt("@Age", ageInDays),
                new XParamBool("@Sex", sex)
            };
            String query = "select Sex, Age, L, M, S FROM " + table + " where Age = @Age AND Sex = @Sex";

            DataSet ds = DBHelper.ExecuteDataset(query, p);
            return ds.Tables[0];
        }

        public static DataTable Get4AgeIndicatorRefData(Int32 indicator, Boolean sex, Decimal ageInMonths)
        {
            String table = null;
            switch (indicator)
            {
                case 0: table = _REFTABLE_WEIGHT4AGE; break; // Weight for Age
                case 1: table = _REFTABLE_HEIGHT4AGE; break; // Height for Age
                case 2: table = _REFTABLE_BMI4AGE; break; // BMI for Age
                default:
                    throw new ArgumentException("The indicator is unknown.");
            }

            // A whole number of months, such as 24.0, is looked up directly and its row is
            // returned as stored.
            if (Round(ageInMonths, 0) == ageInMonths)
            {
                XParam[] pFix =
                {
                    new XParamBool("@Sex", sex),
                    new XParamInt("@Age", (Int32)ageInMonths)
                };
                String qFix = "select Sex, Age, L, M, S from " + table + " where Sex = @Sex and Age = @Age";

                DataSet dsFix = DBHelper.ExecuteDataset(qFix, pFix);
                return dsFix.Tables[0];
            }
            // Finds the whole months on each side. For 30.6, Round gives 31, which is above the
            // age, so the pair is 30 and 31. For 30.4, Round gives 30 and the else branch makes it
            // 30 and 31. In both cases ageHigh is ageLow + 1.
            Int32 ageHigh, ageLow;
            ageHigh = (Int32)Round(ageInMonths, 0);
            if (ageHigh > ageInMonths)
                ageLow = ageHigh - 1;
            else
            {
                ageLow = ageHigh;
                ageHigh = ageLow + 1;
            }
            // Because the two ages are one month apart, the divisor is always 1 and the factor is
            // the fractional part, for example 0.6 for 30.6.
            Decimal factor =
                (ageInMonths - ageLow) / (ageHigh - ageLow);
            XParam[] p =
            {
                new XParamBool("@Sex", sex),
                new XParamDecimal("@PLow", ageLow),
                new XParamDecimal("@PHigh", ageHigh)
            };
            // Ascending order puts the lower age in Rows[0] and the higher age in Rows[1], which
            // the loop below relies on.
            String q = String.Format(CultureInfo.InvariantCulture, "select Sex, Age, L, M, S from {0} where Sex = @Sex and (Age = @PLow or Age = @PHigh) order by Age asc", table);

            DataSet ds = DBHelper.ExecuteDataset(q, p);
            DataTable dtb;
            try
            {
                DataRow row = ds.Tables[0].NewRow();
                // Columns 1 to 4 are Age, L, M and S, following the select list, and Sex at index
                // 0 is skipped. Age is interpolated too, so 30 and 31 with factor 0.6 give back
                // 30.6.
                for (Int32 i = 1; i < 5; i++)
                {
                    Decimal valLow, valHigh;
                    valLow = Convert.ToDecimal(ds.Tables[0].Rows[0][i], CultureInfo.InvariantCulture);
                    valHigh = Convert.ToDecimal(ds.Tables[0].Rows[1][i], CultureInfo.InvariantCulture);
                    row[i] = GetInterpolatedValue(valLow, valHigh, factor);
                }
                // The two source rows are replaced by the single interpolated one, and
                // AcceptChanges leaves it in the Unchanged state.
                ds.Tables[0].Rows.Clear();
                ds.Tables[0].Rows.Add(row);
                ds.Tables[0].AcceptChanges();
                dtb = ds.Tables[0];
            }
            catch (IndexOutOfRangeException)
            {
                // Reached when fewer than two rows came back, for example for an age past the end
                // of the table, so that Rows[1] does not exist. The caller then gets a table with
                // no columns and no rows.
                dtb = new DataTable();
            }
            return dtb;
        }

        /// <summary>
        /// Builds a curve table with one row per age. XCoord is the age, and each other column is M
        /// * (1 + L*S*z)^(1/L), the LMS formula, evaluated at a fixed z.
        /// </summary>
        public static DataTable GetIndicatorDataCurves(Int32 indicator, Boolean belowFive, Boolean sex, Boolean displayZScore)
        {
            String table;
            Int32 maxAge;
            switch (indicator)
            {
                // maxAge applies only to the reference tables: 120 for weight for age and 228 for
                // the other two, in the Age units of those tables.
                case 0: table = belowFive ? _STDTABLE_WEIGHT4AGE : _REFTABLE_WEIGHT4AGE; maxAge = 120; break; // Weight for Age
                case 1: table = belowFive ? _STDTABLE_HEIGHT4AGE : _REFTABLE_HEIGHT4AGE; maxAge = 228; break; // Height for Age
                case 2: table = belowFive ? _STDTABLE_BMI4AGE : _REFTABLE_BMI4AGE; maxAge = 228; break; // BMI for Age
                default:
                    throw new ArgumentException("The indicator is unknown");
            }
            String q;
            // When belowFive is set, Age % 4 = 0 keeps one age value in four from the standard
            // table. Otherwise every reference row up to maxAge is kept.
            if (displayZScore)
            {
                // Z-score mode evaluates z from -3 to +3 in steps of one. The middle curve, z = 0,
                // is M itself.
                q = String.Format(CultureInfo.InvariantCulture,
@"SELECT {0} as XCoord, {1} as Sd3Neg, {2} as Sd2Neg, {3} as SD1Neg, M, {4} as SD1, {5} as SD2, {6} as SD3
FROM {7}
WHERE Sex = @Sex {8}
ORDER BY {0}",
@"Age",
@"(M * POWER(1 + L * S * -3, 1 / L))",
@"(M * POWER(1 + L * S * -2, 1 / L))",
@"(M * POWER(1 + L * S * -1, 1 / L))",
@"(M * POWER(1 + L * S * 1, 1 / L))",
@"(M * POWER(1 + L * S * 2, 1 / L))",
@"(M * POWER(1 + L * S * 3, 1 / L))",
                    table,
                    (belowFive ? "AND Age % 4 = 0" : "AND Age <= " + maxAge));
            }
            else
            {
                // Percentile mode uses z = ±1.88 and ±1.036, the standard normal points near the
                // 3rd/97th and 15th/85th percentiles named by the column aliases.
                q = String.Format(CultureInfo.InvariantCulture,
@"SELECT {0} as XCoord, {1} as P03, {2} as P15, M, {3} as P85, {4} as P97
FROM {5}
WHERE Sex = @Sex {6}
ORDER BY {0}",
@"Age",
@"(M * POWER(1 + L * S * -1.88, 1 / L))",
@"(M * POWER(1 + L * S * -1.036, 1 / L))",
@"(M * POWER(1 + L * S * 1.036, 1 / L))",
@"(M * POWER(1 + L * S * 1.88, 1 / L))",
                    table,
                   (belowFive ? "AND Age % 4 = 0" : "AND Age <= " + maxAge));
            }
            XParam[] p =
            {
                new XParamBool("@Sex", sex)
            };
            DataSet ds = DBHelper.ExecuteDataset(q, p);
            return ds.Tables[0];
        }

        /// <summary>
        /// Returns every row of the chosen table, for both sexes and all ages, and passes no
        /// parameters.
        /// </summary>
        public static DataTable GetIndicatorDataTable(Int32 indicator, Boolean belowFive)
        {
            String table;
            switch (indicator)
            {
                case 0: table = belowFive ? _STDTABLE_WEIGHT4AGE : _REFTABLE_WEIGHT4AGE; break; // Weight for Age
                case 1: table = belowFive ? _STDTABLE_HEIGHT4AGE : _REFTABLE_HEIGHT4AGE; break; // Height for Age
                case 2: table = belowFive ? _STDTABLE_BMI4AGE : _REFTABLE_BMI4AGE; break; // BMI for Age
                default:
                    throw new ArgumentException("The indicator is unknown");
            }
            String q = String.Format(CultureInfo.InvariantCulture, "select Sex, Age, L, M, S from {0}", table);
            DataSet ds = DBHelper.ExecuteDataset(q, null);
            return ds.Tables[0];
        }

        /// <summary>
        /// Straight-line interpolation: factor 0 gives lowValue and factor 1 gives highValue. With
        /// low 10, high 12 and factor 0.4 the result is 2 * 0.4 + 10 = 10.8.
        /// </summary>
        public static Decimal GetInterpolatedValue(Decimal lowValue, Decimal highValue, Decimal factor)
        {
            return (highValue - lowValue) * factor + lowValue;
        }

        /// <summary>
        /// Scales by 10^precision, adds 0.5 and floors, so 30.5 gives 31 and 30.4 gives 30. For
        /// negatives the sign is reapplied to the absolute value afterwards, so -2.5 becomes -2,
        /// not -3.
        /// </summary>
        private static Decimal Round(Decimal value, Int32 precision)
        {
            return Math.Sign(value) * (Math.Abs(Decimal.Floor(value * (Decimal)Math.Pow(10, precision) + 0.5m)) / (Decimal)Math.Pow(10.0, precision));
        }
    }
}
