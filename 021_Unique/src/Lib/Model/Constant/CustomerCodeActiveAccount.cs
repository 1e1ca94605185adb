/*
 * Holds twelve field-name constants and a Fields array that lists them in declaration order; the
 * list is identical to the one in CustomerCodeAccountHistory.
 */
namespace Unique.Lib.Model.Constant
{
    public static class CustomerCodeActiveAccount
    {
        /// <summary>
        /// This string is CustomerCodeActiveAccounts, with a trailing s the class name lacks, so a
        /// name built from the class would not match.
        /// </summary>
        public const string TableName = "CustomerCodeActiveAccounts";

        /// <summary>
        /// Organization_Name and Organization_Path sit at indexes 8 and 9, before the two billing
        /// dates that close the list.
        /// </summary>
        public static readonly string[] Fields = new string[]
        {
            Field.GUID
            ,Field.Customer_Code
            ,Field.Customer_Name
            ,Field.Primary_Contact_Number
            ,Field.Email_Address
            ,Field.Site
            ,Field.SiteGUID
            ,Field.Account_Number
            ,Field.Organization_Name
            ,Field.Organization_Path
            ,Field.Billing_Start_Date
            ,Field.Billing_End_Date
        };
        public static class Field
        {
            public const string GUID = "GUID";
            public const string Customer_Code = "Customer_Code";
            public const string Customer_Name = "Customer_Name";
            public const string Primary_Contact_Number = "Primary_Contact_Number";
            public const string Email_Address = "Email_Address";
            public const string Site = "Site";
            public const string SiteGUID = "SiteGUID";
            public const string Account_Number = "Account_Number";
            public const string Organization_Name = "Organization_Name";
            public const string Organization_Path = "Organization_Path";
            public const string Billing_Start_Date = "Billing_Start_Date";
            public const string Billing_End_Date = "Billing_End_Date";
        }
        
    }
}
