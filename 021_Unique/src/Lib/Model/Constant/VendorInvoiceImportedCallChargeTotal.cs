/*
 * Names a four-column record set that has no GUID column, given as Fields and as Field constants
 * in the same order.
 */
namespace Unique.Lib.Model.Constant
{
  public static class VendorInvoiceImportedCallChargeTotal
  {
    /// <summary>
    /// The string ends in Totals, one letter more than the class name.
    /// </summary>
    public const string TableName = "VendorInvoiceImportedCallChargeTotals";
    public static readonly string[] Fields = new string[]
    {
      "VendorInvoiceGUID",
      "Total_Records",
      "Total_Cost",
      "Total_Foreign_Currency_Cost"
    };

    public static class Field
    {
      public const string VendorInvoiceGUID = "VendorInvoiceGUID";
      public const string Total_Records = "Total_Records";
      public const string Total_Cost = "Total_Cost";
      public const string Total_Foreign_Currency_Cost = "Total_Foreign_Currency_Cost";
    }
  }
}
