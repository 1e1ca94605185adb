/*
 * Names the PortalDynamicCallDetail table and its 28 fields, given twice with identical strings:
 * once in order in the Fields array and once as constants in the nested Field class. Unlike most
 * classes here, it has no GUID field. The list opens with Item_Number_or_Name and the call fields,
 * then ten numbered Vendor_Charge_Miscellaneous slots, and ends with the billing period, customer
 * code, vendor and invoice fields.
 */
using System.Web;
using Unique.Lib.Model;

namespace Unique.Lib.Model.Constant
{
    public static class PortalDynamicCallDetail
    {
        public const string TableName = "PortalDynamicCallDetail";

        /// <summary>
        /// Item_Number_or_Name is at index 0 and Data_Usage_In_KB at 9.
        /// Vendor_Charge_Miscellaneous_1 to _10 fill indices 10 to 19, and Release_Date closes the
        /// list at 27, so Fields.Length is 28.
        /// </summary>
        public static readonly string[] Fields =
         {
                      "Item_Number_or_Name",
                             "Call_Type",
                             "Cost",
                             "Charge_Date_and_Time",
                             "Called_Number",
                             "Country",
                             "State",
                             "City",
                             "Duration_in_Seconds",
                             "Data_Usage_In_KB",
                             "Vendor_Charge_Miscellaneous_1",
                             "Vendor_Charge_Miscellaneous_2",
                             "Vendor_Charge_Miscellaneous_3",
                             "Vendor_Charge_Miscellaneous_4",
                             "Vendor_Charge_Miscellaneous_5",
                             "Vendor_Charge_Miscellaneous_6",
                             "Vendor_Charge_Miscellaneous_7",
                             "Vendor_Charge_Miscellaneous_8",
                             "Vendor_Charge_Miscellaneous_9",
                             "Vendor_Charge_Miscellaneous_10",
                             "BillingPeriodGUID",
			                 "CustomerCodeGUID",
			                 "Customer_Code",
			                 "Vendor_Name",
			                 "VendorInvoiceGUID",
			                 "Invoice_Date",
			                 "Invoice_Number",
			                 "Release_Date"
        };

        public static class Field
        {
            public const string Item_Number_or_Name = "Item_Number_or_Name";
            public const string Call_Type = "Call_Type";
            public const string Cost = "Cost";
            public const string Charge_Date_and_Time = "Charge_Date_and_Time";
            public const string Called_Number = "Called_Number";
            public const string Country = "Country";
            public const string State = "State";
            public const string City = "City";
            /// <summary>
            /// Duration_in_Seconds is a different string from the Duration field of the call report
            /// classes, so the same constant cannot be reused across them.
            /// </summary>
            public const string Duration_in_Seconds = "Duration_in_Seconds";
            public const string Data_Usage_In_KB = "Data_Usage_In_KB";
            public const string Vendor_Charge_Miscellaneous_1 = "Vendor_Charge_Miscellaneous_1";
            public const string Vendor_Charge_Miscellaneous_2 = "Vendor_Charge_Miscellaneous_2";
            public const string Vendor_Charge_Miscellaneous_3 = "Vendor_Charge_Miscellaneous_3";
            public const string Vendor_Charge_Miscellaneous_4 = "Vendor_Charge_Miscellaneous_4";
            public const string Vendor_Charge_Miscellaneous_5 = "Vendor_Charge_Miscellaneous_5";
            public const string Vendor_Charge_Miscellaneous_6 = "Vendor_Charge_Miscellaneous_6";
            public const string Vendor_Charge_Miscellaneous_7 = "Vendor_Charge_Miscellaneous_7";
            public const string Vendor_Charge_Miscellaneous_8 = "Vendor_Charge_Miscellaneous_8";
            public const string Vendor_Charge_Miscellaneous_9 = "Vendor_Charge_Miscellaneous_9";
            public const string Vendor_Charge_Miscellaneous_10 = "Vendor_Charge_Miscellaneous_10";
            public const string BillingPeriodGUID = "BillingPeriodGUID";
            /// <summary>
            /// CustomerCodeGUID and Customer_Code are the same strings as in
            /// PortalDynamicCallReport. They sit at indices 21 and 22 here but at 1 and 2 there.
            /// </summary>
            public const string CustomerCodeGUID = "CustomerCodeGUID";
            public const string Customer_Code = "Customer_Code";
            public const string Vendor_Name = "Vendor_Name";
            public const string VendorInvoiceGUID = "VendorInvoiceGUID";
            public const string Invoice_Date = "Invoice_Date";
            public const string Invoice_Number = "Invoice_Number";
            /// <summary>
            /// Release_Date is the last entry in both lists. A field appended after it must also go
            /// at the end of Fields to keep the two orders the same.
            /// </summary>
            public const string Release_Date = "Release_Date";
        }
    }

}
