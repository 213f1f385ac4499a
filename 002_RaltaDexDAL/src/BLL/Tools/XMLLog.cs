using System;

namespace RaltaDex.BLL.Tools
{
    /// <summary>
    /// The program's log, kept as an XML file.
    /// </summary>
    public static class XMLLog
    {
        public enum LogLevel
        {
            Information,
            Warning,
            Error
        }

        public static void Log(DateTime time, LogLevel level, string message) { throw new NotImplementedException("Nutritional survey (NS): surveys and their records"); }
    }
}
