/*
 * Read-only view of one SerialPropDO whose Name and Value are read straight from the data object;
 * the constructors are private and internal, so only code in this assembly creates instances.
 */
namespace IxteNix.Serials
{
    public class SerialProperty
    {
        private SAMServices.SAMClient.SerialPropDO _do;

        public const string NameCTE = "$$CTE";
        public const string NameCTM = "$$CTM";
        public const string NameCTN = "$$CTN";

        private SerialProperty()
        {
        }
        internal SerialProperty(SAMServices.SAMClient.SerialPropDO dataobject)
        {
            _do = dataobject;
        }

        public string Name
        {
            get { return _do.Name; }
        }
        public string Value
        {
            get { return _do.Value; }
        }

    }
}
