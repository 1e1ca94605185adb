/*
 * Holds the table name and seven field names for gateway unit data, as the ordered Fields array
 * and as matching Field constants.
 */
namespace Unique.Lib.Model.Constant
{
    public static class CiscoGatewayUnitDatum
    {
        /// <summary>
        /// The table name is plural ("CiscoGatewayUnitData") while the class name is singular. Use
        /// this constant, not the class name, when naming the table.
        /// </summary>
        public const string TableName = "CiscoGatewayUnitData";
        public static readonly string[] Fields = new string[] { "GUID", "CiscoGatewayGuid", "UnitIndex", "Unit_Product_Name", "SubUnitIndex", "Subunit_Product_Name", "SubunitBeginningPort" };
        public static class Field
        {
            public const string GUID = "GUID";
            /// <summary>
            /// Same column name and string as CiscoGatewayMember.Field.CiscoGatewayGuid.
            /// </summary>
            public const string CiscoGatewayGuid = "CiscoGatewayGuid";
            public const string UnitIndex = "UnitIndex";
            public const string Unit_Product_Name = "Unit_Product_Name";
            public const string SubUnitIndex = "SubUnitIndex";
            public const string Subunit_Product_Name = "Subunit_Product_Name";
            public const string SubunitBeginningPort = "SubunitBeginningPort";
        }
    }
}
