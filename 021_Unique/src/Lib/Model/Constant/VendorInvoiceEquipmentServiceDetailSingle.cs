/*
 * Provides the name strings of an 18-column record set as TableName, the ordered Fields array and
 * one Field constant per column. Compared with VendorInvoiceEquipmentServiceDetail, it has
 * VendorInvoiceFileGUID and Item_Number_or_Name in place of the three invoice and vendor columns.
 * It also adds two Imported_Foreign_Currency cost columns and ends with Part_Number and Part_Name.
 */
namespace Unique.Lib.Model.Constant
{
  public static class VendorInvoiceEquipmentServiceDetailSingle
  {
    public const string TableName = "VendorInvoiceEquipmentServiceDetailSingle";
    /// <summary>
    /// The two Imported_Foreign_Currency columns sit right after One_Time_Cost and Recurring_Cost,
    /// so every later column sits at a different index than in the other equipment service class.
    /// </summary>
    public static readonly string[] Fields = new string[]
    {
      "GUID",
      "VendorInvoiceFileGUID",
      "Item_Number_or_Name",
      "Equipment_Name",
      "Install_Date",
      "Delete_Date",
      "Quantity",
      "One_Time_Cost",
      "Recurring_Cost",
      "Imported_Foreign_Currency_One_Time_Cost",
      "Imported_Foreign_Currency_Recurring_Cost",
      "Equipment_Or_Service_Type",
      "Vendor_Equipment_Name",
      "Serial_Number",
      "Location",
      "Notes",
      "Part_Number",
      "Part_Name"
    };

    public static class Field
    {
      public const string GUID = "GUID";
      public const string VendorInvoiceFileGUID = "VendorInvoiceFileGUID";
      public const string Item_Number_or_Name = "Item_Number_or_Name";
      public const string Equipment_Name = "Equipment_Name";
      public const string Install_Date = "Install_Date";
      public const string Delete_Date = "Delete_Date";
      public const string Quantity = "Quantity";
      public const string One_Time_Cost = "One_Time_Cost";
      public const string Recurring_Cost = "Recurring_Cost";
      /// <summary>
      /// The same two strings are also column names in VendorInvoiceImportedChargeTotal.
      /// </summary>
      public const string Imported_Foreign_Currency_One_Time_Cost = "Imported_Foreign_Currency_One_Time_Cost";
      public const string Imported_Foreign_Currency_Recurring_Cost = "Imported_Foreign_Currency_Recurring_Cost";
      public const string Equipment_Or_Service_Type = "Equipment_Or_Service_Type";
      public const string Vendor_Equipment_Name = "Vendor_Equipment_Name";
      public const string Serial_Number = "Serial_Number";
      public const string Location = "Location";
      public const string Notes = "Notes";
      public const string Part_Number = "Part_Number";
      public const string Part_Name = "Part_Name";
    }
  }
}
