/*
 * Gives the GeneralTaskSimpleList table name and its thirty columns. Fields fixes the order, and
 * the nested Field class gives one constant per column, equal in value and order. The first eight
 * columns are text such as General_Task_Type, Organization_Path and the subscriber's names. The
 * last twenty-two are the columns of GeneralTaskMain in its order, so TaskTypeGUID and
 * General_Task_Type both appear here.
 */
namespace Unique.Lib.Model.Constant
{
    public static class GeneralTaskSimpleList
    {
        public const string TableName = "GeneralTaskSimpleList";

        /// <summary>
        /// The descriptive columns come first, so GUID sits at index 8, while in every other
        /// GeneralTask class GUID is at index 0.
        /// </summary>
        public static readonly string[] Fields = {
            "General_Task_Type",
            "General_Task_Status",
            "Organization_Name",
            "Organization_Path",
            "Site",
            "Subscriber_First_Name",
            "Subscriber_Last_Name",
            "Subscriber_Email_Address",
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
            public const string General_Task_Type = "General_Task_Type";
            public const string General_Task_Status = "General_Task_Status";
            public const string Organization_Name = "Organization_Name";
            /// <summary>
            /// Organization_Path is named only in this class among these constant classes.
            /// </summary>
            public const string Organization_Path = "Organization_Path";
            public const string Site = "Site";
            public const string Subscriber_First_Name = "Subscriber_First_Name";
            public const string Subscriber_Last_Name = "Subscriber_Last_Name";
            public const string Subscriber_Email_Address = "Subscriber_Email_Address";
            public const string GUID = "GUID";
            public const string Task_Name = "Task_Name";
            public const string SiteGUID = "SiteGUID";
            public const string Task_Subject = "Task_Subject";
            public const string Priority_Number = "Priority_Number";
            public const string Open_Date = "Open_Date";
            public const string Due_Date = "Due_Date";
            public const string Close_Date = "Close_Date";
            /// <summary>
            /// TaskTypeGUID and TaskStatusGUID, at indexes 16 and 17, sit in the same list as the
            /// text columns General_Task_Type and General_Task_Status at 0 and 1, so both forms of
            /// type and status can be read from one row.
            /// </summary>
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
