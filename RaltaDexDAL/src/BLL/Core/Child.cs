using System;
using System.Data;
using RaltaDex.DAL;

namespace RaltaDex.BLL.Core
{
    /// <summary>
    /// A child followed by individual assessment, with its visits ordered by date.
    /// </summary>
    public class Child : BaseBusinessObject
    {
        private string _displayID, _firstName, _lastName, _notes;
        private Gender _sex;
        private DateTime _dateOfBirth = DateTime.Today;
        // Read from the database on first use.
        private BaseDataList<Visit> _visits;
        private int? _addressID;
        private Address _address;

        /// <summary>A new child, born today until told otherwise.</summary>
        public Child() { }

        internal Child(DataRow row)
        {
            Load(row);
        }

        public int ChildID { get; private set; }
        public string DisplayID { get { return _displayID; } set { Set(ref _displayID, value); } }
        public string FirstName { get { return _firstName; } set { Set(ref _firstName, value); } }
        public string LastName { get { return _lastName; } set { Set(ref _lastName, value); } }
        public Gender Sex { get { return _sex; } set { Set(ref _sex, value); } }
        /// <summary>The date part only.</summary>
        public DateTime DateOfBirth { get { return _dateOfBirth; } set { Set(ref _dateOfBirth, value.Date); } }
        public string Notes { get { return _notes; } set { Set(ref _notes, value); } }

        /// <summary>"FirstName LastName", or the ID when there is no name.</summary>
        public string DisplayName
        {
            get
            {
                string name = (FirstName + " " + LastName).Trim();
                return name.Length > 0 ? name : DisplayID;
            }
        }

        /// <summary>Read on first use; a child without one gets a new, empty address.</summary>
        public Address Address
        {
            get
            {
                if (_address == null)
                    _address = _addressID.HasValue ? new Address(this, DAL.Core.Addresses.Get(_addressID.Value).Rows[0]) : new Address(this);
                return _address;
            }
        }

        /// <summary>Oldest first; add new visits with AddVisit to keep that order.</summary>
        public BaseDataList<Visit> Visits
        {
            get
            {
                if (_visits == null)
                {
                    _visits = new BaseDataList<Visit>();
                    if (State != DataState.Created)
                        foreach (DataRow row in DAL.Core.Visits.GetList(ChildID).Rows)
                            _visits.Add(new Visit(this, row));
                }
                return _visits;
            }
        }

        /// <summary>Puts the visit before the first one dated later; stored by ApplyDataChanges.</summary>
        public void AddVisit(Visit visit)
        {
            int i = 0;
            while (i < Visits.Count && Visits[i].Date <= visit.Date)
                i++;
            Visits.Insert(i, visit);
        }

        /// <summary>The stored children, ordered by last and first name.</summary>
        public static BaseDataList<Child> GetAllChildren()
        {
            BaseDataList<Child> children = new BaseDataList<Child>();
            foreach (DataRow row in DAL.Core.Children.GetList().Rows)
                children.Add(new Child(row));
            return children;
        }

        /// <summary>The next free number: the highest numeric ID of the stored children + 1, or 1.</summary>
        public static string GetNewDisplayID()
        {
            int max = 0, id;
            foreach (DataRow row in DAL.Core.Children.GetList().Rows)
                if (int.TryParse(Convert.ToString(row["DisplayID"]), out id) && id > max)
                    max = id;
            return (max + 1).ToString();
        }

        private void Load(DataRow row)
        {
            ChildID = Convert.ToInt32(row["ChildID"]);
            _displayID = DBHelper.GetNullableString(row["DisplayID"]);
            _firstName = DBHelper.GetNullableString(row["FirstName"]);
            _lastName = DBHelper.GetNullableString(row["LastName"]);
            // The stored bit is 1 for male.
            _sex = Convert.ToBoolean(row["Sex"]) ? Gender.Male : Gender.Female;
            _dateOfBirth = Convert.ToDateTime(row["DateOfBirth"]);
            _notes = DBHelper.GetNullableString(row["Notes"]);
            _addressID = DBHelper.GetNullableInt(row["AddressID"]);
            LoadStored(row);
        }

        internal override void Insert(IDbTransaction trx)
        {
            ChildID = DAL.Core.Children.Add(trx, DisplayID, FirstName, LastName, Sex == Gender.Male, DateOfBirth, Address.AddressID, null, Notes, CreatedBy, LastUpdatedAt);
        }

        internal override void Update(IDbTransaction trx)
        {
            DAL.Core.Children.Update(trx, ChildID, DisplayID, FirstName, LastName, Sex == Gender.Male, DateOfBirth, Address.AddressID, null, Notes, LastUpdatedBy, LastUpdatedAt);
        }

        /// <summary>Deletes the visits and the address too.</summary>
        internal override void Delete(IDbTransaction trx)
        {
            DAL.Core.Children.Delete(trx, ChildID);
            DAL.Core.Addresses.DeleteOrphans(trx);
        }

        /// <summary>The stored fields; the visits and the address are read again on next use.</summary>
        internal override void Reload()
        {
            Load(DAL.Core.Children.Get(ChildID).Rows[0]);
            _visits = null;
            _address = null;
        }

        /// <summary>The address of a new or changed child first (a new one gets its AddressID), the child
        /// (a new one gets its ChildID), then its visits.</summary>
        internal override void Save(IDbTransaction trx)
        {
            if (State == DataState.Created || State == DataState.Modified)
                Address.Save(trx);
            base.Save(trx);
            if (State != DataState.Deleted && _visits != null)
                _visits.Save(trx);
        }

        internal override void AcceptChanges()
        {
            base.AcceptChanges();
            if (_visits != null)
                _visits.AcceptChanges();
            if (_address != null)
                _address.AcceptChanges();
        }
    }
}
