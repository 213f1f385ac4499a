using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Reflection;

namespace RaltaDex.BLL.Core
{
    /// <summary>
    /// A list of business objects that remembers the removed ones, so that ApplyDataChanges stores
    /// the additions, changes and deletions of all of them.
    /// </summary>
    public class BaseDataList<T> : IEnumerable<T> where T : BaseBusinessObject
    {
        private readonly List<T> _items = new List<T>();
        private readonly List<T> _removed = new List<T>();

        public BaseDataList() { }

        public int Count { get { return _items.Count; } }
        public T this[int index] { get { return _items[index]; } }

        public void Add(T item) { _items.Add(item); }
        public void Insert(int index, T item) { _items.Insert(index, item); }
        public bool Contains(T item) { return _items.Contains(item); }

        /// <summary>Removes the item, shifting the later ones down by one, and marks it to be deleted.</summary>
        public void RemoveWithDelete(T item)
        {
            _items.Remove(item);
            // An item never stored has nothing to delete.
            if (item.State == BaseBusinessObject.DataState.Created)
                return;
            item.State = BaseBusinessObject.DataState.Deleted;
            _removed.Add(item);
        }

        /// <summary>Stores every addition, change and deletion made in the list, in one transaction.</summary>
        public void ApplyDataChanges()
        {
            BaseBusinessObject.Apply(Save, AcceptChanges);
        }

        /// <summary>The first item whose property of that name equals the value, or null.</summary>
        public T SmartFind(string propertyName, object value)
        {
            PropertyInfo property = typeof(T).GetProperty(propertyName);
            return _items.Find(item => Equals(property.GetValue(item, null), value));
        }

        public T[] ToArray() { return _items.ToArray(); }

        public IEnumerator<T> GetEnumerator() { return _items.GetEnumerator(); }
        IEnumerator IEnumerable.GetEnumerator() { return GetEnumerator(); }

        internal void Save(IDbTransaction trx)
        {
            foreach (T item in _removed)
                item.Save(trx);
            foreach (T item in _items)
                item.Save(trx);
        }

        internal void AcceptChanges()
        {
            foreach (T item in _removed)
                item.AcceptChanges();
            _removed.Clear();
            foreach (T item in _items)
                item.AcceptChanges();
        }
    }
}
