/*
 * Names the DynamicBillingBilledCallsSummary table and its ten columns, with Fields listing the
 * Field constants in declaration order.
 */
namespace Unique.Lib.Model
{
    namespace Constant
    {
        public static class DynamicBillingBilledCallsSummary
        {
            public const string TableName = "DynamicBillingBilledCallsSummary";

            /// <summary>
            /// Opens with BillingAccountGUID rather than GUID; this table has no GUID column.
            /// </summary>
            public static readonly string[] Fields = {
                  Field.BillingAccountGUID
                , Field.Extension
                , Field.SiteGUID
                , Field.Site
                , Field.Total_Calls
                , Field.Total_Cost
                , Field.Billed_Fiscal_Year
                , Field.Billing_Start_Date
                , Field.Billing_End_Date
                , Field.Is_Transferred
            };

            public static class Field
            {
                public const string BillingAccountGUID = "BillingAccountGUID";
                public const string Extension = "Extension";
                public const string SiteGUID = "SiteGUID";
                public const string Site = "Site";
                /// <summary>
                /// Total_Calls here, where DynamicBillingBilledCallChargesSummary uses
                /// Total_Records.
                /// </summary>
                public const string Total_Calls = "Total_Calls";
                public const string Total_Cost = "Total_Cost";
                /// <summary>
                /// Billed_Fiscal_Year sits beside Billing_Start_Date and Billing_End_Date, where
                /// the charges summary uses Billing_Period_Start_Date and Billing_Period_End_Date
                /// instead.
                /// </summary>
                public const string Billed_Fiscal_Year = "Billed_Fiscal_Year";
                public const string Billing_Start_Date = "Billing_Start_Date";
                public const string Billing_End_Date = "Billing_End_Date";
                public const string Is_Transferred = "Is_Transferred";
            }
        }
    }
}
