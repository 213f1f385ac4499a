namespace RaltaDex.BLL.Core.Data
{
    /// <summary>
    /// One additional variable of a record or a visit, with its value.
    /// </summary>
    public class Variable
    {
        internal Variable(VariableDescriptor descriptor)
        {
            Descriptor = descriptor;
        }

        public VariableDescriptor Descriptor { get; private set; }

        /// <summary>A string, decimal, DateTime or bool as Descriptor.DataType says; null when empty.</summary>
        public object Value { get; set; }
    }
}
