/*
 * Names the BillingPeriodAggregate table and its 35 columns as string constants, so other code can
 * build column lists and read rows without literal names. The static Fields array repeats every
 * Field constant once, in the order they are declared, so adding a column means adding it in both
 * places. Columns come in two groups: readable values such as Site, Vendor_Name and Total_Amount,
 * then GUID references followed by Validated, SubscriberGUID and Validated_Date.
 */
namespace Unique.Lib.Model.Constant
{
    public static class BillingPeriodAggregate
    {
        public const string TableName = "BillingPeriodAggregate";
        /// <summary>
        /// Fields reads the nested consts when the type initializes; consts are compile-time
        /// values, so declaring Field below the array does not affect this initializer.
        /// </summary>
        public static readonly string[] Fields = new[]
        {
            Field.GUID,
            Field.BillingRunGUID,
            Field.Site,
            Field.Funded_Program,
            Field.Account_Number,
            Field.Customer_Code,
            Field.Vendor_Name,
            Field.Invoice_Number,
            Field.Exchange_Rate_Type,
            Field.Billing_Currency,
            Field.Organization_Name,
            Field.Type_of_Service_ID,
            Field.Call_Type,
            Field.Billing_Action_Type,
            Field.Cost_Type,
            Field.ChargeType,
            Field.Is_Mission_Funded,
            Field.Total_Amount,
            Field.Foreign_Currency_Total_Amount,
            Field.Exchange_Rate,
            Field.SiteGUID,
            Field.BillingFundedProgramGUID,
            Field.FundedAccountAssocGUID,
            Field.BillingAccountGUID,
            Field.VendorGUID,
            Field.OrganizationGUID,
            Field.TypeOfServiceGUID,
            Field.CustomerCodeGUID,
            Field.VendorInvoiceGUID,
            Field.ExchangeRateTypeGUID,
            Field.CurrencyExchangeRateMainGUID,
            Field.CurrencyExchangeRateDetailGUID,
            Field.Validated,
            Field.SubscriberGUID,
            Field.Validated_Date
        };

        /// <summary>
        /// Values match identifiers letter for letter, underscores included, so a rename on either
        /// side must keep the value equal to the stored column name.
        /// </summary>
        public static class Field
        {
            public const string GUID = "GUID";
            public const string BillingRunGUID = "BillingRunGUID";
            public const string Site = "Site";
            public const string Funded_Program = "Funded_Program";
            public const string Account_Number = "Account_Number";
            public const string Customer_Code = "Customer_Code";
            public const string Vendor_Name = "Vendor_Name";
            public const string Invoice_Number = "Invoice_Number";
            public const string Exchange_Rate_Type = "Exchange_Rate_Type";
            public const string Billing_Currency = "Billing_Currency";
            public const string Organization_Name = "Organization_Name";
            public const string Type_of_Service_ID = "Type_of_Service_ID";
            public const string Call_Type = "Call_Type";
            /// <summary>
            /// Billing_Action_Type carries underscores here, whereas the imported call and charge
            /// tables spell their column BillingActionType, so the two cannot share one constant.
            /// </summary>
            public const string Billing_Action_Type = "Billing_Action_Type";
            public const string Cost_Type = "Cost_Type";
            public const string ChargeType = "ChargeType";
            public const string Is_Mission_Funded = "Is_Mission_Funded";
            public const string Total_Amount = "Total_Amount";
            public const string Foreign_Currency_Total_Amount = "Foreign_Currency_Total_Amount";
            public const string Exchange_Rate = "Exchange_Rate";

            /// <summary>
            /// From here the columns are GUID references, then Validated, SubscriberGUID and
            /// Validated_Date; Fields keeps this same order in its second half.
            /// </summary>
            public const string SiteGUID = "SiteGUID";
            public const string BillingFundedProgramGUID = "BillingFundedProgramGUID";
            public const string FundedAccountAssocGUID = "FundedAccountAssocGUID";
            public const string BillingAccountGUID = "BillingAccountGUID";
            public const string VendorGUID = "VendorGUID";
            public const string OrganizationGUID = "OrganizationGUID";
            public const string TypeOfServiceGUID = "TypeOfServiceGUID";
            public const string CustomerCodeGUID = "CustomerCodeGUID";
            public const string VendorInvoiceGUID = "VendorInvoiceGUID";
            public const string ExchangeRateTypeGUID = "ExchangeRateTypeGUID";
            public const string CurrencyExchangeRateMainGUID = "CurrencyExchangeRateMainGUID";
            public const string CurrencyExchangeRateDetailGUID = "CurrencyExchangeRateDetailGUID";
            /// <summary>
            /// Validated, SubscriberGUID and Validated_Date have no counterpart in
            /// BillingPeriodAggregate_Detail, which otherwise carries every column named here.
            /// </summary>
            public const string Validated = "Validated";
            public const string SubscriberGUID = "SubscriberGUID";
            public const string Validated_Date = "Validated_Date";
        }
    }
}
