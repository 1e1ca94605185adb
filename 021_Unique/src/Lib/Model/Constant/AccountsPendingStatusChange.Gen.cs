/*
 * Names the 28 columns of AccountsPendingStatusChange as string constants, in the ordered Fields
 * array and the nested Field class. The list runs from the account key and its references, through
 * charge flags, delivery preferences and ten numbered misc columns, to Created_Date. It ends with
 * three names prefixed Pending_. Both lists hold the same 28 strings in the same order.
 */
using System.Diagnostics.CodeAnalysis;
namespace Unique.Lib.Model.Constant {
    public static class AccountsPendingStatusChange {
        
        /// <summary>
        /// This const is copied into every caller at build time, so a rename needs those callers
        /// rebuilt.
        /// </summary>
        public const string TableName = "AccountsPendingStatusChange";
        
        /// <summary>
        /// The 28 entries are indexed 0 to 27. For example, Acct_Misc_01 is at index 13,
        /// Acct_Misc_10 at index 22 and Pending_Status at index 25. Readonly fixes only the
        /// reference, so callers must not write entries.
        /// </summary>
        public static readonly string[] Fields = new string[] {
                "GUID",
                "Account_Number",
                "FiscalYearGUID",
                "BillingAddressGUID",
                "CategoryGUID",
                "Allow_Call_Charges",
                "Allow_One_Time_Charges",
                "Allow_Recurring_Charges",
                "Account_Type",
                "Mission_Funded",
                "CurrencyExchangeRateTypeGUID",
                "Mail_Delivery_Preference",
                "EMail_Delivery_Preference",
                "Acct_Misc_01",
                "Acct_Misc_02",
                "Acct_Misc_03",
                "Acct_Misc_04",
                "Acct_Misc_05",
                "Acct_Misc_06",
                "Acct_Misc_07",
                "Acct_Misc_08",
                "Acct_Misc_09",
                "Acct_Misc_10",
                "Exclude_From_Financial_Summary",
                "Created_Date",
                "Pending_Status",
                "Pending_Date_Requested",
                "Pending_Status_Change_Type"
        };
        
        #region Field Constants
        /// <summary>
        /// Each constant equals the Fields entry of the same name.
        /// </summary>
        public static class Field {
            
            public const string GUID = "GUID";
            
            public const string Account_Number = "Account_Number";
            
            public const string FiscalYearGUID = "FiscalYearGUID";
            
            public const string BillingAddressGUID = "BillingAddressGUID";
            
            public const string CategoryGUID = "CategoryGUID";
            
            /// <summary>
            /// There are three charge flags, for call, one-time and recurring charges, at indexes 5
            /// to 7.
            /// </summary>
            public const string Allow_Call_Charges = "Allow_Call_Charges";
            
            public const string Allow_One_Time_Charges = "Allow_One_Time_Charges";
            
            public const string Allow_Recurring_Charges = "Allow_Recurring_Charges";
            
            public const string Account_Type = "Account_Type";
            
            public const string Mission_Funded = "Mission_Funded";
            
            public const string CurrencyExchangeRateTypeGUID = "CurrencyExchangeRateTypeGUID";
            
            public const string Mail_Delivery_Preference = "Mail_Delivery_Preference";
            
            /// <summary>
            /// EMail_Delivery_Preference is spelled with a capital M and is a separate column from
            /// Mail_Delivery_Preference.
            /// </summary>
            public const string EMail_Delivery_Preference = "EMail_Delivery_Preference";
            
            /// <summary>
            /// The ten misc columns use two-digit suffixes from 01 to 10, so Acct_Misc_1 does not
            /// exist.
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
            
            public const string Exclude_From_Financial_Summary = "Exclude_From_Financial_Summary";
            
            public const string Created_Date = "Created_Date";
            
            /// <summary>
            /// Pending_Status is a separate column from any Status column, and the three Pending_
            /// names occupy the last three indexes, 25 to 27.
            /// </summary>
            public const string Pending_Status = "Pending_Status";
            
            public const string Pending_Date_Requested = "Pending_Date_Requested";
            
            /// <summary>
            /// The pending change type is the final entry, at index 27.
            /// </summary>
            public const string Pending_Status_Change_Type = "Pending_Status_Change_Type";
        }
        #endregion // Field Constants
    }
}
