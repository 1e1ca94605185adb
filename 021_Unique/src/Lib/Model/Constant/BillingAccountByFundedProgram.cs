/*
 * Names the BillingAccountByFundedProgram table and its 23 columns as constants whose values equal
 * their identifiers, and Fields lists all 23 in declaration order. It shares many names with
 * BillingAccount, such as the three Allow_ columns, Mission_Funded and Created_Date. However, it
 * holds Category as text rather than CategoryGUID and has funding columns of its own.
 */
namespace Unique.Lib.Model.Constant
{
    public static class BillingAccountByFundedProgram
    {
        public const string TableName = "BillingAccountByFundedProgram";

        public static class Field
        {
            public const string GUID = "GUID";
            public const string Account_Number = "Account_Number";
            public const string Funded_Program = "Funded_Program";
            public const string Allotment = "Allotment";
            public const string Available_Allotment = "Available_Allotment";
            public const string Funds_Center = "Funds_Center";
            public const string Fund = "Fund";
            public const string Functional_Area = "Functional_Area";
            public const string Fund_Status_Information = "Fund_Status_Information";
            public const string Additional_Fund_Information = "Additional_Fund_Information";
            public const string Category = "Category";
            public const string Allow_Call_Charges = "Allow_Call_Charges";
            public const string Allow_One_Time_Charges = "Allow_One_Time_Charges";
            public const string Allow_Recurring_Charges = "Allow_Recurring_Charges";
            public const string Account_Type = "Account_Type";
            public const string Mission_Funded = "Mission_Funded";
            public const string Mail_Delivery_Preference = "Mail_Delivery_Preference";
            public const string EMail_Delivery_Preference = "EMail_Delivery_Preference";
            /// <summary>
            /// User_Miscellaneous_1 and User_Miscellaneous_2 use one-digit suffixes without
            /// padding, unlike the Acct_Misc_01 to Acct_Misc_10 columns of BillingAccount. Only two
            /// of them exist here.
            /// </summary>
            public const string User_Miscellaneous_1 = "User_Miscellaneous_1";
            public const string User_Miscellaneous_2 = "User_Miscellaneous_2";
            public const string Exclude_From_Financial_Summary = "Exclude_From_Financial_Summary";
            public const string Created_Date = "Created_Date";
            /// <summary>
            /// Funding_Updated_Date is the last column in both Field and Fields and has no
            /// counterpart in BillingAccount.
            /// </summary>
            public const string Funding_Updated_Date = "Funding_Updated_Date";
        }

        /// <summary>
        /// Entry order matches Field, so Fund sits at position 7 and the separate Funds_Center at
        /// 6, counting from 1.
        /// </summary>
        public static readonly string[] Fields =
        {
            Field.GUID,
            Field.Account_Number,
            Field.Funded_Program,
            Field.Allotment,
            Field.Available_Allotment,
            Field.Funds_Center,
            Field.Fund,
            Field.Functional_Area,
            Field.Fund_Status_Information,
            Field.Additional_Fund_Information,
            Field.Category,
            Field.Allow_Call_Charges,
            Field.Allow_One_Time_Charges,
            Field.Allow_Recurring_Charges,
            Field.Account_Type,
            Field.Mission_Funded,
            Field.Mail_Delivery_Preference,
            Field.EMail_Delivery_Preference,
            Field.User_Miscellaneous_1,
            Field.User_Miscellaneous_2,
            Field.Exclude_From_Financial_Summary,
            Field.Created_Date,
            Field.Funding_Updated_Date,
        };
    }
}
