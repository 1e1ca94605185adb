/*
 * Maps the BillingPeriodImportedCalls table's column names to methods that return them as strings,
 * so queries can be built without literal identifiers spread through callers. Each public Fn
 * method holds one column name. When includeTableName is true, the method prefixes that name with
 * "BillingPeriodImportedCalls." to make a qualified reference; otherwise it returns the bare name.
 * The class keeps no state, so any instance gives the same answers and the methods can be called
 * in any order. The explicit interface members at the top let vendor-charge code ask for
 * charge-style column names and receive the matching call-table columns through the public
 * methods.
 */
using System.ComponentModel.DataAnnotations;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Newtonsoft.Json;

namespace Unique.DTO.Table.BillingPeriodImportedCalls
{
	/// <summary>
	/// Table/View: BillingPeriodImportedCalls
	/// </summary>
	public class SchemaName : Unique.CAIRS.Common.Schema.Interfaces.IDynamicBilledVendorCallSchemaBase, Unique.CAIRS.Common.Schema.Interfaces.IDynamicBilledVendorChargeSchemaBase, Unique.CAIRS.Common.Schema.Interfaces.IVendorChargeSchemaBase, Unique.CAIRS.Common.Schema.Interfaces.IVendorCallSchemaBase
	{
		#region Unique.CAIRS.Common.Schema.Interfaces.IDynamicBilledVendorChargeSchemaBase
		/// <summary>
		/// Code holding this object as IDynamicBilledVendorChargeSchemaBase asks for an item number
		/// or name and gets the Extension column, so FnItemNumberorName(true) yields
		/// "BillingPeriodImportedCalls.Extension". Pointing it at another method changes every
		/// query built through that interface.
		/// </summary>
		string Unique.CAIRS.Common.Schema.Interfaces.IDynamicBilledVendorChargeSchemaBase.FnItemNumberorName(bool includeTableName)
		{
			return FnExtension(includeTableName: includeTableName);
		}
		#endregion

		#region Unique.CAIRS.Common.Schema.Interfaces.IVendorChargeSchemaBase
		/// <summary>
		/// Charge-side funded-program lookups resolve to the FundedProgramGUID column. The flag is
		/// passed on unchanged, so qualification behaves exactly as in a direct call.
		/// </summary>
		string Unique.CAIRS.Common.Schema.Interfaces.IVendorChargeSchemaBase.FnBillingFundedProgramGUID(bool includeTableName)
		{
			return FnFundedProgramGUID(includeTableName: includeTableName);
		}
		/// <summary>
		/// Here the charge interface's foreign-currency column is Foreign_Currency_Cost, not a
		/// column called ForeignCurrency.
		/// </summary>
		string Unique.CAIRS.Common.Schema.Interfaces.IVendorChargeSchemaBase.FnForeignCurrency(bool includeTableName)
		{
			return FnForeignCurrencyCost(includeTableName: includeTableName);
		}
		/// <summary>
		/// Charge code asking for the vendor invoice file gets VendorImportFileGUID. The
		/// VendorInvoiceGUID column returned by FnVendorInvoiceGUID is a different column and is
		/// not what this returns.
		/// </summary>
		string Unique.CAIRS.Common.Schema.Interfaces.IVendorChargeSchemaBase.FnVendorInvoiceFileGUID(bool includeTableName)
		{
			return FnVendorImportFileGUID(includeTableName: includeTableName);
		}
		/// <summary>
		/// The charge date resolves to the call timestamp column: through this interface,
		/// FnChargeDateandTime(true) returns "BillingPeriodImportedCalls.Call_Date_and_Time".
		/// </summary>
		string Unique.CAIRS.Common.Schema.Interfaces.IVendorChargeSchemaBase.FnChargeDateandTime(bool includeTableName)
		{
			return FnCallDateandTime(includeTableName: includeTableName);
		}
		#endregion

		#region SchemaName

		/// <summary>
		/// Returns the same text the Fn methods use as their prefix, but each method repeats the
		/// literal instead of reading it from here. Renaming the table therefore means editing this
		/// return and every prefix together.
		/// </summary>
		public string TableOrViewName()
		{
			return "BillingPeriodImportedCalls";
		}

		/// <summary>
		/// With the default false argument, FnGUID() returns "GUID"; FnGUID(true) returns
		/// "BillingPeriodImportedCalls.GUID".
		/// </summary>
		public string FnGUID(bool includeTableName = false)
		{
			string fieldName = "GUID";
			if (includeTableName)
			{
				// The prefix adds only the table name and a dot, with no brackets or quotes, so
				// the caller gets a raw identifier to place in SQL as is.
				fieldName = "BillingPeriodImportedCalls." + fieldName;
			}
			return fieldName;
		}

		/// <summary>
		/// BillingRunGUID and RebilledBillingRunGUID (from FnRebilledBillingRunGUID) are separate
		/// columns, so a filter on one does not cover the other.
		/// </summary>
		public string FnBillingRunGUID(bool includeTableName = false)
		{
			string fieldName = "BillingRunGUID";
			if (includeTableName)
			{
				fieldName = "BillingPeriodImportedCalls." + fieldName;
			}
			return fieldName;
		}

		/// <summary>
		/// Column names keep the table's underscores while method names drop them:
		/// FnCallDateandTime returns "Call_Date_and_Time". The explicit charge-date member above
		/// also returns this column.
		/// </summary>
		public string FnCallDateandTime(bool includeTableName = false)
		{
			string fieldName = "Call_Date_and_Time";
			if (includeTableName)
			{
				fieldName = "BillingPeriodImportedCalls." + fieldName;
			}
			return fieldName;
		}

		/// <summary>
		/// Also the target of the charge interface's FnItemNumberorName, so changing this string
		/// changes both paths.
		/// </summary>
		public string FnExtension(bool includeTableName = false)
		{
			string fieldName = "Extension";
			if (includeTableName)
			{
				fieldName = "BillingPeriodImportedCalls." + fieldName;
			}
			return fieldName;
		}

		/// <summary>
		/// Item_Type and Call_Type (from FnCallType) are distinct columns with separate methods.
		/// </summary>
		public string FnItemType(bool includeTableName = false)
		{
			string fieldName = "Item_Type";
			if (includeTableName)
			{
				fieldName = "BillingPeriodImportedCalls." + fieldName;
			}
			return fieldName;
		}

		public string FnCommercialNumber(bool includeTableName = false)
		{
			string fieldName = "Commercial_Number";
			if (includeTableName)
			{
				fieldName = "BillingPeriodImportedCalls." + fieldName;
			}
			return fieldName;
		}

		public string FnCalledNumber(bool includeTableName = false)
		{
			string fieldName = "Called_Number";
			if (includeTableName)
			{
				fieldName = "BillingPeriodImportedCalls." + fieldName;
			}
			return fieldName;
		}

		public string FnAuthCode(bool includeTableName = false)
		{
			string fieldName = "Auth_Code";
			if (includeTableName)
			{
				fieldName = "BillingPeriodImportedCalls." + fieldName;
			}
			return fieldName;
		}

		public string FnCallType(bool includeTableName = false)
		{
			string fieldName = "Call_Type";
			if (includeTableName)
			{
				fieldName = "BillingPeriodImportedCalls." + fieldName;
			}
			return fieldName;
		}

		public string FnCountry(bool includeTableName = false)
		{
			string fieldName = "Country";
			if (includeTableName)
			{
				fieldName = "BillingPeriodImportedCalls." + fieldName;
			}
			return fieldName;
		}

		public string FnState(bool includeTableName = false)
		{
			string fieldName = "State";
			if (includeTableName)
			{
				fieldName = "BillingPeriodImportedCalls." + fieldName;
			}
			return fieldName;
		}

		public string FnCity(bool includeTableName = false)
		{
			string fieldName = "City";
			if (includeTableName)
			{
				fieldName = "BillingPeriodImportedCalls." + fieldName;
			}
			return fieldName;
		}

		/// <summary>
		/// Duration_In_Seconds and Data_Usage_In_KB are separate columns, each returned by its own
		/// method.
		/// </summary>
		public string FnDurationInSeconds(bool includeTableName = false)
		{
			string fieldName = "Duration_In_Seconds";
			if (includeTableName)
			{
				fieldName = "BillingPeriodImportedCalls." + fieldName;
			}
			return fieldName;
		}

		public string FnDataUsageInKB(bool includeTableName = false)
		{
			string fieldName = "Data_Usage_In_KB";
			if (includeTableName)
			{
				fieldName = "BillingPeriodImportedCalls." + fieldName;
			}
			return fieldName;
		}

		/// <summary>
		/// Cost and Foreign_Currency_Cost are separate columns. Only the latter is exposed through
		/// the charge interface's foreign-currency member.
		/// </summary>
		public string FnCost(bool includeTableName = false)
		{
			string fieldName = "Cost";
			if (includeTableName)
			{
				fieldName = "BillingPeriodImportedCalls." + fieldName;
			}
			return fieldName;
		}

		/// <summary>
		/// Reached both directly and through the explicit FnForeignCurrency member, so a rename
		/// here affects both paths.
		/// </summary>
		public string FnForeignCurrencyCost(bool includeTableName = false)
		{
			string fieldName = "Foreign_Currency_Cost";
			if (includeTableName)
			{
				fieldName = "BillingPeriodImportedCalls." + fieldName;
			}
			return fieldName;
		}

		public string FnTariff(bool includeTableName = false)
		{
			string fieldName = "Tariff";
			if (includeTableName)
			{
				fieldName = "BillingPeriodImportedCalls." + fieldName;
			}
			return fieldName;
		}

		/// <summary>
		/// Unlike most columns here, ChargeType has no underscore, as does BillingActionType. A
		/// column name therefore cannot be derived from its method name by inserting underscores;
		/// each string must match the schema exactly.
		/// </summary>
		public string FnChargeType(bool includeTableName = false)
		{
			string fieldName = "ChargeType";
			if (includeTableName)
			{
				fieldName = "BillingPeriodImportedCalls." + fieldName;
			}
			return fieldName;
		}

		public string FnSite(bool includeTableName = false)
		{
			string fieldName = "Site";
			if (includeTableName)
			{
				fieldName = "BillingPeriodImportedCalls." + fieldName;
			}
			return fieldName;
		}

		public string FnAccountNumber(bool includeTableName = false)
		{
			string fieldName = "Account_Number";
			if (includeTableName)
			{
				fieldName = "BillingPeriodImportedCalls." + fieldName;
			}
			return fieldName;
		}

		public string FnCustomerCode(bool includeTableName = false)
		{
			string fieldName = "Customer_Code";
			if (includeTableName)
			{
				fieldName = "BillingPeriodImportedCalls." + fieldName;
			}
			return fieldName;
		}

		public string FnFundedProgram(bool includeTableName = false)
		{
			string fieldName = "Funded_Program";
			if (includeTableName)
			{
				fieldName = "BillingPeriodImportedCalls." + fieldName;
			}
			return fieldName;
		}

		public string FnOrganizationName(bool includeTableName = false)
		{
			string fieldName = "Organization_Name";
			if (includeTableName)
			{
				fieldName = "BillingPeriodImportedCalls." + fieldName;
			}
			return fieldName;
		}

		public string FnOrganizationPath(bool includeTableName = false)
		{
			string fieldName = "Organization_Path";
			if (includeTableName)
			{
				fieldName = "BillingPeriodImportedCalls." + fieldName;
			}
			return fieldName;
		}

		public string FnSubscriberName(bool includeTableName = false)
		{
			string fieldName = "Subscriber_Name";
			if (includeTableName)
			{
				fieldName = "BillingPeriodImportedCalls." + fieldName;
			}
			return fieldName;
		}

		public string FnVendorName(bool includeTableName = false)
		{
			string fieldName = "Vendor_Name";
			if (includeTableName)
			{
				fieldName = "BillingPeriodImportedCalls." + fieldName;
			}
			return fieldName;
		}

		/// <summary>
		/// Invoice_Number and Invoice_Date are plain text and date columns on the call row,
		/// separate from the VendorInvoiceGUID key further down.
		/// </summary>
		public string FnInvoiceNumber(bool includeTableName = false)
		{
			string fieldName = "Invoice_Number";
			if (includeTableName)
			{
				fieldName = "BillingPeriodImportedCalls." + fieldName;
			}
			return fieldName;
		}

		public string FnInvoiceDate(bool includeTableName = false)
		{
			string fieldName = "Invoice_Date";
			if (includeTableName)
			{
				fieldName = "BillingPeriodImportedCalls." + fieldName;
			}
			return fieldName;
		}

		public string FnCustomerNumber(bool includeTableName = false)
		{
			string fieldName = "Customer_Number";
			if (includeTableName)
			{
				fieldName = "BillingPeriodImportedCalls." + fieldName;
			}
			return fieldName;
		}

		/// <summary>
		/// Exchange_Rate_Type and ExchangeRateTypeGUID (from FnExchangeRateTypeGUID) are two
		/// columns. The first uses underscores and the second does not.
		/// </summary>
		public string FnExchangeRateType(bool includeTableName = false)
		{
			string fieldName = "Exchange_Rate_Type";
			if (includeTableName)
			{
				fieldName = "BillingPeriodImportedCalls." + fieldName;
			}
			return fieldName;
		}

		public string FnBillingCurrency(bool includeTableName = false)
		{
			string fieldName = "Billing_Currency";
			if (includeTableName)
			{
				fieldName = "BillingPeriodImportedCalls." + fieldName;
			}
			return fieldName;
		}

		public string FnExchangeRate(bool includeTableName = false)
		{
			string fieldName = "Exchange_Rate";
			if (includeTableName)
			{
				fieldName = "BillingPeriodImportedCalls." + fieldName;
			}
			return fieldName;
		}

		public string FnIsMissionFunded(bool includeTableName = false)
		{
			string fieldName = "Is_Mission_Funded";
			if (includeTableName)
			{
				fieldName = "BillingPeriodImportedCalls." + fieldName;
			}
			return fieldName;
		}

		/// <summary>
		/// Type_of_Service_ID and TypeOfServiceGUID (from FnTypeOfServiceGUID) are different
		/// columns that also differ in the casing of "of".
		/// </summary>
		public string FnTypeofServiceID(bool includeTableName = false)
		{
			string fieldName = "Type_of_Service_ID";
			if (includeTableName)
			{
				fieldName = "BillingPeriodImportedCalls." + fieldName;
			}
			return fieldName;
		}

		public string FnBillingActionType(bool includeTableName = false)
		{
			string fieldName = "BillingActionType";
			if (includeTableName)
			{
				fieldName = "BillingPeriodImportedCalls." + fieldName;
			}
			return fieldName;
		}

		/// <summary>
		/// From here on, the GUID columns have no underscores, for example VendorInvoiceGUID.
		/// </summary>
		public string FnVendorInvoiceGUID(bool includeTableName = false)
		{
			string fieldName = "VendorInvoiceGUID";
			if (includeTableName)
			{
				fieldName = "BillingPeriodImportedCalls." + fieldName;
			}
			return fieldName;
		}

		public string FnTypeOfServiceGUID(bool includeTableName = false)
		{
			string fieldName = "TypeOfServiceGUID";
			if (includeTableName)
			{
				fieldName = "BillingPeriodImportedCalls." + fieldName;
			}
			return fieldName;
		}

		public string FnVendorGUID(bool includeTableName = false)
		{
			string fieldName = "VendorGUID";
			if (includeTableName)
			{
				fieldName = "BillingPeriodImportedCalls." + fieldName;
			}
			return fieldName;
		}

		public string FnOriginalCallRecordGUID(bool includeTableName = false)
		{
			string fieldName = "OriginalCallRecordGUID";
			if (includeTableName)
			{
				fieldName = "BillingPeriodImportedCalls." + fieldName;
			}
			return fieldName;
		}

		public string FnBillingAccountGUID(bool includeTableName = false)
		{
			string fieldName = "BillingAccountGUID";
			if (includeTableName)
			{
				fieldName = "BillingPeriodImportedCalls." + fieldName;
			}
			return fieldName;
		}

		public string FnOrganizationGUID(bool includeTableName = false)
		{
			string fieldName = "OrganizationGUID";
			if (includeTableName)
			{
				fieldName = "BillingPeriodImportedCalls." + fieldName;
			}
			return fieldName;
		}

		public string FnSiteGUID(bool includeTableName = false)
		{
			string fieldName = "SiteGUID";
			if (includeTableName)
			{
				fieldName = "BillingPeriodImportedCalls." + fieldName;
			}
			return fieldName;
		}

		public string FnSubscriberGUID(bool includeTableName = false)
		{
			string fieldName = "SubscriberGUID";
			if (includeTableName)
			{
				fieldName = "BillingPeriodImportedCalls." + fieldName;
			}
			return fieldName;
		}

		/// <summary>
		/// Target of the charge interface's FnVendorInvoiceFileGUID.
		/// </summary>
		public string FnVendorImportFileGUID(bool includeTableName = false)
		{
			string fieldName = "VendorImportFileGUID";
			if (includeTableName)
			{
				fieldName = "BillingPeriodImportedCalls." + fieldName;
			}
			return fieldName;
		}

		public string FnCustomerCodeGUID(bool includeTableName = false)
		{
			string fieldName = "CustomerCodeGUID";
			if (includeTableName)
			{
				fieldName = "BillingPeriodImportedCalls." + fieldName;
			}
			return fieldName;
		}

		/// <summary>
		/// Target of the charge interface's FnBillingFundedProgramGUID. FnFundedProgram returns the
		/// separate Funded_Program column.
		/// </summary>
		public string FnFundedProgramGUID(bool includeTableName = false)
		{
			string fieldName = "FundedProgramGUID";
			if (includeTableName)
			{
				fieldName = "BillingPeriodImportedCalls." + fieldName;
			}
			return fieldName;
		}

		public string FnFundedAccountAssocGUID(bool includeTableName = false)
		{
			string fieldName = "FundedAccountAssocGUID";
			if (includeTableName)
			{
				fieldName = "BillingPeriodImportedCalls." + fieldName;
			}
			return fieldName;
		}

		/// <summary>
		/// CurrencyExchangeRateDetailGUID and CurrencyExchangeRateMainGUID (from
		/// FnCurrencyExchangeRateMainGUID) are separate columns.
		/// </summary>
		public string FnCurrencyExchangeRateDetailGUID(bool includeTableName = false)
		{
			string fieldName = "CurrencyExchangeRateDetailGUID";
			if (includeTableName)
			{
				fieldName = "BillingPeriodImportedCalls." + fieldName;
			}
			return fieldName;
		}

		public string FnExchangeRateTypeGUID(bool includeTableName = false)
		{
			string fieldName = "ExchangeRateTypeGUID";
			if (includeTableName)
			{
				fieldName = "BillingPeriodImportedCalls." + fieldName;
			}
			return fieldName;
		}

		public string FnCurrencyExchangeRateMainGUID(bool includeTableName = false)
		{
			string fieldName = "CurrencyExchangeRateMainGUID";
			if (includeTableName)
			{
				fieldName = "BillingPeriodImportedCalls." + fieldName;
			}
			return fieldName;
		}

		public string FnRebilledBillingRunGUID(bool includeTableName = false)
		{
			string fieldName = "RebilledBillingRunGUID";
			if (includeTableName)
			{
				fieldName = "BillingPeriodImportedCalls." + fieldName;
			}
			return fieldName;
		}

		/// <summary>
		/// The ten miscellaneous columns run from Vendor_Call_Miscellaneous_1 to
		/// Vendor_Call_Miscellaneous_10, with the number after an underscore. No method takes an
		/// index, so each one is called by name.
		/// </summary>
		public string FnVendorCallMiscellaneous1(bool includeTableName = false)
		{
			string fieldName = "Vendor_Call_Miscellaneous_1";
			if (includeTableName)
			{
				fieldName = "BillingPeriodImportedCalls." + fieldName;
			}
			return fieldName;
		}

		public string FnVendorCallMiscellaneous2(bool includeTableName = false)
		{
			string fieldName = "Vendor_Call_Miscellaneous_2";
			if (includeTableName)
			{
				fieldName = "BillingPeriodImportedCalls." + fieldName;
			}
			return fieldName;
		}

		public string FnVendorCallMiscellaneous3(bool includeTableName = false)
		{
			string fieldName = "Vendor_Call_Miscellaneous_3";
			if (includeTableName)
			{
				fieldName = "BillingPeriodImportedCalls." + fieldName;
			}
			return fieldName;
		}

		public string FnVendorCallMiscellaneous4(bool includeTableName = false)
		{
			string fieldName = "Vendor_Call_Miscellaneous_4";
			if (includeTableName)
			{
				fieldName = "BillingPeriodImportedCalls." + fieldName;
			}
			return fieldName;
		}

		public string FnVendorCallMiscellaneous5(bool includeTableName = false)
		{
			string fieldName = "Vendor_Call_Miscellaneous_5";
			if (includeTableName)
			{
				fieldName = "BillingPeriodImportedCalls." + fieldName;
			}
			return fieldName;
		}

		public string FnVendorCallMiscellaneous6(bool includeTableName = false)
		{
			string fieldName = "Vendor_Call_Miscellaneous_6";
			if (includeTableName)
			{
				fieldName = "BillingPeriodImportedCalls." + fieldName;
			}
			return fieldName;
		}

		public string FnVendorCallMiscellaneous7(bool includeTableName = false)
		{
			string fieldName = "Vendor_Call_Miscellaneous_7";
			if (includeTableName)
			{
				fieldName = "BillingPeriodImportedCalls." + fieldName;
			}
			return fieldName;
		}

		public string FnVendorCallMiscellaneous8(bool includeTableName = false)
		{
			string fieldName = "Vendor_Call_Miscellaneous_8";
			if (includeTableName)
			{
				fieldName = "BillingPeriodImportedCalls." + fieldName;
			}
			return fieldName;
		}

		public string FnVendorCallMiscellaneous9(bool includeTableName = false)
		{
			string fieldName = "Vendor_Call_Miscellaneous_9";
			if (includeTableName)
			{
				fieldName = "BillingPeriodImportedCalls." + fieldName;
			}
			return fieldName;
		}

		public string FnVendorCallMiscellaneous10(bool includeTableName = false)
		{
			string fieldName = "Vendor_Call_Miscellaneous_10";
			if (includeTableName)
			{
				fieldName = "BillingPeriodImportedCalls." + fieldName;
			}
			return fieldName;
		}

		/// <summary>
		/// A new column needs a new method in this same form. If charge code must see it under
		/// another name, it also needs an explicit interface member above.
		/// </summary>
		public string FnTransactionNumber(bool includeTableName = false)
		{
			string fieldName = "Transaction_Number";
			if (includeTableName)
			{
				fieldName = "BillingPeriodImportedCalls." + fieldName;
			}
			return fieldName;
		}

		#endregion

	}

}
