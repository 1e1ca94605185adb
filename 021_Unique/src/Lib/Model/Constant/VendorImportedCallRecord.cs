/*
 * Declares string constants for the VendorImportedCallRecord name and 36 field names, once as
 * Field consts equal to their identifiers and once, in declaration order, in the Fields array.
 * Compared with the VendorImportCallDetail classes, it refers to site, subscriber, organization,
 * customer code, billing and currency data only through GUID names, joins date and time into
 * Call_Date_and_Time, adds Item_Type, and drops the invoice, vendor and file text names.
 */
namespace Unique.Lib.Model.Constant
{
    public static class VendorImportedCallRecord
    {
        public const string TableName = "VendorImportedCallRecord";

        /// <summary>
        /// Positions: the ten GUID names fill Fields[0] to [9], Call_Date_and_Time is [10], Cost
        /// [22], and Vendor_Call_Miscellaneous_1 to _10 fill [26] to [35], for 36 entries.
        /// Foreign_Currency ([24]) comes before Tariff ([25]) here, the reverse of the detail
        /// classes, so an index in one list does not name the same field in the other.
        /// </summary>
        public static readonly string[] Fields =
        {
            Field.GUID,
            Field.SiteGUID,
            Field.SubscriberGUID,
            Field.OrganizationGUID,
            Field.CustomerCodeGUID,
            Field.BillingAccountGUID,
            Field.BillingFundedProgramGUID,
            Field.FundedAccountAssocGUID,
            Field.VendorInvoiceFileGUID,
            Field.BillingRunGUID,
            Field.Call_Date_and_Time,
            Field.Extension,
            Field.Item_Type,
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
            Field.CurrencyExchangeRateDetailGUID,
            Field.Foreign_Currency,
            Field.Tariff,
            Field.Vendor_Call_Miscellaneous_1,
            Field.Vendor_Call_Miscellaneous_2,
            Field.Vendor_Call_Miscellaneous_3,
            Field.Vendor_Call_Miscellaneous_4,
            Field.Vendor_Call_Miscellaneous_5,
            Field.Vendor_Call_Miscellaneous_6,
            Field.Vendor_Call_Miscellaneous_7,
            Field.Vendor_Call_Miscellaneous_8,
            Field.Vendor_Call_Miscellaneous_9,
            Field.Vendor_Call_Miscellaneous_10
        };

        /// <summary>
        /// Values equal identifiers, so Field.Item_Type is "Item_Type"; as consts they are compiled
        /// into callers, which need a rebuild after an edit here.
        /// </summary>
        public static class Field
        {
            public const string GUID = "GUID";
            public const string SiteGUID = "SiteGUID";
            public const string SubscriberGUID = "SubscriberGUID";
            public const string OrganizationGUID = "OrganizationGUID";
            public const string CustomerCodeGUID = "CustomerCodeGUID";
            public const string BillingAccountGUID = "BillingAccountGUID";
            public const string BillingFundedProgramGUID = "BillingFundedProgramGUID";
            public const string FundedAccountAssocGUID = "FundedAccountAssocGUID";
            public const string VendorInvoiceFileGUID = "VendorInvoiceFileGUID";
            public const string BillingRunGUID = "BillingRunGUID";
            /// <summary>
            /// One name covers both call date and time, where the detail classes use Call_Date and
            /// Call_Time.
            /// </summary>
            public const string Call_Date_and_Time = "Call_Date_and_Time";
            public const string Extension = "Extension";
            public const string Item_Type = "Item_Type";
            public const string Commercial_Number = "Commercial_Number";
            public const string Call_Type = "Call_Type";
            public const string Auth_Code = "Auth_Code";
            public const string Country = "Country";
            public const string State = "State";
            public const string City = "City";
            public const string Called_Number = "Called_Number";
            public const string Duration_In_Seconds = "Duration_In_Seconds";
            public const string Data_Usage_In_KB = "Data_Usage_In_KB";
            public const string Cost = "Cost";
            /// <summary>
            /// Currency data is reached through this single GUID name instead of the
            /// Currency_Symbol, Billing_Currency and Exchange_Rate text names of the detail
            /// classes.
            /// </summary>
            public const string CurrencyExchangeRateDetailGUID = "CurrencyExchangeRateDetailGUID";
            public const string Foreign_Currency = "Foreign_Currency";
            public const string Tariff = "Tariff";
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
        }
    }
}
