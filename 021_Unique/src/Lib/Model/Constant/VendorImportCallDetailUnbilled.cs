/*
 * Declares string constants for the VendorImportCallDetailUnbilled name and its 43 field names.
 * Every name appears as a Field const whose value is its own identifier and again, in the same
 * order, in the static Fields array. VendorImportCallDetailAll and VendorImportCallDetailBilled
 * carry exactly the same 43 names in the same order under different TableName strings, so any edit
 * to this list needs the same edit in both to keep them matching.
 */
namespace Unique.Lib.Model.Constant
{
    public static class VendorImportCallDetailUnbilled
    {
        public const string TableName = "VendorImportCallDetailUnbilled";

        /// <summary>
        /// Only the reference is readonly; the array is one shared instance whose elements can be
        /// written, and such a write is seen by all readers. Sample positions: Extension is
        /// Fields[5], Called_Number Fields[18], Tariff Fields[25].
        /// </summary>
        public static readonly string[] Fields =
        {
            Field.GUID,
            Field.VendorInvoiceFileGUID,
            Field.VendorInvoiceGUID,
            Field.Call_Date,
            Field.Call_Time,
            Field.Extension,
            Field.Customer_Code,
            Field.SiteGUID,
            Field.Site,
            Field.OrganizationGUID,
            Field.Organization_Name,
            Field.Organization_Path,
            Field.Commercial_Number,
            Field.Call_Type,
            Field.Auth_Code,
            Field.Country,
            Field.State,
            Field.City,
            Field.Called_Number,
            Field.Duration_In_Seconds,
            Field.Data_Usage_In_KB,
            Field.Cost,
            Field.Currency_Symbol,
            Field.Billing_Currency,
            Field.Exchange_Rate,
            Field.Tariff,
            Field.Foreign_Currency,
            Field.Vendor_Call_Miscellaneous_1,
            Field.Vendor_Call_Miscellaneous_2,
            Field.Vendor_Call_Miscellaneous_3,
            Field.Vendor_Call_Miscellaneous_4,
            Field.Vendor_Call_Miscellaneous_5,
            Field.Vendor_Call_Miscellaneous_6,
            Field.Vendor_Call_Miscellaneous_7,
            Field.Vendor_Call_Miscellaneous_8,
            Field.Vendor_Call_Miscellaneous_9,
            Field.Vendor_Call_Miscellaneous_10,
            Field.Billing_Run_Creation_Date,
            Field.Invoice_Number,
            Field.Invoice_Date,
            Field.Vendor_Name,
            Field.Customer_Number,
            Field.File_Name
        };

        /// <summary>
        /// Field constants are compile-time values copied into callers, so they can serve as switch
        /// case labels and attribute arguments, but an edited value only reaches callers after they
        /// are rebuilt.
        /// </summary>
        public static class Field
        {
            /// <summary>
            /// GUID, VendorInvoiceFileGUID and VendorInvoiceGUID open both this class and Fields,
            /// at positions 0 to 2.
            /// </summary>
            public const string GUID = "GUID";
            public const string VendorInvoiceFileGUID = "VendorInvoiceFileGUID";
            public const string VendorInvoiceGUID = "VendorInvoiceGUID";
            public const string Call_Date = "Call_Date";
            public const string Call_Time = "Call_Time";
            public const string Extension = "Extension";
            public const string Customer_Code = "Customer_Code";
            public const string SiteGUID = "SiteGUID";
            public const string Site = "Site";
            public const string OrganizationGUID = "OrganizationGUID";
            public const string Organization_Name = "Organization_Name";
            public const string Organization_Path = "Organization_Path";
            public const string Commercial_Number = "Commercial_Number";
            public const string Call_Type = "Call_Type";
            /// <summary>
            /// Auth_Code, Country, State, City and Called_Number sit between Call_Type and
            /// Duration_In_Seconds at positions 14 to 18.
            /// </summary>
            public const string Auth_Code = "Auth_Code";
            public const string Country = "Country";
            public const string State = "State";
            public const string City = "City";
            public const string Called_Number = "Called_Number";
            public const string Duration_In_Seconds = "Duration_In_Seconds";
            public const string Data_Usage_In_KB = "Data_Usage_In_KB";
            public const string Cost = "Cost";
            public const string Currency_Symbol = "Currency_Symbol";
            public const string Billing_Currency = "Billing_Currency";
            public const string Exchange_Rate = "Exchange_Rate";
            public const string Tariff = "Tariff";
            public const string Foreign_Currency = "Foreign_Currency";
            /// <summary>
            /// Ten numbered miscellaneous names, 1 through 10 with no zero, fill Fields[27] to
            /// Fields[36].
            /// </summary>
            public const string Vendor_Call_Miscellaneous_1 = "Vendor_Call_Miscellaneous_1";
            public const string Vendor_Call_Miscellaneous_2 = "Vendor_Call_Miscellaneous_2";
            public const string Vendor_Call_Miscellaneous_3 = "Vendor_Call_Miscellaneous_3";
            public const string Vendor_Call_Miscellaneous_4 = "Vendor_Call_Miscellaneous_4";
            public const string Vendor_Call_Miscellaneous_5 = "Vendor_Call_Miscellaneous_5";
            public const string Vendor_Call_Miscellaneous_6 = "Vendor_Call_Miscellaneous_6";
            public const string Vendor_Call_Miscellaneous_7 = "Vendor_Call_Miscellaneous_7";
            public const string Vendor_Call_Miscellaneous_8 = "Vendor_Call_Miscellaneous_8";
            public const string Vendor_Call_Miscellaneous_9 = "Vendor_Call_Miscellaneous_9";
            public const string Vendor_Call_Miscellaneous_10 = "Vendor_Call_Miscellaneous_10";
            public const string Billing_Run_Creation_Date = "Billing_Run_Creation_Date";
            public const string Invoice_Number = "Invoice_Number";
            public const string Invoice_Date = "Invoice_Date";
            /// <summary>
            /// Vendor_Name and Customer_Number here are plain text names, not GUID names, at
            /// Fields[40] and Fields[41].
            /// </summary>
            public const string Vendor_Name = "Vendor_Name";
            public const string Customer_Number = "Customer_Number";
            public const string File_Name = "File_Name";
        }
    }
}
