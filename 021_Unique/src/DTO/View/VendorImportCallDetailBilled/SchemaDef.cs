/*
 * Supplies, as compile-time string constants, the name of the VendorImportCallDetailBilled view
 * and the spelling of each column it exposes. DTOBasic passes these constants as attribute
 * arguments, which C# allows only for constant values. SchemaName returns them, either bare or
 * prefixed with the view name, so all three depend on the spellings kept here.
 */
namespace Unique.DTO.View.VendorImportCallDetailBilled
{
    public class SchemaDef
    {
        /// <summary>
        /// This value is also the prefix that every SchemaName column method adds when a qualified
        /// name is requested. Changing it alters both the view that DTOBasic targets and those
        /// prefixed names.
        /// </summary>
        public const string TableOrViewName = "VendorImportCallDetailBilled";

        /// <summary>
        /// Each constant holds the column's name in the view, not the property name. For example,
        /// FdCallDate holds Call_Date, while the matching DTOBasic property is CallDate.
        /// </summary>
        public const string FdGUID = "GUID";
        public const string FdVendorInvoiceFileGUID = "VendorInvoiceFileGUID";
        public const string FdVendorInvoiceGUID = "VendorInvoiceGUID";
        public const string FdCallDate = "Call_Date";
        public const string FdCallTime = "Call_Time";
        public const string FdExtension = "Extension";
        public const string FdCustomerCode = "Customer_Code";
        public const string FdSiteGUID = "SiteGUID";
        public const string FdSite = "Site";
        public const string FdOrganizationGUID = "OrganizationGUID";
        public const string FdOrganizationName = "Organization_Name";
        public const string FdOrganizationPath = "Organization_Path";
        public const string FdCommercialNumber = "Commercial_Number";
        public const string FdCallType = "Call_Type";
        public const string FdAuthCode = "Auth_Code";
        public const string FdCountry = "Country";
        public const string FdState = "State";
        public const string FdCity = "City";
        public const string FdCalledNumber = "Called_Number";
        public const string FdDurationInSeconds = "Duration_In_Seconds";
        public const string FdDataUsageInKB = "Data_Usage_In_KB";
        public const string FdCost = "Cost";
        public const string FdCurrencySymbol = "Currency_Symbol";
        public const string FdBillingCurrency = "Billing_Currency";
        public const string FdExchangeRate = "Exchange_Rate";
        public const string FdTariff = "Tariff";
        public const string FdForeignCurrency = "Foreign_Currency";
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
        /// <summary>
        /// These final six columns are spelled the same as in the VendorImportCallDetailAll
        /// SchemaDef. Renaming one in only one of the two files makes the two column lists diverge.
        /// </summary>
        public const string FdBillingRunCreationDate = "Billing_Run_Creation_Date";
        public const string FdInvoiceNumber = "Invoice_Number";
        public const string FdInvoiceDate = "Invoice_Date";
        public const string FdVendorName = "Vendor_Name";
        public const string FdCustomerNumber = "Customer_Number";
        public const string FdFileName = "File_Name";
    }
}
