/*
 * Names a nine-column record set through TableName, the ordered Fields array, and a Field constant
 * for each column whose value matches its identifier. Both lists hold the same names in the same
 * order.
 */
namespace Unique.Lib.Model.Constant
{
  public static class VendorInvoiceDiscrepancyTransferHistory
  {
    public const string TableName = "VendorInvoiceDiscrepancyTransferHistory";
    /// <summary>
    /// Discrepancy_Transfer_Amount and Foreign_Currency_Discrepancy_Transfer_Amount sit next to
    /// each other. The creation date column here is spelled Bill_Creation_Date, not
    /// Billing_Run_Creation_Date as in the call charge detail sets.
    /// </summary>
    public static readonly string[] Fields = new string[]
    {
      "GUID",
      "Vendor_Name",
      "Invoice_Number",
      "Invoice_Date",
      "Discrepancy_Transfer_Amount",
      "Foreign_Currency_Discrepancy_Transfer_Amount",
      "Bill_Creation_Date",
      "Billing_Start_Date",
      "Billing_End_Date"
    };

    public static class Field
    {
      public const string GUID = "GUID";
      public const string Vendor_Name = "Vendor_Name";
      public const string Invoice_Number = "Invoice_Number";
      public const string Invoice_Date = "Invoice_Date";
      public const string Discrepancy_Transfer_Amount = "Discrepancy_Transfer_Amount";
      public const string Foreign_Currency_Discrepancy_Transfer_Amount = "Foreign_Currency_Discrepancy_Transfer_Amount";
      public const string Bill_Creation_Date = "Bill_Creation_Date";
      public const string Billing_Start_Date = "Billing_Start_Date";
      public const string Billing_End_Date = "Billing_End_Date";
    }
  }
}
