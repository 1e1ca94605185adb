/*
 * Holds the table name and six field names for gateway members, as the ordered Fields array and as
 * matching Field constants.
 */
namespace Unique.Lib.Model.Constant
{
    public static class CiscoGatewayMember
    {
        /// <summary>
        /// The table name uses underscores, so it does not match the class name. Callers must use
        /// this constant rather than build the name from the type.
        /// </summary>
        public const string TableName = "Cisco_Gateway_Member";
        public static readonly string[] Fields = new string[] { "GUID", "CiscoGatewayGuid", "Slot", "Subunit", "Port", "CucmMemberId" };
        public static class Field
        {
            public const string GUID = "GUID";
            public const string CiscoGatewayGuid = "CiscoGatewayGuid";
            public const string Slot = "Slot";
            public const string Subunit = "Subunit";
            public const string Port = "Port";
            public const string CucmMemberId = "CucmMemberId";
        }
    }
}
