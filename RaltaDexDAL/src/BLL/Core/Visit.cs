using System;
using System.Collections.Generic;
using System.Data;
using RaltaDex.BLL.Core.Data;
using RaltaDex.DAL;

namespace RaltaDex.BLL.Core
{
    /// <summary>
    /// One visit of a child: the date and the measures taken.
    /// </summary>
    public class Visit : BaseBusinessObject
    {
        private readonly Child _child;
        private DateTime _date = DateTime.Today;
        private decimal? _weight, _height;
        private bool _isRecumbent, _hasOedema;
        private string _notes;
        // The stored values, read into AdditionalData on first use.
        private string _additionalDataXML;
        private AdditionalData _additionalData;

        /// <summary>A new visit of the child, dated today; Child.AddVisit adds it to the child's visits.</summary>
        public Visit(Child child)
        {
            _child = child;
        }

        internal Visit(Child child, DataRow row)
        {
            _child = child;
            Load(row);
        }

        /// <summary>The variables a stored visit's values are read into (the program's IA template).</summary>
        public static List<VariableDescriptor> AdditionalDataTemplate { get; set; }

        internal int VisitID { get; private set; }
        /// <summary>The date part only: visits are told apart by it.</summary>
        public DateTime Date { get { return _date; } set { Set(ref _date, value.Date); } }
        public decimal? Weight { get { return _weight; } set { Set(ref _weight, value); } }
        public decimal? Height { get { return _height; } set { Set(ref _height, value); } }
        public bool IsRecumbent { get { return _isRecumbent; } set { Set(ref _isRecumbent, value); } }
        public bool HasOedema { get { return _hasOedema; } set { Set(ref _hasOedema, value); } }
        public string Notes { get { return _notes; } set { Set(ref _notes, value); } }

        public AdditionalData AdditionalData
        {
            get
            {
                if (_additionalData == null)
                {
                    _additionalData = new AdditionalData(AdditionalDataTemplate);
                    _additionalData.SetXML(_additionalDataXML);
                }
                return _additionalData;
            }
            set { Set(ref _additionalData, value); }
        }

        /// <summary>Computed from the child's birth date and sex at each call.</summary>
        public AnthropometricResult AnthroResult
        {
            get { return AnthroComputation.GetAnthroResult(_child.DateOfBirth, Date, _child.Sex, Weight, Height, IsRecumbent, HasOedema); }
        }

        private string AdditionalDataXML
        {
            get { return _additionalData == null ? _additionalDataXML : _additionalData.GetXML(); }
        }

        private void Load(DataRow row)
        {
            VisitID = Convert.ToInt32(row["VisitID"]);
            _date = Convert.ToDateTime(row["Date"]);
            _weight = DBHelper.GetNullableDecimal(row["Weight"]);
            _height = DBHelper.GetNullableDecimal(row["Height"]);
            _isRecumbent = Convert.ToBoolean(row["IsRecumbent"]);
            _hasOedema = Convert.ToBoolean(row["HasOedema"]);
            _notes = DBHelper.GetNullableString(row["Notes"]);
            _additionalDataXML = DBHelper.GetNullableString(row["AdditionalData"]);
            _additionalData = null;
            LoadStored(row);
        }

        internal override void Insert(IDbTransaction trx)
        {
            VisitID = DAL.Core.Visits.Add(trx, _child.ChildID, Date, Weight, Height, IsRecumbent, HasOedema, Notes, AdditionalDataXML, CreatedBy, LastUpdatedAt);
        }

        internal override void Update(IDbTransaction trx)
        {
            DAL.Core.Visits.Update(trx, VisitID, Date, Weight, Height, IsRecumbent, HasOedema, Notes, AdditionalDataXML, LastUpdatedBy, LastUpdatedAt);
        }

        internal override void Delete(IDbTransaction trx)
        {
            DAL.Core.Visits.Delete(trx, VisitID);
        }

        /// <summary>The visit's stored row, among its child's.</summary>
        internal override void Reload()
        {
            foreach (DataRow row in DAL.Core.Visits.GetList(_child.ChildID).Rows)
                if (Convert.ToInt32(row["VisitID"]) == VisitID)
                    Load(row);
        }
    }
}
