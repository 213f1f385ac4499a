using System;
using System.Collections.Generic;
using System.Data;
using RaltaDex.DAL.Reference;

namespace RaltaDex.BLL.Reference
{
    /// <summary>
    /// A country of the address reference list.
    /// </summary>
    public class Country
    {
        private static List<Country> _cache;

        public int CountryID { get; set; }
        public string ISO3Code { get; set; }
        public string Name { get; set; }

        /// <summary>The countries by name; read once and kept when useCache and Database.CacheReferenceData are on.</summary>
        public static List<Country> GetCountries(bool useCache)
        {
            useCache = useCache && Database.CacheReferenceData;
            if (useCache && _cache != null)
                return _cache;
            List<Country> list = new List<Country>();
            foreach (DataRow row in Countries.GetList().Rows)
                list.Add(new Country { CountryID = Convert.ToInt32(row["CountryID"]), ISO3Code = (string)row["ISO3Code"], Name = (string)row["Name"] });
            if (useCache)
                _cache = list;
            return list;
        }

        /// <summary>Deletes the countries, except those that SALB boundaries refer to.</summary>
        public static void ClearCountries()
        {
            _cache = null;
            ReferenceFile.Run(Countries.DeleteAll);
        }

        /// <summary>Adds the countries of a file of lines "ISO3Code;Name"; a known code gets the new name.</summary>
        public static void LoadCountriesFromFile(string fileName)
        {
            _cache = null;
            ReferenceFile.Load(fileName, 2, (trx, f) => Countries.AddOrUpdate(trx, f[0], f[1]));
        }
    }
}
