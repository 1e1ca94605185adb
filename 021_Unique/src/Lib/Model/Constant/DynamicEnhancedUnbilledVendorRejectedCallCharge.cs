/*
 * Names the same four fields as DynamicEnhancedUnbilledVendorRejectedCall, in the same order. Only
 * the TableName string differs.
 */
namespace Unique.Lib.Model.Constant
{
    public static class DynamicEnhancedUnbilledVendorRejectedCallCharge
    {
        public const string TableName = "DynamicEnhancedUnbilledVendorRejectedCallCharges";

        /// <summary>
        /// Uses Total_Calls, not a charges name, so the field list is identical to the
        /// rejected-call class.
        /// </summary>
        public static readonly string[] Fields = { 
            Field.Directory_Number, 
            Field.Invoice_Number, 
            Field.Invoice_Date, 
            Field.Total_Calls 
        };

        public static class Field
        {
            public const string Directory_Number = "Directory_Number";
            public const string Invoice_Number = "Invoice_Number";
            public const string Invoice_Date = "Invoice_Date";
            public const string Total_Calls = "Total_Calls";
        }
    }
}
