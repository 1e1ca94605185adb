/*
 * Names the GeneralTaskOrderList table and its sixty-one columns. Fields fixes their order, and
 * the nested Field class repeats each name as a constant with the same value, in the same order.
 * The list opens with GUID, Task_Name, SiteGUID and Site, then three order columns and thirty-six
 * Order_Trouble columns. It closes with the eighteen task columns that GeneralTaskNoteList also
 * ends with, in the same order.
 */
namespace Unique.Lib.Model.Constant
{
    public static class GeneralTaskOrderList
    {
        public const string TableName = "GeneralTaskOrderList";

        /// <summary>
        /// The Order_Trouble block runs from index 7 (Order_Trouble_Open_Date) to 42
        /// (Order_Trouble_Misc_30), so Order_Trouble_Misc_n sits at index n + 12; for example
        /// Misc_1 is at 13. Priority_Number is at 43 and Delivery_Date at 60.
        /// </summary>
        public static readonly string[] Fields = {
            "GUID",
            "Task_Name",
            "SiteGUID",
            "Site",
            "Order_or_Ticket",
            "Alternate_Order_Number",
            "Is_Trouble_Ticket",
            "Order_Trouble_Open_Date",
            "Order_Trouble_Due_Date",
            "Order_Trouble_Close_Date",
            "Order_Trouble_Category",
            "Order_Trouble_Portal_Request",
            "Order_Trouble_Description",
            "Order_Trouble_Misc_1",
            "Order_Trouble_Misc_2",
            "Order_Trouble_Misc_3",
            "Order_Trouble_Misc_4",
            "Order_Trouble_Misc_5",
            "Order_Trouble_Misc_6",
            "Order_Trouble_Misc_7",
            "Order_Trouble_Misc_8",
            "Order_Trouble_Misc_9",
            "Order_Trouble_Misc_10",
            "Order_Trouble_Misc_11",
            "Order_Trouble_Misc_12",
            "Order_Trouble_Misc_13",
            "Order_Trouble_Misc_14",
            "Order_Trouble_Misc_15",
            "Order_Trouble_Misc_16",
            "Order_Trouble_Misc_17",
            "Order_Trouble_Misc_18",
            "Order_Trouble_Misc_19",
            "Order_Trouble_Misc_20",
            "Order_Trouble_Misc_21",
            "Order_Trouble_Misc_22",
            "Order_Trouble_Misc_23",
            "Order_Trouble_Misc_24",
            "Order_Trouble_Misc_25",
            "Order_Trouble_Misc_26",
            "Order_Trouble_Misc_27",
            "Order_Trouble_Misc_28",
            "Order_Trouble_Misc_29",
            "Order_Trouble_Misc_30",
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

        /// <summary>
        /// Sixty-one constants, one per Fields entry; a column added to Fields needs its constant
        /// here at the matching place so the two lists keep the same order.
        /// </summary>
        public static class Field
        {
            public const string GUID = "GUID";
            public const string Task_Name = "Task_Name";
            public const string SiteGUID = "SiteGUID";
            public const string Site = "Site";
            /// <summary>
            /// Order_or_Ticket, Alternate_Order_Number and Is_Trouble_Ticket are the only order
            /// columns without the Order_Trouble_ prefix, so a match on that prefix alone misses
            /// them.
            /// </summary>
            public const string Order_or_Ticket = "Order_or_Ticket";
            public const string Alternate_Order_Number = "Alternate_Order_Number";
            public const string Is_Trouble_Ticket = "Is_Trouble_Ticket";
            /// <summary>
            /// These order dates are separate columns from Open_Date, Due_Date and Close_Date
            /// further down; Order_Trouble_Open_Date and Open_Date name different fields, so choose
            /// by prefix.
            /// </summary>
            public const string Order_Trouble_Open_Date = "Order_Trouble_Open_Date";
            public const string Order_Trouble_Due_Date = "Order_Trouble_Due_Date";
            public const string Order_Trouble_Close_Date = "Order_Trouble_Close_Date";
            public const string Order_Trouble_Category = "Order_Trouble_Category";
            public const string Order_Trouble_Portal_Request = "Order_Trouble_Portal_Request";
            public const string Order_Trouble_Description = "Order_Trouble_Description";
            /// <summary>
            /// Thirty numbered Order_Trouble_Misc columns, 1 to 30, kept apart from the five
            /// General_Task_Misc columns; the two sets share no names, so Misc_1 of one never
            /// stands for Misc_1 of the other.
            /// </summary>
            public const string Order_Trouble_Misc_1 = "Order_Trouble_Misc_1";
            public const string Order_Trouble_Misc_2 = "Order_Trouble_Misc_2";
            public const string Order_Trouble_Misc_3 = "Order_Trouble_Misc_3";
            public const string Order_Trouble_Misc_4 = "Order_Trouble_Misc_4";
            public const string Order_Trouble_Misc_5 = "Order_Trouble_Misc_5";
            public const string Order_Trouble_Misc_6 = "Order_Trouble_Misc_6";
            public const string Order_Trouble_Misc_7 = "Order_Trouble_Misc_7";
            public const string Order_Trouble_Misc_8 = "Order_Trouble_Misc_8";
            public const string Order_Trouble_Misc_9 = "Order_Trouble_Misc_9";
            public const string Order_Trouble_Misc_10 = "Order_Trouble_Misc_10";
            public const string Order_Trouble_Misc_11 = "Order_Trouble_Misc_11";
            public const string Order_Trouble_Misc_12 = "Order_Trouble_Misc_12";
            public const string Order_Trouble_Misc_13 = "Order_Trouble_Misc_13";
            public const string Order_Trouble_Misc_14 = "Order_Trouble_Misc_14";
            public const string Order_Trouble_Misc_15 = "Order_Trouble_Misc_15";
            public const string Order_Trouble_Misc_16 = "Order_Trouble_Misc_16";
            public const string Order_Trouble_Misc_17 = "Order_Trouble_Misc_17";
            public const string Order_Trouble_Misc_18 = "Order_Trouble_Misc_18";
            public const string Order_Trouble_Misc_19 = "Order_Trouble_Misc_19";
            public const string Order_Trouble_Misc_20 = "Order_Trouble_Misc_20";
            public const string Order_Trouble_Misc_21 = "Order_Trouble_Misc_21";
            public const string Order_Trouble_Misc_22 = "Order_Trouble_Misc_22";
            public const string Order_Trouble_Misc_23 = "Order_Trouble_Misc_23";
            public const string Order_Trouble_Misc_24 = "Order_Trouble_Misc_24";
            public const string Order_Trouble_Misc_25 = "Order_Trouble_Misc_25";
            public const string Order_Trouble_Misc_26 = "Order_Trouble_Misc_26";
            public const string Order_Trouble_Misc_27 = "Order_Trouble_Misc_27";
            public const string Order_Trouble_Misc_28 = "Order_Trouble_Misc_28";
            public const string Order_Trouble_Misc_29 = "Order_Trouble_Misc_29";
            public const string Order_Trouble_Misc_30 = "Order_Trouble_Misc_30";
            /// <summary>
            /// From here to the end the constants repeat, name for name and in order, the task
            /// columns that close GeneralTaskNoteList.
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
            /// <summary>
            /// Organization_Name is the only organization column; no OrganizationGUID and no
            /// subscriber column is listed.
            /// </summary>
            public const string Organization_Name = "Organization_Name";
            public const string General_Task_Misc_1 = "General_Task_Misc_1";
            public const string General_Task_Misc_2 = "General_Task_Misc_2";
            public const string General_Task_Misc_3 = "General_Task_Misc_3";
            public const string General_Task_Misc_4 = "General_Task_Misc_4";
            public const string General_Task_Misc_5 = "General_Task_Misc_5";
            public const string Task_Description = "Task_Description";
            public const string Vendor_Award_Date = "Vendor_Award_Date";
            /// <summary>
            /// Delivery_Date is last in both lists, at Fields index 60.
            /// </summary>
            public const string Delivery_Date = "Delivery_Date";
        }
    }
}
