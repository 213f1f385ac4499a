using System;
using System.Collections.Generic;
using System.Data;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Xml.Linq;
using RaltaDex.BLL.Core.Data;
using RaltaDex.BLL.Tools.ImportExport;

namespace RaltaDex.BLL.Core
{
    // Surveys from imported files, and surveys written to XML or delimited files.
    public partial class Survey
    {
        /// <summary>
        /// The longest value an additional variable made from an imported column keeps; longer ones are cut
        /// (the longest dBASE character field is 254).
        /// </summary>
        public const int MaxImportedTextLength = 254;

        /// <summary>The record fields (Record's property names) that file columns map onto, in the exports' order.</summary>
        public static readonly string[] RecordFields = { "Date", "Cluster", "Team", "DisplayID", "Household", "WeightingFactor", "FirstName", "LastName",
            "Sex", "DateOfBirth", "DateOfBirthIsApprox", "Age", "Weight", "Height", "IsRecumbent", "HasOedema", "Notes" };

        // The z-score columns of the exports, in the Indicator order.
        private static readonly string[] _zScoreNames = { "WAZ", "HAZ", "BAZ" };

        /// <summary>
        /// A new survey (not stored) with one record per row of data. mappings gives the file column of each record
        /// field set (RecordFields; Sex is required, else ImportException MissingField); the other columns become
        /// additional Text variables, their values cut to MaxImportedTextLength (additionalFieldsLarger is then set).
        /// Values: numbers in the invariant or the current culture; dates in the current or the invariant culture
        /// or as yyyyMMdd; sex 1/m/male or 2/f/female; flags 1/y/yes/t/true or 0/n/no/f/false. A row with a value
        /// that does not convert is skipped, an ImportFieldError per such value going to errorList.
        /// </summary>
        public static Survey CreateSurveyFromExternalData(DataTable data, Dictionary<string, string> mappings, ref ImportFieldError[] errorList, ref bool additionalFieldsLarger)
        {
            string missing = mappings.ContainsKey("Sex") ? mappings.Values.FirstOrDefault(c => !data.Columns.Contains(c)) : "Sex";
            if (missing != null)
                throw new ImportException(ImportFailureType.MissingField, missing);
            Survey survey = new Survey(null);
            List<DataColumn> additional = data.Columns.Cast<DataColumn>().Where(c => !mappings.ContainsValue(c.ColumnName)).ToList();
            survey.AdditionalDataDef = additional.Select(c => new VariableDescriptor { Name = c.ColumnName, DataType = VariableType.Text }).ToList();
            List<ImportFieldError> errors = new List<ImportFieldError>();
            for (int i = 0; i < data.Rows.Count; i++)
            {
                DataRow row = data.Rows[i];
                Record record = new Record(survey);
                int before = errors.Count;
                foreach (KeyValuePair<string, string> mapping in mappings)
                {
                    try
                    {
                        SetField(record, mapping.Key, Convert.ToString(row[mapping.Value]));
                    }
                    catch (Exception e) when (e is FormatException || e is OverflowException)
                    {
                        errors.Add(new ImportFieldError(i + 1, mapping.Key));
                    }
                }
                if (errors.Count > before)
                    continue;
                for (int v = 0; v < additional.Count; v++)
                {
                    string text = Convert.ToString(row[additional[v]]).Trim();
                    if (text.Length > MaxImportedTextLength)
                    {
                        text = text.Substring(0, MaxImportedTextLength);
                        additionalFieldsLarger = true;
                    }
                    record.AdditionalData.Variables[v].Value = text.Length == 0 ? null : text;
                }
                survey.Records.Add(record);
            }
            errorList = errors.ToArray();
            return survey;
        }

        /// <summary>
        /// New surveys (not stored) read from a file ExportSurveysToXML wrote; z-scores in it are ignored.
        /// A file that is not such XML raises ImportException (Structure; Unknown when it cannot be read).
        /// </summary>
        public static BaseDataList<Survey> ImportSurveysFromXML(string fileName)
        {
            try
            {
                XElement root = XElement.Load(fileName);
                if (root.Name != "Surveys")
                    throw new ImportException(ImportFailureType.Structure);
                BaseDataList<Survey> surveys = new BaseDataList<Survey>();
                foreach (XElement x in root.Elements("Survey"))
                {
                    Survey survey = new Survey(null) { Name = (string)x.Attribute("Name") ?? string.Empty, Notes = (string)x.Element("Notes") };
                    survey.Options = new SurveyOptions(x.Element("SurveyOptions")?.ToString());
                    survey.AdditionalDataDef = VariableDescriptor.ListFromXML(x.Element("AdditionalDataDef")?.ToString());
                    foreach (XElement r in x.Elements("Records").Elements("Record"))
                    {
                        Record record = new Record(survey);
                        foreach (XAttribute a in r.Attributes().Where(a => RecordFields.Contains(a.Name.LocalName)))
                            SetField(record, a.Name.LocalName, a.Value);
                        record.AdditionalData.SetXML(r.Element("AdditionalData")?.ToString());
                        survey.Records.Add(record);
                    }
                    surveys.Add(survey);
                }
                return surveys;
            }
            catch (Exception e) when (!(e is ImportException))
            {
                throw new ImportException(e is IOException || e is UnauthorizedAccessException ? ImportFailureType.Unknown : ImportFailureType.Structure);
            }
        }

        /// <summary>
        /// Writes the surveys with their options, additional variables and records (each record's fields as
        /// attributes, its z-scores as WAZ/HAZ/BAZ attributes when includeResults) as XML.
        /// </summary>
        public static void ExportSurveysToXML(BaseDataList<Survey> surveys, string fileName, bool includeResults)
        {
            new XElement("Surveys", surveys.Select(s => new XElement("Survey", new XAttribute("Name", s.Name),
                s.Notes == null ? null : new XElement("Notes", s.Notes),
                XElement.Parse(s.Options.GetXML()),
                XElement.Parse(VariableDescriptor.ListToXML(s.AdditionalDataDef ?? new List<VariableDescriptor>())),
                new XElement("Records", s.Records.Select(r => new XElement("Record",
                    RecordFields.Select(f => new { f, v = GetField(r, f) }).Where(a => a.v != null).Select(a => new XAttribute(a.f, a.v)),
                    includeResults ? _zScoreNames.Zip(ZScores(r), (n, z) => z == null ? null : new XAttribute(n, z)) : null,
                    r.AdditionalData.GetXML() == null ? null : XElement.Parse(r.AdditionalData.GetXML()))))))).Save(fileName);
        }

        /// <summary>
        /// Writes the survey's records as delimited text: a header line (RecordFields, the additional variables,
        /// then WAZ, HAZ, BAZ when includeResults), then one line per record. Dates are written yyyy-MM-dd and
        /// numbers in the invariant culture; a value holding the delimiter or a quote is quoted.
        /// </summary>
        public static void ExportSurveyToDelimitedFile(Survey survey, string fileName, char delimiter, bool includeResults)
        {
            List<string> header = RecordFields.Concat(survey.AdditionalDataDef.Select(d => d.Name)).ToList();
            if (includeResults)
                header.AddRange(_zScoreNames);
            List<string> lines = new List<string> { Line(header, delimiter) };
            foreach (Record r in survey.Records)
            {
                List<object> values = RecordFields.Select(f => GetField(r, f)).Concat(r.AdditionalData.Variables.Select(v => v.Value)).ToList();
                if (includeResults)
                    values.AddRange(ZScores(r).Cast<object>());
                lines.Add(Line(values.Select(v => v is DateTime ? ((DateTime)v).ToString("yyyy-MM-dd", CultureInfo.InvariantCulture)
                    : v is IFormattable ? ((IFormattable)v).ToString(null, CultureInfo.InvariantCulture) : Convert.ToString(v)), delimiter));
            }
            File.WriteAllLines(fileName, lines);
        }

        private static string Line(IEnumerable<string> values, char delimiter)
        {
            return string.Join(delimiter.ToString(), values.Select(v => Delimited.Quote(v, delimiter)));
        }

        // The record's z-scores rounded to 2 decimals, null where not computed.
        private static IEnumerable<decimal?> ZScores(Record r)
        {
            return Enum.GetValues(typeof(Indicator)).Cast<Indicator>().Select(i => r.AnthroResult.GetZScore(i))
                .Select(z => z == AnthroComputation.NA ? (decimal?)null : AnthroComputation.Round(z, 2));
        }

        private static object GetField(Record r, string field)
        {
            return typeof(Record).GetProperty(field).GetValue(r, null);
        }

        // Sets a record field from text (see CreateSurveyFromExternalData); a blank leaves the new record's
        // default, except for Sex. A value that does not convert raises FormatException or OverflowException.
        private static void SetField(Record record, string field, string text)
        {
            text = text.Trim();
            PropertyInfo p = typeof(Record).GetProperty(field);
            Type t = Nullable.GetUnderlyingType(p.PropertyType) ?? p.PropertyType;
            if (text.Length == 0 && t != typeof(Gender))
                return;
            object value;
            if (t == typeof(string))
                value = text;
            else if (t == typeof(DateTime))
                value = ParseDate(text);
            else if (t == typeof(decimal))
                value = ParseDecimal(text);
            else if (t == typeof(int))
            {
                decimal d = ParseDecimal(text);
                if (d != decimal.Truncate(d))
                    throw new FormatException();
                value = decimal.ToInt32(d);
            }
            else if (t == typeof(bool))
                value = Choice(text, "1 y yes t true", "0 n no f false");
            else
                value = Choice(text, "1 m male", "2 f female") ? Gender.Male : Gender.Female;
            p.SetValue(record, value, null);
        }

        private static bool Choice(string text, string trueWords, string falseWords)
        {
            string word = text.ToLowerInvariant();
            if (trueWords.Split(' ').Contains(word))
                return true;
            if (falseWords.Split(' ').Contains(word))
                return false;
            throw new FormatException();
        }

        private static DateTime ParseDate(string text)
        {
            DateTime d;
            if (DateTime.TryParse(text, CultureInfo.CurrentCulture, DateTimeStyles.None, out d) || DateTime.TryParse(text, CultureInfo.InvariantCulture, DateTimeStyles.None, out d)
                || DateTime.TryParseExact(text, "yyyyMMdd", CultureInfo.InvariantCulture, DateTimeStyles.None, out d))
                return d;
            throw new FormatException();
        }

        private static decimal ParseDecimal(string text)
        {
            decimal d;
            if (decimal.TryParse(text, NumberStyles.Float, CultureInfo.InvariantCulture, out d) || decimal.TryParse(text, NumberStyles.Float, CultureInfo.CurrentCulture, out d))
                return d;
            throw new FormatException();
        }
    }
}
