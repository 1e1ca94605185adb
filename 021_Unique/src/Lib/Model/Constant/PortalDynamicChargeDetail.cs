/*
 * Supplies the PortalDynamicChargeDetail table name and its 27 column names as compile-time string
 * constants, plus a Fields array that lists every one of them in declaration order. The columns
 * pair per-item usage data (cost, charge date and time, called number, location, duration, data
 * usage and ten vendor miscellaneous slots) with billing-period, customer-code and vendor-invoice
 * columns.
 */
namespace Unique.Lib.Model.Constant;

public static class PortalDynamicChargeDetail
{
    /// <summary>
    /// TableName matches the class name here, unlike PortalDynamicDetail, whose table string
    /// carries a Schema prefix.
    /// </summary>
    public const string TableName = "PortalDynamicChargeDetail";
    /// <summary>
    /// Holds 27 entries; the trailing comma after Release_Date is legal C# and adds no element. The
    /// Field constants are copied into their readers at compile time, while this array is one
    /// shared instance whose elements remain writable.
    /// </summary>
    public static readonly string[] Fields =
    {
        Field.Item_Number_or_Name,
        Field.Call_Type,
        Field.Cost,
        Field.Charge_Date_and_Time,
        Field.Called_Number,
        Field.Country,
        Field.State,
        Field.City,
        Field.Duration_In_Seconds,
       Field.Data_Usage_In_KB,
        Field.Vendor_Charge_Miscellaneous_1,
        Field.Vendor_Charge_Miscellaneous_2,
        Field.Vendor_Charge_Miscellaneous_3,
        Field.Vendor_Charge_Miscellaneous_4,
        Field.Vendor_Charge_Miscellaneous_5,
        Field.Vendor_Charge_Miscellaneous_6,
        Field.Vendor_Charge_Miscellaneous_7,
        Field.Vendor_Charge_Miscellaneous_8,
        Field.Vendor_Charge_Miscellaneous_9,
        Field.Vendor_Charge_Miscellaneous_10,
        Field.BillingPeriodGUID,
        Field.CustomerCodeGUID,
        Field.Customer_Code,
        Field.Vendor_Name,
        Field.VendorInvoiceGUID,
        Field.Invoice_Date,
        Field.Release_Date,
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
        public const string Duration_In_Seconds = "Duration_In_Seconds";
        public const string Data_Usage_In_KB = "Data_Usage_In_KB";
        /// <summary>
        /// The ten Vendor_Charge_Miscellaneous columns run 1 through 10 with no gaps;
        /// PortalDynamicDetail uses Vendor_Miscellaneous_ names at the same positions, so the two
        /// lists cannot be swapped.
        /// </summary>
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
        public const string CustomerCodeGUID = "CustomerCodeGUID";
        public const string Customer_Code = "Customer_Code";
        public const string Vendor_Name = "Vendor_Name";
        public const string VendorInvoiceGUID = "VendorInvoiceGUID";
        public const string Invoice_Date = "Invoice_Date";
        public const string Release_Date = "Release_Date";
    }

}
