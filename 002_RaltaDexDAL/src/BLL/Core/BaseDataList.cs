using System;
using System.Collections;
using System.Collections.Generic;

namespace RaltaDex.BLL.Core
{
    /// <summary>
    /// A list of business objects that remembers the removed ones, so that ApplyDataChanges stores
    /// the additions, changes and deletions of all of them.
    /// </summary>
    public class BaseDataList<T> : IEnumerable<T> where T : BaseBusinessObject
    {
        public BaseDataList() { }

        public int Count { get { throw new NotImplementedException("Nutritional survey (NS): surveys and their records"); } }
        public T this[int index] { get { throw new NotImplementedException("Nutritional survey (NS): surveys and their records"); } }

        public void Add(T item) { throw new NotImplementedException("Nutritional survey (NS): surveys and their records"); }
        public bool Contains(T item) { throw new NotImplementedException("Nutritional survey (NS): surveys and their records"); }
        /// <summary>Removes the item, shifting the later ones down by one, and marks it to be deleted.</summary>
        public void RemoveWithDelete(T item) { throw new NotImplementedException("Nutritional survey (NS): surveys and their records"); }
        /// <summary>Stores every addition, change and deletion made in the list.</summary>
        public void ApplyDataChanges() { throw new NotImplementedException("Nutritional survey (NS): surveys and their records"); }
        /// <summary>The first item whose property of that name equals the value, or null.</summary>
        public T SmartFind(string propertyName, object value) { throw new NotImplementedException("Nutritional survey (NS): surveys and their records"); }
        public T[] ToArray() { throw new NotImplementedException("Nutritional survey (NS): surveys and their records"); }

        public IEnumerator<T> GetEnumerator() { throw new NotImplementedException("Nutritional survey (NS): surveys and their records"); }
        IEnumerator IEnumerable.GetEnumerator() { return GetEnumerator(); }
    }
}
