/*
 * Holds as string constants the table name and every column name of BillingPeriodImportedCalls,
 * which DTOBasic passes to its TableOrView, TableName and Column attributes. Each constant is
 * named Fd plus the property name, while its value is the real column name, so a property and its
 * column can be spelled differently. Because these are const, their values are copied into each
 * place that uses them at compile time, including attribute arguments, so another assembly that
 * reads them keeps the old string until it is rebuilt.
 */
using Unique.CoreBase.DTO.Reflection;

namespace Unique.DTO.Table.BillingPeriodImportedCalls
{
    public class SchemaDef
    {
        /// <summary>
        /// Feeds both table attributes on DTOBasic, so changing it changes the table name that both
        /// mappers use.
        /// </summary>
        public const string TableOrViewName = "BillingPeriodImportedCalls";

        public const string FdGUID = "GUID";
        public const string FdBillingRunGUID = "BillingRunGUID";
        /// <summary>
        /// Column names mix styles: here the property CallDateandTime maps to Call_Date_and_Time
        /// with underscores, while FdBillingRunGUID above keeps the property's own spelling; each
        /// value has to match the database column exactly.
        /// </summary>
        public const string FdCallDateandTime = "Call_Date_and_Time";
        public const string FdExtension = "Extension";
        public const string FdItemType = "Item_Type";
        public const string FdCommercialNumber = "Commercial_Number";
        public const string FdCalledNumber = "Called_Number";
        public const string FdAuthCode = "Auth_Code";
        public const string FdCallType = "Call_Type";
        public const string FdCountry = "Country";
        public const string FdState = "State";
        public const string FdCity = "City";
        public const string FdDurationInSeconds = "Duration_In_Seconds";
        public const string FdDataUsageInKB = "Data_Usage_In_KB";
        public const string FdCost = "Cost";
        public const string FdForeignCurrencyCost = "Foreign_Currency_Cost";
        public const string FdTariff = "Tariff";
        /// <summary>
        /// ChargeType and BillingActionType below have no underscores, unlike neighbours such as
        /// Account_Number; what counts is the value, not the pattern.
        /// </summary>
        public const string FdChargeType = "ChargeType";
        public const string FdSite = "Site";
        public const string FdAccountNumber = "Account_Number";
        public const string FdCustomerCode = "Customer_Code";
        public const string FdFundedProgram = "Funded_Program";
        public const string FdOrganizationName = "Organization_Name";
        public const string FdOrganizationPath = "Organization_Path";
        public const string FdSubscriberName = "Subscriber_Name";
        public const string FdVendorName = "Vendor_Name";
        public const string FdInvoiceNumber = "Invoice_Number";
        public const string FdInvoiceDate = "Invoice_Date";
        public const string FdCustomerNumber = "Customer_Number";
        public const string FdExchangeRateType = "Exchange_Rate_Type";
        public const string FdBillingCurrency = "Billing_Currency";
        public const string FdExchangeRate = "Exchange_Rate";
        public const string FdIsMissionFunded = "Is_Mission_Funded";
        public const string FdTypeofServiceID = "Type_of_Service_ID";
        public const string FdBillingActionType = "BillingActionType";
        public const string FdVendorInvoiceGUID = "VendorInvoiceGUID";
        public const string FdTypeOfServiceGUID = "TypeOfServiceGUID";
        public const string FdVendorGUID = "VendorGUID";
        public const string FdOriginalCallRecordGUID = "OriginalCallRecordGUID";
        public const string FdBillingAccountGUID = "BillingAccountGUID";
        public const string FdOrganizationGUID = "OrganizationGUID";
        public const string FdSiteGUID = "SiteGUID";
        public const string FdSubscriberGUID = "SubscriberGUID";
        public const string FdVendorImportFileGUID = "VendorImportFileGUID";
        public const string FdCustomerCodeGUID = "CustomerCodeGUID";
        public const string FdFundedProgramGUID = "FundedProgramGUID";
        public const string FdFundedAccountAssocGUID = "FundedAccountAssocGUID";
        public const string FdCurrencyExchangeRateDetailGUID = "CurrencyExchangeRateDetailGUID";
        public const string FdExchangeRateTypeGUID = "ExchangeRateTypeGUID";
        public const string FdCurrencyExchangeRateMainGUID = "CurrencyExchangeRateMainGUID";
        public const string FdRebilledBillingRunGUID = "RebilledBillingRunGUID";
        /// <summary>
        /// Numbered columns follow Vendor_Call_Miscellaneous_N; adding an eleventh needs a constant
        /// here, a property with both Column attributes in DTOBasic, and a line in Compare.IsMatch.
        /// </summary>
        public const string FdVendorCallMiscellaneous1 = "Vendor_Call_Miscellaneous_1";
        public const string FdVendorCallMiscellaneous2 = "Vendor_Call_Miscellaneous_2";
        public const string FdVendorCallMiscellaneous3 = "Vendor_Call_Miscellaneous_3";
        public const string FdVendorCallMiscellaneous4 = "Vendor_Call_Miscellaneous_4";
        public const string FdVendorCallMiscellaneous5 = "Vendor_Call_Miscellaneous_5";
        public const string FdVendorCallMiscellaneous6 = "Vendor_Call_Miscellaneous_6";
        public const string FdVendorCallMiscellaneous7 = "Vendor_Call_Miscellaneous_7";
        public const string FdVendorCallMiscellaneous8 = "Vendor_Call_Miscellaneous_8";
        public const string FdVendorCallMiscellaneous9 = "Vendor_Call_Miscellaneous_9";
        public const string FdVendorCallMiscellaneous10 = "Vendor_Call_Miscellaneous_10";
        public const string FdTransactionNumber = "Transaction_Number";
    }

}
