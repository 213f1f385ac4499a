namespace RaltaDex.BLL.Core.Data
{
    /// <summary>
    /// One additional variable of a record or a visit, with its value.
    /// </summary>
    public class Variable
    {
    }
}
