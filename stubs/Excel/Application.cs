// Stand-in for the spreadsheet program (Microsoft Excel), which this machine lacks: the automation object that
// Utils.OpenExcel creates with CreateObject("Excel.Application") to show a written report. It opens nothing;
// it keeps the name of the last file handed to it.
using System.Runtime.InteropServices;

namespace Excel
{
    [ProgId("Excel.Application")]
    public class Application
    {
        /// <summary>The file of the last Workbooks.Open call, in any instance.</summary>
        public static string LastOpenedFile { get; internal set; }

        public Workbooks Workbooks { get; } = new Workbooks();
        public bool Visible { get; set; }
    }

    public class Workbooks
    {
        public object Open(string fileName)
        {
            Application.LastOpenedFile = fileName;
            return null;
        }
    }
}
