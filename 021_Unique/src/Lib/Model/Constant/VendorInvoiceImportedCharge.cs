/*
 * Defines the name strings of a 34-column record set: TableName, the ordered Fields array and a
 * Field constant per column, each value equal to its identifier. It adds Item_Type, Order_Number,
 * BillingFundedProgramGUID, FundedAccountAssocGUID and CurrencyExchangeRateDetailGUID to columns
 * shared with the 50-column charge detail sets. It has none of their Invoice_Number, Invoice_Date,
 * Vendor_Name, billing date or text name columns such as Site. Even shared columns are ordered
 * differently, with Cost before Tariff here and after it there. Any mapping between this set and
 * those must therefore go by name, not by position.
 */
namespace Unique.Lib.Model.Constant
{
  public static class VendorInvoiceImportedCharge
  {
    public const string TableName = "VendorInvoiceImportedCharge";
    /// <summary>
    /// The detail sets have a column named FundedProgramGUID, while here the name is
    /// BillingFundedProgramGUID. A Field constant from one class therefore does not name a column
    /// of the other.
    /// </summary>
    public static readonly string[] Fields = new string[]
    {
      "GUID",
      "VendorImportFileGUID",
      "BillingRunGUID",
      "Item_Number_or_Name",
      "Item_Type",
      "Commercial_Number",
      "Call_Type",
      "Cost",
      "Foreign_Currency_Cost",
      "Tariff",
      "Charge_Date_and_Time",
      "ChargeType",
      "Order_Number",
      "Equipment_Name",
      "Vendor_Equipment_Name",
      "Quantity",
      "SiteGUID",
      "SubscriberGUID",
      "OrganizationGUID",
      "CustomerCodeGUID",
      "BillingAccountGUID",
      "BillingFundedProgramGUID",
      "FundedAccountAssocGUID",
      "CurrencyExchangeRateDetailGUID",
      "Vendor_Charge_Miscellaneous_1",
      "Vendor_Charge_Miscellaneous_2",
      "Vendor_Charge_Miscellaneous_3",
      "Vendor_Charge_Miscellaneous_4",
      "Vendor_Charge_Miscellaneous_5",
      "Vendor_Charge_Miscellaneous_6",
      "Vendor_Charge_Miscellaneous_7",
      "Vendor_Charge_Miscellaneous_8",
      "Vendor_Charge_Miscellaneous_9",
      "Vendor_Charge_Miscellaneous_10"
    };

    public static class Field
    {
      public const string GUID = "GUID";
      public const string VendorImportFileGUID = "VendorImportFileGUID";
      public const string BillingRunGUID = "BillingRunGUID";
      public const string Item_Number_or_Name = "Item_Number_or_Name";
      public const string Item_Type = "Item_Type";
      public const string Commercial_Number = "Commercial_Number";
      public const string Call_Type = "Call_Type";
      public const string Cost = "Cost";
      public const string Foreign_Currency_Cost = "Foreign_Currency_Cost";
      public const string Tariff = "Tariff";
      public const string Charge_Date_and_Time = "Charge_Date_and_Time";
      /// <summary>
      /// ChargeType has no underscore, unlike Call_Type above it; each string follows its own
      /// spelling exactly.
      /// </summary>
      public const string ChargeType = "ChargeType";
      public const string Order_Number = "Order_Number";
      public const string Equipment_Name = "Equipment_Name";
      public const string Vendor_Equipment_Name = "Vendor_Equipment_Name";
      public const string Quantity = "Quantity";
      public const string SiteGUID = "SiteGUID";
      public const string SubscriberGUID = "SubscriberGUID";
      public const string OrganizationGUID = "OrganizationGUID";
      public const string CustomerCodeGUID = "CustomerCodeGUID";
      public const string BillingAccountGUID = "BillingAccountGUID";
      public const string BillingFundedProgramGUID = "BillingFundedProgramGUID";
      public const string FundedAccountAssocGUID = "FundedAccountAssocGUID";
      public const string CurrencyExchangeRateDetailGUID = "CurrencyExchangeRateDetailGUID";
      /// <summary>
      /// Ten numbered miscellaneous columns end the list, as in the 50-column detail sets, so they
      /// are the last ten entries of Fields in both.
      /// </summary>
      public const string Vendor_Charge_Miscellaneous_1 = "Vendor_Charge_Miscellaneous_1";
      public const string Vendor_Charge_Miscellaneous_2 = "Vendor_Charge_Miscellaneous_2";
      public const string Vendor_Charge_Miscellaneous_3 = "Vendor_Charge_Miscellaneous_3";
      public const string Vendor_Charge_Miscellaneous_4 = "Vendor_Charge_Miscellaneous_4";
      public const string Vendor_Charge_Miscellaneous_5 = "Vendor_Charge_Miscellaneous_5";
      public const string Vendor_Charge_Miscellaneous_6 = "Vendor_Charge_Miscellaneous_6";
      public const string Vendor_Charge_Miscellaneous_7 = "Vendor_Charge_Miscellaneous_7";
      public const string Vendor_Charge_Miscellaneous_8 = "Vendor_Charge_Miscellaneous_8";
      public const string Vendor_Charge_Miscellaneous_9 = "Vendor_Charge_Miscellaneous_9";
      public const string Vendor_Charge_Miscellaneous_10 = "Vendor_Charge_Miscellaneous_10";
    }
  }
}
