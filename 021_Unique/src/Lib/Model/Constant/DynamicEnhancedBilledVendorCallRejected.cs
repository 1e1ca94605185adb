/*
 * Names the seven fields of a rejected billed-vendor call total per account and item over a
 * billing window. Fields lists them in declaration order.
 */
namespace Unique.Lib.Model.Constant
{
    public static class DynamicEnhancedBilledVendorCallRejected
    {
        public const string TableName = "DynamicEnhancedBilledVendorCallRejected";

        /// <summary>
        /// No GUID entry; BillingAccountGUID comes first and Total_Cost last.
        /// </summary>
        public static readonly string[] Fields = { 
            Field.BillingAccountGUID, 
            Field.Item_Number_or_Name, 
            Field.Fiscal_Year_Name, 
            Field.Billing_Start_Date, 
            Field.Billing_End_Date, 
            Field.Total_Calls, 
            Field.Total_Cost 
        };

        public static class Field
        {
            public const string BillingAccountGUID = "BillingAccountGUID";
            /// <summary>
            /// Appears where the call-charge variant has Directory_Number. The fiscal year and
            /// billing date names are the same in both.
            /// </summary>
            public const string Item_Number_or_Name = "Item_Number_or_Name";
            public const string Fiscal_Year_Name = "Fiscal_Year_Name";
            public const string Billing_Start_Date = "Billing_Start_Date";
            public const string Billing_End_Date = "Billing_End_Date";
            public const string Total_Calls = "Total_Calls";
            public const string Total_Cost = "Total_Cost";
        }
    }
}
