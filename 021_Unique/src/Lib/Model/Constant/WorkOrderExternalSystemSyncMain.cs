/*
 * Holds the name WorkOrderExternalSystemSyncMain and seven field names, from GUID to Description,
 * as the Fields array and as matching Field constants in the same order.
 */
namespace Unique.Lib.Model.Constant
{
    public static class WorkOrderExternalSystemSyncMain
    {
        public const string TableName = "WorkOrderExternalSystemSyncMain";
        /// <summary>
        /// Index 0 is GUID and index 6 is Description.
        /// </summary>
        public static readonly string[] Fields = new[] { "GUID", "System_Name", "System_Type", "URL", "User_Name", "Password", "Description" };

        public static class Field
        {
            public const string GUID = "GUID";
            public const string System_Name = "System_Name";
            public const string System_Type = "System_Type";
            public const string URL = "URL";
            public const string User_Name = "User_Name";
            public const string Password = "Password";
            public const string Description = "Description";
        }
    }
}
