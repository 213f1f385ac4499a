using System;

namespace RaltaDex.BLL.Core
{
    /// <summary>
    /// The base of the stored business objects: keeps whether the object is new, changed or to be deleted
    /// and writes that change to the database.
    /// </summary>
    public abstract class BaseBusinessObject
    {
        public enum DataState
        {
            /// <summary>Created in memory, not yet stored.</summary>
            Created,
            Unchanged,
            Modified,
            Deleted
        }

        public DataState State { get; protected set; }

        public void ApplyDataChanges() { throw new NotImplementedException("Nutritional survey (NS): surveys and their records"); }
        public void DiscardDataChanges() { throw new NotImplementedException("Nutritional survey (NS): surveys and their records"); }
        public void SetModified() { throw new NotImplementedException("Nutritional survey (NS): surveys and their records"); }
    }
}
