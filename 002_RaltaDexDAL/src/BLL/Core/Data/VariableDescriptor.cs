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
    }
}
