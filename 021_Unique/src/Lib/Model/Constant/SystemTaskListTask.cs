namespace Unique.Lib.Model.Constant
{
    // <summary>Constants for the SystemTaskListTasks database table.</summary>
    public static class SystemTaskListTask
    {
        /// <summary>Database table name</summary>
        public const string TableName = "SystemTaskListTasks";

        /// <summary>Collection of field names</summary>
        public readonly static string[] Fields = new string[]
        {
            "GUID",
            "TaskGroupGUID",
            "Task_Name",
            "Task_Number",
            "Status",
            "Priority",
            "Completed",
            "Task_URL",
            "Task_Description",
            "UserGuid",
            "Assigned_To",
            "Open_Date",
            "Close_Date",
            "Revision_Date",
            "Due_Date",
            "Is_Reported"
        };

        /// <summary>Constants for the fields on the database table.</summary>
        public static class Field
        {
            /// <summary>Smart key.</summary>
            public const string GUID = "GUID";
            /// <summary>Smart key.</summary>
            public const string TaskGroupGUID = "TaskGroupGUID";
            /// <summary>Smart key.</summary>
            public const string Task_Name = "Task_Name";
            /// <summary>Smart key.</summary>
            public const string Task_Number = "Task_Number";
            /// <summary>Smart key.</summary>
            public const string Status = "Status";
            /// <summary>Smart key.</summary>
            public const string Priority = "Priority";
            /// <summary>Smart key.</summary>
            public const string Completed = "Completed";
            /// <summary>Smart key.</summary>
            public const string Task_URL = "Task_URL";
            /// <summary>Smart key.</summary>
            public const string Task_Description = "Task_Description";
            /// <summary>Smart key.</summary>
            public const string UserGuid = "UserGuid";
            /// <summary>Smart key.</summary>
            public const string Assigned_To = "Assigned_To";
            /// <summary>Smart key.</summary>
            public const string Open_Date = "Open_Date";
            /// <summary>Smart key.</summary>
            public const string Close_Date = "Close_Date";
            /// <summary>Smart key.</summary>
            public const string Revision_Date = "Revision_Date";
            /// <summary>Smart key.</summary>
            public const string Due_Date = "Due_Date";
            /// <summary>Smart key.</summary>
            public const string Is_Reported = "Is_Reported";
        }
    }
}
