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

        /// <summary>
        /// The value that the command's parameter of this name carries: DBNull for a null, the
        /// 'yyyyMMdd HH:mm:ss' text for a date.
        /// </summary>
        public abstract object ValueToDB();
    }
}
