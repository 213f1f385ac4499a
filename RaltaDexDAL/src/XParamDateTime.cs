/*
 * Carries a date and time as invariant text: a four-digit year, two-digit month and day, a space
 * and a 24-hour time to whole seconds, so fractions of a second are dropped. A nullable instance
 * sends DBNull for null.
 */
using System;


namespace RaltaDex.DAL
{
    internal class XParamDateTime : XParam
    {
        private readonly DateTime? _value;

        public XParamDateTime(string name, DateTime? value, bool isNullable) : base(name, isNullable)
        {
            this._value = value;
        }
        public XParamDateTime(string name, DateTime? value) : this(name, value, false) { }

        public override object ValueToDB()
        {
            if (_isNullable && _value == null) return DBNull.Value;
            else return _value.Value.ToString("yyyyMMdd HH:mm:ss", DBHelper.DBDATETIMEFORMAT);
        }

    }
}
