/*
 * Holds one child's address fields and writes them through the DAL address calls inside a caller's
 * transaction. Every property setter goes through Set, and the OnChanged override marks both this
 * address and its owning child as changed. Loading from a row fills the fields directly and then
 * marks the object Unchanged.
 */
using System;
using System.Data;
using RaltaDex.DAL;

namespace RaltaDex.BLL.Core
{
    /// <summary>
    /// A child's address, stored with its child; a change to it marks the child changed.
    /// </summary>
    public class Address : BaseBusinessObject
    {
        private readonly Child _child;
        private string _streetInfo, _place, _zip, _district, _province, _state, _country, _salbLevel1, _salbLevel2, _phoneNumber, _email;

        /// <summary>
        /// A new address keeps the default State, Created, so Save inserts it and CreatedBy is
        /// filled then.
        /// </summary>
        internal Address(Child child)
        {
            _child = child;
        }

        /// <summary>
        /// An address read from a stored row; Load leaves it Unchanged.
        /// </summary>
        internal Address(Child child, DataRow row)
        {
            _child = child;
            Load(row);
        }

        internal int AddressID { get; private set; }
        public string StreetInfo { get { return _streetInfo; } set { Set(ref _streetInfo, value); } }
        public string Place { get { return _place; } set { Set(ref _place, value); } }
        public string ZIP { get { return _zip; } set { Set(ref _zip, value); } }
        public string District { get { return _district; } set { Set(ref _district, value); } }
        public string Province { get { return _province; } set { Set(ref _province, value); } }
        /// <summary>The State column (State is the object's data state).</summary>
        public string StateName { get { return _state; } set { Set(ref _state, value); } }
        public string Country { get { return _country; } set { Set(ref _country, value); } }
        public string SALBLevel1 { get { return _salbLevel1; } set { Set(ref _salbLevel1, value); } }
        public string SALBLevel2 { get { return _salbLevel2; } set { Set(ref _salbLevel2, value); } }
        public string PhoneNumber { get { return _phoneNumber; } set { Set(ref _phoneNumber, value); } }
        public string Email { get { return _email; } set { Set(ref _email, value); } }

        /// <summary>
        /// base.OnChanged marks this address Modified unless it is still Created; the owning child
        /// is then marked too.
        /// </summary>
        protected override void OnChanged()
        {
            base.OnChanged();
            _child.SetModified();
        }

        /// <summary>
        /// Fields are assigned directly, not through the setters, so loading marks neither the
        /// address nor the child. LoadStored must come last because it resets State to Unchanged.
        /// </summary>
        private void Load(DataRow row)
        {
            AddressID = Convert.ToInt32(row["AddressID"]);
            _streetInfo = DBHelper.GetNullableString(row["StreetInfo"]);
            _place = DBHelper.GetNullableString(row["Place"]);
            _zip = DBHelper.GetNullableString(row["ZIP"]);
            _district = DBHelper.GetNullableString(row["District"]);
            _province = DBHelper.GetNullableString(row["Province"]);
            _state = DBHelper.GetNullableString(row["State"]);
            _country = DBHelper.GetNullableString(row["Country"]);
            _salbLevel1 = DBHelper.GetNullableString(row["SALBLevel1"]);
            _salbLevel2 = DBHelper.GetNullableString(row["SALBLevel2"]);
            _phoneNumber = DBHelper.GetNullableString(row["PhoneNumber"]);
            _email = DBHelper.GetNullableString(row["Email"]);
            LoadStored(row);
        }

        /// <summary>
        /// The key returned by the insert goes into AddressID, which Update, Delete and Reload then
        /// use. Save sets CreatedBy and LastUpdatedAt just before this call.
        /// </summary>
        internal override void Insert(IDbTransaction trx)
        {
            AddressID = DAL.Core.Addresses.Add(trx, StreetInfo, Place, ZIP, District, Province, StateName, Country, SALBLevel1, SALBLevel2, PhoneNumber, Email, CreatedBy, LastUpdatedAt);
        }

        internal override void Update(IDbTransaction trx)
        {
            DAL.Core.Addresses.Update(trx, AddressID, StreetInfo, Place, ZIP, District, Province, StateName, Country, SALBLevel1, SALBLevel2, PhoneNumber, Email, LastUpdatedBy, LastUpdatedAt);
        }

        internal override void Delete(IDbTransaction trx)
        {
            DAL.Core.Addresses.Delete(trx, AddressID);
        }

        /// <summary>
        /// Rereads the stored row by AddressID, so unsaved edits are replaced. An empty result
        /// makes Rows[0] throw.
        /// </summary>
        internal override void Reload()
        {
            Load(DAL.Core.Addresses.Get(AddressID).Rows[0]);
        }
    }
}
