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

        public override string ValueToDBString()
        {
            if (_isNullable && _value == null) return ("NULL");
            else return (_value.Value.ToString(DBHelper.DBNUMBERFORMAT));
        }

    }
}
