/*
 * Holds the table name and three field names for links between standard buttons and route
 * partitions, given both as the ordered Fields array and as Field constants.
 */
namespace Unique.Lib.Model.Constant
{
    public static class CiscoRoutePartitionStandardButtonAssociation
    {
        public const string TableName = "CiscoRoutePartitionStandardButtonAssociation";
        public static readonly string[] Fields = new string[] { "GUID", "StandardButtonGuid", "CiscoRoutePartitionGuid" };
        public static class Field
        {
            public const string GUID = "GUID";
            public const string StandardButtonGuid = "StandardButtonGuid";
            /// <summary>
            /// Uses the same Guid casing as StandardButtonGuid. Other tables spell the same button
            /// column StandardButtonGUID.
            /// </summary>
            public const string CiscoRoutePartitionGuid = "CiscoRoutePartitionGuid";
        }
    }
}
