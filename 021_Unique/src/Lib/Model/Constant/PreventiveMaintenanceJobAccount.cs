/*
 * Names the PreventiveMaintenanceJobAccount table and its twenty-four columns. The table string
 * ends in an s that the class name lacks, so queries must use TableName and cannot derive the name
 * from the class.
 */
namespace Unique.Lib.Model.Constant
{
    public static class PreventiveMaintenanceJobAccount
    {
        public const string TableName = "PreventiveMaintenanceJobAccounts";

        /// <summary>
        /// Twenty-four names in Field order: two keys, ten columns from Account_Number to
        /// Created_Date, ten Acct_Misc columns, then Exchange_Rate_Type and Fiscal_Year.
        /// </summary>
        public static readonly string[] Fields = new string[]
        {
            "GUID", "PreventiveMaintenanceJobGUID", "Account_Number", "Account_Type",
            "Allow_Call_Charges", "Allow_One_Time_Charges", "Allow_Recurring_Charges", "Mission_Funded",
            "Mail_Delivery_Preference", "EMail_Delivery_Preference", "Exclude_From_Financial_Summary", "Created_Date",
            "Acct_Misc_01", "Acct_Misc_02", "Acct_Misc_03", "Acct_Misc_04", "Acct_Misc_05",
            "Acct_Misc_06", "Acct_Misc_07", "Acct_Misc_08", "Acct_Misc_09", "Acct_Misc_10",
            "Exchange_Rate_Type", "Fiscal_Year"
        };

        public static class Field
        {
            public const string GUID = "GUID";
            public const string PreventiveMaintenanceJobGUID = "PreventiveMaintenanceJobGUID";
            public const string Account_Number = "Account_Number";
            public const string Account_Type = "Account_Type";
            public const string Allow_Call_Charges = "Allow_Call_Charges";
            public const string Allow_One_Time_Charges = "Allow_One_Time_Charges";
            public const string Allow_Recurring_Charges = "Allow_Recurring_Charges";
            public const string Mission_Funded = "Mission_Funded";
            public const string Mail_Delivery_Preference = "Mail_Delivery_Preference";
            /// <summary>
            /// This column sits next to Mail_Delivery_Preference, and the two names differ only by
            /// the leading E.
            /// </summary>
            public const string EMail_Delivery_Preference = "EMail_Delivery_Preference";
            public const string Exclude_From_Financial_Summary = "Exclude_From_Financial_Summary";
            public const string Created_Date = "Created_Date";
            /// <summary>
            /// The Acct_Misc suffixes are zero-padded to two digits, 01 to 10, unlike the
            /// single-digit misc suffixes of the other job tables, so names built from a counter
            /// need that padding.
            /// </summary>
            public const string Acct_Misc_01 = "Acct_Misc_01";
            public const string Acct_Misc_02 = "Acct_Misc_02";
            public const string Acct_Misc_03 = "Acct_Misc_03";
            public const string Acct_Misc_04 = "Acct_Misc_04";
            public const string Acct_Misc_05 = "Acct_Misc_05";
            public const string Acct_Misc_06 = "Acct_Misc_06";
            public const string Acct_Misc_07 = "Acct_Misc_07";
            public const string Acct_Misc_08 = "Acct_Misc_08";
            public const string Acct_Misc_09 = "Acct_Misc_09";
            public const string Acct_Misc_10 = "Acct_Misc_10";
            public const string Exchange_Rate_Type = "Exchange_Rate_Type";
            public const string Fiscal_Year = "Fiscal_Year";
        }
    }
}
