/*
 * Carries a string command value. A nullable instance sends DBNull for null, while a non-nullable
 * one passes a null string through as null rather than DBNull.
 */
using System;


namespace RaltaDex.DAL
{
    internal class XParamString : XParam
    {
        private readonly string _value;

        public XParamString(string name, string value, bool isNullable) : base(name, isNullable)
        {
            this._value = value;
        }
        public XParamString(string name, string value) : this(name, value, false) { }

        public override object ValueToDB()
        {
            if (_isNullable && _value == null) return DBNull.Value;
            else return _value;
        }

    }
}
