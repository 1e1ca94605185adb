/*
 * Supplies TableName and four column names, as the ordered Fields array and as Field constants.
 * Unlike most sets here it has no GUID column, and VendorInvoiceGUID comes first.
 */
namespace Unique.Lib.Model.Constant
{
  public static class VendorInvoiceFailedRowImport
  {
    public const string TableName = "VendorInvoiceFailedRowImport";
    public static readonly string[] Fields = new string[]
    {
      "VendorInvoiceGUID",
      "File_Name",
      "Row_Number",
      "Failure_Information_Message"
    };

    public static class Field
    {
      public const string VendorInvoiceGUID = "VendorInvoiceGUID";
      public const string File_Name = "File_Name";
      public const string Row_Number = "Row_Number";
      public const string Failure_Information_Message = "Failure_Information_Message";
    }
  }
}
