using System;
using System.Collections.Generic;

namespace RaltaDex.BLL.Core.Data
{
    /// <summary>
    /// The values of the additional variables of a record or a visit.
    /// </summary>
    public class AdditionalData
    {
        /// <summary>Empty values for the variables the definition lists.</summary>
        public AdditionalData(List<VariableDescriptor> definition) { throw new NotImplementedException("Nutritional survey (NS): surveys and their records"); }
    }
}
