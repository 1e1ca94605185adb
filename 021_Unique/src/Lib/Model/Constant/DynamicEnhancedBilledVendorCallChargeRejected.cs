/*
 * Names the seven fields of a rejected billed-vendor call-charge total per account and directory
 * number over a billing window. Fields lists them in declaration order.
 */
namespace Unique.Lib.Model.Constant
{
    public static class DynamicEnhancedBilledVendorCallChargeRejected
    {
        public const string TableName = "DynamicEnhancedBilledVendorCallChargeRejected";

        /// <summary>
        /// No GUID entry. The list starts with BillingAccountGUID and ends with Total_Cost.
        /// </summary>
        public static readonly string[] Fields = { 
            Field.BillingAccountGUID, 
            Field.Directory_Number, 
            Field.Fiscal_Year_Name, 
            Field.Billing_Start_Date, 
            Field.Billing_End_Date, 
            Field.Total_Call_Charges, 
            Field.Total_Cost 
        };

        public static class Field
        {
            public const string BillingAccountGUID = "BillingAccountGUID";
            public const string Directory_Number = "Directory_Number";
            public const string Fiscal_Year_Name = "Fiscal_Year_Name";
            public const string Billing_Start_Date = "Billing_Start_Date";
            public const string Billing_End_Date = "Billing_End_Date";
            /// <summary>
            /// DynamicEnhancedBilledVendorCallRejected has Total_Calls in this position. The two
            /// classes differ only here and at Directory_Number versus Item_Number_or_Name.
            /// </summary>
            public const string Total_Call_Charges = "Total_Call_Charges";
            public const string Total_Cost = "Total_Cost";
        }
    }
}
