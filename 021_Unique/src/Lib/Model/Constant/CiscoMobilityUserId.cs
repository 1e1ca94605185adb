/*
 * Holds the table name and three field names (GUID, SwitchGUID, Mobility_User_Id), given both as
 * the ordered Fields array and as Field constants.
 */
namespace Unique.Lib.Model.Constant
{
    public static class CiscoMobilityUserId
    {
        public const string TableName = "CiscoMobilityUserId";
        public static readonly string[] Fields = new string[] { "GUID", "SwitchGUID", "Mobility_User_Id" };
        public static class Field
        {
            public const string GUID = "GUID";
            public const string SwitchGUID = "SwitchGUID";
            public const string Mobility_User_Id = "Mobility_User_Id";
        }
    }
}
