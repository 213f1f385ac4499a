using System;
using System.Data;
using System.IO;
using RaltaDex.BLL.Core;

namespace RaltaDex.BLL.Reference
{
    /// <summary>
    /// Reads a reference data file: one entry a line, fields separated by ';', empty lines skipped.
    /// All lines are stored in one transaction; a line with a wrong field count or an empty field
    /// stores nothing and throws a FormatException naming the line.
    /// </summary>
    internal static class ReferenceFile
    {
        public static void Load(string fileName, int fieldCount, Action<IDbTransaction, string[]> add)
        {
            string[] lines = File.ReadAllLines(fileName);
            Run(trx =>
            {
                for (int i = 0; i < lines.Length; i++)
                {
                    if (lines[i].Trim().Length == 0)
                        continue;
                    string[] fields = fieldCount == 1 ? new[] { lines[i] } : lines[i].Split(';');
                    for (int f = 0; f < fields.Length; f++)
                        fields[f] = fields[f].Trim();
                    if (fields.Length != fieldCount || Array.IndexOf(fields, string.Empty) >= 0)
                        throw new FormatException(string.Format("{0}, line {1}: {2} field(s) separated by ';' expected.", fileName, i + 1, fieldCount));
                    add(trx, fields);
                }
            });
        }

        /// <summary>Runs work in a transaction of its own, rolled back on error.</summary>
        public static void Run(Action<IDbTransaction> work)
        {
            BaseBusinessObject.Apply(work, delegate { });
        }
    }
}
