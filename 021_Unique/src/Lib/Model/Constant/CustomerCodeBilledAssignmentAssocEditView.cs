/*
 * Defines the CustomerCodeBilledAssignmentAssocEditView name and fifteen field-name constants,
 * which Fields repeats in declaration order. Compared with CustomerCodeBilledAssignmentAssoc, it
 * replaces ChargeType with Item_Number_or_Name and Item_Type. For example, SiteGUID is at index 3
 * here and at index 2 there.
 */
namespace Unique.Lib.Model.Constant
{
    public static class CustomerCodeBilledAssignmentAssocEditView
    {
        public const string TableName = "CustomerCodeBilledAssignmentAssocEditView";

        /// <summary>
        /// SiteGUID through BilledAssignmentGUID occupy indexes 3 to 7, the billing dates 8 and 9,
        /// and the five miscellaneous entries 10 to 14.
        /// </summary>
        public static readonly string[] Fields = new string[]
        {
            Field.GUID
            ,Field.Item_Number_or_Name
            ,Field.Item_Type
            ,Field.SiteGUID
            ,Field.SubscriberGUID
            ,Field.OrganizationGUID
            ,Field.CustomerCodeGUID
            ,Field.BilledAssignmentGUID
            ,Field.Billing_Start_Date
            ,Field.Billing_End_Date
            ,Field.Configured_Customer_Code_Miscellaneous_1
            ,Field.Configured_Customer_Code_Miscellaneous_2
            ,Field.Configured_Customer_Code_Miscellaneous_3
            ,Field.Configured_Customer_Code_Miscellaneous_4
            ,Field.Configured_Customer_Code_Miscellaneous_5
        };
        public static class Field
        {
            public const string GUID = "GUID";
            /// <summary>
            /// Item_Number_or_Name is spelled the same way in the outstanding-balance class keyed
            /// by number and fiscal year.
            /// </summary>
            public const string Item_Number_or_Name = "Item_Number_or_Name";
            public const string Item_Type = "Item_Type";
            public const string SiteGUID = "SiteGUID";
            public const string SubscriberGUID = "SubscriberGUID";
            public const string OrganizationGUID = "OrganizationGUID";
            public const string CustomerCodeGUID = "CustomerCodeGUID";
            public const string BilledAssignmentGUID = "BilledAssignmentGUID";
            public const string Billing_Start_Date = "Billing_Start_Date";
            public const string Billing_End_Date = "Billing_End_Date";
            public const string Configured_Customer_Code_Miscellaneous_1 = "Configured_Customer_Code_Miscellaneous_1";
            public const string Configured_Customer_Code_Miscellaneous_2 = "Configured_Customer_Code_Miscellaneous_2";
            public const string Configured_Customer_Code_Miscellaneous_3 = "Configured_Customer_Code_Miscellaneous_3";
            public const string Configured_Customer_Code_Miscellaneous_4 = "Configured_Customer_Code_Miscellaneous_4";
            public const string Configured_Customer_Code_Miscellaneous_5 = "Configured_Customer_Code_Miscellaneous_5";
        }
        
    }
}
