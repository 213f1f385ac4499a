using System;

namespace RaltaDex.BLL.Tools.ImportExport
{
    /// <summary>Why a file could not be imported.</summary>
    public enum ImportFailureType
    {
        Unknown,
        Structure,
        MissingField,
        InvalidField
    }

    /// <summary>
    /// Thrown when a file cannot be imported.
    /// </summary>
    public class ImportException : Exception
    {
        public ImportException(ImportFailureType failureType)
        {
            FailureType = failureType;
        }

        /// <summary>An import failure about one field (column) of the file.</summary>
        public ImportException(ImportFailureType failureType, string fieldName) : this(failureType)
        {
            FieldName = fieldName;
        }

        public ImportFailureType FailureType { get; private set; }
        /// <summary>The field missing or invalid; null for other failures.</summary>
        public string FieldName { get; private set; }
    }

    /// <summary>
    /// A row of an imported file that could not be read completely.
    /// </summary>
    public class ImportFieldError
    {
        public ImportFieldError(int line, string field)
        {
            Line = line;
            Field = field;
        }

        /// <summary>The row's number among the file's data rows, the first being 1.</summary>
        public int Line { get; private set; }
        /// <summary>The survey field whose value could not be converted.</summary>
        public string Field { get; private set; }
    }
}
