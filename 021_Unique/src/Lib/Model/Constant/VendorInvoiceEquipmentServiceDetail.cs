/*
 * Supplies TableName, an ordered Fields array of 15 column names, and a matching Field constant
 * per column. After GUID, the columns start with Invoice_Number, Invoice_Date and Vendor_Name,
 * where VendorInvoiceEquipmentServiceDetailSingle has VendorInvoiceFileGUID and
 * Item_Number_or_Name.
 */
namespace Unique.Lib.Model.Constant
{
  public static class VendorInvoiceEquipmentServiceDetail
  {
    public const string TableName = "VendorInvoiceEquipmentServiceDetail";
    /// <summary>
    /// Fields and Field hold the same 15 strings in the same order. No code links them, so each
    /// change must be made in both places.
    /// </summary>
    public static readonly string[] Fields = new string[]
    {
      "GUID",
      "Invoice_Number",
      "Invoice_Date",
      "Vendor_Name",
      "Equipment_Name",
      "Install_Date",
      "Delete_Date",
      "Quantity",
      "One_Time_Cost",
      "Recurring_Cost",
      "Equipment_Or_Service_Type",
      "Vendor_Equipment_Name",
      "Serial_Number",
      "Location",
      "Notes"
    };

    public static class Field
    {
      public const string GUID = "GUID";
      public const string Invoice_Number = "Invoice_Number";
      public const string Invoice_Date = "Invoice_Date";
      public const string Vendor_Name = "Vendor_Name";
      public const string Equipment_Name = "Equipment_Name";
      public const string Install_Date = "Install_Date";
      public const string Delete_Date = "Delete_Date";
      public const string Quantity = "Quantity";
      public const string One_Time_Cost = "One_Time_Cost";
      public const string Recurring_Cost = "Recurring_Cost";
      public const string Equipment_Or_Service_Type = "Equipment_Or_Service_Type";
      public const string Vendor_Equipment_Name = "Vendor_Equipment_Name";
      public const string Serial_Number = "Serial_Number";
      public const string Location = "Location";
      public const string Notes = "Notes";
    }
  }
}
