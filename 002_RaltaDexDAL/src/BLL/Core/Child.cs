using System;
using System.Data;

namespace RaltaDex.BLL.Core
{
    /// <summary>
    /// A child followed by individual assessment, with its visits ordered by date.
    /// </summary>
    public class Child : BaseBusinessObject
    {
        public DateTime DateOfBirth { get; set; }
        public BaseDataList<Visit> Visits { get; private set; }

        public string DisplayName { get { throw new NotImplementedException("Individual assessment (IA): children, their visits, the visit dialog and options"); } }

        internal override void Insert(IDbTransaction trx) { throw new NotImplementedException("Individual assessment (IA): children, their visits, the visit dialog and options"); }
        internal override void Update(IDbTransaction trx) { throw new NotImplementedException("Individual assessment (IA): children, their visits, the visit dialog and options"); }
        internal override void Delete(IDbTransaction trx) { throw new NotImplementedException("Individual assessment (IA): children, their visits, the visit dialog and options"); }
        internal override void Reload() { throw new NotImplementedException("Individual assessment (IA): children, their visits, the visit dialog and options"); }
    }
}
