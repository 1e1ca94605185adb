/*
 * Names the BillingPeriodImportedCharges table and its 59 columns as string constants, with Fields
 * listing every Field constant exactly once in declaration order. It shares most columns with
 * BillingPeriodImportedCalls, but swaps call-only columns such as Call_Date_and_Time,
 * Duration_In_Seconds and Called_Number for charge columns such as Item_Number_or_Name,
 * Charge_Date_and_Time, Order_Number, Equipment_Name and Quantity. Code that handles calls and
 * charges together must allow for those differences and for renamed references such as
 * BillingFundedProgramGUID.
 */
namespace Unique.Lib.Model.Constant
{
    public static class BillingPeriodImportedCharge
    {
        /// <summary>
        /// As in the call table, the stored name is plural, so build SQL from this constant rather
        /// than from the class name.
        /// </summary>
        public const string TableName = "BillingPeriodImportedCharges";
        /// <summary>
        /// Created once and shared; readonly fixes the reference only, so altering an element
        /// changes the list every caller reads.
        /// </summary>
        public static readonly string[] Fields = new[]
        {
            Field.GUID,
            Field.BillingRunGUID,
            Field.Item_Number_or_Name,
            Field.Item_Type,
            Field.Commercial_Number,
            Field.Call_Type,
            Field.Cost,
            Field.Foreign_Currency_Cost,
            Field.Tariff,
            Field.Charge_Date_and_Time,
            Field.ChargeType,
            Field.Site,                  
            Field.Account_Number,
            Field.Customer_Code,
            Field.Funded_Program,
            Field.Organization_Name,
            Field.Organization_Path,
            Field.Subscriber_Name,
            Field.Vendor_Name,
            Field.Invoice_Number,
            Field.Invoice_Date,
            Field.Customer_Number,
            Field.Exchange_Rate_Type,
            Field.Billing_Currency,
            Field.Exchange_Rate,
            Field.Order_Number,
            Field.Equipment_Name,
            Field.Vendor_Equipment_Name,
            Field.Quantity,
            Field.Is_Mission_Funded,
            Field.Type_of_Service_ID,

            Field.VendorInvoiceGUID,
            Field.TypeOfServiceGUID,
            Field.VendorGUID,
            Field.OriginalCallChargeGUID,

            Field.BillingAccountGUID,
            Field.FundedAccountAssocGUID,
            Field.OrganizationGUID,
            Field.SiteGUID,
            Field.SubscriberGUID,
            Field.VendorImportFileGUID,
            Field.CustomerCodeGUID,
            Field.RebilledBillingRunGUID,
            Field.BillingFundedProgramGUID,
            Field.CurrencyExchangeRateDetailGUID,
            Field.ExchangeRateTypeGUID,
            Field.CurrencyExchangeRateMainGUID,
            Field.BillingActionType,
            Field.Vendor_Charge_Miscellaneous_1,
            Field.Vendor_Charge_Miscellaneous_2,
            Field.Vendor_Charge_Miscellaneous_3,
            Field.Vendor_Charge_Miscellaneous_4,
            Field.Vendor_Charge_Miscellaneous_5,
            Field.Vendor_Charge_Miscellaneous_6,
            Field.Vendor_Charge_Miscellaneous_7,
            Field.Vendor_Charge_Miscellaneous_8,
            Field.Vendor_Charge_Miscellaneous_9,
            Field.Vendor_Charge_Miscellaneous_10,
            Field.Transaction_Number
        };

        public static class Field
        {
            /// <summary>
            /// Values equal their identifiers, so each constant is the literal column name; as
            /// consts they are inlined into callers at compile time.
            /// </summary>
            public const string GUID = "GUID";
            public const string BillingRunGUID = "BillingRunGUID";
            /// <summary>
            /// Item_Number_or_Name is shared with BillingPeriodAggregate_Details, not with the call
            /// table.
            /// </summary>
            public const string Item_Number_or_Name = "Item_Number_or_Name";
            public const string Item_Type = "Item_Type";
            public const string Commercial_Number = "Commercial_Number";
            public const string Call_Type = "Call_Type";
            public const string Cost = "Cost";
            public const string Foreign_Currency_Cost = "Foreign_Currency_Cost";
            public const string Tariff = "Tariff";
            /// <summary>
            /// Charge_Date_and_Time sits after Tariff, whereas the call table puts
            /// Call_Date_and_Time third, so the two lists do not align by position.
            /// </summary>
            public const string Charge_Date_and_Time = "Charge_Date_and_Time";
            public const string ChargeType = "ChargeType";
            public const string Site = "Site";
            public const string Account_Number = "Account_Number";
            public const string Customer_Code = "Customer_Code";
            public const string Funded_Program = "Funded_Program";
            public const string Organization_Name = "Organization_Name";
            public const string Organization_Path = "Organization_Path";
            public const string Subscriber_Name = "Subscriber_Name";
            public const string Vendor_Name = "Vendor_Name";
            public const string Invoice_Number = "Invoice_Number";
            public const string Invoice_Date = "Invoice_Date";
            public const string Customer_Number = "Customer_Number";           
            public const string Exchange_Rate_Type = "Exchange_Rate_Type";
            public const string Billing_Currency = "Billing_Currency";
            public const string Exchange_Rate = "Exchange_Rate";
            /// <summary>
            /// Order_Number through Quantity exist only in this table among those named by these
            /// constants.
            /// </summary>
            public const string Order_Number = "Order_Number";
            public const string Equipment_Name = "Equipment_Name";
            public const string Vendor_Equipment_Name = "Vendor_Equipment_Name";
            /// <summary>
            /// Quantity has no counterpart in the call table, which carries Duration_In_Seconds and
            /// Data_Usage_In_KB.
            /// </summary>
            public const string Quantity = "Quantity";
            public const string Is_Mission_Funded = "Is_Mission_Funded";
            public const string Type_of_Service_ID = "Type_of_Service_ID";

            public const string VendorInvoiceGUID = "VendorInvoiceGUID";
            public const string TypeOfServiceGUID = "TypeOfServiceGUID";
            public const string VendorGUID = "VendorGUID";
            /// <summary>
            /// Named OriginalCallChargeGUID here; the call table's Original column is
            /// OriginalCallRecordGUID.
            /// </summary>
            public const string OriginalCallChargeGUID = "OriginalCallChargeGUID";

            public const string BillingAccountGUID = "BillingAccountGUID";
            /// <summary>
            /// FundedAccountAssocGUID comes right after BillingAccountGUID here, earlier than in
            /// the call table's list.
            /// </summary>
            public const string FundedAccountAssocGUID = "FundedAccountAssocGUID";
            public const string OrganizationGUID = "OrganizationGUID";
            public const string SiteGUID = "SiteGUID";
            public const string SubscriberGUID = "SubscriberGUID";
            public const string VendorImportFileGUID = "VendorImportFileGUID";
            public const string CustomerCodeGUID = "CustomerCodeGUID";
            public const string RebilledBillingRunGUID = "RebilledBillingRunGUID";
            /// <summary>
            /// BillingFundedProgramGUID is the funded-program reference in this table; the call
            /// table's column is FundedProgramGUID, so shared code must map one to the other.
            /// </summary>
            public const string BillingFundedProgramGUID = "BillingFundedProgramGUID";
            public const string CurrencyExchangeRateDetailGUID = "CurrencyExchangeRateDetailGUID";
            public const string ExchangeRateTypeGUID = "ExchangeRateTypeGUID";
            public const string CurrencyExchangeRateMainGUID = "CurrencyExchangeRateMainGUID";

            /// <summary>
            /// BillingActionType sits after the GUID block here but before it in the call table,
            /// with the same underscore-free spelling.
            /// </summary>
            public const string BillingActionType = "BillingActionType";
            /// <summary>
            /// Ten numbered Vendor_Charge_Miscellaneous columns, prefixed Charge rather than Call
            /// as in the call table; both lists carry all ten.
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
            /// <summary>
            /// Transaction_Number is last in both lists, as in the call table.
            /// </summary>
            public const string Transaction_Number = "Transaction_Number";
        }
    }
}
