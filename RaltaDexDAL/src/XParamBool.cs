/*
 * Carries a boolean command value. A nullable instance turns null into DBNull; otherwise the
 * boolean itself goes to the command, and a null there throws InvalidOperationException from
 * .Value.
 */
namespace RaltaDex.DAL
{
    internal class XParamBool : XParam
    {
        private readonly bool? _value;

        public XParamBool(string name, bool? value, bool isNullable) : base(name, isNullable)
        {
            this._value = value;
        }
        public XParamBool(string name, bool? value) : this(name, value, false) { }

        public override object ValueToDB()
        {
            if (_isNullable && _value == null) return System.DBNull.Value;
            else return _value.Value;
        }

    }
}
