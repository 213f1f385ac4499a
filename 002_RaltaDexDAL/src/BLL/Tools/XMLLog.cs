using System;
using System.IO;
using System.Xml;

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

        private static string FileName
        {
            get { return Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "RaltaDex", "Log.xml"); }
        }

        /// <summary>Appends an entry &lt;Entry Time=".." Level="..">message&lt;/Entry> to the log.</summary>
        public static void Log(DateTime time, LogLevel level, string message)
        {
            XmlDocument doc = new XmlDocument();
            if (File.Exists(FileName))
                doc.Load(FileName);
            else
                doc.AppendChild(doc.CreateElement("Log"));
            XmlElement entry = doc.CreateElement("Entry");
            entry.SetAttribute("Time", time.ToString("s"));
            entry.SetAttribute("Level", level.ToString());
            entry.InnerText = message;
            doc.DocumentElement.AppendChild(entry);
            Directory.CreateDirectory(Path.GetDirectoryName(FileName));
            doc.Save(FileName);
        }
    }
}
