/*
 * Supplies TableName and five column names, with VendorInvoiceGUID first, in the ordered Fields
 * array and as Field constants with equal values.
 */
namespace Unique.Lib.Model.Constant
{
  public static class VendorInvoiceImportedCallTotal
  {
    /// <summary>
    /// As in VendorInvoiceImportedCallChargeTotal, the table string is the class name plus a
    /// trailing s.
    /// </summary>
    public const string TableName = "VendorInvoiceImportedCallTotals";
    public static readonly string[] Fields = new string[]
    {
      "VendorInvoiceGUID",
      "Total_Calls",
      "Total_Duration",
      "Total_Cost",
      "Total_Foreign_Currency_Cost"
    };

    public static class Field
    {
      public const string VendorInvoiceGUID = "VendorInvoiceGUID";
      public const string Total_Calls = "Total_Calls";
      public const string Total_Duration = "Total_Duration";
      public const string Total_Cost = "Total_Cost";
      public const string Total_Foreign_Currency_Cost = "Total_Foreign_Currency_Cost";
    }
  }
}
