/*
 * Gives the name string in TableName and fifteen field name strings for per-call transfers between
 * a from-account and a to-account. The Field constants are the single spelling of each field, and
 * Fields lists them all in declaration order. The from/to account, organization and total fields
 * match DynamicBillingCallChargeTransfer; this file adds per-call details in their place.
 */
namespace Unique.Lib.Model.Constant
{
    public static class DynamicBillingCallTransfer
    {
        public const string TableName = "DynamicBillingCallTransfer";

        /// <summary>
        /// Holds every Field constant once, in declaration order, from GUID to Call_Duration. An
        /// entry changes whenever its constant's value changes, since the array reads the
        /// constants.
        /// </summary>
        public static readonly string[] Fields = { 
            Field.GUID, 
            Field.Transfer_From_Account_Number, 
            Field.Transfer_From_Organization_Name, 
            Field.Transfer_From_Total_Amount, 
            Field.Transfer_To_Account_Number, 
            Field.Transfer_To_Organization_Name, 
            Field.Transfer_To_Total_Amount, 
            Field.Call_Date, 
            Field.Extension, 
            Field.Commercial_Number, 
            Field.Called_Number, 
            Field.Vendor_Name, 
            Field.Invoice_Number, 
            Field.Call_Type, 
            Field.Call_Duration 
        };

        /// <summary>
        /// Values equal their identifiers. As const strings they are inlined into compiled callers,
        /// so callers must be rebuilt after any change.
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
			/// <summary>
			/// Call_Date, Extension, Called_Number and Call_Duration appear here but not in
			/// DynamicBillingCallChargeTransfer, which has Directory_Number instead.
			/// </summary>
			public const string Call_Date = "Call_Date";
			public const string Extension = "Extension";
			public const string Commercial_Number = "Commercial_Number";
			public const string Called_Number = "Called_Number";
			public const string Vendor_Name = "Vendor_Name";
			public const string Invoice_Number = "Invoice_Number";
			public const string Call_Type = "Call_Type";
			public const string Call_Duration = "Call_Duration";
        }
    }
}
