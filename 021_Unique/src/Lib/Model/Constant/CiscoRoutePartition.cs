/*
 * Holds the table name and five field names for route partitions, as the ordered Fields array and
 * as matching Field constants. The CucmGuidString column name matches the one in CiscoOwnerUserId.
 */
namespace Unique.Lib.Model.Constant
{
    public static class CiscoRoutePartition
    {
        public const string TableName = "CiscoRoutePartition";
        /// <summary>
        /// Holds five entries; Name and Description come after the two Guid-style columns.
        /// </summary>
        public static readonly string[] Fields = new string[] { "GUID", "SwitchGUID", "CucmGuidString", "Name", "Description" };
        public static class Field
        {
            public const string GUID = "GUID";
            public const string SwitchGUID = "SwitchGUID";
            public const string CucmGuidString = "CucmGuidString";
            public const string Name = "Name";
            public const string Description = "Description";
        }
    }
}
