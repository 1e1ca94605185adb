/*
 * Names the DynamicBillingBilledCallChargesSummary table and its twelve columns; Field holds each
 * as a constant spelled like its identifier, and Fields lists them in declaration order.
 */
namespace Unique.Lib.Model
{
    namespace Constant
    {
        public static class DynamicBillingBilledCallChargesSummary
        {
            public const string TableName = "DynamicBillingBilledCallChargesSummary";

            /// <summary>
            /// There is no GUID column; the list opens with the billing period dates and ends with
            /// four GUID columns: BillingAccountGUID, SiteGUID, BillingPeriodGUID and
            /// RebilledBillingPeriodGUID.
            /// </summary>
            public static readonly string[] Fields = {
                  Field.Billing_Period_Start_Date
                , Field.Billing_Period_End_Date
                , Field.Directory_Number
                , Field.Commercial_Number
                , Field.Total_Cost
                , Field.Foreign_Currency_Total_Cost
                , Field.Total_Records
                , Field.Site
                , Field.BillingAccountGUID
                , Field.SiteGUID
                , Field.BillingPeriodGUID
                , Field.RebilledBillingPeriodGUID
            };

            public static class Field
            {
                public const string Billing_Period_Start_Date = "Billing_Period_Start_Date";
                public const string Billing_Period_End_Date = "Billing_Period_End_Date";
                /// <summary>
                /// Directory_Number and Commercial_Number are separate columns, while
                /// DynamicBillingBilledCallsSummary has Extension instead.
                /// </summary>
                public const string Directory_Number = "Directory_Number";
                public const string Commercial_Number = "Commercial_Number";
                public const string Total_Cost = "Total_Cost";
                /// <summary>
                /// Foreign_Currency_Total_Cost sits beside Total_Cost as its own column.
                /// </summary>
                public const string Foreign_Currency_Total_Cost = "Foreign_Currency_Total_Cost";
                public const string Total_Records = "Total_Records";
                /// <summary>
                /// Site and SiteGUID are both kept.
                /// </summary>
                public const string Site = "Site";
                public const string BillingAccountGUID = "BillingAccountGUID";
                public const string SiteGUID = "SiteGUID";
                public const string BillingPeriodGUID = "BillingPeriodGUID";
                public const string RebilledBillingPeriodGUID = "RebilledBillingPeriodGUID";
            }
        }
    }
}
