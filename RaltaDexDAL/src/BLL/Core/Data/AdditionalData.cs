using System;
using System.Collections.Generic;
using System.Linq;
using System.Xml.Linq;

namespace RaltaDex.BLL.Core.Data
{
    /// <summary>
    /// The values of the additional variables of a record or a visit.
    /// </summary>
    public class AdditionalData
    {
        /// <summary>Empty values for the variables the definition lists.</summary>
        public AdditionalData(List<VariableDescriptor> definition)
        {
            Definition = definition;
            Variables = new List<Variable>();
            if (definition != null)
                foreach (VariableDescriptor descriptor in definition)
                    Variables.Add(new Variable(descriptor));
        }

        /// <summary>One variable per descriptor, in the definition's order.</summary>
        public List<Variable> Variables { get; private set; }

        internal List<VariableDescriptor> Definition { get; private set; }

        /// <summary>The values set, by variable name, as XML text; null when none is set.</summary>
        internal string GetXML()
        {
            if (Variables.All(v => v.Value == null))
                return null;
            return new XElement("AdditionalData", Variables.Where(v => v.Value != null)
                .Select(v => new XElement("Variable", new XAttribute("Name", v.Descriptor.Name), v.Value))).ToString(SaveOptions.DisableFormatting);
        }

        /// <summary>Reads the values GetXML wrote into the variables of the same name; a value no longer of the variable's type is left empty.</summary>
        internal void SetXML(string xml)
        {
            if (string.IsNullOrEmpty(xml))
                return;
            foreach (XElement e in XElement.Parse(xml).Elements())
            {
                Variable v = Variables.Find(x => x.Descriptor.Name == (string)e.Attribute("Name"));
                try
                {
                    if (v != null)
                        v.Value = Parse(e, v.Descriptor.DataType);
                }
                catch (FormatException) { }
            }
        }

        private static object Parse(XElement e, VariableType type)
        {
            switch (type)
            {
                case VariableType.Number: return (decimal)e;
                case VariableType.Date: return (DateTime)e;
                case VariableType.YesNo: return (bool)e;
                default: return e.Value;
            }
        }
    }
}
