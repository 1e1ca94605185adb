/*
 * Describes the BillingPeriodFB60 table, whose rows tie account and funded-program amounts to a
 * billing run, along with vendor, invoice, currency and fund coding text. SchemaName gives each
 * column name as a method that can qualify it with the table name, and SchemaDef repeats the same
 * names as constants. DTOBasic is the row, mapped through both NPoco and the reflection
 * attributes. Compare checks two rows value by value, and Query hands out a query helper. Many
 * columns use underscores where the property names do not, so SQL text must take its names from
 * SchemaName or SchemaDef, not from the property names.
 */
using System;
using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;
using Unique.UtilityBase;
using Unique.Utilities;
using Unique.Utilities.DTO;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.CAIRS.Common.Schema;
using Unique.CAIRS.Common.Schema.Interfaces;
using NPoco = Unique.Lib.NPoco;
using DTOReflection = Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.BillingPeriodFB60 {
	/// <summary>
	/// Declared as an ITableDynamicBillingReport, so an instance can be passed wherever that
	/// interface is expected.
	/// </summary>
	public class SchemaName : ITableDynamicBillingReport {
		public String TableOrViewName() { return "BillingPeriodFB60";}
		/// <summary>
		/// With includeTableName true, the method returns the table-qualified name, e.g.
		/// FnGUID(true) gives "BillingPeriodFB60.GUID"; the default returns just "GUID".
		/// </summary>
		public String FnGUID(Boolean includeTableName = false) { return includeTableName ? "BillingPeriodFB60.GUID" : "GUID"; }
		public String FnBillingRunGUID(Boolean includeTableName = false) { return includeTableName ? "BillingPeriodFB60.BillingRunGUID" : "BillingRunGUID"; }
		public String FnCopied(Boolean includeTableName = false) { return includeTableName ? "BillingPeriodFB60.Copied" : "Copied"; }
		/// <summary>
		/// The column keeps the underscore that the method name drops: FnVendorName() returns
		/// "Vendor_Name", and FnVendorName(true) returns "BillingPeriodFB60.Vendor_Name".
		/// </summary>
		public String FnVendorName(Boolean includeTableName = false) { return includeTableName ? "BillingPeriodFB60.Vendor_Name" : "Vendor_Name"; }
		public String FnInvoiceNumber(Boolean includeTableName = false) { return includeTableName ? "BillingPeriodFB60.Invoice_Number" : "Invoice_Number"; }
		public String FnExchangeRateType(Boolean includeTableName = false) { return includeTableName ? "BillingPeriodFB60.Exchange_Rate_Type" : "Exchange_Rate_Type"; }
		public String FnBillingCurrency(Boolean includeTableName = false) { return includeTableName ? "BillingPeriodFB60.Billing_Currency" : "Billing_Currency"; }
		public String FnAccountNumber(Boolean includeTableName = false) { return includeTableName ? "BillingPeriodFB60.Account_Number" : "Account_Number"; }
		public String FnPendingAccountCharges(Boolean includeTableName = false) { return includeTableName ? "BillingPeriodFB60.Pending_Account_Charges" : "Pending_Account_Charges"; }
		public String FnPendingAccountForeignCurrencyCharges(Boolean includeTableName = false) { return includeTableName ? "BillingPeriodFB60.Pending_Account_Foreign_Currency_Charges" : "Pending_Account_Foreign_Currency_Charges"; }
		public String FnFundsCenter(Boolean includeTableName = false) { return includeTableName ? "BillingPeriodFB60.Funds_Center" : "Funds_Center"; }
		public String FnFund(Boolean includeTableName = false) { return includeTableName ? "BillingPeriodFB60.Fund" : "Fund"; }
		public String FnFunctionalArea(Boolean includeTableName = false) { return includeTableName ? "BillingPeriodFB60.Functional_Area" : "Functional_Area"; }
		public String FnFundedProgram(Boolean includeTableName = false) { return includeTableName ? "BillingPeriodFB60.Funded_Program" : "Funded_Program"; }
		public String FnAdditionalFundInformation(Boolean includeTableName = false) { return includeTableName ? "BillingPeriodFB60.Additional_Fund_Information" : "Additional_Fund_Information"; }
		public String FnAvailableAllotment(Boolean includeTableName = false) { return includeTableName ? "BillingPeriodFB60.Available_Allotment" : "Available_Allotment"; }
		public String FnPendingFundedProgramCharges(Boolean includeTableName = false) { return includeTableName ? "BillingPeriodFB60.Pending_Funded_Program_Charges" : "Pending_Funded_Program_Charges"; }
		public String FnRemainingBalance(Boolean includeTableName = false) { return includeTableName ? "BillingPeriodFB60.Remaining_Balance" : "Remaining_Balance"; }
		/// <summary>
		/// These three link GUID columns are spelled exactly like their methods, with no
		/// underscores.
		/// </summary>
		public String FnFundedProgramGUID(Boolean includeTableName = false) { return includeTableName ? "BillingPeriodFB60.FundedProgramGUID" : "FundedProgramGUID"; }
		public String FnBillingAccountGUID(Boolean includeTableName = false) { return includeTableName ? "BillingPeriodFB60.BillingAccountGUID" : "BillingAccountGUID"; }
		public String FnFundedAccountAssocGUID(Boolean includeTableName = false) { return includeTableName ? "BillingPeriodFB60.FundedAccountAssocGUID" : "FundedAccountAssocGUID"; }
	}
	/// <summary>
	/// Compile-time constants with the same strings as SchemaName's bare names, usable where a
	/// constant is required, such as attribute arguments or switch labels. A rename must change
	/// both classes and the DTOBasic attributes.
	/// </summary>
	public class SchemaDef {
		public const String TableOrViewName = "BillingPeriodFB60";
		public const String FdGUID = "GUID";
		public const String FdBillingRunGUID = "BillingRunGUID";
		public const String FdCopied = "Copied";
		public const String FdVendorName = "Vendor_Name";
		public const String FdInvoiceNumber = "Invoice_Number";
		public const String FdExchangeRateType = "Exchange_Rate_Type";
		public const String FdBillingCurrency = "Billing_Currency";
		public const String FdAccountNumber = "Account_Number";
		public const String FdPendingAccountCharges = "Pending_Account_Charges";
		public const String FdPendingAccountForeignCurrencyCharges = "Pending_Account_Foreign_Currency_Charges";
		public const String FdFundsCenter = "Funds_Center";
		public const String FdFund = "Fund";
		public const String FdFunctionalArea = "Functional_Area";
		public const String FdFundedProgram = "Funded_Program";
		public const String FdAdditionalFundInformation = "Additional_Fund_Information";
		public const String FdAvailableAllotment = "Available_Allotment";
		public const String FdPendingFundedProgramCharges = "Pending_Funded_Program_Charges";
		public const String FdRemainingBalance = "Remaining_Balance";
		public const String FdFundedProgramGUID = "FundedProgramGUID";
		public const String FdBillingAccountGUID = "BillingAccountGUID";
		public const String FdFundedAccountAssocGUID = "FundedAccountAssocGUID";
	}

	/// <summary>
	/// Keyed on its own GUID. ExplicitColumns means only properties with an NPoco Column attribute
	/// are read and written, so a new property needs that attribute before it is persisted.
	/// </summary>
	[Serializable]
	[TableOrView( "BillingPeriodFB60")]
	[TableName("BillingPeriodFB60")]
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
		/// <summary>
		/// Amounts use decimal, so they keep exact base-ten digits; a new instance starts them at
		/// 0.
		/// </summary>
		[DTOReflection.Column("Pending_Account_Charges")]
		[NPoco.Column("Pending_Account_Charges")]
		public decimal PendingAccountCharges {
			get; set;
		}
		/// <summary>
		/// One of only two nullable properties, so this amount can be absent, which is distinct
		/// from a stored 0.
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
		/// <summary>
		/// The other nullable property; a row can leave this null instead of holding Guid.Empty.
		/// </summary>
		[DTOReflection.Column("FundedAccountAssocGUID")]
		[NPoco.Column("FundedAccountAssocGUID")]
		public Guid? FundedAccountAssocGUID {
			get; set;
		}
		/// <summary>
		/// Shallow clone. The string members are shared references, which is harmless because .NET
		/// strings are immutable, and every other member is a value type, so editing the copy never
		/// changes the original.
		/// </summary>
		public DTOBasic Copy() {
			return (DTOBasic)this.MemberwiseClone();
		}
	}
	public class Compare {
		/// <summary>
		/// Walks every column in declaration order and returns false at the first difference, or
		/// true only when all 21 match. Both arguments must be non-null.
		/// </summary>
		public static Boolean IsMatch(DTOBasic first, DTOBasic second) {
			if (first.GUID != second.GUID) return false;
			if (first.BillingRunGUID != second.BillingRunGUID) return false;
			if (first.Copied != second.Copied) return false;
			// String != compares contents ordinally and case-sensitively, so "abc" and "ABC"
			// differ. Two null strings count as equal, while null and "" differ.
			if (first.VendorName != second.VendorName) return false;
			if (first.InvoiceNumber != second.InvoiceNumber) return false;
			if (first.ExchangeRateType != second.ExchangeRateType) return false;
			if (first.BillingCurrency != second.BillingCurrency) return false;
			if (first.AccountNumber != second.AccountNumber) return false;
			// Decimal equality ignores scale, so 10.5m and 10.50m match here.
			if (first.PendingAccountCharges != second.PendingAccountCharges) return false;
			// For nullable members, null equals null, and null against any value, including 0, is
			// a mismatch.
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
		/// Builds a fresh helper on each call; nothing is cached between callers.
		/// </summary>
		public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper() {
			return new InstanceTableQuery<DTOBasic, SchemaName>();
		}
	}
} // Of Unique.DTO.Table.BillingPeriodFB60
