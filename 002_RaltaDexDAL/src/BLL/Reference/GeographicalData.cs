using System;
using System.Collections;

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

        public static IList GetAll(DataType dataType, bool useCache) { throw new NotImplementedException("Settings dialog and the address reference data"); }
        public static void ClearAll(DataType dataType) { throw new NotImplementedException("Settings dialog and the address reference data"); }
        public static void LoadFromFile(DataType dataType, string fileName) { throw new NotImplementedException("Settings dialog and the address reference data"); }
    }
}
