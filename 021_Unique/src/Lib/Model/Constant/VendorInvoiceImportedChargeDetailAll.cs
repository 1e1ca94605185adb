/*
 * Supplies TableName, a 50-entry ordered Fields array and matching Field constants for a record
 * set. Its columns repeat, one for one and in order, those of VendorInvoiceCallChargeDetailBilled
 * and VendorInvoiceCallChargeDetailUnbilled. Because the three classes are separate, a column
 * change meant for all three must be made six times, once in each Fields array and once in each
 * Field class. Code that handles any of the three sets can take column strings from whichever
 * class it likes, but TableName must come from the class for the set in use.
 */
namespace Unique.Lib.Model.Constant
{
  public static class VendorInvoiceImportedChargeDetailAll
  {
    /// <summary>
    /// This name ends in All with no trailing s, unlike the Totals table strings. As a const it is
    /// compiled into callers, which keep the old value until they are rebuilt.
    /// </summary>
    public const string TableName = "VendorInvoiceImportedChargeDetailAll";
    /// <summary>
    /// Every reader gets the one shared array that the class builds on first use of Fields.
    /// Readonly guards only the field, so assigning to an element would change what every later
    /// reader sees. Entry i here and the i-th constant in Field hold the same string: Fields[0] is
    /// "GUID" and Fields[49] is "Vendor_Charge_Miscellaneous_10".
    /// </summary>
    public static readonly string[] Fields = new string[]
    {
      "GUID",
      "CallChargeGUID",
      "VendorImportFileGUID",
      "Invoice_Number",
      "Invoice_Date",
      "Vendor_Name",
      "Customer_Number",
      "Item_Number_or_Name",
      "Commercial_Number",
      "Call_Type",
      "Tariff",
      "Charge_Date_and_Time",
      "Cost",
      "Foreign_Currency_Cost",
      "File_Name",
      "Billing_Run_Creation_Date",
      "Billing_Start_Date",
      "Billing_End_Date",
      "Site",
      "Account_Number",
      "Organization_Name",
      "Organization_Path",
      "Subscriber_Name",
      "Customer_Code",
      "Funded_Program",
      "Is_Mission_Funded",
      "Type_of_Service_ID",
      "ChargeType",
      "Equipment_Name",
      "Vendor_Equipment_Name",
      "Quantity",
      "BillingRunGUID",
      "FundedProgramGUID",
      "BillingAccountGUID",
      "OrganizationGUID",
      "SiteGUID",
      "SubscriberGUID",
      "CustomerCodeGUID",
      "TypeOfServiceGUID",
      "VendorGUID",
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

    /// <summary>
    /// Values equal their identifiers, so Field.Is_Mission_Funded yields "Is_Mission_Funded". As
    /// constants they can be used in switch labels and attribute arguments.
    /// </summary>
    public static class Field
    {
      public const string GUID = "GUID";
      public const string CallChargeGUID = "CallChargeGUID";
      public const string VendorImportFileGUID = "VendorImportFileGUID";
      public const string Invoice_Number = "Invoice_Number";
      public const string Invoice_Date = "Invoice_Date";
      public const string Vendor_Name = "Vendor_Name";
      public const string Customer_Number = "Customer_Number";
      public const string Item_Number_or_Name = "Item_Number_or_Name";
      public const string Commercial_Number = "Commercial_Number";
      public const string Call_Type = "Call_Type";
      public const string Tariff = "Tariff";
      public const string Charge_Date_and_Time = "Charge_Date_and_Time";
      public const string Cost = "Cost";
      public const string Foreign_Currency_Cost = "Foreign_Currency_Cost";
      public const string File_Name = "File_Name";
      public const string Billing_Run_Creation_Date = "Billing_Run_Creation_Date";
      public const string Billing_Start_Date = "Billing_Start_Date";
      public const string Billing_End_Date = "Billing_End_Date";
      public const string Site = "Site";
      public const string Account_Number = "Account_Number";
      public const string Organization_Name = "Organization_Name";
      public const string Organization_Path = "Organization_Path";
      public const string Subscriber_Name = "Subscriber_Name";
      public const string Customer_Code = "Customer_Code";
      public const string Funded_Program = "Funded_Program";
      public const string Is_Mission_Funded = "Is_Mission_Funded";
      public const string Type_of_Service_ID = "Type_of_Service_ID";
      public const string ChargeType = "ChargeType";
      public const string Equipment_Name = "Equipment_Name";
      public const string Vendor_Equipment_Name = "Vendor_Equipment_Name";
      public const string Quantity = "Quantity";
      /// <summary>
      /// Columns from BillingRunGUID to VendorGUID use names ending in GUID without underscores,
      /// and Fields holds them at indexes 31 to 39.
      /// </summary>
      public const string BillingRunGUID = "BillingRunGUID";
      public const string FundedProgramGUID = "FundedProgramGUID";
      public const string BillingAccountGUID = "BillingAccountGUID";
      public const string OrganizationGUID = "OrganizationGUID";
      public const string SiteGUID = "SiteGUID";
      public const string SubscriberGUID = "SubscriberGUID";
      public const string CustomerCodeGUID = "CustomerCodeGUID";
      public const string TypeOfServiceGUID = "TypeOfServiceGUID";
      public const string VendorGUID = "VendorGUID";
      /// <summary>
      /// The ten miscellaneous columns fill indexes 40 to 49 of Fields.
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
