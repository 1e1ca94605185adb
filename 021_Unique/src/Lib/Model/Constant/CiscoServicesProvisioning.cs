/*
 * Holds the table name and three field names (GUID, SwitchGUID, Services_Provisioning), given both
 * as the ordered Fields array and as Field constants.
 */
namespace Unique.Lib.Model.Constant
{
    public static class CiscoServicesProvisioning
    {
        public const string TableName = "CiscoServicesProvisioning";
        public static readonly string[] Fields = new string[] { "GUID", "SwitchGUID", "Services_Provisioning" };
        public static class Field
        {
            public const string GUID = "GUID";
            public const string SwitchGUID = "SwitchGUID";
            public const string Services_Provisioning = "Services_Provisioning";
        }
    }
}
