using System;
using System.Collections.Generic;
using System.Linq;
using System.Xml.Linq;

namespace RaltaDex.BLL.Core.Data
{
    /// <summary>The kinds of value an additional variable holds.</summary>
    public enum VariableType
    {
        Text,
        Number,
        Date,
        YesNo
    }

    /// <summary>
    /// The definition of one additional variable: its name and the kind of value it holds.
    /// A list of them defines the additional data of a survey's records or of the visits.
    /// </summary>
    public class VariableDescriptor
    {
        public string Name { get; set; }
        public VariableType DataType { get; set; }

        /// <summary>A definition as XML text; null for null.</summary>
        internal static string ListToXML(List<VariableDescriptor> definition)
        {
            if (definition == null)
                return null;
            return new XElement("AdditionalDataDef", definition.Select(d => new XElement("Variable",
                new XAttribute("Name", d.Name), new XAttribute("DataType", d.DataType)))).ToString(SaveOptions.DisableFormatting);
        }

        /// <summary>The definition ListToXML wrote; an empty one for null or empty text.</summary>
        internal static List<VariableDescriptor> ListFromXML(string xml)
        {
            if (string.IsNullOrEmpty(xml))
                return new List<VariableDescriptor>();
            return XElement.Parse(xml).Elements().Select(e => new VariableDescriptor
            {
                Name = (string)e.Attribute("Name"),
                DataType = (VariableType)Enum.Parse(typeof(VariableType), (string)e.Attribute("DataType"))
            }).ToList();
        }
    }
}
