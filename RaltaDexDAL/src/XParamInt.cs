/*
 * Carries an int command value. A nullable instance sends DBNull for null; a non-nullable one
 * holding null throws InvalidOperationException from .Value.
 */
namespace RaltaDex.DAL
{
    internal class XParamInt : XParam
    {
        private readonly int? _value;

        public XParamInt(string name, int? value, bool isNullable) : base(name, isNullable)
        {
            this._value = value;
        }
        public XParamInt(string name, int? value) : this(name, value, false) { }

        public override object ValueToDB()
        {
            if (_isNullable && _value == null) return System.DBNull.Value;
            else return _value.Value;
        }

    }
}
