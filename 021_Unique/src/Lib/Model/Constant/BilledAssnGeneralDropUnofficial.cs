/*
 * Names the BilledAssnGeneralDropUnofficial table and its 21 columns as string constants, with
 * each value spelled exactly like its identifier. The nested Field class gives one constant per
 * column. Fields gathers all 21 in the order they are declared, so code can either pick one column
 * by name or walk the whole set.
 */
namespace Unique.Lib.Model.Constant
{
    public static class BilledAssnGeneralDropUnofficial
    {
        public const string TableName = "BilledAssnGeneralDropUnofficial";

        /// <summary>
        /// Each value here is a const, so it is copied into any assembly that uses it when that
        /// assembly is built. A changed value reaches other assemblies only after they are rebuilt.
        /// </summary>
        public static class Field
        {
            public const string BillingAccountGUID = "BillingAccountGUID";
            public const string SiteGUID = "SiteGUID";
            public const string OrganizationGUID = "OrganizationGUID";
            public const string SubscriberGUID = "SubscriberGUID";
            public const string Account_Number = "Account_Number";
            public const string Subscriber_Name = "Subscriber_Name";
            public const string Organization = "Organization";
            public const string Allow_Call_Charges = "Allow_Call_Charges";
            public const string Allow_One_Time_Charges = "Allow_One_Time_Charges";
            public const string Allow_Recurring_Charges = "Allow_Recurring_Charges";
            public const string Official = "Official";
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
        }

        /// <summary>
        /// Nothing ties this list to Field, so a column added there is absent from Fields until it
        /// is also listed here.
        /// </summary>
        public static readonly string[] Fields =
        {
            Field.BillingAccountGUID,
            Field.SiteGUID,
            Field.OrganizationGUID,
            Field.SubscriberGUID,
            Field.Account_Number,
            Field.Subscriber_Name,
            Field.Organization,
            Field.Allow_Call_Charges,
            Field.Allow_One_Time_Charges,
            Field.Allow_Recurring_Charges,
            Field.Official,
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
        };
    }
}
