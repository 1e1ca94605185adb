/*
 * Gives the name strings for a 26-column record set: TableName for the set itself, Fields for
 * every column in a fixed order, and Field for each column on its own. Both lists carry identical
 * strings in identical order. Neither is derived from the other, so an edit to one has to be
 * mirrored in the other.
 */
namespace Unique.Lib.Model.Constant
{
  public static class VendorInvoiceCallDetail
  {
    public const string TableName = "VendorInvoiceCallDetail";
    /// <summary>
    /// After GUID this list starts with Invoice_Number, Invoice_Date, Vendor_Name, Customer_Number
    /// and Call_Date. At that point VendorInvoiceCallDetailSingle instead has
    /// VendorInvoiceFileGUID, Call_Date and a separate Call_Time. From Call_Type to
    /// Additional_Fund_Information both classes hold the same columns in the same order.
    /// </summary>
    public static readonly string[] Fields = new string[]
    {
      "GUID",
      "Invoice_Number",
      "Invoice_Date",
      "Vendor_Name",
      "Customer_Number",
      "Call_Date",
      "Call_Type",
      "Extension",
      "Commercial_Number",
      "Called_Number",
      "Cost",
      "Foreign_Currency",
      "Minutes",
      "City",
      "State",
      "Country",
      "File_Name",
      "Account_Number",
      "Organization_Name",
      "Bill_From_Date",
      "Bill_To_Date",
      "Funded_Program",
      "Funds_Center",
      "Fund",
      "Functional_Area",
      "Additional_Fund_Information"
    };

    /// <summary>
    /// Values equal their identifiers, so Field.Minutes yields "Minutes".
    /// </summary>
    public static class Field
    {
      public const string GUID = "GUID";
      public const string Invoice_Number = "Invoice_Number";
      public const string Invoice_Date = "Invoice_Date";
      public const string Vendor_Name = "Vendor_Name";
      public const string Customer_Number = "Customer_Number";
      public const string Call_Date = "Call_Date";
      public const string Call_Type = "Call_Type";
      public const string Extension = "Extension";
      public const string Commercial_Number = "Commercial_Number";
      public const string Called_Number = "Called_Number";
      public const string Cost = "Cost";
      public const string Foreign_Currency = "Foreign_Currency";
      public const string Minutes = "Minutes";
      public const string City = "City";
      public const string State = "State";
      public const string Country = "Country";
      public const string File_Name = "File_Name";
      public const string Account_Number = "Account_Number";
      public const string Organization_Name = "Organization_Name";
      public const string Bill_From_Date = "Bill_From_Date";
      public const string Bill_To_Date = "Bill_To_Date";
      public const string Funded_Program = "Funded_Program";
      public const string Funds_Center = "Funds_Center";
      public const string Fund = "Fund";
      public const string Functional_Area = "Functional_Area";
      public const string Additional_Fund_Information = "Additional_Fund_Information";
    }
  }
}
