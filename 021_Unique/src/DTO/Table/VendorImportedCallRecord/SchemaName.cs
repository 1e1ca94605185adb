/*
 * Builds the VendorImportedCallRecord table and column names as strings for query code, with one
 * method per column. Each Fn method returns the bare column name by default. When includeTableName
 * is true, it returns the name prefixed with "VendorImportedCallRecord.", which keeps a column
 * unambiguous when a query joins tables that share column names. The class serves these names
 * through two vendor schema interfaces as well as directly.
 */
using Unique.CAIRS.Common.Schema.Interfaces;


namespace Unique.DTO.Table.VendorImportedCallRecord
{
	/// <summary>
	/// The members are public rather than explicit interface implementations, so each can be called
	/// on the class and also through whichever interface declares it.
	/// </summary>
	public class SchemaName : IVendorCallSchemaBase, IVendorChargeSchemaBase
	{
		/// <summary>
		/// Maps the charge date to this table's call-date column by delegating, so
		/// FnChargeDateandTime(true) returns "VendorImportedCallRecord.Call_Date_and_Time". Unlike
		/// the Fn methods, it has no default for includeTableName, so callers must always pass the
		/// flag.
		/// </summary>
		public string FnChargeDateandTime(bool includeTableName) { return FnCallDateandTime(includeTableName); }
		/// <summary>
		/// Returns the same table name that every Fn method below writes into its prefix as a
		/// literal. Renaming the table means changing this string and each of those prefixes.
		/// </summary>
		public string TableOrViewName() { return "VendorImportedCallRecord"; }

		/// <summary>
		/// With includeTableName false the bare name comes back, so FnGUID() gives "GUID"; with
		/// true it gives "VendorImportedCallRecord.GUID". Names are returned without quoting or
		/// brackets.
		/// </summary>
		public string FnGUID(bool includeTableName=false) 
		{
			string fieldName = "GUID";
			if (includeTableName) { fieldName = "VendorImportedCallRecord." + fieldName; }
			return fieldName;
		}
		
		public string FnSiteGUID(bool includeTableName=false) 
		{
			string fieldName = "SiteGUID";
			if (includeTableName) { fieldName = "VendorImportedCallRecord." + fieldName; }
			return fieldName;
		}
		
		public string FnSubscriberGUID(bool includeTableName=false) 
		{
			string fieldName = "SubscriberGUID";
			if (includeTableName) { fieldName = "VendorImportedCallRecord." + fieldName; }
			return fieldName;
		}
		
		public string FnOrganizationGUID(bool includeTableName=false) 
		{
			string fieldName = "OrganizationGUID";
			if (includeTableName) { fieldName = "VendorImportedCallRecord." + fieldName; }
			return fieldName;
		}
		
		public string FnCustomerCodeGUID(bool includeTableName=false) 
		{
			string fieldName = "CustomerCodeGUID";
			if (includeTableName) { fieldName = "VendorImportedCallRecord." + fieldName; }
			return fieldName;
		}
		
		public string FnBillingAccountGUID(bool includeTableName=false) 
		{
			string fieldName = "BillingAccountGUID";
			if (includeTableName) { fieldName = "VendorImportedCallRecord." + fieldName; }
			return fieldName;
		}
		
		public string FnBillingFundedProgramGUID(bool includeTableName=false) 
		{
			string fieldName = "BillingFundedProgramGUID";
			if (includeTableName) { fieldName = "VendorImportedCallRecord." + fieldName; }
			return fieldName;
		}
		
		public string FnFundedAccountAssocGUID(bool includeTableName=false) 
		{
			string fieldName = "FundedAccountAssocGUID";
			if (includeTableName) { fieldName = "VendorImportedCallRecord." + fieldName; }
			return fieldName;
		}
		
		/// <summary>
		/// Unlike SiteGUID through FundedAccountAssocGUID and BillingRunGUID, this column maps to a
		/// non-nullable Guid property in DTOBasic.
		/// </summary>
		public string FnVendorInvoiceFileGUID(bool includeTableName=false) 
		{
			string fieldName = "VendorInvoiceFileGUID";
			if (includeTableName) { fieldName = "VendorImportedCallRecord." + fieldName; }
			return fieldName;
		}
		
		public string FnBillingRunGUID(bool includeTableName=false) 
		{
			string fieldName = "BillingRunGUID";
			if (includeTableName) { fieldName = "VendorImportedCallRecord." + fieldName; }
			return fieldName;
		}
		
		/// <summary>
		/// Returns the underscored database spelling. FnCallDateandTime(true) gives
		/// "VendorImportedCallRecord.Call_Date_and_Time", the same value that
		/// FnChargeDateandTime(true) returns.
		/// </summary>
		public string FnCallDateandTime(bool includeTableName=false) 
		{
			string fieldName = "Call_Date_and_Time";
			if (includeTableName) { fieldName = "VendorImportedCallRecord." + fieldName; }
			return fieldName;
		}
		
		public string FnExtension(bool includeTableName=false) 
		{
			string fieldName = "Extension";
			if (includeTableName) { fieldName = "VendorImportedCallRecord." + fieldName; }
			return fieldName;
		}
		
		/// <summary>
		/// Item_Type maps to a nullable byte property, so the values it carries in DTOBasic range
		/// from 0 to 255, or null.
		/// </summary>
		public string FnItemType(bool includeTableName=false) 
		{
			string fieldName = "Item_Type";
			if (includeTableName) { fieldName = "VendorImportedCallRecord." + fieldName; }
			return fieldName;
		}
		
		public string FnCommercialNumber(bool includeTableName=false) 
		{
			string fieldName = "Commercial_Number";
			if (includeTableName) { fieldName = "VendorImportedCallRecord." + fieldName; }
			return fieldName;
		}
		
		public string FnCallType(bool includeTableName=false) 
		{
			string fieldName = "Call_Type";
			if (includeTableName) { fieldName = "VendorImportedCallRecord." + fieldName; }
			return fieldName;
		}
		
		public string FnAuthCode(bool includeTableName=false) 
		{
			string fieldName = "Auth_Code";
			if (includeTableName) { fieldName = "VendorImportedCallRecord." + fieldName; }
			return fieldName;
		}
		
		public string FnCountry(bool includeTableName=false) 
		{
			string fieldName = "Country";
			if (includeTableName) { fieldName = "VendorImportedCallRecord." + fieldName; }
			return fieldName;
		}
		
		public string FnState(bool includeTableName=false) 
		{
			string fieldName = "State";
			if (includeTableName) { fieldName = "VendorImportedCallRecord." + fieldName; }
			return fieldName;
		}
		
		public string FnCity(bool includeTableName=false) 
		{
			string fieldName = "City";
			if (includeTableName) { fieldName = "VendorImportedCallRecord." + fieldName; }
			return fieldName;
		}
		
		public string FnCalledNumber(bool includeTableName=false) 
		{
			string fieldName = "Called_Number";
			if (includeTableName) { fieldName = "VendorImportedCallRecord." + fieldName; }
			return fieldName;
		}
		
		/// <summary>
		/// The column name carries the unit, and DTOBasic holds the duration as a long count of
		/// seconds.
		/// </summary>
		public string FnDurationInSeconds(bool includeTableName=false) 
		{
			string fieldName = "Duration_In_Seconds";
			if (includeTableName) { fieldName = "VendorImportedCallRecord." + fieldName; }
			return fieldName;
		}
		
		/// <summary>
		/// Data_Usage_In_KB maps to a double property in DTOBasic, not a decimal, so Compare tests
		/// it by exact floating-point equality.
		/// </summary>
		public string FnDataUsageInKB(bool includeTableName=false) 
		{
			string fieldName = "Data_Usage_In_KB";
			if (includeTableName) { fieldName = "VendorImportedCallRecord." + fieldName; }
			return fieldName;
		}
		
		/// <summary>
		/// Cost maps to a non-nullable decimal, while Foreign_Currency below maps to a nullable
		/// decimal.
		/// </summary>
		public string FnCost(bool includeTableName=false) 
		{
			string fieldName = "Cost";
			if (includeTableName) { fieldName = "VendorImportedCallRecord." + fieldName; }
			return fieldName;
		}
		
		public string FnCurrencyExchangeRateDetailGUID(bool includeTableName=false) 
		{
			string fieldName = "CurrencyExchangeRateDetailGUID";
			if (includeTableName) { fieldName = "VendorImportedCallRecord." + fieldName; }
			return fieldName;
		}
		
		public string FnForeignCurrency(bool includeTableName=false) 
		{
			string fieldName = "Foreign_Currency";
			if (includeTableName) { fieldName = "VendorImportedCallRecord." + fieldName; }
			return fieldName;
		}
		
		public string FnTariff(bool includeTableName=false) 
		{
			string fieldName = "Tariff";
			if (includeTableName) { fieldName = "VendorImportedCallRecord." + fieldName; }
			return fieldName;
		}
		
		/// <summary>
		/// The ten miscellaneous column methods follow one pattern;
		/// FnVendorCallMiscellaneous1(true) gives
		/// "VendorImportedCallRecord.Vendor_Call_Miscellaneous_1".
		/// </summary>
		public string FnVendorCallMiscellaneous1(bool includeTableName=false) 
		{
			string fieldName = "Vendor_Call_Miscellaneous_1";
			if (includeTableName) { fieldName = "VendorImportedCallRecord." + fieldName; }
			return fieldName;
		}
		
		public string FnVendorCallMiscellaneous2(bool includeTableName=false) 
		{
			string fieldName = "Vendor_Call_Miscellaneous_2";
			if (includeTableName) { fieldName = "VendorImportedCallRecord." + fieldName; }
			return fieldName;
		}
		
		public string FnVendorCallMiscellaneous3(bool includeTableName=false) 
		{
			string fieldName = "Vendor_Call_Miscellaneous_3";
			if (includeTableName) { fieldName = "VendorImportedCallRecord." + fieldName; }
			return fieldName;
		}
		
		public string FnVendorCallMiscellaneous4(bool includeTableName=false) 
		{
			string fieldName = "Vendor_Call_Miscellaneous_4";
			if (includeTableName) { fieldName = "VendorImportedCallRecord." + fieldName; }
			return fieldName;
		}
		
		public string FnVendorCallMiscellaneous5(bool includeTableName=false) 
		{
			string fieldName = "Vendor_Call_Miscellaneous_5";
			if (includeTableName) { fieldName = "VendorImportedCallRecord." + fieldName; }
			return fieldName;
		}
		
		public string FnVendorCallMiscellaneous6(bool includeTableName=false) 
		{
			string fieldName = "Vendor_Call_Miscellaneous_6";
			if (includeTableName) { fieldName = "VendorImportedCallRecord." + fieldName; }
			return fieldName;
		}
		
		public string FnVendorCallMiscellaneous7(bool includeTableName=false) 
		{
			string fieldName = "Vendor_Call_Miscellaneous_7";
			if (includeTableName) { fieldName = "VendorImportedCallRecord." + fieldName; }
			return fieldName;
		}
		
		public string FnVendorCallMiscellaneous8(bool includeTableName=false) 
		{
			string fieldName = "Vendor_Call_Miscellaneous_8";
			if (includeTableName) { fieldName = "VendorImportedCallRecord." + fieldName; }
			return fieldName;
		}
		
		public string FnVendorCallMiscellaneous9(bool includeTableName=false) 
		{
			string fieldName = "Vendor_Call_Miscellaneous_9";
			if (includeTableName) { fieldName = "VendorImportedCallRecord." + fieldName; }
			return fieldName;
		}
		
		/// <summary>
		/// FnVendorCallMiscellaneous10() returns "Vendor_Call_Miscellaneous_10". The suffixes are
		/// not zero-padded, so in plain string order this name sorts before the one ending in _2.
		/// </summary>
		public string FnVendorCallMiscellaneous10(bool includeTableName=false) 
		{
			string fieldName = "Vendor_Call_Miscellaneous_10";
			if (includeTableName) { fieldName = "VendorImportedCallRecord." + fieldName; }
			return fieldName;
		}
	}
}
