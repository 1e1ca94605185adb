/*
 * Holds the CustomerCodeEnhancedAccountOrg name and fifteen field-name constants, which Fields
 * repeats in declaration order. The list equals CustomerCodeEnhancedActiveAccount's list with
 * Organization_Name and Organization_Path inserted after SiteGUID.
 */
namespace Unique.Lib.Model.Constant
{
    public static class CustomerCodeEnhancedAccountOrg
    {
        public const string TableName = "CustomerCodeEnhancedAccountOrg";

        /// <summary>
        /// That insertion shifts later positions: Account_Number is at index 10 here but at 8 in
        /// CustomerCodeEnhancedActiveAccount, and Billing_End_Date is at 14 instead of 12.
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
            ,Field.Organization_Name
            ,Field.Organization_Path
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
            /// <summary>
            /// Close_Date comes right after Customer_Code, ahead of the name and contact entries.
            /// </summary>
            public const string Close_Date = "Close_Date";
            public const string Customer_Name = "Customer_Name";
            public const string Primary_Contact_Number = "Primary_Contact_Number";
            public const string Email_Address = "Email_Address";
            public const string Site = "Site";
            public const string SiteGUID = "SiteGUID";
            public const string Organization_Name = "Organization_Name";
            public const string Organization_Path = "Organization_Path";
            public const string Account_Number = "Account_Number";
            public const string Fiscal_Year_Name = "Fiscal_Year_Name";
            public const string Billing_Sequence = "Billing_Sequence";
            public const string Billing_Start_Date = "Billing_Start_Date";
            public const string Billing_End_Date = "Billing_End_Date";
        }
        
    }
}
