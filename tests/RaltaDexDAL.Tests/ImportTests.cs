/*
 * Checks how imports fail or degrade. Text is written to a temporary file, parsed as tab-delimited
 * data and turned into a survey by Survey.CreateSurveyFromExternalData, which reports skipped
 * values through its errors array and larger flag. The DBF and XML readers are fed broken files.
 * Each instance owns one temp file, which every step overwrites and Dispose deletes.
 */
using RaltaDex.BLL.Core;
using RaltaDex.BLL.Tools.ImportExport;
using System;
using System.Collections.Generic;
using System.Data;
using System.IO;
using System.Text;
using Xunit;

namespace RaltaDex.Tests
{
    /// <summary>Files that cannot be imported, or only in part.</summary>
    public class ImportTests : IDisposable
    {
        private readonly string _file = Path.GetTempFileName();

        /// <summary>
        /// The mappings tie column names to survey fields. The errors and larger outputs start as
        /// null and false, and the import fills them in.
        /// </summary>
        private Survey ImportText(string text, Dictionary<string, string> mappings, out ImportFieldError[] errors, out bool larger)
        {
            File.WriteAllText(_file, text);
            DataTable data = Delimited.ParseFile(_file, '\t', true);
            errors = null;
            larger = false;
            return Survey.CreateSurveyFromExternalData(data, mappings, ref errors, ref larger);
        }

        [Fact]
        public void FileWithoutSexColumnMissesAField()
        {
            ImportFieldError[] errors;
            bool larger;
            // Only Date and Weight are mapped, so the import stops on the missing Sex field
            // instead of returning a survey.
            ImportException e = Assert.Throws<ImportException>(() => ImportText("Date\tWeight\n2020-03-05\t12.5\n",
                new Dictionary<string, string> { { "Date", "Date" }, { "Weight", "Weight" } }, out errors, out larger));
            Assert.Equal(ImportFailureType.MissingField, e.FailureType);
            Assert.Equal("Sex", e.FieldName);
        }

        [Fact]
        public void RowWithBadDateIsSkippedAndLongValueCut()
        {
            ImportFieldError[] errors;
            bool larger;
            // There are three data rows. The second has month 13; the third has a compact yyyyMMdd
            // date, the sex "female" and a 300-character value in the unmapped Village column.
            Survey s = ImportText("Date\tSex\tVillage\n2020-03-05\tm\tNorth\n2020-13-45\tf\tSouth\n20200306\tfemale\t" + new string('x', 300) + "\n",
                new Dictionary<string, string> { { "Date", "Date" }, { "Sex", "Sex" } }, out errors, out larger);
            // The bad date gives the only error and its row is dropped, leaving two records. "m"
            // and "female" are both read without error.
            ImportFieldError error = Assert.Single(errors);
            Assert.Equal(new object[] { 2, "Date" }, new object[] { error.Line, error.Field });
            Assert.Equal(2, s.Records.Count);
            Assert.Equal(new DateTime(2020, 3, 6), s.Records[1].Date);
            Assert.True(larger);
            // The unmapped Village column lands in the record's additional data, cut to
            // MaxImportedTextLength, and the cut sets larger.
            Assert.Equal(Survey.MaxImportedTextLength, ((string)s.Records[1].AdditionalData.Variables[0].Value).Length);
        }

        [Fact]
        public void TruncatedDbfHasNoStructure()
        {
            // Header, one 10-character field, the terminator and one record.
            byte[] b = new byte[32 + 32 + 1 + 11];
            b[0] = 3;
            b[8] = 65;
            b[10] = 11;
            Encoding.ASCII.GetBytes("NAME").CopyTo(b, 32);
            b[43] = (byte)'C';
            b[48] = 10;
            b[64] = 0x0D;
            Encoding.ASCII.GetBytes(" Ana       ").CopyTo(b, 65);
            b[4] = 1;
            File.WriteAllBytes(_file, b);
            // The single record's padded text comes back trimmed to "Ana".
            Assert.Equal("Ana", External.ParseDBFFile(_file).Rows[0]["NAME"]);
            // Two records announced.
            b[4] = 2;
            File.WriteAllBytes(_file, b);
            // With two records announced, the file is one record short of what it declares, and
            // this is reported as a Structure failure.
            Assert.Equal(ImportFailureType.Structure, Assert.Throws<ImportException>(() => External.ParseDBFFile(_file)).FailureType);
        }

        [Fact]
        public void MalformedXmlHasNoStructure()
        {
            File.WriteAllText(_file, "<Surveys><Survey Name=\"North\"><Records>");
            // The XML ends after an open Records element, so none of its elements is closed.
            Assert.Equal(ImportFailureType.Structure, Assert.Throws<ImportException>(() => Survey.ImportSurveysFromXML(_file)).FailureType);
        }

        public void Dispose()
        {
            File.Delete(_file);
        }
    }
}
