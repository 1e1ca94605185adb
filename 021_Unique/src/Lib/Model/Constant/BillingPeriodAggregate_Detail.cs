/*
 * Names the BillingPeriodAggregate_Details table and its 37 columns as string constants, with
 * Fields listing each Field constant once in declaration order. The column set is that of
 * BillingPeriodAggregate without Validated, SubscriberGUID and Validated_Date, plus
 * Item_Number_or_Name, Invoice_Date, Item_Type, Tariff and Has_Detail. Blank lines split both
 * Fields and Field into the same groups, so a new column should go into the matching group in
 * each.
 */
namespace Unique.Lib.Model.Constant
{
    public static class BillingPeriodAggregate_Detail
    {
        /// <summary>
        /// The stored name has a trailing s that the class name lacks, so only this constant gives
        /// the exact table name.
        /// </summary>
        public const string TableName = "BillingPeriodAggregate_Details";
        /// <summary>
        /// Fields is one shared array: its reference is readonly but each slot can be reassigned,
        /// and any such write is seen by every reader.
        /// </summary>
        public static readonly string[] Fields = new[]
        {
            Field.GUID,
            Field.BillingRunGUID,
            Field.Customer_Code,
            Field.Item_Number_or_Name,
            Field.Invoice_Number,
            Field.Invoice_Date,
            Field.Item_Type,
            Field.Call_Type,
            Field.Vendor_Name,
            Field.Organization_Name,
            Field.Tariff,
            Field.Total_Amount,
            Field.Has_Detail,

            Field.VendorGUID,
            Field.OrganizationGUID,
            Field.CustomerCodeGUID,

            Field.Site,                                         
            Field.Funded_Program,
            Field.Account_Number,
            Field.Exchange_Rate_Type,
            Field.Billing_Currency,
            Field.Type_of_Service_ID,
            Field.Billing_Action_Type,
            Field.Cost_Type,
            Field.ChargeType,
            Field.Is_Mission_Funded,
            Field.Foreign_Currency_Total_Amount,
            Field.Exchange_Rate,

            Field.SiteGUID,
            Field.BillingFundedProgramGUID,
            Field.FundedAccountAssocGUID,
            Field.BillingAccountGUID,
            Field.TypeOfServiceGUID,
            Field.VendorInvoiceGUID,
            Field.ExchangeRateTypeGUID,
            Field.CurrencyExchangeRateMainGUID,
            Field.CurrencyExchangeRateDetailGUID
        };

        public static class Field
        {
            public const string GUID = "GUID";
            public const string BillingRunGUID = "BillingRunGUID";
            public const string Customer_Code = "Customer_Code";
            public const string Item_Number_or_Name = "Item_Number_or_Name";           
            public const string Invoice_Number = "Invoice_Number";
            public const string Invoice_Date = "Invoice_Date";
            public const string Item_Type = "Item_Type";
            public const string Call_Type = "Call_Type";
            public const string Vendor_Name = "Vendor_Name";
            public const string Organization_Name = "Organization_Name";
            public const string Tariff = "Tariff";
            public const string Total_Amount = "Total_Amount";
            /// <summary>
            /// Has_Detail appears in this table alone among those named by these constants.
            /// </summary>
            public const string Has_Detail = "Has_Detail";

            /// <summary>
            /// These three GUID columns sit apart from the other GUID references further down, and
            /// Fields keeps the same split.
            /// </summary>
            public const string VendorGUID = "VendorGUID";
            public const string OrganizationGUID = "OrganizationGUID";
            public const string CustomerCodeGUID = "CustomerCodeGUID";

            /// <summary>
            /// This block holds the scalar columns shared with BillingPeriodAggregate, spelled
            /// identically, including Billing_Action_Type with underscores.
            /// </summary>
            public const string Site = "Site";            
            public const string Funded_Program = "Funded_Program";
            public const string Account_Number = "Account_Number";
            public const string Exchange_Rate_Type = "Exchange_Rate_Type";
            public const string Billing_Currency = "Billing_Currency";
            public const string Type_of_Service_ID = "Type_of_Service_ID";
            public const string Billing_Action_Type = "Billing_Action_Type";
            public const string Cost_Type = "Cost_Type";
            public const string ChargeType = "ChargeType";
            public const string Is_Mission_Funded = "Is_Mission_Funded";
            public const string Foreign_Currency_Total_Amount = "Foreign_Currency_Total_Amount";
            public const string Exchange_Rate = "Exchange_Rate";

            /// <summary>
            /// TypeOfServiceGUID, VendorInvoiceGUID and the exchange-rate GUIDs carry the same
            /// names as in BillingPeriodAggregate, so a shared column name means the same column
            /// text in both tables.
            /// </summary>
            public const string SiteGUID = "SiteGUID";
            public const string BillingFundedProgramGUID = "BillingFundedProgramGUID";
            public const string FundedAccountAssocGUID = "FundedAccountAssocGUID";
            public const string BillingAccountGUID = "BillingAccountGUID";
            public const string TypeOfServiceGUID = "TypeOfServiceGUID";
            public const string VendorInvoiceGUID = "VendorInvoiceGUID";
            public const string ExchangeRateTypeGUID = "ExchangeRateTypeGUID";
            public const string CurrencyExchangeRateMainGUID = "CurrencyExchangeRateMainGUID";
            public const string CurrencyExchangeRateDetailGUID = "CurrencyExchangeRateDetailGUID";
        }
    }
}
