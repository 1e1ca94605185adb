/*
 * Names the BillingAccountBySite table and its 26 columns as constants whose values equal their
 * identifiers. SiteGUID comes first, ahead of GUID, in both Field and Fields. The remaining 25
 * names match BillingAccount's in text and order.
 */
namespace Unique.Lib.Model.Constant
{
    public static class BillingAccountBySite
    {
        public const string TableName = "BillingAccountBySite";

        public static class Field
        {
            /// <summary>
            /// Because SiteGUID is first, every column from GUID onward sits one position later in
            /// Fields than in BillingAccount.Fields. For example, Account_Number is at index 2 here
            /// against index 1 there.
            /// </summary>
            public const string SiteGUID = "SiteGUID";
            public const string GUID = "GUID";
            public const string Account_Number = "Account_Number";
            public const string FiscalYearGUID = "FiscalYearGUID";
            public const string BillingAddressGUID = "BillingAddressGUID";
            public const string CategoryGUID = "CategoryGUID";
            public const string Allow_Call_Charges = "Allow_Call_Charges";
            public const string Allow_One_Time_Charges = "Allow_One_Time_Charges";
            public const string Allow_Recurring_Charges = "Allow_Recurring_Charges";
            public const string Account_Type = "Account_Type";
            public const string Mission_Funded = "Mission_Funded";
            public const string CurrencyExchangeRateTypeGUID = "CurrencyExchangeRateTypeGUID";
            public const string Mail_Delivery_Preference = "Mail_Delivery_Preference";
            public const string EMail_Delivery_Preference = "EMail_Delivery_Preference";
            /// <summary>
            /// The ten Acct_Misc_ columns run from 01 to 10 with two-digit suffixes, the same text
            /// as in BillingAccount and BilledAssnGeneralDropUnofficial.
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
            /// <summary>
            /// Exclude_From_Financial_Summary and Created_Date close the list here, as they do in
            /// BillingAccount.
            /// </summary>
            public const string Exclude_From_Financial_Summary = "Exclude_From_Financial_Summary";
            public const string Created_Date = "Created_Date";
        }

        /// <summary>
        /// Fields is filled from the constants above when the class's static fields are first used.
        /// It is a readonly reference to an array whose 26 entries can still be written by any code
        /// holding it.
        /// </summary>
        public static readonly string[] Fields =
        {
            Field.SiteGUID,
            Field.GUID,
            Field.Account_Number,
            Field.FiscalYearGUID,
            Field.BillingAddressGUID,
            Field.CategoryGUID,
            Field.Allow_Call_Charges,
            Field.Allow_One_Time_Charges,
            Field.Allow_Recurring_Charges,
            Field.Account_Type,
            Field.Mission_Funded,
            Field.CurrencyExchangeRateTypeGUID,
            Field.Mail_Delivery_Preference,
            Field.EMail_Delivery_Preference,
            Field.Acct_Misc_01,
            Field.Acct_Misc_02,
            Field.Acct_Misc_03,
            Field.Acct_Misc_04,
            Field.Acct_Misc_05,
            Field.Acct_Misc_06,
            Field.Acct_Misc_07,
            Field.Acct_Misc_08,
            Field.Acct_Misc_09,
            Field.Acct_Misc_10,
            Field.Exclude_From_Financial_Summary,
            Field.Created_Date,
        };
    }
}
