/*
 * Supplies the ControlNumberBillingAssoc name and four field-name constants, with Fields listing
 * all four in declaration order.
 */
namespace Unique.Lib.Model.Constant
{
    public static class ControlNumberBillingAssoc
    {
        public const string TableName = "ControlNumberBillingAssoc";

        public static readonly string[] Fields = new string[]
        {
            Field.GUID
            ,Field.TCOGUID
            ,Field.OrgGUID
            ,Field.BACGUID
        };
        public static class Field
        {
            /// <summary>
            /// Each value is spelled exactly like its identifier, so TCOGUID yields the string
            /// "TCOGUID".
            /// </summary>
            public const string GUID = "GUID";
            public const string TCOGUID = "TCOGUID";
            public const string OrgGUID = "OrgGUID";
            public const string BACGUID = "BACGUID";
        }
        
    }
}
