using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Globalization;
using RaltaDex.DAL.Reference;

namespace RaltaDex.BLL.Reference
{
    /// <summary>
    /// The administrative boundaries of the countries: first-level units and the second-level units within them.
    /// </summary>
    public static class SALB
    {
        public static void ClearAll()
        {
            Level1.Cache.Clear();
            Level2.Cache.Clear();
            ReferenceFile.Run(trx =>
            {
                SALBLevel2.DeleteAll(trx);
                SALBLevel1.DeleteAll(trx);
            });
        }

        /// <summary>
        /// Reads the boundaries of a file of lines "ISO3Code;Level1Name;Level2Name", for the countries given;
        /// a code that none of them has stores nothing and throws an ArgumentException.
        /// </summary>
        public static void LoadSALBFromFile(string fileName, List<Country> countries)
        {
            Level1.Cache.Clear();
            Level2.Cache.Clear();
            ReferenceFile.Load(fileName, 3, (trx, f) =>
            {
                Country country = countries.Find(c => string.Equals(c.ISO3Code, f[0], StringComparison.OrdinalIgnoreCase));
                if (country == null)
                    throw new ArgumentException(string.Format("{0}: the country {1} is not loaded.", fileName, f[0]));
                SALBLevel2.Add(trx, SALBLevel1.Add(trx, country.CountryID, f[1]), f[2]);
            });
        }

        public class Level1
        {
            internal static readonly Dictionary<int, IList> Cache = new Dictionary<int, IList>();

            public string Level1ID { get; set; }
            public string Name { get; set; }

            /// <summary>A country's first-level units by name; kept when useCache and Database.CacheReferenceData are on.</summary>
            public static IList GetBoundaries(int countryID, bool useCache)
            {
                useCache = useCache && Database.CacheReferenceData;
                IList list;
                if (useCache && Cache.TryGetValue(countryID, out list))
                    return list;
                List<Level1> items = new List<Level1>();
                foreach (DataRow row in SALBLevel1.GetList(countryID).Rows)
                    items.Add(new Level1 { Level1ID = Convert.ToString(row["Level1ID"], CultureInfo.InvariantCulture), Name = (string)row["Name"] });
                if (useCache)
                    Cache[countryID] = items;
                return items;
            }
        }

        public class Level2
        {
            internal static readonly Dictionary<int, IList> Cache = new Dictionary<int, IList>();

            public string Level2ID { get; set; }
            public string Name { get; set; }

            /// <summary>
            /// The second-level units of the first-level unit whose Level1ID is level1ID (its text), by name;
            /// kept when useCache and Database.CacheReferenceData are on.
            /// </summary>
            public static IList GetBoundaries(int countryID, string level1ID, bool useCache)
            {
                useCache = useCache && Database.CacheReferenceData;
                int id = int.Parse(level1ID, CultureInfo.InvariantCulture);
                IList list;
                if (useCache && Cache.TryGetValue(id, out list))
                    return list;
                List<Level2> items = new List<Level2>();
                foreach (DataRow row in SALBLevel2.GetList(id).Rows)
                    items.Add(new Level2 { Level2ID = Convert.ToString(row["Level2ID"], CultureInfo.InvariantCulture), Name = (string)row["Name"] });
                if (useCache)
                    Cache[id] = items;
                return items;
            }
        }
    }
}
