using System;
using System.Data;

namespace RaltaDex.BLL.Tools.ImportExport
{
    /// <summary>
    /// Reads the data files of other survey programs: .rec and .dbf files.
    /// </summary>
    public static class External
    {
        public static DataTable ParseRECFile(string fileName) { throw new NotImplementedException("NS import and export of surveys"); }
        public static DataTable ParseDBFFile(string fileName) { throw new NotImplementedException("NS import and export of surveys"); }
    }
}
