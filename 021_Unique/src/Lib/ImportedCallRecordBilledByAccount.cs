/*
 * Names the ImportedCallRecordBilledByAccount source and its nine columns: call totals per
 * extension and site, tied to a BillingAccountGUID and a billing period. Fields holds the names in
 * order, and Field holds one constant for each.
 */
using Unique.Lib;
namespace Unique.Lib
{
    namespace Model
    {
        namespace Constant
        {
            public static class ImportedCallRecordBilledByAccount
            {
                /// <summary>
                /// ImportedCallRecordUnbilledByAccount shares Extension through Total_Cost. It uses
                /// BACGUID in place of BillingAccountGUID, and Year_Month in place of the three
                /// period columns.
                /// </summary>
                public static readonly string[] Fields = { "BillingAccountGUID", "Extension", "SiteGUID", "Site", "Total_Calls", "Total_Cost", "Billing_Start_Date", "Billing_End_Date", "Billed_Fiscal_Year"
                            };
                public const string TableName = "ImportedCallRecordBilledByAccount";
                public static class Field
                {
                    public const string BillingAccountGUID = "BillingAccountGUID";
                    public const string Extension = "Extension";
                    public const string SiteGUID = "SiteGUID";
                    public const string Site = "Site";
                    public const string Total_Calls = "Total_Calls";
                    public const string Total_Cost = "Total_Cost";
                    public const string Billing_Start_Date = "Billing_Start_Date";
                    public const string Billing_End_Date = "Billing_End_Date";
                    public const string Billed_Fiscal_Year = "Billed_Fiscal_Year";

                }
            }
        }
    }
}
