using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using RaltaDex.BLL.Core.Data;
using RaltaDex.BLL.Tools.ImportExport;
using RaltaDex.DAL;

namespace RaltaDex.BLL.Core
{
    /// <summary>
    /// A nutritional survey: its options, its records and the additional variables its records carry.
    /// </summary>
    public partial class Survey : BaseBusinessObject
    {
        private string _name = string.Empty;
        private string _notes;
        private bool _isArchived;
        private List<VariableDescriptor> _additionalDataDef = new List<VariableDescriptor>();
        // Read from the database on first use.
        private BaseDataList<Record> _records;

        /// <summary>A survey read from a stored row, or a new one when row is null.</summary>
        public Survey(DataRow row)
        {
            if (row == null)
                Options = new SurveyOptions(null);
            else
                Load(row);
        }

        public int SurveyID { get; private set; }
        public string Name { get { return _name; } set { Set(ref _name, value); } }
        public string Notes { get { return _notes; } set { Set(ref _notes, value); } }
        /// <summary>Stored by ApplyDataChanges, as the other changes.</summary>
        public bool IsArchived { get { return _isArchived; } set { Set(ref _isArchived, value); } }
        /// <summary>Edited in place: call SetModified after a change.</summary>
        public SurveyOptions Options { get; private set; }
        public List<VariableDescriptor> AdditionalDataDef { get { return _additionalDataDef; } set { Set(ref _additionalDataDef, value); } }

        public BaseDataList<Record> Records
        {
            get
            {
                if (_records == null)
                {
                    _records = new BaseDataList<Record>();
                    if (State != DataState.Created)
                        foreach (DataRow row in DAL.Core.Records.GetList(SurveyID).Rows)
                            _records.Add(new Record(this, row));
                }
                return _records;
            }
        }

        /// <summary>The active or the archived surveys, ordered by name.</summary>
        public static BaseDataList<Survey> GetAllSurveys(bool archived)
        {
            BaseDataList<Survey> surveys = new BaseDataList<Survey>();
            foreach (DataRow row in DAL.Core.Surveys.GetList(archived).Rows)
                surveys.Add(new Survey(row));
            return surveys;
        }

        // The next free number: the highest of the records' values + 1, or 1.
        public int? GetNewClusterID() { return Records.Max(r => r.Cluster).GetValueOrDefault() + 1; }
        public int? GetNewTeamID() { return Records.Max(r => r.Team).GetValueOrDefault() + 1; }
        public int? GetNewRecordID() { return Records.Max(r => r.DisplayID).GetValueOrDefault() + 1; }
        public int? GetNewHouseholdID() { return Records.Max(r => r.Household).GetValueOrDefault() + 1; }

        private void Load(DataRow row)
        {
            SurveyID = Convert.ToInt32(row["SurveyID"]);
            _name = Convert.ToString(row["Name"]);
            _notes = DBHelper.GetNullableString(row["Notes"]);
            Options = new SurveyOptions(DBHelper.GetNullableString(row["Options"]));
            _additionalDataDef = VariableDescriptor.ListFromXML(DBHelper.GetNullableString(row["AdditionalDataDef"]));
            _isArchived = Convert.ToBoolean(row["IsArchived"]);
            LoadStored(row);
        }

        internal override void Insert(IDbTransaction trx)
        {
            SurveyID = DAL.Core.Surveys.Add(trx, Name, Notes, Options.GetXML(), VariableDescriptor.ListToXML(AdditionalDataDef), IsArchived, CreatedBy, LastUpdatedAt);
        }

        internal override void Update(IDbTransaction trx)
        {
            DAL.Core.Surveys.Update(trx, SurveyID, Name, Notes, Options.GetXML(), VariableDescriptor.ListToXML(AdditionalDataDef), IsArchived, LastUpdatedBy, LastUpdatedAt);
        }

        /// <summary>Deletes the records too.</summary>
        internal override void Delete(IDbTransaction trx)
        {
            DAL.Core.Surveys.Delete(trx, SurveyID);
        }

        /// <summary>The stored fields; the records are read again on next use.</summary>
        internal override void Reload()
        {
            Load(DAL.Core.Surveys.Get(SurveyID).Rows[0]);
            _records = null;
        }

        /// <summary>The survey first (a new one gets its SurveyID), then its records.</summary>
        internal override void Save(IDbTransaction trx)
        {
            base.Save(trx);
            if (State != DataState.Deleted && _records != null)
                _records.Save(trx);
        }

        internal override void AcceptChanges()
        {
            base.AcceptChanges();
            if (_records != null)
                _records.AcceptChanges();
        }
    }
}
