using System;
using System.Data;

namespace RaltaDex.BLL.Tools.ImportExport
{
    /// <summary>
    /// Reads delimited text files (tab- or semicolon-separated).
    /// </summary>
    public static class Delimited
    {
        /// <summary>One column per field; with firstLineIsHeader the first line names the columns.</summary>
        public static DataTable ParseFile(string fileName, char delimiter, bool firstLineIsHeader) { throw new NotImplementedException("NS import and export of surveys"); }
    }
}
