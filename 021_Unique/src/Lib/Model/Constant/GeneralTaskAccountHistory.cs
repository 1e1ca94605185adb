/*
 * Names the GeneralTaskAccountHistory table and its thirty-one columns as strings. Fields lists
 * them in one order, and the nested Field class offers a constant per column with the same value
 * and in the same order. It shares most column names with GeneralTaskMain but has no TaskTypeGUID
 * or TaskStatusGUID; in their place it carries the text columns General_Task_Type and
 * General_Task_Status, along with Site, Organization_Name, subscriber names and billing-account
 * columns.
 */
namespace Unique.Lib.Model.Constant
{
    public static class GeneralTaskAccountHistory
    {
        public const string TableName = "GeneralTaskAccountHistory";

        /// <summary>
        /// The array initializer without new string[] builds the same string[] as in the other
        /// constant classes. Priority_Number comes before Task_Subject here, the reverse of
        /// GeneralTaskMain, so index-based code must not assume the two lists line up.
        /// </summary>
        public static readonly string[] Fields = {
            "GUID",
            "Task_Name",
            "SiteGUID",
            "Site",
            "Priority_Number",
            "Task_Subject",
            "Open_Date",
            "Due_Date",
            "Close_Date",
            "General_Task_Type",
            "General_Task_Status",
            "Estimated_Hours_To_Complete",
            "Estimated_Days_To_Complete",
            "BillingAccountGUID",
            "Billing_Start_Date",
            "Billing_End_Date",
            "Account_Number",
            "Organization_Name",
            "OrganizationGUID",
            "SubscriberGUID",
            "Subscriber_Email_Address",
            "Subscriber_First_Name",
            "Subscriber_Last_Name",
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
            /// BillingAccountGUID, Billing_Start_Date, Billing_End_Date and Account_Number appear
            /// in no other GeneralTask class, so this is the only one of them that names
            /// billing-account columns.
            /// </summary>
            public const string BillingAccountGUID = "BillingAccountGUID";
            public const string Billing_Start_Date = "Billing_Start_Date";
            public const string Billing_End_Date = "Billing_End_Date";
            public const string Account_Number = "Account_Number";
            public const string Organization_Name = "Organization_Name";
            public const string OrganizationGUID = "OrganizationGUID";
            public const string SubscriberGUID = "SubscriberGUID";
            public const string Subscriber_Email_Address = "Subscriber_Email_Address";
            public const string Subscriber_First_Name = "Subscriber_First_Name";
            public const string Subscriber_Last_Name = "Subscriber_Last_Name";
            /// <summary>
            /// The five General_Task_Misc columns run in numeric order, just before
            /// Task_Description, here and in each GeneralTask class that has them.
            /// </summary>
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
