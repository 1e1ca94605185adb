/*
 * Names the SchemaPortalDynamicDetail table and its 27 columns as string constants and repeats
 * them, in declaration order, in the Fields array. The column set mirrors
 * PortalDynamicChargeDetail position for position, but three kinds of names differ, so each class
 * fits only its own table.
 */
namespace Unique.Lib.Model.Constant;

public static class PortalDynamicDetail
{
    /// <summary>
    /// The value carries a Schema prefix absent from the class name, so the class name cannot stand
    /// in for TableName.
    /// </summary>
    public const string TableName = "SchemaPortalDynamicDetail";
    /// <summary>
    /// Entry order matches the Field declarations one for one; the final comma is allowed and adds
    /// nothing.
    /// </summary>
    public static readonly string[] Fields =
    {
        Field.Item_Number_or_Name,
        Field.Call_Type,
        Field.Cost,
        Field.Date_and_Time,
        Field.Called_Number,
        Field.Country,
        Field.State,
        Field.City,
        Field.Duration_in_Seconds,
        Field.Data_Usage_In_KB,
        Field.Vendor_Miscellaneous_1,
        Field.Vendor_Miscellaneous_2,
        Field.Vendor_Miscellaneous_3,
        Field.Vendor_Miscellaneous_4,
        Field.Vendor_Miscellaneous_5,
        Field.Vendor_Miscellaneous_6,
        Field.Vendor_Miscellaneous_7,
        Field.Vendor_Miscellaneous_8,
        Field.Vendor_Miscellaneous_9,
        Field.Vendor_Miscellaneous_10,
        Field.BillingPeriodGUID,
        Field.CustomerCodeGUID,
        Field.Customer_Code,
        Field.Vendor_Name,
        Field.VendorInvoiceGUID,
        Field.Invoice_Date,
        Field.Release_Date,
    };

    /// <summary>
    /// Every constant's value is identical to its identifier.
    /// </summary>
    public static class Field
    {
        public const string Item_Number_or_Name = "Item_Number_or_Name";
        public const string Call_Type = "Call_Type";
        public const string Cost = "Cost";
        /// <summary>
        /// Date_and_Time, Duration_in_Seconds with a lowercase in, and the Vendor_Miscellaneous_
        /// prefix are the spellings that differ from PortalDynamicChargeDetail, whose columns are
        /// Charge_Date_and_Time, Duration_In_Seconds and Vendor_Charge_Miscellaneous_.
        /// </summary>
        public const string Date_and_Time = "Date_and_Time";
        public const string Called_Number = "Called_Number";
        public const string Country = "Country";
        public const string State = "State";
        public const string City = "City";
        public const string Duration_in_Seconds = "Duration_in_Seconds";
        public const string Data_Usage_In_KB = "Data_Usage_In_KB";
        public const string Vendor_Miscellaneous_1 = "Vendor_Miscellaneous_1";
        public const string Vendor_Miscellaneous_2 = "Vendor_Miscellaneous_2";
        public const string Vendor_Miscellaneous_3 = "Vendor_Miscellaneous_3";
        public const string Vendor_Miscellaneous_4 = "Vendor_Miscellaneous_4";
        public const string Vendor_Miscellaneous_5 = "Vendor_Miscellaneous_5";
        public const string Vendor_Miscellaneous_6 = "Vendor_Miscellaneous_6";
        public const string Vendor_Miscellaneous_7 = "Vendor_Miscellaneous_7";
        public const string Vendor_Miscellaneous_8 = "Vendor_Miscellaneous_8";
        public const string Vendor_Miscellaneous_9 = "Vendor_Miscellaneous_9";
        public const string Vendor_Miscellaneous_10 = "Vendor_Miscellaneous_10";
        public const string BillingPeriodGUID = "BillingPeriodGUID";
        public const string CustomerCodeGUID = "CustomerCodeGUID";
        public const string Customer_Code = "Customer_Code";
        public const string Vendor_Name = "Vendor_Name";
        public const string VendorInvoiceGUID = "VendorInvoiceGUID";
        public const string Invoice_Date = "Invoice_Date";
        public const string Release_Date = "Release_Date";
    }

}
