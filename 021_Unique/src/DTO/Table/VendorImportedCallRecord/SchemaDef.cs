/*
 * Lists the VendorImportedCallRecord table name and each of its column names as compile-time
 * constants, in the same order as the row class's properties. Each string matches the Column
 * attributes on DTOBasic and the literals returned by SchemaName.
 */
namespace Unique.DTO.Table.VendorImportedCallRecord
{
	public class SchemaDef
	{
		/// <summary>
		/// Because these are const, their values are copied into calling assemblies at compile
		/// time, so changing one here requires those callers to be rebuilt.
		/// </summary>
		public const string TableOrViewName = "VendorImportedCallRecord";
		
		public const string FdGUID = "GUID";
		
		public const string FdSiteGUID = "SiteGUID";
		
		public const string FdSubscriberGUID = "SubscriberGUID";
		
		public const string FdOrganizationGUID = "OrganizationGUID";
		
		public const string FdCustomerCodeGUID = "CustomerCodeGUID";
		
		public const string FdBillingAccountGUID = "BillingAccountGUID";
		
		public const string FdBillingFundedProgramGUID = "BillingFundedProgramGUID";
		
		public const string FdFundedAccountAssocGUID = "FundedAccountAssocGUID";
		
		public const string FdVendorInvoiceFileGUID = "VendorInvoiceFileGUID";
		
		public const string FdBillingRunGUID = "BillingRunGUID";
		
		/// <summary>
		/// Underscored constants such as this one hold the database spelling, Call_Date_and_Time,
		/// not the property spelling CallDateandTime. Using the property spelling in SQL would not
		/// match this column.
		/// </summary>
		public const string FdCallDateandTime = "Call_Date_and_Time";
		
		public const string FdExtension = "Extension";
		
		public const string FdItemType = "Item_Type";
		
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
		
		public const string FdCurrencyExchangeRateDetailGUID = "CurrencyExchangeRateDetailGUID";
		
		public const string FdForeignCurrency = "Foreign_Currency";
		
		public const string FdTariff = "Tariff";
		
		/// <summary>
		/// The ten miscellaneous columns differ only by their numeric suffix, from 1 through 10.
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
		}
}
