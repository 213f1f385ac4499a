using System;
using System.Collections.Generic;
using System.Data;
using RaltaDex.BLL.Core.Data;
using RaltaDex.BLL.Tools.ImportExport;

namespace RaltaDex.BLL.Core
{
    /// <summary>
    /// A nutritional survey: its options, its records and the additional variables its records carry.
    /// </summary>
    public class Survey : BaseBusinessObject
    {
        /// <summary>A survey read from a stored row, or a new one when row is null.</summary>
        public Survey(DataRow row) { throw new NotImplementedException("Nutritional survey (NS): surveys and their records"); }

        public int SurveyID { get; private set; }
        public string Name { get; set; }
        public string Notes { get; set; }
        public bool IsArchived { get; set; }
        public SurveyOptions Options { get; private set; }
        public BaseDataList<Record> Records { get; private set; }
        public List<VariableDescriptor> AdditionalDataDef { get; set; }

        public static BaseDataList<Survey> GetAllSurveys(bool archived) { throw new NotImplementedException("Nutritional survey (NS): surveys and their records"); }

        public int? GetNewClusterID() { throw new NotImplementedException("Nutritional survey (NS): surveys and their records"); }
        public int? GetNewTeamID() { throw new NotImplementedException("Nutritional survey (NS): surveys and their records"); }
        public int? GetNewRecordID() { throw new NotImplementedException("Nutritional survey (NS): surveys and their records"); }
        public int? GetNewHouseholdID() { throw new NotImplementedException("Nutritional survey (NS): surveys and their records"); }

        /// <summary>
        /// A new survey from imported rows, the columns mapped by field name; the rows that could not
        /// be read come back in errorList, and additionalFieldsLarger tells whether extra fields were cut.
        /// </summary>
        public static Survey CreateSurveyFromExternalData(DataTable data, Dictionary<string, string> mappings, ref ImportFieldError[] errorList, ref bool additionalFieldsLarger) { throw new NotImplementedException("NS import and export of surveys"); }
        public static BaseDataList<Survey> ImportSurveysFromXML(string fileName) { throw new NotImplementedException("NS import and export of surveys"); }
        public static void ExportSurveysToXML(BaseDataList<Survey> surveys, string fileName, bool includeResults) { throw new NotImplementedException("NS import and export of surveys"); }
        public static void ExportSurveyToDelimitedFile(Survey survey, string fileName, char delimiter, bool includeResults) { throw new NotImplementedException("NS import and export of surveys"); }
    }
}
