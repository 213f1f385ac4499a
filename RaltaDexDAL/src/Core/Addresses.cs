/*
 * Reads and writes rows of the Addresses table through DBHelper, keeping one SQL text per
 * operation in a private constant. Get, CountSearchResults and Search run on DBHelper's shared
 * connection without a transaction. Add, Update, Delete and DeleteOrphans run inside an
 * IDbTransaction the caller opened, so committing or rolling back is up to the caller. Values
 * reach the SQL as XParam objects whose names must match the @ markers, except in the two search
 * queries, where the search text is written into the SQL as a literal. Add returns the new
 * AddressID, which it reads right after the insert in the same transaction.
 */
using System;
using System.Data;

namespace RaltaDex.DAL.Core
{
    internal static class Addresses
    {
        private const string _GET = @"select AddressID, StreetInfo, Place, ZIP, District, Province, State, Country, SALBLevel1, SALBLevel2, PhoneNumber, Email, CreatedBy, LastUpdatedBy, LastUpdatedAt
from Addresses
where AddressID = @AddressID";

        /// <summary>
        /// Uses the same filter as _SEARCH, so the count equals the number of rows Search returns
        /// for the same text. With an empty search the pattern is '%%', which like matches against
        /// any non-null column. The last clause adds the rows in which all eight listed text
        /// columns are null.
        /// </summary>
        private const string _COUNTSEARCHRESULTS = @"select count(AddressID)
from Addresses
where StreetInfo like @Search or Place like @Search or ZIP like @Search
      or District like @Search or Province like @Search or State like @Search or Country like @Search
      or PhoneNumber like @Search or Email like @Search
      or (@Search = '%%' and StreetInfo is null and Place is null and District is null and province is null and State is null and country is null and PhoneNumber is null and Email is null)";

        /// <summary>
        /// Sorted from the broadest place column down to the street, with AddressID last so rows
        /// with equal address text still come back in a fixed order.
        /// </summary>
        private const string _SEARCH = @"select AddressID, StreetInfo, Place, ZIP, District, Province, State, Country, SALBLevel1, SALBLevel2, PhoneNumber, Email, CreatedBy, LastUpdatedBy, LastUpdatedAt
from Addresses
where StreetInfo like @Search or Place like @Search or ZIP like @Search
      or District like @Search or Province like @Search or State like @Search or Country like @Search
      or PhoneNumber like @Search or Email like @Search 
      or (@Search = '%%' and StreetInfo is null and Place is null and District is null and province is null and State is null and country is null and PhoneNumber is null and Email is null)
order by Country, State, Province, District, SALBLevel1, SALBLevel2, ZIP, Place, StreetInfo, AddressID asc";

        private const string _ADD = @"insert into Addresses (StreetInfo, Place, ZIP, District, Province, State, Country, SALBLevel1, SALBLevel2, PhoneNumber, Email, CreatedBy, LastUpdatedAt)
values (@StreetInfo, @Place, @ZIP, @District, @Province, @State, @Country, @SALBLevel1, @SALBLevel2, @PhoneNumber, @Email, @CreatedBy, @LastUpdatedAt)";

        private const string _UPDATE = @"update Addresses
set StreetInfo = @StreetInfo, Place = @Place, ZIP = @ZIP, District = @District, Province = @Province, State = @State, Country = @Country, SALBLevel1 = @SALBLevel1, SALBLevel2 = @SALBLevel2, PhoneNumber = @PhoneNumber, Email = @Email, LastUpdatedBy = @LastUpdatedBy, LastUpdatedAt = @LastUpdatedAt
where AddressID = @AddressID";

        private const string _DELETE = @"delete from Addresses
where AddressID = @AddressID";

        /// <summary>
        /// Removes each address that no Children row points to through AddressID; addresses that
        /// are still referenced stay.
        /// </summary>
        private const string _DELETEORPHANS = @"delete from Addresses
where not exists (select Children.AddressID from Children where Children.AddressID = Addresses.AddressID)";





        #region Public methods

        #region Select

        /// <summary>
        /// Returns a table with the _GET columns holding the matching row; an unknown ID gives a
        /// table with no rows.
        /// </summary>
        public static DataTable Get(int addressID)
        {
            XParam[] paras = new XParam[]
            {
                new XParamInt("@AddressID", addressID),
            };
            return DBHelper.ExecuteDataset(_GET, paras).Tables[0];
        }

        public static int CountSearchResults(string searchText)
        {
            // The search text is wrapped in '%...%' and each single quote is doubled, so the text
            // stays one SQL string literal. For example, O'Neil becomes '%O''Neil%', and null or
            // empty becomes '%%', which also turns on the all-null clause. A % or _ in the text
            // keeps its LIKE meaning. Every @Search marker is replaced, so no parameters are
            // passed.
            return (int)DBHelper.ExecuteScalar(_COUNTSEARCHRESULTS.Replace("@Search", "'%" + (searchText ?? string.Empty).Replace("'", "''") + "%'"), null);
        }

        public static DataTable Search(string searchText)
        {
            // Splices the text the same way as CountSearchResults; the empty XParam array adds no
            // parameters.
            return DBHelper.ExecuteDataset(_SEARCH.Replace("@Search", "'%" + (searchText ?? string.Empty).Replace("'", "''") + "%'"),
                new XParam[] { }).Tables[0];
        }

        #endregion Select


        #region Insert

        /// <summary>
        /// Each address field may be null and is then stored as DBNull; CreatedBy is passed without
        /// that conversion. LastUpdatedBy is not written on insert.
        /// </summary>
        public static int Add(IDbTransaction trx,
            string streetInfo, string place, string zip, string district, string province, string state, string country,
            string salbLevel1, string salbLevel2, string phoneNumber, string email, string createdBy, DateTime lastUpdatedAt)
        {
            XParam[] paras = new XParam[]
            {
                new XParamString("@StreetInfo", streetInfo, true),
                new XParamString("@Place", place, true),
                new XParamString("@ZIP", zip, true),
                new XParamString("@District", district, true),
                new XParamString("@Province", province, true),
                new XParamString("@State", state, true),
                new XParamString("@Country", country, true),
                new XParamString("@SALBLevel1", salbLevel1, true),
                new XParamString("@SALBLevel2", salbLevel2, true),
                new XParamString("@PhoneNumber", phoneNumber, true),
                new XParamString("@Email", email, true),
                new XParamString("@CreatedBy", createdBy),
                new XParamDateTime("@LastUpdatedAt", lastUpdatedAt)
            };
            DBHelper.ExecuteNonQuery(trx, _ADD, paras);
            // Must follow the insert on the same transaction: @@identity reports the last identity
            // value generated on that connection, which is the new AddressID.
            return DBHelper.GetDBIdentity(trx);
        }

        #endregion Insert


        #region Update

        /// <summary>
        /// Overwrites every column from the arguments, so a caller changing one field must pass the
        /// current values of all the others; CreatedBy keeps its stored value. An addressID that
        /// matches no row changes nothing and raises no error.
        /// </summary>
        public static void Update(IDbTransaction trx, int addressID,
            string streetInfo, string place, string zip, string district, string province, string state, string country,
            string salbLevel1, string salbLevel2, string phoneNumber, string email, string lastUpdatedBy, DateTime lastUpdatedAt)
        {
            XParam[] paras = new XParam[]
            {
                new XParamInt("@AddressID", addressID),
                new XParamString("@StreetInfo", streetInfo, true),
                new XParamString("@Place", place, true),
                new XParamString("@ZIP", zip, true),
                new XParamString("@District", district, true),
                new XParamString("@Province", province, true),
                new XParamString("@State", state, true),
                new XParamString("@Country", country, true),
                new XParamString("@SALBLevel1", salbLevel1, true),
                new XParamString("@SALBLevel2", salbLevel2, true),
                new XParamString("@PhoneNumber", phoneNumber, true),
                new XParamString("@Email", email, true),
                new XParamString("@LastUpdatedBy", lastUpdatedBy, true),
                new XParamDateTime("@LastUpdatedAt", lastUpdatedAt)
            };
            DBHelper.ExecuteNonQuery(trx, _UPDATE, paras);
        }

        #endregion Update


        #region Delete

        public static void Delete(IDbTransaction trx, int addressID)
        {
            XParam[] paras = new XParam[]
            {
                new XParamInt("@AddressID", addressID),
            };
            DBHelper.ExecuteNonQuery(trx, _DELETE, paras);
        }

        /// <summary>
        /// Runs inside the caller's transaction, so it can be undone together with the child
        /// changes made in that transaction.
        /// </summary>
        public static void DeleteOrphans(IDbTransaction trx)
        {
            DBHelper.ExecuteNonQuery(trx, _DELETEORPHANS, null);
        }

        #endregion Delete


        #endregion Public methods
    }
}
