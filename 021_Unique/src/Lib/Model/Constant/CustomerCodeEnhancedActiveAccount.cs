/*
 * Defines thirteen field-name constants and a Fields array that lists them in declaration order;
 * the same thirteen, in the same order, open CustomerCodeEnhancedAccountHistory.
 */
namespace Unique.Lib.Model.Constant
{
    public static class CustomerCodeEnhancedActiveAccount
    {
        /// <summary>
        /// This string is CustomerCodeEnhancedActiveAccounts, ending in an s the class name lacks,
        /// so it cannot be derived from the class name.
        /// </summary>
        public const string TableName = "CustomerCodeEnhancedActiveAccounts";

        /// <summary>
        /// Compared with CustomerCodeActiveAccount, this list adds Close_Date, Fiscal_Year_Name and
        /// Billing_Sequence and has no Organization_Name or Organization_Path.
        /// </summary>
        public static readonly string[] Fields = new string[]
        {
            Field.GUID
            ,Field.Customer_Code
            ,Field.Close_Date
            ,Field.Customer_Name
            ,Field.Primary_Contact_Number
            ,Field.Email_Address
            ,Field.Site
            ,Field.SiteGUID
            ,Field.Account_Number
            ,Field.Fiscal_Year_Name
            ,Field.Billing_Sequence
            ,Field.Billing_Start_Date
            ,Field.Billing_End_Date
        };
        public static class Field
        {
            public const string GUID = "GUID";
            public const string Customer_Code = "Customer_Code";
            public const string Close_Date = "Close_Date";
            public const string Customer_Name = "Customer_Name";
            public const string Primary_Contact_Number = "Primary_Contact_Number";
            public const string Email_Address = "Email_Address";
            public const string Site = "Site";
            public const string SiteGUID = "SiteGUID";
            public const string Account_Number = "Account_Number";
            public const string Fiscal_Year_Name = "Fiscal_Year_Name";
            public const string Billing_Sequence = "Billing_Sequence";
            public const string Billing_Start_Date = "Billing_Start_Date";
            public const string Billing_End_Date = "Billing_End_Date";
        }
        
    }
}
