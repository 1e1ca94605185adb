/*
 * Names the GeneralTaskNoteList table and its twenty-seven columns. Fields fixes the column order,
 * and the nested Field class gives each name as a constant of equal value, in that same order.
 * Five note columns, from Note_Date_and_Time to Note_Category, sit between Site and
 * Priority_Number, and the rest are task columns, with type and status given as text rather than
 * GUIDs.
 */
namespace Unique.Lib.Model.Constant
{
    public static class GeneralTaskNoteList
    {
        public const string TableName = "GeneralTaskNoteList";

        /// <summary>
        /// Unlike GeneralTaskAccountHistory, this list has no OrganizationGUID or SubscriberGUID;
        /// of the organization, only Organization_Name is present.
        /// </summary>
        public static readonly string[] Fields = {
            "GUID",
            "Task_Name",
            "SiteGUID",
            "Site",
            "Note_Date_and_Time",
            "Author",
            "Note_Text",
            "Note_Subject",
            "Note_Category",
            "Priority_Number",
            "Task_Subject",
            "Open_Date",
            "Due_Date",
            "Close_Date",
            "General_Task_Type",
            "General_Task_Status",
            "Estimated_Hours_To_Complete",
            "Estimated_Days_To_Complete",
            "Organization_Name",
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
            public const string Site = "Site";
            /// <summary>
            /// Note_Date_and_Time keeps the lower-case "and" in both the identifier and the value,
            /// unlike the capitalised words around it.
            /// </summary>
            public const string Note_Date_and_Time = "Note_Date_and_Time";
            public const string Author = "Author";
            public const string Note_Text = "Note_Text";
            public const string Note_Subject = "Note_Subject";
            public const string Note_Category = "Note_Category";
            /// <summary>
            /// Priority_Number starts the run of task columns that GeneralTaskOrderList also ends
            /// with, in the same order, through Delivery_Date.
            /// </summary>
            public const string Priority_Number = "Priority_Number";
            public const string Task_Subject = "Task_Subject";
            public const string Open_Date = "Open_Date";
            public const string Due_Date = "Due_Date";
            public const string Close_Date = "Close_Date";
            public const string General_Task_Type = "General_Task_Type";
            public const string General_Task_Status = "General_Task_Status";
            public const string Estimated_Hours_To_Complete = "Estimated_Hours_To_Complete";
            public const string Estimated_Days_To_Complete = "Estimated_Days_To_Complete";
            public const string Organization_Name = "Organization_Name";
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
