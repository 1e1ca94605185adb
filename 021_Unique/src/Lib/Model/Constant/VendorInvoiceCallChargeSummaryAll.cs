/*
 * Names a record set of 12 columns through TableName, the ordered Fields array, and one Field
 * constant per column whose value equals its identifier. Fields and Field list the same strings in
 * the same order, and they must be kept that way by hand.
 */
namespace Unique.Lib.Model.Constant
{
  public static class VendorInvoiceCallChargeSummaryAll
  {
    public const string TableName = "VendorInvoiceCallChargeSummaryAll";
    /// <summary>
    /// Unlike the detail sets, this list has Total_Cost and Total_Records rather than Cost, and it
    /// adds Directory_Number.
    /// </summary>
    public static readonly string[] Fields = new string[]
    {
      "GUID",
      "Invoice_Number",
      "Invoice_Date",
      "Vendor_Name",
      "Directory_Number",
      "Commercial_Number",
      "Total_Cost",
      "Foreign_Currency_Total_Cost",
      "Total_Records",
      "Site",
      "BillingAccountGUID",
      "SiteGUID"
    };

    public static class Field
    {
      public const string GUID = "GUID";
      public const string Invoice_Number = "Invoice_Number";
      public const string Invoice_Date = "Invoice_Date";
      public const string Vendor_Name = "Vendor_Name";
      public const string Directory_Number = "Directory_Number";
      public const string Commercial_Number = "Commercial_Number";
      public const string Total_Cost = "Total_Cost";
      public const string Foreign_Currency_Total_Cost = "Foreign_Currency_Total_Cost";
      public const string Total_Records = "Total_Records";
      public const string Site = "Site";
      public const string BillingAccountGUID = "BillingAccountGUID";
      public const string SiteGUID = "SiteGUID";
    }
  }
}
