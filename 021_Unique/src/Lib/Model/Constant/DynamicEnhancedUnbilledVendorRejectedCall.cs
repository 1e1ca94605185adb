/*
 * Names four fields for rejected calls of an unbilled vendor, keyed by directory number and
 * invoice. Fields lists them in declaration order.
 */
namespace Unique.Lib.Model.Constant
{
    public static class DynamicEnhancedUnbilledVendorRejectedCall
    {
        /// <summary>
        /// Plural name string, unlike the singular class name, and there is no GUID field.
        /// </summary>
        public const string TableName = "DynamicEnhancedUnbilledVendorRejectedCalls";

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
