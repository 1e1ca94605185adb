/*
 * Gathers the CustomerCodeBilledAssignmentAssoc name and fourteen field-name constants, with
 * Fields listing them in declaration order. Its list matches
 * CustomerCodeBilledAssignmentAssocEditView, except that ChargeType stands where that class has
 * Item_Number_or_Name and Item_Type. As a result, every later entry sits one index lower here.
 */
namespace Unique.Lib.Model.Constant
{
    public static class CustomerCodeBilledAssignmentAssoc
    {
        public const string TableName = "CustomerCodeBilledAssignmentAssoc";

        /// <summary>
        /// The five Configured_Customer_Code_Miscellaneous entries fill indexes 9 to 13, and adding
        /// a sixth needs both a new constant in Field and a new entry here.
        /// </summary>
        public static readonly string[] Fields = new string[]
        {
            Field.GUID
            ,Field.ChargeType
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
            /// ChargeType has no underscore between its words, unlike Billing_Start_Date, and its
            /// string keeps that form.
            /// </summary>
            public const string ChargeType = "ChargeType";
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
