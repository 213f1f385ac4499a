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

        public ImportFailureType FailureType { get; private set; }
    }

    /// <summary>
    /// A row of an imported file that could not be read completely.
    /// </summary>
    public class ImportFieldError
    {
    }
}
