using System;
using System.Collections;
using System.Collections.Generic;

namespace RaltaDex.BLL.Reference
{
    /// <summary>
    /// The administrative boundaries of the countries: first-level units and the second-level units within them.
    /// </summary>
    public static class SALB
    {
        public static void ClearAll() { throw new NotImplementedException("Settings dialog and the address reference data"); }
        /// <summary>Reads the boundaries of a file, for the countries given.</summary>
        public static void LoadSALBFromFile(string fileName, List<Country> countries) { throw new NotImplementedException("Settings dialog and the address reference data"); }

        public class Level1
        {
            public string Level1ID { get; set; }
            public string Name { get; set; }

            public static IList GetBoundaries(int countryID, bool useCache) { throw new NotImplementedException("Settings dialog and the address reference data"); }
        }

        public class Level2
        {
            public string Level2ID { get; set; }
            public string Name { get; set; }

            public static IList GetBoundaries(int countryID, string level1ID, bool useCache) { throw new NotImplementedException("Settings dialog and the address reference data"); }
        }
    }
}
