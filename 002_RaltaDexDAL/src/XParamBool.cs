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

        public override string ValueToDBString()
        {
            if (_isNullable && _value == null) return ("NULL");
            else
            {
                if (_value.Value == false) return ("0");
                else return ("1");
            }
        }

    }
}
