/*
 * Names the fields of a billing subtotal row, each held once in Field and listed in declaration
 * order in Fields. The row holds a billing window and run type, and a series of lifecycle dates.
 * It also holds the site, program, account, vendor and organization it groups by, and the total
 * amounts, kept plainly and in foreign currency.
 */
namespace Unique.Lib.Model.Constant
{
    public static class DynamicBillingSubtotal
    {
        public const string TableName = "DynamicBillingSubtotal";

        /// <summary>
        /// Twenty-one entries from GUID to Foreign_Currency_Total_Amount. The order is the same as
        /// the Field declarations.
        /// </summary>
        public static readonly string[] Fields = { 
            Field.GUID, 
            Field.Billing_Start_Date, 
            Field.Billing_End_Date, 
            Field.Fiscal_Year_Name, 
            Field.Billing_Run_Type, 
            Field.Creation_Date, 
            Field.Completion_Date, 
            Field.Commit_Date, 
            Field.Release_Date, 
            Field.Available_Date, 
            Field.Site, 
            Field.Funded_Program, 
            Field.Account_Number, 
            Field.Vendor_Name, 
            Field.Organization_Name, 
            Field.Type_of_Service_ID, 
            Field.Billing_Action_Type, 
            Field.Cost_Type, 
            Field.Is_Mission_Funded, 
            Field.Total_Amount, 
			Field.Foreign_Currency_Total_Amount
        };

        public static class Field
        {
            public const string GUID = "GUID";
            /// <summary>
            /// Billing_Start_Date and Billing_End_Date share their exact spelling with the
            /// rejected-call classes in this namespace.
            /// </summary>
            public const string Billing_Start_Date = "Billing_Start_Date";
            public const string Billing_End_Date = "Billing_End_Date";
            public const string Fiscal_Year_Name = "Fiscal_Year_Name";
            public const string Billing_Run_Type = "Billing_Run_Type";
            public const string Creation_Date = "Creation_Date";
            public const string Completion_Date = "Completion_Date";
            public const string Commit_Date = "Commit_Date";
            public const string Release_Date = "Release_Date";
            public const string Available_Date = "Available_Date";
            /// <summary>
            /// A plain Site field with no SiteGUID beside it, unlike DynamicBillingImportedCall.
            /// </summary>
            public const string Site = "Site";
            public const string Funded_Program = "Funded_Program";
            public const string Account_Number = "Account_Number";
            public const string Vendor_Name = "Vendor_Name";
            public const string Organization_Name = "Organization_Name";
            /// <summary>
            /// Lowercase "of" here versus Type_Of_Service_ID in DynamicBillingImportedCall. These
            /// are different strings.
            /// </summary>
            public const string Type_of_Service_ID = "Type_of_Service_ID";
            public const string Billing_Action_Type = "Billing_Action_Type";
            public const string Cost_Type = "Cost_Type";
            public const string Is_Mission_Funded = "Is_Mission_Funded";
            /// <summary>
            /// Paired with Foreign_Currency_Total_Amount, the last field in both Field and Fields.
            /// </summary>
            public const string Total_Amount = "Total_Amount";
            public const string Foreign_Currency_Total_Amount = "Foreign_Currency_Total_Amount";
        }
    }
}
