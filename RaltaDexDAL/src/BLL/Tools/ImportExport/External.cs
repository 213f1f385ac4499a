using System;
using System.Collections.Generic;
using System.Data;
using System.IO;
using System.Linq;
using System.Text;

namespace RaltaDex.BLL.Tools.ImportExport
{
    /// <summary>
    /// Reads the data files of other survey programs: .rec and .dbf files. Every column is text, values trimmed.
    /// </summary>
    public static class External
    {
        // One character per byte, as both formats store their text.
        private static readonly Encoding _latin1 = Encoding.GetEncoding(28591);

        /// <summary>
        /// Reads an EpiInfo REC data file in its plain common layout:
        /// - line 1 starts with the number of fields (the rest of the line is ignored);
        /// - one line per field: its name (one word), then the integers question x, question y, question colour,
        ///   entry x, entry y, field type and field length (the rest is ignored); a field of length 0 is a label
        ///   without data;
        /// - then the records: the values side by side in the fields' order, each padded to its field length,
        ///   cut into lines of up to 78 characters each ended by '!' ('?' ends the lines of a deleted record,
        ///   which is skipped; '^' those of a verified one). A Ctrl-Z end-of-file mark is ignored.
        /// A wrong header raises ImportException (Structure, or InvalidField for a field line), as does a
        /// record cut short (Structure).
        /// </summary>
        public static DataTable ParseRECFile(string fileName)
        {
            string[] lines = File.ReadAllLines(fileName, _latin1);
            string[] head = lines.Length > 0 ? Words(lines[0]) : new string[0];
            int count;
            if (head.Length == 0 || !int.TryParse(head[0], out count) || count <= 0 || lines.Length <= count)
                throw new ImportException(ImportFailureType.Structure);
            DataTable table = new DataTable();
            List<int> lengths = new List<int>();
            for (int i = 1; i <= count; i++)
            {
                string[] words = Words(lines[i]);
                int length;
                if (words.Length < 8 || !int.TryParse(words[7], out length) || length < 0)
                    throw new ImportException(ImportFailureType.InvalidField, words.FirstOrDefault());
                if (length == 0)
                    continue;
                Delimited.AddColumn(table, words[0]);
                lengths.Add(length);
            }
            int recordLength = lengths.Sum();
            StringBuilder record = new StringBuilder();
            bool deleted = false;
            foreach (string line in lines.Skip(count + 1).Where(l => l.Trim(' ', '\x1A').Length > 0))
            {
                char end = line[line.Length - 1];
                if ("!?^".IndexOf(end) < 0)
                    throw new ImportException(ImportFailureType.Structure);
                record.Append(line, 0, line.Length - 1);
                deleted |= end == '?';
                if (record.Length < recordLength)
                    continue;
                if (!deleted)
                    table.Rows.Add(Values(record.ToString(), 0, lengths, (s, i, n) => s.Substring(i, n)));
                record.Clear();
                deleted = false;
            }
            if (record.Length > 0)
                throw new ImportException(ImportFailureType.Structure);
            return table;
        }

        /// <summary>
        /// Reads a dBASE III table: a 32-byte header (record count at byte 4, header length at 8 and record
        /// length at 10, little-endian), 32-byte field descriptors (name in 11 bytes, length at byte 16) ended
        /// by 0x0D, then fixed-length records each starting with '*' (deleted, skipped) or ' '.
        /// Dates (type D) stay as their yyyyMMdd text. A header or a file too short raises ImportException (Structure).
        /// </summary>
        public static DataTable ParseDBFFile(string fileName)
        {
            byte[] b = File.ReadAllBytes(fileName);
            if (b.Length < 33)
                throw new ImportException(ImportFailureType.Structure);
            int count = BitConverter.ToInt32(b, 4), headerLength = BitConverter.ToUInt16(b, 8), recordLength = BitConverter.ToUInt16(b, 10);
            if (count < 0 || headerLength > b.Length || headerLength + (long)count * recordLength > b.Length)
                throw new ImportException(ImportFailureType.Structure);
            DataTable table = new DataTable();
            List<int> lengths = new List<int>();
            int p = 32;
            for (; p + 32 <= headerLength && b[p] != 0x0D; p += 32)
            {
                Delimited.AddColumn(table, _latin1.GetString(b, p, 11).Split('\0')[0]);
                lengths.Add(b[p + 16]);
            }
            if (p >= headerLength || b[p] != 0x0D || lengths.Sum() + 1 != recordLength)
                throw new ImportException(ImportFailureType.Structure);
            for (int r = 0; r < count; r++)
            {
                int start = headerLength + r * recordLength;
                if (b[start] != '*')
                    table.Rows.Add(Values<byte[]>(b, start + 1, lengths, _latin1.GetString));
            }
            return table;
        }

        private static string[] Words(string line)
        {
            return line.Split((char[])null, StringSplitOptions.RemoveEmptyEntries);
        }

        // The trimmed fields of a record that starts at start, one after the other.
        private static object[] Values<T>(T record, int start, List<int> lengths, Func<T, int, int, string> read)
        {
            object[] values = new object[lengths.Count];
            for (int f = 0; f < lengths.Count; start += lengths[f++])
                values[f] = read(record, start, lengths[f]).Trim(' ', '\0');
            return values;
        }
    }
}
