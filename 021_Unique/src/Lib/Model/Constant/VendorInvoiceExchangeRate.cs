/*
 * Names a four-column record set whose columns, after its own GUID, are three further GUID
 * columns; Fields and the Field constants list them in the same order with equal strings.
 */
namespace Unique.Lib.Model.Constant
{
  public static class VendorInvoiceExchangeRate
  {
    public const string TableName = "VendorInvoiceExchangeRate";
    public static readonly string[] Fields = new string[]
    {
      "GUID",
      "VendorInvoiceGUID",
      "CurrencyExchangeRateTypeGUID",
      "CurrencyExchangeRateMainGUID"
    };

    public static class Field
    {
      public const string GUID = "GUID";
      public const string VendorInvoiceGUID = "VendorInvoiceGUID";
      public const string CurrencyExchangeRateTypeGUID = "CurrencyExchangeRateTypeGUID";
      public const string CurrencyExchangeRateMainGUID = "CurrencyExchangeRateMainGUID";
    }
  }
}
