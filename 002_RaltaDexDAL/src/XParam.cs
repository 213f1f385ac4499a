namespace RaltaDex.DAL
{
    internal abstract class XParam
    {
        protected readonly string _name;
        protected readonly bool _isNullable;


        public XParam(string name, bool isNullable)
        {
            _name = name;
            _isNullable = isNullable;
        }

        public string Name
        {
            get { return _name; }
        }
        public bool IsNullable
        {
            get { return _isNullable; }
        }

        public abstract string ValueToDBString();
    }
}
