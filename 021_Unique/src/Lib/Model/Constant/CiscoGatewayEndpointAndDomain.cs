/*
 * Holds the name strings for the "CiscoGatewayEndpointAndDomain" table: its table name and seven
 * field names. The names appear twice, once in order in the Fields array and once as separate
 * Field constants. Unlike most sibling tables, there is no GUID field, and the list starts with
 * CiscoPhoneGuid.
 */
namespace Unique.Lib.Model.Constant
{
    public static class CiscoGatewayEndpointAndDomain
    {
        public const string TableName = "CiscoGatewayEndpointAndDomain";
        /// <summary>
        /// Holds the same seven strings in the same order as the Field constants. Nothing links the
        /// two lists, so a field that is added or renamed has to be changed in both.
        /// </summary>
        public static readonly string[] Fields = new string[] { "CiscoPhoneGuid", "Gateway_Domain", "Endpoint_Name", "Description", "Unit_Product_Name", "Subunit_Product_Name", "Port_Information" };
        public static class Field
        {
            public const string CiscoPhoneGuid = "CiscoPhoneGuid";
            public const string Gateway_Domain = "Gateway_Domain";
            public const string Endpoint_Name = "Endpoint_Name";
            public const string Description = "Description";
            public const string Unit_Product_Name = "Unit_Product_Name";
            public const string Subunit_Product_Name = "Subunit_Product_Name";
            public const string Port_Information = "Port_Information";
        }
    }
}
