using System;
using System.IO;
using System.Xml.Linq;

namespace RaltaDex.BLL.Tools
{
    /// <summary>
    /// The program's log, kept as an XML file: RaltaDex/Log.xml in the user's application-data folder.
    /// </summary>
    public static class XMLLog
    {
        public enum LogLevel
        {
            Information,
            Warning,
            Error
        }

        /// <summary>The log file, beside the settings in the user's application-data folder.</summary>
        public static string FileName
        {
            get { return Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "RaltaDex", "Log.xml"); }
        }

        /// <summary>Adds one Entry element (time, level, message) to the log file.</summary>
        public static void Log(DateTime time, LogLevel level, string message)
        {
            Directory.CreateDirectory(Path.GetDirectoryName(FileName));
            XElement log = File.Exists(FileName) ? XElement.Load(FileName) : new XElement("Log");
            log.Add(new XElement("Entry", new XAttribute("Time", time.ToString("s")), new XAttribute("Level", level), message));
            log.Save(FileName);
        }
    }
}
