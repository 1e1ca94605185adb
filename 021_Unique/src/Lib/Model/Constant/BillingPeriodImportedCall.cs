/*
 * Names the BillingPeriodImportedCalls table and its 62 columns as string constants, and Fields
 * repeats each Field constant exactly once, in the order declared below. The columns fall into
 * call details and amounts, descriptive text columns such as Site and Customer_Code, GUID
 * references, ten Vendor_Call_Miscellaneous slots and Transaction_Number. Fields and Field are
 * kept in step by hand, so adding a column means adding it to both, at the same place if any code
 * depends on position.
 */
namespace Unique.Lib.Model.Constant
{
    public static class BillingPeriodImportedCall
    {
        /// <summary>
        /// The stored name is plural while the class name is singular; only this constant gives the
        /// exact spelling.
        /// </summary>
        public const string TableName = "BillingPeriodImportedCalls";
        /// <summary>
        /// One array built when the type loads and shared by every reader; its slots can be
        /// reassigned despite readonly, so callers should not write to it.
        /// </summary>
        public static readonly string[] Fields = new[]
        {
            Field.GUID,
            Field.BillingRunGUID,
            Field.Call_Date_and_Time,
            Field.Extension,
            Field.Item_Type,
            Field.Commercial_Number,
            Field.Called_Number,
            Field.Auth_Code,
            Field.Call_Type,
            Field.Country,
            Field.State,
            Field.City,
            Field.Duration_In_Seconds,
            Field.Data_Usage_In_KB,
            Field.Cost,
            Field.Foreign_Currency_Cost,
            Field.Tariff,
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
            Field.Is_Mission_Funded,
            Field.Type_of_Service_ID,
            Field.BillingActionType,

            Field.VendorInvoiceGUID,
            Field.TypeOfServiceGUID,
            Field.VendorGUID,
            Field.OriginalCallRecordGUID,

            Field.BillingAccountGUID,
            Field.OrganizationGUID,
            Field.SiteGUID,
            Field.SubscriberGUID,
            Field.VendorImportFileGUID,
            Field.CustomerCodeGUID,
            Field.FundedProgramGUID,
            Field.FundedAccountAssocGUID,
            Field.CurrencyExchangeRateDetailGUID,
            Field.ExchangeRateTypeGUID,
            Field.CurrencyExchangeRateMainGUID,
            Field.RebilledBillingRunGUID,
            Field.Vendor_Call_Miscellaneous_1,
            Field.Vendor_Call_Miscellaneous_2,
            Field.Vendor_Call_Miscellaneous_3,
            Field.Vendor_Call_Miscellaneous_4,
            Field.Vendor_Call_Miscellaneous_5,
            Field.Vendor_Call_Miscellaneous_6,
            Field.Vendor_Call_Miscellaneous_7,
            Field.Vendor_Call_Miscellaneous_8,
            Field.Vendor_Call_Miscellaneous_9,
            Field.Vendor_Call_Miscellaneous_10,
            Field.Transaction_Number
        };

        public static class Field
        {
            /// <summary>
            /// Each value equals its identifier character for character, so the identifier is the
            /// column name as stored.
            /// </summary>
            public const string GUID = "GUID";
            public const string BillingRunGUID = "BillingRunGUID";
            public const string Call_Date_and_Time = "Call_Date_and_Time";
            public const string Extension = "Extension";
            /// <summary>
            /// Item_Type, Call_Type and Tariff also appear in BillingPeriodAggregate_Details under
            /// the same names.
            /// </summary>
            public const string Item_Type = "Item_Type";
            public const string Commercial_Number = "Commercial_Number";
            public const string Called_Number = "Called_Number";
            public const string Auth_Code = "Auth_Code";
            public const string Call_Type = "Call_Type";
            public const string Country = "Country";
            public const string State = "State";
            public const string City = "City";
            /// <summary>
            /// Duration_In_Seconds and Data_Usage_In_KB appear in neither
            /// BillingPeriodImportedCharges nor the aggregate tables.
            /// </summary>
            public const string Duration_In_Seconds = "Duration_In_Seconds";
            public const string Data_Usage_In_KB = "Data_Usage_In_KB";
            /// <summary>
            /// Cost and Foreign_Currency_Cost are read with Exchange_Rate, Exchange_Rate_Type and
            /// Billing_Currency further down.
            /// </summary>
            public const string Cost = "Cost";
            public const string Foreign_Currency_Cost = "Foreign_Currency_Cost";
            public const string Tariff = "Tariff";
            public const string ChargeType = "ChargeType";
            public const string Site = "Site";
            public const string Account_Number = "Account_Number";
            public const string Customer_Code = "Customer_Code";
            public const string Funded_Program = "Funded_Program";
            public const string Organization_Name = "Organization_Name";
            public const string Organization_Path = "Organization_Path";
            /// <summary>
            /// Subscriber_Name is text; SubscriberGUID below is the matching GUID column.
            /// </summary>
            public const string Subscriber_Name = "Subscriber_Name";
            public const string Vendor_Name = "Vendor_Name";
            public const string Invoice_Number = "Invoice_Number";
            public const string Invoice_Date = "Invoice_Date";
            public const string Customer_Number = "Customer_Number";
            public const string Exchange_Rate_Type = "Exchange_Rate_Type";
            public const string Billing_Currency = "Billing_Currency";
            public const string Exchange_Rate = "Exchange_Rate";
            public const string Is_Mission_Funded = "Is_Mission_Funded";
            public const string Type_of_Service_ID = "Type_of_Service_ID";
            /// <summary>
            /// Spelled without underscores, unlike Billing_Action_Type in the aggregate tables, so
            /// moving this value between them needs the constant from each side.
            /// </summary>
            public const string BillingActionType = "BillingActionType";

            public const string VendorInvoiceGUID = "VendorInvoiceGUID";
            public const string TypeOfServiceGUID = "TypeOfServiceGUID";
            public const string VendorGUID = "VendorGUID";
            /// <summary>
            /// Both imported tables hold an Original GUID column, named OriginalCallRecordGUID here
            /// and OriginalCallChargeGUID in BillingPeriodImportedCharges.
            /// </summary>
            public const string OriginalCallRecordGUID = "OriginalCallRecordGUID";

            public const string BillingAccountGUID = "BillingAccountGUID";
            public const string OrganizationGUID = "OrganizationGUID";
            public const string SiteGUID = "SiteGUID";
            public const string SubscriberGUID = "SubscriberGUID";
            public const string VendorImportFileGUID = "VendorImportFileGUID";
            public const string CustomerCodeGUID = "CustomerCodeGUID";
            /// <summary>
            /// This table uses FundedProgramGUID where BillingPeriodImportedCharges uses
            /// BillingFundedProgramGUID, so the funded-program reference has a different column
            /// name in each.
            /// </summary>
            public const string FundedProgramGUID = "FundedProgramGUID";
            public const string FundedAccountAssocGUID = "FundedAccountAssocGUID";
            public const string CurrencyExchangeRateDetailGUID = "CurrencyExchangeRateDetailGUID";
            public const string ExchangeRateTypeGUID = "ExchangeRateTypeGUID";
            public const string CurrencyExchangeRateMainGUID = "CurrencyExchangeRateMainGUID";
            /// <summary>
            /// RebilledBillingRunGUID holds a second billing run reference beside BillingRunGUID.
            /// </summary>
            public const string RebilledBillingRunGUID = "RebilledBillingRunGUID";            
            /// <summary>
            /// Ten numbered Vendor_Call_Miscellaneous columns run 1 through 10 in both lists; an
            /// eleventh would need a new constant and a new Fields entry.
            /// </summary>
            public const string Vendor_Call_Miscellaneous_1 = "Vendor_Call_Miscellaneous_1";
            public const string Vendor_Call_Miscellaneous_2 = "Vendor_Call_Miscellaneous_2";
            public const string Vendor_Call_Miscellaneous_3 = "Vendor_Call_Miscellaneous_3";
            public const string Vendor_Call_Miscellaneous_4 = "Vendor_Call_Miscellaneous_4";
            public const string Vendor_Call_Miscellaneous_5 = "Vendor_Call_Miscellaneous_5";
            public const string Vendor_Call_Miscellaneous_6 = "Vendor_Call_Miscellaneous_6";
            public const string Vendor_Call_Miscellaneous_7 = "Vendor_Call_Miscellaneous_7";
            public const string Vendor_Call_Miscellaneous_8 = "Vendor_Call_Miscellaneous_8";
            public const string Vendor_Call_Miscellaneous_9 = "Vendor_Call_Miscellaneous_9";
            public const string Vendor_Call_Miscellaneous_10 = "Vendor_Call_Miscellaneous_10";
            /// <summary>
            /// Transaction_Number closes both lists, as it does in BillingPeriodImportedCharges.
            /// </summary>
            public const string Transaction_Number = "Transaction_Number";
        }
    }
}
