namespace Unique.Lib.Model.Constant
{
    // <summary>Constants for the SystemTaskListGroups database table.</summary>
    public static class SystemTaskListGroup
    {
        /// <summary>Database table name</summary>
        public const string TableName = "SystemTaskListGroups";

        /// <summary>Collection of field names</summary>
        public readonly static string[] Fields = new string[]
        {
            "GUID",
            "Task_Group_Name"
        };

        /// <summary>Constants for the fields on the database table.</summary>
        public static class Field
        {
            /// <summary>Smart key.</summary>
            public const string GUID = "GUID";
            /// <summary>Smart key.</summary>
            public const string Task_Group_Name = "Task_Group_Name";
        }
    }
}
