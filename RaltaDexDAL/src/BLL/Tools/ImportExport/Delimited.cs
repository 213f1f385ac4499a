using System;
using System.Collections.Generic;
using System.Data;
using System.IO;
using System.Linq;
using System.Text;

namespace RaltaDex.BLL.Tools.ImportExport
{
    /// <summary>
    /// Reads delimited text files (tab- or semicolon-separated).
    /// </summary>
    public static class Delimited
    {
        /// <summary>
        /// One text column per field; with firstLineIsHeader the first line names the columns, else they are
        /// Column1, Column2... Blank lines are skipped; a field may be quoted ("a;b", "say ""yes""") within its line.
        /// A row with fewer fields leaves the rest empty; one with more raises ImportException (Structure).
        /// </summary>
        public static DataTable ParseFile(string fileName, char delimiter, bool firstLineIsHeader)
        {
            List<string[]> rows = File.ReadAllLines(fileName).Where(l => l.Trim().Length > 0).Select(l => Split(l, delimiter)).ToList();
            if (rows.Count == 0)
                throw new ImportException(ImportFailureType.Structure);
            DataTable table = new DataTable();
            for (int i = 0; i < rows[0].Length; i++)
                AddColumn(table, firstLineIsHeader ? rows[0][i] : "Column" + (i + 1));
            foreach (string[] row in rows.Skip(firstLineIsHeader ? 1 : 0))
            {
                if (row.Length > table.Columns.Count)
                    throw new ImportException(ImportFailureType.Structure);
                table.Rows.Add(row);
            }
            return table;
        }

        /// <summary>A text column; an empty or repeated name raises ImportException (InvalidField).</summary>
        internal static void AddColumn(DataTable table, string name)
        {
            name = name.Trim();
            if (name.Length == 0 || table.Columns.Contains(name))
                throw new ImportException(ImportFailureType.InvalidField, name);
            table.Columns.Add(name, typeof(string));
        }

        /// <summary>The value as one field of a delimited line: quoted when it holds the delimiter or a quote; line breaks become spaces.</summary>
        internal static string Quote(string value, char delimiter)
        {
            value = value.Replace("\r\n", " ").Replace('\r', ' ').Replace('\n', ' ');
            return value.IndexOf(delimiter) < 0 && value.IndexOf('"') < 0 ? value : "\"" + value.Replace("\"", "\"\"") + "\"";
        }

        private static string[] Split(string line, char delimiter)
        {
            List<string> fields = new List<string>();
            StringBuilder field = new StringBuilder();
            bool quoted = false;
            for (int i = 0; i < line.Length; i++)
            {
                char c = line[i];
                if (c == '"' && quoted && i + 1 < line.Length && line[i + 1] == '"')
                    field.Append(line[++i]);
                else if (c == '"' && (quoted || field.Length == 0))
                    quoted = !quoted;
                else if (c == delimiter && !quoted)
                {
                    fields.Add(field.ToString());
                    field.Clear();
                }
                else
                    field.Append(c);
            }
            fields.Add(field.ToString());
            return fields.ToArray();
        }
    }
}
