/*
 * Describes the BillingPeriodFV50 table, whose row layout matches BillingPeriodFB60 column for
 * column: billing run, vendor and invoice text, currency, fund coding and decimal amounts.
 * DTOBasic is the mapped row, Compare checks two rows value by value, and Query returns a query
 * helper. Column names appear here only as attribute strings, so a rename means editing each
 * property's pair of Column attributes.
 */
using System;
using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;
using Unique.UtilityBase;
using Unique.Utilities;
using Unique.Utilities.DTO;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using NPoco = Unique.Lib.NPoco;
using DTOReflection = Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.BillingPeriodFV50 {
	/// <summary>
	/// Keyed on its own GUID and marked ExplicitColumns, so only properties with an NPoco Column
	/// attribute are persisted. The underscored column names differ from the property names; for
	/// example, InvoiceNumber maps to "Invoice_Number".
	/// </summary>
	[Serializable]
	[TableOrView( "BillingPeriodFV50")]
	[TableName("BillingPeriodFV50")]
	[NPoco.PrimaryKey("GUID")]
	[ExplicitColumns]
	public class DTOBasic : IDTOBase, GUIDField {
		[DTOReflection.PrimaryKey]
		[DTOReflection.Column("GUID")]
		[NPoco.Column("GUID")]
		public Guid GUID {
			get; set;
		}
		[DTOReflection.Column("BillingRunGUID")]
		[NPoco.Column("BillingRunGUID")]
		public Guid BillingRunGUID {
			get; set;
		}
		[DTOReflection.Column("Copied")]
		[NPoco.Column("Copied")]
		public bool Copied {
			get; set;
		}
		[DTOReflection.Column("Vendor_Name")]
		[NPoco.Column("Vendor_Name")]
		public String VendorName {
			get; set;
		}
		[DTOReflection.Column("Invoice_Number")]
		[NPoco.Column("Invoice_Number")]
		public String InvoiceNumber {
			get; set;
		}
		[DTOReflection.Column("Exchange_Rate_Type")]
		[NPoco.Column("Exchange_Rate_Type")]
		public String ExchangeRateType {
			get; set;
		}
		[DTOReflection.Column("Billing_Currency")]
		[NPoco.Column("Billing_Currency")]
		public String BillingCurrency {
			get; set;
		}
		[DTOReflection.Column("Account_Number")]
		[NPoco.Column("Account_Number")]
		public String AccountNumber {
			get; set;
		}
		[DTOReflection.Column("Pending_Account_Charges")]
		[NPoco.Column("Pending_Account_Charges")]
		public decimal PendingAccountCharges {
			get; set;
		}
		/// <summary>
		/// Nullable, unlike the other amounts, so an absent foreign-currency charge is stored as
		/// null rather than 0. FundedAccountAssocGUID below is the only other nullable member.
		/// </summary>
		[DTOReflection.Column("Pending_Account_Foreign_Currency_Charges")]
		[NPoco.Column("Pending_Account_Foreign_Currency_Charges")]
		public decimal? PendingAccountForeignCurrencyCharges {
			get; set;
		}
		[DTOReflection.Column("Funds_Center")]
		[NPoco.Column("Funds_Center")]
		public String FundsCenter {
			get; set;
		}
		[DTOReflection.Column("Fund")]
		[NPoco.Column("Fund")]
		public String Fund {
			get; set;
		}
		[DTOReflection.Column("Functional_Area")]
		[NPoco.Column("Functional_Area")]
		public String FunctionalArea {
			get; set;
		}
		[DTOReflection.Column("Funded_Program")]
		[NPoco.Column("Funded_Program")]
		public String FundedProgram {
			get; set;
		}
		[DTOReflection.Column("Additional_Fund_Information")]
		[NPoco.Column("Additional_Fund_Information")]
		public String AdditionalFundInformation {
			get; set;
		}
		[DTOReflection.Column("Available_Allotment")]
		[NPoco.Column("Available_Allotment")]
		public decimal AvailableAllotment {
			get; set;
		}
		[DTOReflection.Column("Pending_Funded_Program_Charges")]
		[NPoco.Column("Pending_Funded_Program_Charges")]
		public decimal PendingFundedProgramCharges {
			get; set;
		}
		[DTOReflection.Column("Remaining_Balance")]
		[NPoco.Column("Remaining_Balance")]
		public decimal RemainingBalance {
			get; set;
		}
		[DTOReflection.Column("FundedProgramGUID")]
		[NPoco.Column("FundedProgramGUID")]
		public Guid FundedProgramGUID {
			get; set;
		}
		[DTOReflection.Column("BillingAccountGUID")]
		[NPoco.Column("BillingAccountGUID")]
		public Guid BillingAccountGUID {
			get; set;
		}
		[DTOReflection.Column("FundedAccountAssocGUID")]
		[NPoco.Column("FundedAccountAssocGUID")]
		public Guid? FundedAccountAssocGUID {
			get; set;
		}
		/// <summary>
		/// Shallow clone; the shared string references are immutable and every other member is a
		/// value type, so the copy can be edited without touching the original.
		/// </summary>
		public DTOBasic Copy() {
			return (DTOBasic)this.MemberwiseClone();
		}
	}
	public class Compare {
		/// <summary>
		/// Checks all 21 columns in declaration order and stops at the first difference. Passing
		/// null for either row throws on the first property access.
		/// </summary>
		public static Boolean IsMatch(DTOBasic first, DTOBasic second) {
			if (first.GUID != second.GUID) return false;
			if (first.BillingRunGUID != second.BillingRunGUID) return false;
			if (first.Copied != second.Copied) return false;
			// String comparison is ordinal and case-sensitive, and null matches only null, so an
			// empty vendor name and a null one count as different.
			if (first.VendorName != second.VendorName) return false;
			if (first.InvoiceNumber != second.InvoiceNumber) return false;
			if (first.ExchangeRateType != second.ExchangeRateType) return false;
			if (first.BillingCurrency != second.BillingCurrency) return false;
			if (first.AccountNumber != second.AccountNumber) return false;
			// Decimal equality ignores trailing zeros, so 0m and 0.00m match. On the nullable
			// column that follows, null matches only null.
			if (first.PendingAccountCharges != second.PendingAccountCharges) return false;
			if (first.PendingAccountForeignCurrencyCharges != second.PendingAccountForeignCurrencyCharges) return false;
			if (first.FundsCenter != second.FundsCenter) return false;
			if (first.Fund != second.Fund) return false;
			if (first.FunctionalArea != second.FunctionalArea) return false;
			if (first.FundedProgram != second.FundedProgram) return false;
			if (first.AdditionalFundInformation != second.AdditionalFundInformation) return false;
			if (first.AvailableAllotment != second.AvailableAllotment) return false;
			if (first.PendingFundedProgramCharges != second.PendingFundedProgramCharges) return false;
			if (first.RemainingBalance != second.RemainingBalance) return false;
			if (first.FundedProgramGUID != second.FundedProgramGUID) return false;
			if (first.BillingAccountGUID != second.BillingAccountGUID) return false;
			if (first.FundedAccountAssocGUID != second.FundedAccountAssocGUID) return false;
			return true;
		}
	}
	public class Query : CommonTableQuery<DTOBasic> {
		/// <summary>
		/// Returns a new InstanceTableQuery on each call, typed over DTOBasic and SchemaName.
		/// </summary>
		public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper() {
			return new InstanceTableQuery<DTOBasic, SchemaName>();
		}
	}
} // Of Unique.DTO.Table.BillingPeriodFV50
