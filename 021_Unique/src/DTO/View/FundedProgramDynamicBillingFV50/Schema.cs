/*
 * Provides the column names of the FundedProgramDynamicBillingFV50 view. SchemaDef holds them as
 * constants, and SchemaName hands them out through IViewDynamicBillingReport, so report code can
 * work against this view or a sibling view through the same calls. Each Fn method reads its bare
 * name from SchemaDef and, when includeTableName is true, prefixes the view name and a dot.
 * DTOBasic's Column attributes use the same constants, so SchemaDef is the single place to change
 * a column name.
 */
using Unique.CAIRS.Common.Schema;
using Unique.CAIRS.Common.Schema.Interfaces;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.DTO.Table.BilledAssignment;

namespace Unique.DTO.View.FundedProgramDynamicBillingFV50
{
    /// <summary>
    /// Holds no state; each call builds its result from constants, so instances are
    /// interchangeable.
    /// </summary>
    public class SchemaName : IViewDynamicBillingReport
    {
        /// <summary>
        /// Returns a literal equal to SchemaDef.TableOrViewName rather than the constant itself, so
        /// the two must be kept equal by hand.
        /// </summary>
        public string TableOrViewName() { return "FundedProgramDynamicBillingFV50"; }
		/// <summary>
		/// The default false returns GUID; true returns FundedProgramDynamicBillingFV50.GUID, the
		/// form needed when another table in the same query also has a GUID column.
		/// </summary>
		public string FnGUID(bool includeTableName = false )
		{
			string fieldName = SchemaDef.FdGUID;
			if (includeTableName)
				fieldName = TableOrViewName() + "." + fieldName;
			return fieldName;
		}
		/// <summary>
		/// Every Fn method here follows the same pattern: FnBillingRunGUID() gives BillingRunGUID,
		/// and FnBillingRunGUID(true) gives FundedProgramDynamicBillingFV50.BillingRunGUID.
		/// </summary>
		public string FnBillingRunGUID(bool includeTableName = false )
		{
			string fieldName = SchemaDef.FdBillingRunGUID;
			if (includeTableName)
				fieldName = TableOrViewName() + "." + fieldName;
			return fieldName;
		}
		public string FnVendorName(bool includeTableName = false )
		{
			string fieldName = SchemaDef.FdVendorName;
			if (includeTableName)
				fieldName = TableOrViewName() + "." + fieldName;
			return fieldName;
		}
		public string FnInvoiceNumber(bool includeTableName = false )
		{
			string fieldName = SchemaDef.FdInvoiceNumber;
			if (includeTableName)
				fieldName = TableOrViewName() + "." + fieldName;
			return fieldName;
		}
		public string FnExchangeRateType(bool includeTableName = false )
		{
			string fieldName = SchemaDef.FdExchangeRateType;
			if (includeTableName)
				fieldName = TableOrViewName() + "." + fieldName;
			return fieldName;
		}
		/// <summary>
		/// Returns Billing_Currency, or FundedProgramDynamicBillingFV50.Billing_Currency when
		/// qualified.
		/// </summary>
		public string FnBillingCurrency(bool includeTableName = false )
		{
			string fieldName = SchemaDef.FdBillingCurrency;
			if (includeTableName)
				fieldName = TableOrViewName() + "." + fieldName;
			return fieldName;
		}
		public string FnExchangeRate(bool includeTableName = false )
		{
			string fieldName = SchemaDef.FdExchangeRate;
			if (includeTableName)
				fieldName = TableOrViewName() + "." + fieldName;
			return fieldName;
		}
		public string FnAccountNumber(bool includeTableName = false )
		{
			string fieldName = SchemaDef.FdAccountNumber;
			if (includeTableName)
				fieldName = TableOrViewName() + "." + fieldName;
			return fieldName;
		}
		public string FnBillingAccountGUID(bool includeTableName = false )
		{
			string fieldName = SchemaDef.FdBillingAccountGUID;
			if (includeTableName)
				fieldName = TableOrViewName() + "." + fieldName;
			return fieldName;
		}
		public string FnFundedAccountAssocGUID(bool includeTableName = false )
		{
			string fieldName = SchemaDef.FdFundedAccountAssocGUID;
			if (includeTableName)
				fieldName = TableOrViewName() + "." + fieldName;
			return fieldName;
		}
		public string FnPendingAccountCharges(bool includeTableName = false )
		{
			string fieldName = SchemaDef.FdPendingAccountCharges;
			if (includeTableName)
				fieldName = TableOrViewName() + "." + fieldName;
			return fieldName;
		}
		/// <summary>
		/// Column names keep their underscores in the qualified form, for example
		/// FundedProgramDynamicBillingFV50.Pending_Account_Foreign_Currency_Charges.
		/// </summary>
		public string FnPendingAccountForeignCurrencyCharges(bool includeTableName = false )
		{
			string fieldName = SchemaDef.FdPendingAccountForeignCurrencyCharges;
			if (includeTableName)
				fieldName = TableOrViewName() + "." + fieldName;
			return fieldName;
		}
		public string FnFundsCenter(bool includeTableName = false )
		{
			string fieldName = SchemaDef.FdFundsCenter;
			if (includeTableName)
				fieldName = TableOrViewName() + "." + fieldName;
			return fieldName;
		}
		public string FnFund(bool includeTableName = false )
		{
			string fieldName = SchemaDef.FdFund;
			if (includeTableName)
				fieldName = TableOrViewName() + "." + fieldName;
			return fieldName;
		}
		public string FnFunctionalArea(bool includeTableName = false )
		{
			string fieldName = SchemaDef.FdFunctionalArea;
			if (includeTableName)
				fieldName = TableOrViewName() + "." + fieldName;
			return fieldName;
		}
		public string FnFundedProgram(bool includeTableName = false )
		{
			string fieldName = SchemaDef.FdFundedProgram;
			if (includeTableName)
				fieldName = TableOrViewName() + "." + fieldName;
			return fieldName;
		}
		public string FnAdditionalFundInformation(bool includeTableName = false )
		{
			string fieldName = SchemaDef.FdAdditionalFundInformation;
			if (includeTableName)
				fieldName = TableOrViewName() + "." + fieldName;
			return fieldName;
		}
		/// <summary>
		/// Returns the column behind the non-nullable AvailableAllotment property of DTOBasic.
		/// </summary>
		public string FnAvailableAllotment(bool includeTableName = false )
		{
			string fieldName = SchemaDef.FdAvailableAllotment;
			if (includeTableName)
				fieldName = TableOrViewName() + "." + fieldName;
			return fieldName;
		}
		public string FnPendingFundedProgramCharges(bool includeTableName = false )
		{
			string fieldName = SchemaDef.FdPendingFundedProgramCharges;
			if (includeTableName)
				fieldName = TableOrViewName() + "." + fieldName;
			return fieldName;
		}
		/// <summary>
		/// A new view column needs a SchemaDef constant, an Fn method like this one and a DTOBasic
		/// property that uses that constant.
		/// </summary>
		public string FnRemainingBalance(bool includeTableName = false )
		{
			string fieldName = SchemaDef.FdRemainingBalance;
			if (includeTableName)
				fieldName = TableOrViewName() + "." + fieldName;
			return fieldName;
		}
	}

    /// <summary>
    /// These are compile-time constants, which is what lets DTOBasic pass them as Column attribute
    /// arguments.
    /// </summary>
    public class SchemaDef
    {
		/// <summary>
		/// Must equal the string returned by SchemaName.TableOrViewName() and the name given in
		/// DTOBasic's class attributes.
		/// </summary>
		public const string TableOrViewName = "FundedProgramDynamicBillingFV50";
		/// <summary>
		/// Each constant is the column name exactly as the view spells it, and both DTOBasic and
		/// SchemaName refer to it.
		/// </summary>
		public const string FdGUID = "GUID";
		public const string FdBillingRunGUID = "BillingRunGUID";
		public const string FdVendorName = "Vendor_Name";
		public const string FdInvoiceNumber = "Invoice_Number";
		public const string FdExchangeRateType = "Exchange_Rate_Type";
		public const string FdBillingCurrency = "Billing_Currency";
		public const string FdExchangeRate = "Exchange_Rate";
		public const string FdAccountNumber = "Account_Number";
		public const string FdBillingAccountGUID = "BillingAccountGUID";
		public const string FdFundedAccountAssocGUID = "FundedAccountAssocGUID";
		public const string FdPendingAccountCharges = "Pending_Account_Charges";
		public const string FdPendingAccountForeignCurrencyCharges = "Pending_Account_Foreign_Currency_Charges";
		public const string FdFundsCenter = "Funds_Center";
		public const string FdFund = "Fund";
		public const string FdFunctionalArea = "Functional_Area";
		public const string FdFundedProgram = "Funded_Program";
		public const string FdAdditionalFundInformation = "Additional_Fund_Information";
		public const string FdAvailableAllotment = "Available_Allotment";
		public const string FdPendingFundedProgramCharges = "Pending_Funded_Program_Charges";
		/// <summary>
		/// Changing a value here renames the column for DTOBasic's mappings and for SchemaName's
		/// methods at the same time.
		/// </summary>
		public const string FdRemainingBalance = "Remaining_Balance";
	}
}
