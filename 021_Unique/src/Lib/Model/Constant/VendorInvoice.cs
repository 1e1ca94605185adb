/*
 * Declares string constants for the VendorInvoice name and its 41 field names. Each name is a
 * const in the nested Field class with a value equal to its identifier, and the static Fields
 * array repeats all 41 in declaration order. Three numbered groups of miscellaneous names, 15
 * information, 10 state and 5 date entries, make up 30 of the 41, with Invoice_Notes placed
 * between the state and date groups.
 */
namespace Unique.Lib.Model.Constant
{
    public static class VendorInvoice
    {
        public const string TableName = "VendorInvoice";

        /// <summary>
        /// Index trace: GUID 0, VendorGUID 1, Invoice_Number 2, VendorInvoiceStatusGUID 3,
        /// Invoice_Date 4, Payment_Due_Date 5, Customer_Number 6, CurrencyExchangeRateMainGUID 7,
        /// the two totals 8 and 9, information 1 to 15 at 10 to 24, state 1 to 10 at 25 to 34,
        /// Invoice_Notes 35 and date 1 to 5 at 36 to 40. Only the field is readonly; an element
        /// written by any caller changes the one shared array.
        /// </summary>
        public static readonly string[] Fields =
        {
            Field.GUID,
            Field.VendorGUID,
            Field.Invoice_Number,
            Field.VendorInvoiceStatusGUID,
            Field.Invoice_Date,
            Field.Payment_Due_Date,
            Field.Customer_Number,
            Field.CurrencyExchangeRateMainGUID,
            Field.Total_Invoice_Amount,
            Field.Foreign_Currency_Total_Invoice_Amount,
            Field.Miscellaneous_Invoice_Information_1,
            Field.Miscellaneous_Invoice_Information_2,
            Field.Miscellaneous_Invoice_Information_3,
            Field.Miscellaneous_Invoice_Information_4,
            Field.Miscellaneous_Invoice_Information_5,
            Field.Miscellaneous_Invoice_Information_6,
            Field.Miscellaneous_Invoice_Information_7,
            Field.Miscellaneous_Invoice_Information_8,
            Field.Miscellaneous_Invoice_Information_9,
            Field.Miscellaneous_Invoice_Information_10,
            Field.Miscellaneous_Invoice_Information_11,
            Field.Miscellaneous_Invoice_Information_12,
            Field.Miscellaneous_Invoice_Information_13,
            Field.Miscellaneous_Invoice_Information_14,
            Field.Miscellaneous_Invoice_Information_15,
            Field.Miscellaneous_Invoice_State_1,
            Field.Miscellaneous_Invoice_State_2,
            Field.Miscellaneous_Invoice_State_3,
            Field.Miscellaneous_Invoice_State_4,
            Field.Miscellaneous_Invoice_State_5,
            Field.Miscellaneous_Invoice_State_6,
            Field.Miscellaneous_Invoice_State_7,
            Field.Miscellaneous_Invoice_State_8,
            Field.Miscellaneous_Invoice_State_9,
            Field.Miscellaneous_Invoice_State_10,
            Field.Invoice_Notes,
            Field.Miscellaneous_Invoice_Date_1,
            Field.Miscellaneous_Invoice_Date_2,
            Field.Miscellaneous_Invoice_Date_3,
            Field.Miscellaneous_Invoice_Date_4,
            Field.Miscellaneous_Invoice_Date_5
        };

        /// <summary>
        /// Consts are copied into calling code at compile time, so changing a value here only takes
        /// effect in other assemblies after they are rebuilt; a new const also needs its own entry
        /// in Fields to appear there.
        /// </summary>
        public static class Field
        {
            public const string GUID = "GUID";
            /// <summary>
            /// Apart from GUID, only VendorGUID, VendorInvoiceStatusGUID and
            /// CurrencyExchangeRateMainGUID end in GUID, and none of the three has a text
            /// counterpart in this class.
            /// </summary>
            public const string VendorGUID = "VendorGUID";
            public const string Invoice_Number = "Invoice_Number";
            public const string VendorInvoiceStatusGUID = "VendorInvoiceStatusGUID";
            public const string Invoice_Date = "Invoice_Date";
            public const string Payment_Due_Date = "Payment_Due_Date";
            public const string Customer_Number = "Customer_Number";
            public const string CurrencyExchangeRateMainGUID = "CurrencyExchangeRateMainGUID";
            /// <summary>
            /// Total_Invoice_Amount and Foreign_Currency_Total_Invoice_Amount form a pair at
            /// Fields[8] and Fields[9].
            /// </summary>
            public const string Total_Invoice_Amount = "Total_Invoice_Amount";
            public const string Foreign_Currency_Total_Invoice_Amount = "Foreign_Currency_Total_Invoice_Amount";
            /// <summary>
            /// Information names run 1 to 15; Miscellaneous_Invoice_Information_n is Fields[n + 9],
            /// e.g. _15 is Fields[24].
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
            public const string Miscellaneous_Invoice_Information_11 = "Miscellaneous_Invoice_Information_11";
            public const string Miscellaneous_Invoice_Information_12 = "Miscellaneous_Invoice_Information_12";
            public const string Miscellaneous_Invoice_Information_13 = "Miscellaneous_Invoice_Information_13";
            public const string Miscellaneous_Invoice_Information_14 = "Miscellaneous_Invoice_Information_14";
            public const string Miscellaneous_Invoice_Information_15 = "Miscellaneous_Invoice_Information_15";
            /// <summary>
            /// State names run 1 to 10 and sit at Fields[n + 24], so _1 is Fields[25] and _10 is
            /// Fields[34].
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
            /// Invoice_Notes breaks the numbered groups, so the date group starts one index later,
            /// at Fields[36].
            /// </summary>
            public const string Invoice_Notes = "Invoice_Notes";
            /// <summary>
            /// Date names run 1 to 5 at Fields[n + 35], ending the array at index 40 with a length
            /// of 41.
            /// </summary>
            public const string Miscellaneous_Invoice_Date_1 = "Miscellaneous_Invoice_Date_1";
            public const string Miscellaneous_Invoice_Date_2 = "Miscellaneous_Invoice_Date_2";
            public const string Miscellaneous_Invoice_Date_3 = "Miscellaneous_Invoice_Date_3";
            public const string Miscellaneous_Invoice_Date_4 = "Miscellaneous_Invoice_Date_4";
            public const string Miscellaneous_Invoice_Date_5 = "Miscellaneous_Invoice_Date_5";
        }
    }
}
