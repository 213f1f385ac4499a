using System;
using System.Collections.Generic;

namespace RaltaDex.BLL.Reference
{
    /// <summary>
    /// A country of the address reference list.
    /// </summary>
    public class Country
    {
        public int CountryID { get; set; }
        public string ISO3Code { get; set; }
        public string Name { get; set; }

        public static List<Country> GetCountries(bool useCache) { throw new NotImplementedException("Settings dialog and the address reference data"); }
        public static void ClearCountries() { throw new NotImplementedException("Settings dialog and the address reference data"); }
        public static void LoadCountriesFromFile(string fileName) { throw new NotImplementedException("Settings dialog and the address reference data"); }
    }
}
