/*
 * Gathers the CustomerCodeEnhancedAccountHistory name and thirty-three field-name constants, with
 * Fields listing all of them in the order Field declares them. The first thirteen match
 * CustomerCodeEnhancedActiveAccount in the same order. After them come fifteen numbered
 * miscellaneous entries and five numbered date entries. Because the values are const, C# copies
 * them into referencing assemblies when those compile, so a change here reaches them only after
 * they are rebuilt.
 */
namespace Unique.Lib.Model.Constant
{
    public static class CustomerCodeEnhancedAccountHistory
    {
        public const string TableName = "CustomerCodeEnhancedAccountHistory";

        /// <summary>
        /// Code that indexes Fields depends on these positions: Customer_Code_Miscellaneous_1 is at
        /// index 13 and Customer_Code_Miscellaneous_15 at 27. Customer_Code_Date_1 through
        /// Customer_Code_Date_5 fill indexes 28 to 32, so Fields.Length is 33.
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
            ,Field.Customer_Code_Miscellaneous_1
            ,Field.Customer_Code_Miscellaneous_2
            ,Field.Customer_Code_Miscellaneous_3
            ,Field.Customer_Code_Miscellaneous_4
            ,Field.Customer_Code_Miscellaneous_5
            ,Field.Customer_Code_Miscellaneous_6
            ,Field.Customer_Code_Miscellaneous_7
            ,Field.Customer_Code_Miscellaneous_8
            ,Field.Customer_Code_Miscellaneous_9
            ,Field.Customer_Code_Miscellaneous_10
            ,Field.Customer_Code_Miscellaneous_11
            ,Field.Customer_Code_Miscellaneous_12
            ,Field.Customer_Code_Miscellaneous_13
            ,Field.Customer_Code_Miscellaneous_14
            ,Field.Customer_Code_Miscellaneous_15
            ,Field.Customer_Code_Date_1
            ,Field.Customer_Code_Date_2
            ,Field.Customer_Code_Date_3
            ,Field.Customer_Code_Date_4
            ,Field.Customer_Code_Date_5
        };
        /// <summary>
        /// Field and Fields are kept in step by hand, so a constant added to one but not the other
        /// leaves them out of step with no compile error.
        /// </summary>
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
            /// <summary>
            /// The miscellaneous numbers have no zero-padding, so sorting these strings as text
            /// puts Customer_Code_Miscellaneous_10 before Customer_Code_Miscellaneous_2.
            /// </summary>
            public const string Customer_Code_Miscellaneous_1 = "Customer_Code_Miscellaneous_1";
            public const string Customer_Code_Miscellaneous_2 = "Customer_Code_Miscellaneous_2";
            public const string Customer_Code_Miscellaneous_3 = "Customer_Code_Miscellaneous_3";
            public const string Customer_Code_Miscellaneous_4 = "Customer_Code_Miscellaneous_4";
            public const string Customer_Code_Miscellaneous_5 = "Customer_Code_Miscellaneous_5";
            public const string Customer_Code_Miscellaneous_6 = "Customer_Code_Miscellaneous_6";
            public const string Customer_Code_Miscellaneous_7 = "Customer_Code_Miscellaneous_7";
            public const string Customer_Code_Miscellaneous_8 = "Customer_Code_Miscellaneous_8";
            public const string Customer_Code_Miscellaneous_9 = "Customer_Code_Miscellaneous_9";
            public const string Customer_Code_Miscellaneous_10 = "Customer_Code_Miscellaneous_10";
            public const string Customer_Code_Miscellaneous_11 = "Customer_Code_Miscellaneous_11";
            public const string Customer_Code_Miscellaneous_12 = "Customer_Code_Miscellaneous_12";
            public const string Customer_Code_Miscellaneous_13 = "Customer_Code_Miscellaneous_13";
            public const string Customer_Code_Miscellaneous_14 = "Customer_Code_Miscellaneous_14";
            public const string Customer_Code_Miscellaneous_15 = "Customer_Code_Miscellaneous_15";
            /// <summary>
            /// These five date entries and the fifteen miscellaneous ones appear in this class but
            /// not in CustomerCodeEnhancedAccountOrg or CustomerCodeEnhancedActiveAccount.
            /// </summary>
            public const string Customer_Code_Date_1 = "Customer_Code_Date_1";
            public const string Customer_Code_Date_2 = "Customer_Code_Date_2";
            public const string Customer_Code_Date_3 = "Customer_Code_Date_3";
            public const string Customer_Code_Date_4 = "Customer_Code_Date_4";
            public const string Customer_Code_Date_5 = "Customer_Code_Date_5";
        }
        
    }
}
