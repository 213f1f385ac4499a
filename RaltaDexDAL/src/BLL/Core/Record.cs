/*
 * A survey's record of one child's measurements, either built new for a survey or loaded from a
 * data row, with each field set through the base class's Set. The growth result is computed when
 * first read and cached; OnChanged and Load drop the cache, so the next read recomputes it.
 * Additional variables stay as the stored XML text until first read. Then they become an
 * AdditionalData built on the survey's current definition. Insert and Update write back whichever
 * of the two forms is current. IsFlagged checks one z-score against the survey options' bounds.
 */
using System;
using System.Data;
using RaltaDex.BLL.Core.Data;
using RaltaDex.DAL;

namespace RaltaDex.BLL.Core
{
    /// <summary>
    /// One child measured in a survey.
    /// </summary>
    public class Record : BaseBusinessObject
    {
        // Age in months from which the reference bounds, not the standard ones, flag a z-score.
        private const decimal _FIRSTREFMONTH = 61;

        /// <summary>
        /// The owning survey is fixed for the record's life. It supplies the additional-data
        /// definition and the bounds used by IsFlagged.
        /// </summary>
        private readonly Survey _survey;
        private DateTime? _date, _dateOfBirth;
        private int? _cluster, _team, _displayID, _household;
        /// <summary>
        /// A new record weighs 1; Load replaces this with the stored value.
        /// </summary>
        private decimal _weightingFactor = 1;
        private string _firstName, _lastName, _notes;
        private bool _dateOfBirthIsApprox, _isRecumbent;
        private decimal? _age, _weight, _height;
        private Gender _sex;
        private bool? _hasOedema;
        // The stored values, read into AdditionalData on first use.
        private string _additionalDataXML;
        /// <summary>
        /// Null until AdditionalData is first read; Load clears it again so the fresh XML is used.
        /// </summary>
        private AdditionalData _additionalData;
        private AnthropometricResult _anthroResult;

        /// <summary>A new record of the survey; add it to survey.Records to have it stored.</summary>
        public Record(Survey survey)
        {
            _survey = survey;
        }

        internal Record(Survey survey, DataRow row)
        {
            _survey = survey;
            Load(row);
        }

        internal int RecordID { get; private set; }
        public DateTime? Date { get { return _date; } set { Set(ref _date, value); } }
        public int? Cluster { get { return _cluster; } set { Set(ref _cluster, value); } }
        public int? Team { get { return _team; } set { Set(ref _team, value); } }
        public int? DisplayID { get { return _displayID; } set { Set(ref _displayID, value); } }
        public int? Household { get { return _household; } set { Set(ref _household, value); } }
        public decimal WeightingFactor { get { return _weightingFactor; } set { Set(ref _weightingFactor, value); } }
        public string FirstName { get { return _firstName; } set { Set(ref _firstName, value); } }
        public string LastName { get { return _lastName; } set { Set(ref _lastName, value); } }
        public DateTime? DateOfBirth { get { return _dateOfBirth; } set { Set(ref _dateOfBirth, value); } }
        public bool DateOfBirthIsApprox { get { return _dateOfBirthIsApprox; } set { Set(ref _dateOfBirthIsApprox, value); } }
        /// <summary>Age in months, used when the birth date is unknown.</summary>
        public decimal? Age { get { return _age; } set { Set(ref _age, value); } }
        public Gender Sex { get { return _sex; } set { Set(ref _sex, value); } }
        public decimal? Weight { get { return _weight; } set { Set(ref _weight, value); } }
        public decimal? Height { get { return _height; } set { Set(ref _height, value); } }
        public bool IsRecumbent { get { return _isRecumbent; } set { Set(ref _isRecumbent, value); } }
        public bool? HasOedema { get { return _hasOedema; } set { Set(ref _hasOedema, value); } }
        public string Notes { get { return _notes; } set { Set(ref _notes, value); } }

        /// <summary>The values of the survey's additional variables (rebuilt, keeping the values by name, when the survey's definition is replaced).</summary>
        public AdditionalData AdditionalData
        {
            get
            {
                // The definitions are compared by reference, so only replacing the survey's list
                // triggers a rebuild, not editing the same list in place.
                if (_additionalData == null || _additionalData.Definition != _survey.AdditionalDataDef)
                {
                    // Before the first read the stored XML is the source; afterwards the current
                    // values are written out, so unsaved edits carry over. Values whose variable
                    // is gone or whose text no longer parses as the new type are lost.
                    string values = _additionalData == null ? _additionalDataXML : _additionalData.GetXML();
                    _additionalData = new AdditionalData(_survey.AdditionalDataDef);
                    _additionalData.SetXML(values);
                }
                return _additionalData;
            }
        }

        /// <summary>"FirstName LastName", or the record ID when there is no name.</summary>
        public string DisplayName
        {
            get
            {
                string name = (FirstName + " " + LastName).Trim();
                // Convert.ToString of a null DisplayID gives an empty string.
                return name.Length > 0 ? name : Convert.ToString(DisplayID);
            }
        }

        /// <summary>
        /// Computed from the birth and visit dates, else from Age; every value NA when the age is unknown.
        /// </summary>
        public AnthropometricResult AnthroResult
        {
            get
            {
                if (_anthroResult == null)
                {
                    // Both dates win over Age when all three are present.
                    if (DateOfBirth.HasValue && Date.HasValue)
                        _anthroResult = AnthroComputation.GetAnthroResult(DateOfBirth.Value, Date.Value, Sex, Weight, Height, IsRecumbent, HasOedema ?? false);
                    else if (Age.HasValue)
                    {
                        // Age is turned into days because the computation works in days.
                        _anthroResult = AnthroComputation.GetAnthroResult(AnthroComputation.MonthsToDays(Age.Value), Sex, Weight, Height, IsRecumbent, HasOedema ?? false);
                        // The age as given: 12 months give 365 days, which are 11.99 months.
                        _anthroResult.AgeInMonths = Age.Value;
                    }
                    else
                        _anthroResult = new AnthropometricResult { Sex = Sex, AgeInMonths = AnthroComputation.NA, Weight = AnthroComputation.NA, LengthOrHeightAdjusted = AnthroComputation.NA, BMI = AnthroComputation.NA };
                }
                return _anthroResult;
            }
        }

        /// <summary>
        /// True when the indicator's z-score is computed and lies outside the survey options' bounds:
        /// StdMin/StdMaxZScoreBounds below 61 months, RefMin/RefMaxZScoreBounds from 61 months.
        /// </summary>
        public bool IsFlagged(Indicator indicator)
        {
            // NA is the sentinel for a z-score that could not be computed; such an indicator is
            // never flagged.
            decimal z = AnthroResult.GetZScore(indicator);
            if (z == AnthroComputation.NA)
                return false;
            SurveyOptions o = _survey.Options;
            // For example, 60.9 months uses the standard bounds and 61.0 months the reference
            // bounds.
            bool std = AnthroResult.AgeInMonths < _FIRSTREFMONTH;
            // The indicator's enum value indexes the bound arrays, so those arrays must follow the
            // Indicator order.
            int i = (int)indicator;
            // The comparison is strict: a z-score equal to a bound is not flagged.
            return z < (std ? o.StdMinZScoreBounds : o.RefMinZScoreBounds)[i] || z > (std ? o.StdMaxZScoreBounds : o.RefMaxZScoreBounds)[i];
        }

        protected override void OnChanged()
        {
            // Any field can change the age or the measurements, so the cached result is dropped
            // before the change is passed on.
            _anthroResult = null;
            base.OnChanged();
        }

        private void Load(DataRow row)
        {
            RecordID = Convert.ToInt32(row["RecordID"]);
            _date = DBHelper.GetNullableDateTime(row["Date"]);
            _cluster = DBHelper.GetNullableInt(row["Cluster"]);
            _team = DBHelper.GetNullableInt(row["Team"]);
            _displayID = DBHelper.GetNullableInt(row["DisplayID"]);
            _household = DBHelper.GetNullableInt(row["Household"]);
            // A non-null column, unlike most fields here, so it is converted directly.
            _weightingFactor = Convert.ToDecimal(row["WeightingFactor"]);
            _firstName = DBHelper.GetNullableString(row["FirstName"]);
            _lastName = DBHelper.GetNullableString(row["LastName"]);
            _dateOfBirth = DBHelper.GetNullableDateTime(row["DateOfBirth"]);
            _dateOfBirthIsApprox = Convert.ToBoolean(row["DateOfBirthIsApprox"]);
            _age = DBHelper.GetNullableDecimal(row["Age"]);
            // The stored bit is 1 for male.
            _sex = Convert.ToBoolean(row["Sex"]) ? Gender.Male : Gender.Female;
            _weight = DBHelper.GetNullableDecimal(row["Weight"]);
            _height = DBHelper.GetNullableDecimal(row["Height"]);
            _isRecumbent = Convert.ToBoolean(row["IsRecumbent"]);
            _hasOedema = DBHelper.GetNullableBool(row["HasOedema"]);
            _notes = DBHelper.GetNullableString(row["Notes"]);
            // Kept as text here; it is parsed only when AdditionalData is read, against the
            // survey's definition at that time.
            _additionalDataXML = DBHelper.GetNullableString(row["AdditionalData"]);
            _additionalData = null;
            // The cached result would describe the old values, so it is cleared.
            _anthroResult = null;
            // Called last, after all fields hold the row's values.
            LoadStored(row);
        }

        private string AdditionalDataXML
        {
            // Null when no value is set, because GetXML then returns null.
            get { return _additionalData == null ? _additionalDataXML : _additionalData.GetXML(); }
        }

        internal override void Insert(IDbTransaction trx)
        {
            // The id the insert returns becomes RecordID, which Update, Delete and Reload rely on.
            // Sex is passed as true for male, matching the bit Load reads.
            RecordID = DAL.Core.Records.Add(trx, _survey.SurveyID, Date, Cluster, Team, DisplayID, Household, WeightingFactor, FirstName, LastName, DateOfBirth, DateOfBirthIsApprox,
                Age, Sex == Gender.Male, Weight, Height, IsRecumbent, HasOedema, Notes, AdditionalDataXML, CreatedBy, LastUpdatedAt);
        }

        internal override void Update(IDbTransaction trx)
        {
            DAL.Core.Records.Update(trx, RecordID, Date, Cluster, Team, DisplayID, Household, WeightingFactor, FirstName, LastName, DateOfBirth, DateOfBirthIsApprox,
                Age, Sex == Gender.Male, Weight, Height, IsRecumbent, HasOedema, Notes, AdditionalDataXML, LastUpdatedBy, LastUpdatedAt);
        }

        internal override void Delete(IDbTransaction trx)
        {
            DAL.Core.Records.Delete(trx, RecordID);
        }

        internal override void Reload()
        {
            // Replaces unsaved edits with the stored row and, through Load, resets both caches.
            Load(DAL.Core.Records.Get(RecordID).Rows[0]);
        }
    }
}
