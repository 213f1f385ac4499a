using System;
using System.Data;
using RaltaDex.BLL.Core.Data;

namespace RaltaDex.BLL.Core
{
    /// <summary>
    /// One visit of a child: the date and the measures taken.
    /// </summary>
    public class Visit : BaseBusinessObject
    {
        public Visit(Child child) { throw new NotImplementedException("Individual assessment (IA): children, their visits, the visit dialog and options"); }

        public DateTime Date { get; set; }
        public decimal? Weight { get; set; }
        public decimal? Height { get; set; }
        public bool IsRecumbent { get; set; }
        public bool HasOedema { get; set; }
        public string Notes { get; set; }
        public AdditionalData AdditionalData { get; set; }

        public AnthropometricResult AnthroResult { get { throw new NotImplementedException("Individual assessment (IA): children, their visits, the visit dialog and options"); } }

        internal override void Insert(IDbTransaction trx) { throw new NotImplementedException("Individual assessment (IA): children, their visits, the visit dialog and options"); }
        internal override void Update(IDbTransaction trx) { throw new NotImplementedException("Individual assessment (IA): children, their visits, the visit dialog and options"); }
        internal override void Delete(IDbTransaction trx) { throw new NotImplementedException("Individual assessment (IA): children, their visits, the visit dialog and options"); }
        internal override void Reload() { throw new NotImplementedException("Individual assessment (IA): children, their visits, the visit dialog and options"); }
    }
}
