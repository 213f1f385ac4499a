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

        public override string ValueToDBString()
        {
            if (_isNullable && _value == null) return ("NULL");
            else return (_value.Value.ToString(DBHelper.DBNUMBERFORMAT));
        }

    }
}
