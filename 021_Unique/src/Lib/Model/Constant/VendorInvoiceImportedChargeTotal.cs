/*
 * Names a seven-column record set with no GUID column, given as the ordered Fields array and as
 * Field constants with equal values. The table string is the class name plus a trailing s.
 */
namespace Unique.Lib.Model.Constant
{
  public static class VendorInvoiceImportedChargeTotal
  {
    public const string TableName = "VendorInvoiceImportedChargeTotals";
    /// <summary>
    /// The foreign total column is spelled Imported_Foreign_Total_Cost, without Currency, while the
    /// two columns before it keep the Imported_Foreign_Currency prefix.
    /// </summary>
    public static readonly string[] Fields = new string[]
    {
      "VendorInvoiceGUID",
      "Total_One_Time_Cost",
      "Total_Recurring_Cost",
      "Total_Cost",
      "Imported_Foreign_Currency_One_Time_Cost",
      "Imported_Foreign_Currency_Recurring_Cost",
      "Imported_Foreign_Total_Cost"
    };

    public static class Field
    {
      public const string VendorInvoiceGUID = "VendorInvoiceGUID";
      public const string Total_One_Time_Cost = "Total_One_Time_Cost";
      public const string Total_Recurring_Cost = "Total_Recurring_Cost";
      public const string Total_Cost = "Total_Cost";
      public const string Imported_Foreign_Currency_One_Time_Cost = "Imported_Foreign_Currency_One_Time_Cost";
      public const string Imported_Foreign_Currency_Recurring_Cost = "Imported_Foreign_Currency_Recurring_Cost";
      public const string Imported_Foreign_Total_Cost = "Imported_Foreign_Total_Cost";
    }
  }
}
