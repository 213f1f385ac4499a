using System.Collections;
using System.Collections.Generic;
using System.Data;
using Lists = RaltaDex.DAL.Reference.GeographicalData;

namespace RaltaDex.BLL.Reference
{
    /// <summary>
    /// The address reference lists of states, provinces and districts.
    /// </summary>
    public static class GeographicalData
    {
        public enum DataType
        {
            State,
            Province,
            District
        }

        private static readonly Dictionary<DataType, List<string>> _cache = new Dictionary<DataType, List<string>>();

        /// <summary>The names of a list; read once and kept when useCache and Database.CacheReferenceData are on.</summary>
        public static IList GetAll(DataType dataType, bool useCache)
        {
            useCache = useCache && Database.CacheReferenceData;
            List<string> names;
            if (useCache && _cache.TryGetValue(dataType, out names))
                return names;
            names = new List<string>();
            foreach (DataRow row in Lists.GetList(ToTable(dataType)).Rows)
                names.Add((string)row["Name"]);
            if (useCache)
                _cache[dataType] = names;
            return names;
        }

        public static void ClearAll(DataType dataType)
        {
            _cache.Remove(dataType);
            ReferenceFile.Run(trx => Lists.DeleteAll(trx, ToTable(dataType)));
        }

        /// <summary>Adds the names of a file, one a line; a name already in the list is kept once.</summary>
        public static void LoadFromFile(DataType dataType, string fileName)
        {
            _cache.Remove(dataType);
            ReferenceFile.Load(fileName, 1, (trx, f) => Lists.AddOrUpdate(trx, ToTable(dataType), f[0]));
        }

        /// <summary>The DAL's type, whose name is the table's.</summary>
        private static Lists.DataType ToTable(DataType dataType)
        {
            return dataType == DataType.State ? Lists.DataType.States
                : dataType == DataType.Province ? Lists.DataType.Provinces : Lists.DataType.Districts;
        }
    }
}
