/*
 * Names the OrgTCOAssoc table and its three columns twice, once as an ordered array and once as
 * named constants, so callers can refer to them without retyping the strings.
 */
namespace Unique.Lib.Model.Constant
{
    public static class OrgTCOAssoc
    {
        public const string TableName = "OrgTCOAssoc";
        public static readonly string[]Fields = new string[]
        {
            "GUID",
            "OrgGUID",
            "TCOGUID",
        } ;

        public static class Field
        {
            public const string GUID = "GUID";
            public const string OrgGUID = "OrgGUID";
            public const string TCOGUID = "TCOGUID";
        }
    }
}
