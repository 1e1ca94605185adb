/*
 * Provides string constants for the BilledAssnGeneralDrop table: its name and its twenty-one
 * column names. The Fields array lists every column in order for code that works on the whole set,
 * and the nested Field class names each one, with each value equal to its identifier. There is no
 * GUID column; the list opens with BillingAccountGUID followed by the site, organization and
 * subscriber keys.
 */
namespace Unique.Lib.Model.Constant
{
    public static class BilledAssnGeneralDrop
     {
         public const string TableName = "BilledAssnGeneralDrop";
    
         /// <summary>
         /// Order: four key columns, then Account_Number, Subscriber_Name and Organization, then
         /// the three Allow_ columns and Official, and last the ten Acct_Misc columns. A new column
         /// must go into both this array and the Field class.
         /// </summary>
         public static readonly string[] Fields = new string[]{"BillingAccountGUID", "SiteGUID", "OrganizationGUID", "SubscriberGUID", "Account_Number", "Subscriber_Name", "Organization", "Allow_Call_Charges", "Allow_One_Time_Charges", "Allow_Recurring_Charges", "Official", "Acct_Misc_01", "Acct_Misc_02", "Acct_Misc_03", "Acct_Misc_04", "Acct_Misc_05", "Acct_Misc_06", "Acct_Misc_07", "Acct_Misc_08", "Acct_Misc_09", "Acct_Misc_10"};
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
             /// <summary>
             /// The ten Acct_Misc constants run from 01 to 10 with two-digit numbering, so, for
             /// example, the tenth is "Acct_Misc_10" and not "Acct_Misc_010".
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
 
         }
    }
}
