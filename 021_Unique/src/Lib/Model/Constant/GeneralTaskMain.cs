/*
 * Holds the General_Task_Main table name and its twenty-two columns. Fields keeps them in order,
 * and the nested Field class holds the same strings as separate constants. A task's type and
 * status appear only as TaskTypeGUID and TaskStatusGUID, while GeneralTaskType and
 * GeneralTaskStatus each pair a GUID column with a text column.
 */
namespace Unique.Lib.Model.Constant
{
    public static class GeneralTaskMain
    {
        /// <summary>
        /// The table name has underscores and the class name has none, so it cannot be built from
        /// the class name; read it from this constant.
        /// </summary>
        public const string TableName = "General_Task_Main";

        /// <summary>
        /// GeneralTaskSimpleList repeats these twenty-two names in this exact order after eight
        /// extra columns, so index i here is index i + 8 there; Task_Name, at 1 here, is at 9
        /// there.
        /// </summary>
        public static readonly string[] Fields = {
            "GUID",
            "Task_Name",
            "SiteGUID",
            "Task_Subject",
            "Priority_Number",
            "Open_Date",
            "Due_Date",
            "Close_Date",
            "TaskTypeGUID",
            "TaskStatusGUID",
            "Estimated_Hours_To_Complete",
            "Estimated_Days_To_Complete",
            "OrganizationGUID",
            "SubscriberGUID",
            "General_Task_Misc_1",
            "General_Task_Misc_2",
            "General_Task_Misc_3",
            "General_Task_Misc_4",
            "General_Task_Misc_5",
            "Task_Description",
            "Vendor_Award_Date",
            "Delivery_Date"
        };

        public static class Field
        {
            public const string GUID = "GUID";
            public const string Task_Name = "Task_Name";
            public const string SiteGUID = "SiteGUID";
            public const string Task_Subject = "Task_Subject";
            public const string Priority_Number = "Priority_Number";
            public const string Open_Date = "Open_Date";
            public const string Due_Date = "Due_Date";
            public const string Close_Date = "Close_Date";
            public const string TaskTypeGUID = "TaskTypeGUID";
            public const string TaskStatusGUID = "TaskStatusGUID";
            public const string Estimated_Hours_To_Complete = "Estimated_Hours_To_Complete";
            public const string Estimated_Days_To_Complete = "Estimated_Days_To_Complete";
            public const string OrganizationGUID = "OrganizationGUID";
            public const string SubscriberGUID = "SubscriberGUID";
            public const string General_Task_Misc_1 = "General_Task_Misc_1";
            public const string General_Task_Misc_2 = "General_Task_Misc_2";
            public const string General_Task_Misc_3 = "General_Task_Misc_3";
            public const string General_Task_Misc_4 = "General_Task_Misc_4";
            public const string General_Task_Misc_5 = "General_Task_Misc_5";
            public const string Task_Description = "Task_Description";
            public const string Vendor_Award_Date = "Vendor_Award_Date";
            public const string Delivery_Date = "Delivery_Date";
        }
    }
}
