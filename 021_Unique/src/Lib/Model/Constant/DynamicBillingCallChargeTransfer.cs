/*
 * Gives a fixed name string, held in TableName, and the field name strings for charge transfers
 * between a from-account and a to-account. Each field is named once in Field, and Fields gathers
 * all twelve of those constants in declaration order. Code that needs every field and code that
 * needs just one therefore read the same strings.
 */
namespace Unique.Lib.Model.Constant
{
    public static class DynamicBillingCallChargeTransfer
    {
        public const string TableName = "DynamicBillingCallChargeTransfer";

        /// <summary>
        /// Built from the Field constants, so changing a constant's value also changes the matching
        /// array entry. The order follows the declarations in Field, starting with GUID and ending
        /// with Call_Type.
        /// </summary>
        public static readonly string[] Fields = { 
            Field.GUID, 
            Field.Transfer_From_Account_Number, 
            Field.Transfer_From_Organization_Name, 
            Field.Transfer_From_Total_Amount, 
            Field.Transfer_To_Account_Number, 
            Field.Transfer_To_Organization_Name, 
            Field.Transfer_To_Total_Amount, 
            Field.Directory_Number, 
            Field.Commercial_Number, 
            Field.Vendor_Name, 
            Field.Invoice_Number,
            Field.Call_Type
        };

        /// <summary>
        /// Each value is spelled exactly like its identifier. Because these are const, the strings
        /// are compiled into calling code, so changing one needs those callers rebuilt.
        /// </summary>
        public static class Field
        {
			public const string GUID = "GUID";
			public const string Transfer_From_Account_Number = "Transfer_From_Account_Number";
			public const string Transfer_From_Organization_Name = "Transfer_From_Organization_Name";
			public const string Transfer_From_Total_Amount = "Transfer_From_Total_Amount";
			public const string Transfer_To_Account_Number = "Transfer_To_Account_Number";
			public const string Transfer_To_Organization_Name = "Transfer_To_Organization_Name";
			public const string Transfer_To_Total_Amount = "Transfer_To_Total_Amount";
			public const string Directory_Number = "Directory_Number";
			public const string Commercial_Number = "Commercial_Number";
			public const string Vendor_Name = "Vendor_Name";
			public const string Invoice_Number = "Invoice_Number";
			public const string Call_Type = "Call_Type";
        }
    }
}
