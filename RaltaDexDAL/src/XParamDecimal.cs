/*
 * Carries a decimal command value. A nullable instance sends DBNull for null; a non-nullable one
 * holding null throws InvalidOperationException from .Value.
 */
namespace RaltaDex.DAL
{
    internal class XParamDecimal : XParam
    {
        private readonly decimal? _value;

        public XParamDecimal(string name, decimal? value, bool isNullable) : base(name, isNullable)
        {
            this._value = value;
        }
        public XParamDecimal(string name, decimal? value) : this(name, value, false) { }

        public override object ValueToDB()
        {
            if (_isNullable && _value == null) return System.DBNull.Value;
            else return _value.Value;
        }

    }
}
