/*
 * Defines a 24-column record set's name strings in three forms: TableName for the set, the ordered
 * Fields array for all columns, and a Field constant per column whose value is its own identifier.
 * The two column lists must stay identical in content and order, and only careful editing of both
 * keeps that true.
 */
namespace Unique.Lib.Model.Constant
{
  public static class VendorInvoiceCallDetailSingle
  {
    public const string TableName = "VendorInvoiceCallDetailSingle";
    /// <summary>
    /// Call_Date and Call_Time are separate columns here, and VendorInvoiceFileGUID follows GUID.
    /// From Call_Type to Additional_Fund_Information the names and order match
    /// VendorInvoiceCallDetail.
    /// </summary>
    public static readonly string[] Fields = new string[]
    {
      "GUID",
      "VendorInvoiceFileGUID",
      "Call_Date",
      "Call_Time",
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
    /// Being const, these values can be used in switch case labels; Field.Call_Time, for example,
    /// yields "Call_Time".
    /// </summary>
    public static class Field
    {
      public const string GUID = "GUID";
      public const string VendorInvoiceFileGUID = "VendorInvoiceFileGUID";
      public const string Call_Date = "Call_Date";
      public const string Call_Time = "Call_Time";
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
