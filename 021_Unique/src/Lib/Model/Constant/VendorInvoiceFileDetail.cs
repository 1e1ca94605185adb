/*
 * Gives the name strings for a 15-column record set as TableName, the ordered Fields array and one
 * Field constant per column, with each constant's value equal to its identifier. Fields and Field
 * must list the same names in the same order, and only editing both keeps them that way.
 */
namespace Unique.Lib.Model.Constant
{
  public static class VendorInvoiceFileDetail
  {
    public const string TableName = "VendorInvoiceFileDetail";
    /// <summary>
    /// The three count columns, Record_Upload_Count, Record_Import_Count and Import_Fail_Count, sit
    /// together. The two Estimated cost columns follow them, and Import_Date comes last.
    /// </summary>
    public static readonly string[] Fields = new string[]
    {
      "GUID",
      "VendorInvoiceImportFileGUID",
      "Invoice_Number",
      "Invoice_Date",
      "Billing_Run_Creation_Date",
      "Local_File_Path",
      "File_Name",
      "Template_Name",
      "Status",
      "Record_Upload_Count",
      "Record_Import_Count",
      "Import_Fail_Count",
      "Estimated_Total_Cost",
      "Estimated_Foreign_Currency_Total_Cost",
      "Import_Date"
    };

    public static class Field
    {
      public const string GUID = "GUID";
      public const string VendorInvoiceImportFileGUID = "VendorInvoiceImportFileGUID";
      public const string Invoice_Number = "Invoice_Number";
      public const string Invoice_Date = "Invoice_Date";
      public const string Billing_Run_Creation_Date = "Billing_Run_Creation_Date";
      public const string Local_File_Path = "Local_File_Path";
      public const string File_Name = "File_Name";
      public const string Template_Name = "Template_Name";
      public const string Status = "Status";
      public const string Record_Upload_Count = "Record_Upload_Count";
      public const string Record_Import_Count = "Record_Import_Count";
      public const string Import_Fail_Count = "Import_Fail_Count";
      public const string Estimated_Total_Cost = "Estimated_Total_Cost";
      public const string Estimated_Foreign_Currency_Total_Cost = "Estimated_Foreign_Currency_Total_Cost";
      public const string Import_Date = "Import_Date";
    }
  }
}
