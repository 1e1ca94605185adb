/*
 * Holds the VendorInvoiceList table name and its thirty-eight column names as string constants.
 * The Fields array and the nested Field class list the same names in the same order. They start
 * with twelve named invoice and billing-run columns, then three numbered groups of miscellaneous
 * columns, and end with Invoice_Notes. The two lists are kept separately, so a column that is
 * added, removed or renamed has to be changed in both, at the matching position in the array.
 */
namespace Unique.Lib.Model.Constant
{
    public static class VendorInvoiceList
    {
        public const string TableName = "VendorInvoiceList";

        /// <summary>
        /// Entries keep the same order as the Field constants; inserting one shifts the index of
        /// each later entry, for example moving Invoice_Notes from index 37 to 38.
        /// </summary>
        public static readonly string[] Fields = new string[] { 
        "GUID",
        "Vendor_Name",
        "Invoice_Number",
        "Invoice_Date",
        "Payment_Due_Date",
        "Customer_Number",
        "Billing_Currency",
        "Total_Invoice_Amount",
        "Foreign_Currency_Total_Invoice_Amount",
        "Billing_Run_Creation_Date",
        "Billing_Run_Effective_Date_for_Exchange_Rate",
        "Billing_Run_Release_Date",
        "Miscellaneous_Invoice_Information_1",
        "Miscellaneous_Invoice_Information_2",
        "Miscellaneous_Invoice_Information_3",
        "Miscellaneous_Invoice_Information_4",
        "Miscellaneous_Invoice_Information_5",
        "Miscellaneous_Invoice_Information_6",
        "Miscellaneous_Invoice_Information_7",
        "Miscellaneous_Invoice_Information_8",
        "Miscellaneous_Invoice_Information_9",
        "Miscellaneous_Invoice_Information_10",
        "Miscellaneous_Invoice_State_1",
        "Miscellaneous_Invoice_State_2",
        "Miscellaneous_Invoice_State_3",
        "Miscellaneous_Invoice_State_4",
        "Miscellaneous_Invoice_State_5",
        "Miscellaneous_Invoice_State_6",
        "Miscellaneous_Invoice_State_7",
        "Miscellaneous_Invoice_State_8",
        "Miscellaneous_Invoice_State_9",
        "Miscellaneous_Invoice_State_10",
        "Miscellaneous_Invoice_Date_1",
        "Miscellaneous_Invoice_Date_2",
        "Miscellaneous_Invoice_Date_3",
        "Miscellaneous_Invoice_Date_4",
        "Miscellaneous_Invoice_Date_5",
        "Invoice_Notes"
        };

        /// <summary>
        /// Each constant's value equals its identifier, so Field.Invoice_Number gives the string
        /// "Invoice_Number"; as consts they can also serve as switch labels and attribute
        /// arguments.
        /// </summary>
        public static class Field
        {
            public const string GUID = "GUID";
            public const string Vendor_Name = "Vendor_Name";
            public const string Invoice_Number = "Invoice_Number";
            public const string Invoice_Date = "Invoice_Date";
            public const string Payment_Due_Date = "Payment_Due_Date";
            public const string Customer_Number = "Customer_Number";
            public const string Billing_Currency = "Billing_Currency";
            /// <summary>
            /// Two amount columns follow, one plain and one with a Foreign_Currency prefix; the
            /// same prefix pattern appears on the estimated cost pair of VendorInvoiceImportFile.
            /// </summary>
            public const string Total_Invoice_Amount = "Total_Invoice_Amount";
            public const string Foreign_Currency_Total_Invoice_Amount = "Foreign_Currency_Total_Invoice_Amount";
            /// <summary>
            /// Three Billing_Run date columns follow: creation, effective date for exchange rate,
            /// and release.
            /// </summary>
            public const string Billing_Run_Creation_Date = "Billing_Run_Creation_Date";
            public const string Billing_Run_Effective_Date_for_Exchange_Rate = "Billing_Run_Effective_Date_for_Exchange_Rate";
            public const string Billing_Run_Release_Date = "Billing_Run_Release_Date";
            /// <summary>
            /// The Information group runs from _1 to _10 with no _0; its ten entries sit at array
            /// indexes 12 to 21.
            /// </summary>
            public const string Miscellaneous_Invoice_Information_1 = "Miscellaneous_Invoice_Information_1";
            public const string Miscellaneous_Invoice_Information_2 = "Miscellaneous_Invoice_Information_2";
            public const string Miscellaneous_Invoice_Information_3 = "Miscellaneous_Invoice_Information_3";
            public const string Miscellaneous_Invoice_Information_4 = "Miscellaneous_Invoice_Information_4";
            public const string Miscellaneous_Invoice_Information_5 = "Miscellaneous_Invoice_Information_5";
            public const string Miscellaneous_Invoice_Information_6 = "Miscellaneous_Invoice_Information_6";
            public const string Miscellaneous_Invoice_Information_7 = "Miscellaneous_Invoice_Information_7";
            public const string Miscellaneous_Invoice_Information_8 = "Miscellaneous_Invoice_Information_8";
            public const string Miscellaneous_Invoice_Information_9 = "Miscellaneous_Invoice_Information_9";
            public const string Miscellaneous_Invoice_Information_10 = "Miscellaneous_Invoice_Information_10";
            /// <summary>
            /// The State group also runs from _1 to _10, at array indexes 22 to 31.
            /// </summary>
            public const string Miscellaneous_Invoice_State_1 = "Miscellaneous_Invoice_State_1";
            public const string Miscellaneous_Invoice_State_2 = "Miscellaneous_Invoice_State_2";
            public const string Miscellaneous_Invoice_State_3 = "Miscellaneous_Invoice_State_3";
            public const string Miscellaneous_Invoice_State_4 = "Miscellaneous_Invoice_State_4";
            public const string Miscellaneous_Invoice_State_5 = "Miscellaneous_Invoice_State_5";
            public const string Miscellaneous_Invoice_State_6 = "Miscellaneous_Invoice_State_6";
            public const string Miscellaneous_Invoice_State_7 = "Miscellaneous_Invoice_State_7";
            public const string Miscellaneous_Invoice_State_8 = "Miscellaneous_Invoice_State_8";
            public const string Miscellaneous_Invoice_State_9 = "Miscellaneous_Invoice_State_9";
            public const string Miscellaneous_Invoice_State_10 = "Miscellaneous_Invoice_State_10";
            /// <summary>
            /// Only five Date columns exist, _1 to _5, at array indexes 32 to 36.
            /// </summary>
            public const string Miscellaneous_Invoice_Date_1 = "Miscellaneous_Invoice_Date_1";
            public const string Miscellaneous_Invoice_Date_2 = "Miscellaneous_Invoice_Date_2";
            public const string Miscellaneous_Invoice_Date_3 = "Miscellaneous_Invoice_Date_3";
            public const string Miscellaneous_Invoice_Date_4 = "Miscellaneous_Invoice_Date_4";
            public const string Miscellaneous_Invoice_Date_5 = "Miscellaneous_Invoice_Date_5";
            /// <summary>
            /// Invoice_Notes closes both lists, at array index 37.
            /// </summary>
            public const string Invoice_Notes = "Invoice_Notes";
        }
    }
}
