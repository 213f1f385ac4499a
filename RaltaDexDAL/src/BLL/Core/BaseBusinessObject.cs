using System;
using System.Data;
using RaltaDex.DAL;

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

        public DataState State { get; internal set; }
        public string CreatedBy { get; private set; }
        public string LastUpdatedBy { get; private set; }
        public DateTime LastUpdatedAt { get; private set; }

        /// <summary>Stores the change (insert, update or delete) in one transaction; the object is then Unchanged.</summary>
        public void ApplyDataChanges()
        {
            Apply(Save, AcceptChanges);
        }

        /// <summary>Reads the stored values back; the object is then Unchanged.</summary>
        public void DiscardDataChanges()
        {
            Reload();
            State = DataState.Unchanged;
        }

        /// <summary>Marks a stored object changed; a new one stays Created.</summary>
        public void SetModified()
        {
            if (State == DataState.Unchanged)
                State = DataState.Modified;
        }

        /// <summary>Writes a property's field and marks the object changed.</summary>
        protected void Set<T>(ref T field, T value)
        {
            field = value;
            OnChanged();
        }

        protected virtual void OnChanged()
        {
            SetModified();
        }

        /// <summary>Reads the audit columns of a stored row; the object is Unchanged.</summary>
        protected void LoadStored(DataRow row)
        {
            CreatedBy = DBHelper.GetNullableString(row["CreatedBy"]);
            LastUpdatedBy = DBHelper.GetNullableString(row["LastUpdatedBy"]);
            LastUpdatedAt = Convert.ToDateTime(row["LastUpdatedAt"]);
            State = DataState.Unchanged;
        }

        internal abstract void Insert(IDbTransaction trx);
        internal abstract void Update(IDbTransaction trx);
        internal abstract void Delete(IDbTransaction trx);
        internal abstract void Reload();

        /// <summary>Writes the change inside the caller's transaction; the state is kept until AcceptChanges.</summary>
        internal virtual void Save(IDbTransaction trx)
        {
            switch (State)
            {
                case DataState.Created:
                    CreatedBy = Environment.UserName;
                    LastUpdatedAt = DateTime.Now;
                    Insert(trx);
                    break;
                case DataState.Modified:
                    LastUpdatedBy = Environment.UserName;
                    LastUpdatedAt = DateTime.Now;
                    Update(trx);
                    break;
                case DataState.Deleted:
                    Delete(trx);
                    break;
            }
        }

        /// <summary>Called once the transaction is committed.</summary>
        internal virtual void AcceptChanges()
        {
            State = DataState.Unchanged;
        }

        /// <summary>Runs save in a new transaction, rolled back on error, and accept after the commit.</summary>
        internal static void Apply(Action<IDbTransaction> save, Action accept)
        {
            IDbConnection con;
            IDbTransaction trx = DBHelper.GetNewTransaction(out con);
            try
            {
                save(trx);
                trx.Commit();
            }
            catch
            {
                trx.Rollback();
                throw;
            }
            accept();
        }
    }
}
