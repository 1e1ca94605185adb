/*
 * Maps the BillingRunSummaryMenu database view to C# in three parallel forms, plus a query type.
 * SchemaDef exposes each column name as a constant. SchemaName returns the same names from
 * instance methods that can prefix the view name. DTOBasic is the row object: two attribute sets
 * tie each property to its column, one for the data library and one for the reflection utility.
 * Query closes the shared CommonQuery base over DTOBasic and adds nothing else. No state is shared
 * between the classes and no call order is required; the only coupling is that every column name
 * is written out separately in each class.
 */
using System;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.View.BillingRunSummaryMenu
{
	/// <summary>
	/// Column names as const strings, which the compiler copies into every place that uses them, so
	/// code in other assemblies only sees a changed value after it is rebuilt. Each value must
	/// match the literal in the matching SchemaName method and both Column attributes on DTOBasic.
	/// </summary>
	public class SchemaDef
	{
		/// <summary>
		/// The view name; SchemaName.TableOrViewName and the TableOrView and TableName attributes
		/// on DTOBasic repeat this same literal.
		/// </summary>
		public const string TableOrViewName="BillingRunSummaryMenu";
		public const string FdGUID="GUID";
		public const string FdBillingPeriodGUID="BillingPeriodGUID";
		public const string FdFiscalYearName="Fiscal_Year_Name";
		public const string FdBillingStartDate="Billing_Start_Date";
		public const string FdBillingEndDate="Billing_End_Date";
		public const string FdCompletionDate="Completion_Date";
		public const string FdSite="Site";
		public const string FdFundedProgram="Funded_Program";
		public const string FdAccountNumber="Account_Number";
		public const string FdCustomerCode="Customer_Code";
		public const string FdVendorName="Vendor_Name";
		public const string FdInvoiceNumber="Invoice_Number";
		public const string FdExchangeRateType="Exchange_Rate_Type";
		public const string FdBillingCurrency="Billing_Currency";
		public const string FdExchangeRate="Exchange_Rate";
		public const string FdOrganizationName="Organization_Name";
		/// <summary>
		/// The spelling is "Type_of_Service_ID" with a lower-case "of", while the key column
		/// further down is "TypeOfServiceGUID" with a capital O; both are kept exactly as written.
		/// </summary>
		public const string FdTypeofServiceID="Type_of_Service_ID";
		public const string FdBillingActionType="Billing_Action_Type";
		public const string FdCostType="Cost_Type";
		public const string FdIsMissionFunded="Is_Mission_Funded";
		public const string FdTotalAmount="Total_Amount";
		public const string FdForeignCurrencyTotalAmount="Foreign_Currency_Total_Amount";
		/// <summary>
		/// From here the constants name key columns whose DTOBasic properties are Guid?, so the
		/// view may return null for any of them.
		/// </summary>
		public const string FdSiteGUID="SiteGUID";
		public const string FdBillingFundedProgramGUID="BillingFundedProgramGUID";
		public const string FdBillingAccountGUID="BillingAccountGUID";
		public const string FdVendorGUID="VendorGUID";
		public const string FdOrganizationGUID="OrganizationGUID";
		public const string FdTypeOfServiceGUID="TypeOfServiceGUID";
		public const string FdCustomerCodeGUID="CustomerCodeGUID";
		public const string FdVendorInvoiceGUID="VendorInvoiceGUID";
		public const string FdExchangeRateTypeGUID="ExchangeRateTypeGUID";
		public const string FdCurrencyExchangeRateMainGUID="CurrencyExchangeRateMainGUID";
		/// <summary>
		/// The ten Billing_Run_Misc columns share one pattern; the constant names drop the
		/// underscores, so FdBillingRunMisc10 holds "Billing_Run_Misc_10".
		/// </summary>
		public const string FdBillingRunMisc1="Billing_Run_Misc_1";
		public const string FdBillingRunMisc2="Billing_Run_Misc_2";
		public const string FdBillingRunMisc3="Billing_Run_Misc_3";
		public const string FdBillingRunMisc4="Billing_Run_Misc_4";
		public const string FdBillingRunMisc5="Billing_Run_Misc_5";
		public const string FdBillingRunMisc6="Billing_Run_Misc_6";
		public const string FdBillingRunMisc7="Billing_Run_Misc_7";
		public const string FdBillingRunMisc8="Billing_Run_Misc_8";
		public const string FdBillingRunMisc9="Billing_Run_Misc_9";
		public const string FdBillingRunMisc10="Billing_Run_Misc_10";

	}

	/// <summary>
	/// Returns the same column names as SchemaDef, but through instance methods, so a caller needs
	/// an object from new SchemaName() even though no fields are kept. Each Fn method takes an
	/// optional includeTableName flag that qualifies the name with the view name and a dot, which
	/// SQL needs when two sources in one statement share a column name.
	/// </summary>
	public class SchemaName
	{
				/// <summary>
				/// Returns the bare view name; unlike the Fn methods it takes no flag and never
				/// adds a prefix.
				/// </summary>
				public string TableOrViewName()
				{
								return "BillingRunSummaryMenu";
				}
				/// <summary>
				/// Starts from the bare column name and, when includeTableName is true, prepends
				/// "BillingRunSummaryMenu."; FnGUID() gives "GUID" and FnGUID(true) gives
				/// "BillingRunSummaryMenu.GUID". No quoting or brackets are added, and every name
				/// here contains only letters, digits and underscores.
				/// </summary>
				public string FnGUID(bool includeTableName = false)
				{
						string fd = "GUID";
						// The parameter defaults to false, so a call that omits the argument gets
						// the unqualified column name.
						if (includeTableName)
						{
								fd = "BillingRunSummaryMenu." + fd;
						}
						return fd;


				}
				/// <summary>
				/// Every method below follows the pattern of FnGUID; only the literal differs, and
				/// it must equal the matching Fd constant in SchemaDef.
				/// </summary>
				public string FnBillingPeriodGUID(bool includeTableName = false)
				{
						string fd = "BillingPeriodGUID";
						if (includeTableName)
						{
								fd = "BillingRunSummaryMenu." + fd;
						}
						return fd;


				}
				public string FnFiscalYearName(bool includeTableName = false)
				{
						string fd = "Fiscal_Year_Name";
						if (includeTableName)
						{
								fd = "BillingRunSummaryMenu." + fd;
						}
						return fd;


				}
				/// <summary>
				/// FnBillingStartDate(true) gives "BillingRunSummaryMenu.Billing_Start_Date"; the
				/// result is the database spelling with underscores, not the C# property name
				/// BillingStartDate.
				/// </summary>
				public string FnBillingStartDate(bool includeTableName = false)
				{
						string fd = "Billing_Start_Date";
						if (includeTableName)
						{
								fd = "BillingRunSummaryMenu." + fd;
						}
						return fd;


				}
				public string FnBillingEndDate(bool includeTableName = false)
				{
						string fd = "Billing_End_Date";
						if (includeTableName)
						{
								fd = "BillingRunSummaryMenu." + fd;
						}
						return fd;


				}
				public string FnCompletionDate(bool includeTableName = false)
				{
						string fd = "Completion_Date";
						if (includeTableName)
						{
								fd = "BillingRunSummaryMenu." + fd;
						}
						return fd;


				}
				public string FnSite(bool includeTableName = false)
				{
						string fd = "Site";
						if (includeTableName)
						{
								fd = "BillingRunSummaryMenu." + fd;
						}
						return fd;


				}
				public string FnFundedProgram(bool includeTableName = false)
				{
						string fd = "Funded_Program";
						if (includeTableName)
						{
								fd = "BillingRunSummaryMenu." + fd;
						}
						return fd;


				}
				public string FnAccountNumber(bool includeTableName = false)
				{
						string fd = "Account_Number";
						if (includeTableName)
						{
								fd = "BillingRunSummaryMenu." + fd;
						}
						return fd;


				}
				public string FnCustomerCode(bool includeTableName = false)
				{
						string fd = "Customer_Code";
						if (includeTableName)
						{
								fd = "BillingRunSummaryMenu." + fd;
						}
						return fd;


				}
				public string FnVendorName(bool includeTableName = false)
				{
						string fd = "Vendor_Name";
						if (includeTableName)
						{
								fd = "BillingRunSummaryMenu." + fd;
						}
						return fd;


				}
				public string FnInvoiceNumber(bool includeTableName = false)
				{
						string fd = "Invoice_Number";
						if (includeTableName)
						{
								fd = "BillingRunSummaryMenu." + fd;
						}
						return fd;


				}
				public string FnExchangeRateType(bool includeTableName = false)
				{
						string fd = "Exchange_Rate_Type";
						if (includeTableName)
						{
								fd = "BillingRunSummaryMenu." + fd;
						}
						return fd;


				}
				public string FnBillingCurrency(bool includeTableName = false)
				{
						string fd = "Billing_Currency";
						if (includeTableName)
						{
								fd = "BillingRunSummaryMenu." + fd;
						}
						return fd;


				}
				public string FnExchangeRate(bool includeTableName = false)
				{
						string fd = "Exchange_Rate";
						if (includeTableName)
						{
								fd = "BillingRunSummaryMenu." + fd;
						}
						return fd;


				}
				public string FnOrganizationName(bool includeTableName = false)
				{
						string fd = "Organization_Name";
						if (includeTableName)
						{
								fd = "BillingRunSummaryMenu." + fd;
						}
						return fd;


				}
				/// <summary>
				/// The literal keeps the lower-case "of" in "Type_of_Service_ID", matching
				/// SchemaDef.FdTypeofServiceID and the attribute on DTOBasic.TypeofServiceID.
				/// </summary>
				public string FnTypeofServiceID(bool includeTableName = false)
				{
						string fd = "Type_of_Service_ID";
						if (includeTableName)
						{
								fd = "BillingRunSummaryMenu." + fd;
						}
						return fd;


				}
				public string FnBillingActionType(bool includeTableName = false)
				{
						string fd = "Billing_Action_Type";
						if (includeTableName)
						{
								fd = "BillingRunSummaryMenu." + fd;
						}
						return fd;


				}
				public string FnCostType(bool includeTableName = false)
				{
						string fd = "Cost_Type";
						if (includeTableName)
						{
								fd = "BillingRunSummaryMenu." + fd;
						}
						return fd;


				}
				public string FnIsMissionFunded(bool includeTableName = false)
				{
						string fd = "Is_Mission_Funded";
						if (includeTableName)
						{
								fd = "BillingRunSummaryMenu." + fd;
						}
						return fd;


				}
				/// <summary>
				/// FnTotalAmount() gives "Total_Amount", and FnForeignCurrencyTotalAmount just
				/// below gives "Foreign_Currency_Total_Amount"; the two amount columns are distinct
				/// names, not one name with a prefix.
				/// </summary>
				public string FnTotalAmount(bool includeTableName = false)
				{
						string fd = "Total_Amount";
						if (includeTableName)
						{
								fd = "BillingRunSummaryMenu." + fd;
						}
						return fd;


				}
				public string FnForeignCurrencyTotalAmount(bool includeTableName = false)
				{
						string fd = "Foreign_Currency_Total_Amount";
						if (includeTableName)
						{
								fd = "BillingRunSummaryMenu." + fd;
						}
						return fd;


				}
				/// <summary>
				/// From here the methods return the key column names that DTOBasic maps to Guid?
				/// properties.
				/// </summary>
				public string FnSiteGUID(bool includeTableName = false)
				{
						string fd = "SiteGUID";
						if (includeTableName)
						{
								fd = "BillingRunSummaryMenu." + fd;
						}
						return fd;


				}
				public string FnBillingFundedProgramGUID(bool includeTableName = false)
				{
						string fd = "BillingFundedProgramGUID";
						if (includeTableName)
						{
								fd = "BillingRunSummaryMenu." + fd;
						}
						return fd;


				}
				public string FnBillingAccountGUID(bool includeTableName = false)
				{
						string fd = "BillingAccountGUID";
						if (includeTableName)
						{
								fd = "BillingRunSummaryMenu." + fd;
						}
						return fd;


				}
				public string FnVendorGUID(bool includeTableName = false)
				{
						string fd = "VendorGUID";
						if (includeTableName)
						{
								fd = "BillingRunSummaryMenu." + fd;
						}
						return fd;


				}
				public string FnOrganizationGUID(bool includeTableName = false)
				{
						string fd = "OrganizationGUID";
						if (includeTableName)
						{
								fd = "BillingRunSummaryMenu." + fd;
						}
						return fd;


				}
				public string FnTypeOfServiceGUID(bool includeTableName = false)
				{
						string fd = "TypeOfServiceGUID";
						if (includeTableName)
						{
								fd = "BillingRunSummaryMenu." + fd;
						}
						return fd;


				}
				public string FnCustomerCodeGUID(bool includeTableName = false)
				{
						string fd = "CustomerCodeGUID";
						if (includeTableName)
						{
								fd = "BillingRunSummaryMenu." + fd;
						}
						return fd;


				}
				public string FnVendorInvoiceGUID(bool includeTableName = false)
				{
						string fd = "VendorInvoiceGUID";
						if (includeTableName)
						{
								fd = "BillingRunSummaryMenu." + fd;
						}
						return fd;


				}
				public string FnExchangeRateTypeGUID(bool includeTableName = false)
				{
						string fd = "ExchangeRateTypeGUID";
						if (includeTableName)
						{
								fd = "BillingRunSummaryMenu." + fd;
						}
						return fd;


				}
				public string FnCurrencyExchangeRateMainGUID(bool includeTableName = false)
				{
						string fd = "CurrencyExchangeRateMainGUID";
						if (includeTableName)
						{
								fd = "BillingRunSummaryMenu." + fd;
						}
						return fd;


				}
				/// <summary>
				/// FnBillingRunMisc1 through FnBillingRunMisc10 differ only in the trailing number;
				/// FnBillingRunMisc10(true) gives "BillingRunSummaryMenu.Billing_Run_Misc_10".
				/// </summary>
				public string FnBillingRunMisc1(bool includeTableName = false)
				{
						string fd = "Billing_Run_Misc_1";
						if (includeTableName)
						{
								fd = "BillingRunSummaryMenu." + fd;
						}
						return fd;


				}
				public string FnBillingRunMisc2(bool includeTableName = false)
				{
						string fd = "Billing_Run_Misc_2";
						if (includeTableName)
						{
								fd = "BillingRunSummaryMenu." + fd;
						}
						return fd;


				}
				public string FnBillingRunMisc3(bool includeTableName = false)
				{
						string fd = "Billing_Run_Misc_3";
						if (includeTableName)
						{
								fd = "BillingRunSummaryMenu." + fd;
						}
						return fd;


				}
				public string FnBillingRunMisc4(bool includeTableName = false)
				{
						string fd = "Billing_Run_Misc_4";
						if (includeTableName)
						{
								fd = "BillingRunSummaryMenu." + fd;
						}
						return fd;


				}
				public string FnBillingRunMisc5(bool includeTableName = false)
				{
						string fd = "Billing_Run_Misc_5";
						if (includeTableName)
						{
								fd = "BillingRunSummaryMenu." + fd;
						}
						return fd;


				}
				public string FnBillingRunMisc6(bool includeTableName = false)
				{
						string fd = "Billing_Run_Misc_6";
						if (includeTableName)
						{
								fd = "BillingRunSummaryMenu." + fd;
						}
						return fd;


				}
				public string FnBillingRunMisc7(bool includeTableName = false)
				{
						string fd = "Billing_Run_Misc_7";
						if (includeTableName)
						{
								fd = "BillingRunSummaryMenu." + fd;
						}
						return fd;


				}
				public string FnBillingRunMisc8(bool includeTableName = false)
				{
						string fd = "Billing_Run_Misc_8";
						if (includeTableName)
						{
								fd = "BillingRunSummaryMenu." + fd;
						}
						return fd;


				}
				public string FnBillingRunMisc9(bool includeTableName = false)
				{
						string fd = "Billing_Run_Misc_9";
						if (includeTableName)
						{
								fd = "BillingRunSummaryMenu." + fd;
						}
						return fd;


				}
				public string FnBillingRunMisc10(bool includeTableName = false)
				{
						string fd = "Billing_Run_Misc_10";
						if (includeTableName)
						{
								fd = "BillingRunSummaryMenu." + fd;
						}
						return fd;


				}
	}

	/// <summary>
	/// One row of the view. Each property carries two column attributes with the same string, one
	/// from the reflection utility namespace and one from the NPoco namespace. With
	/// [ExplicitColumns], NPoco maps only properties that carry its Column attribute, so a property
	/// added without that attribute would not be filled from the view. The attribute strings are
	/// the view's column names, not the property names, which drop the underscores.
	/// </summary>
	[System.Serializable()]
    [TableOrView("BillingRunSummaryMenu")]
    [TableName("BillingRunSummaryMenu")]
    [ExplicitColumns]
    public class DTOBasic : CoreBase.DTO.IDTOBase, CoreBase.DTO.GUIDField
    {
		/// <summary>
		/// GUID is a non-nullable Guid, so an object made with new holds Guid.Empty until a value
		/// is set; BillingPeriodGUID below behaves the same.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("GUID")]
		[Unique.Lib.NPoco.Column("GUID")]
		public Guid GUID { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("BillingPeriodGUID")]
		[Unique.Lib.NPoco.Column("BillingPeriodGUID")]
		public Guid BillingPeriodGUID { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Fiscal_Year_Name")]
		[Unique.Lib.NPoco.Column("Fiscal_Year_Name")]
		public string FiscalYearName { get; set; }
		/// <summary>
		/// The start and end dates are non-nullable DateTime and hold DateTime.MinValue on a new
		/// object until set.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Billing_Start_Date")]
		[Unique.Lib.NPoco.Column("Billing_Start_Date")]
		public DateTime BillingStartDate { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Billing_End_Date")]
		[Unique.Lib.NPoco.Column("Billing_End_Date")]
		public DateTime BillingEndDate { get; set; }
		/// <summary>
		/// CompletionDate is DateTime?, so a row can carry no completion date, and that shows as
		/// null rather than as DateTime.MinValue.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Completion_Date")]
		[Unique.Lib.NPoco.Column("Completion_Date")]
		public DateTime? CompletionDate { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Site")]
		[Unique.Lib.NPoco.Column("Site")]
		public string Site { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Funded_Program")]
		[Unique.Lib.NPoco.Column("Funded_Program")]
		public string FundedProgram { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Account_Number")]
		[Unique.Lib.NPoco.Column("Account_Number")]
		public string AccountNumber { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Customer_Code")]
		[Unique.Lib.NPoco.Column("Customer_Code")]
		public string CustomerCode { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Vendor_Name")]
		[Unique.Lib.NPoco.Column("Vendor_Name")]
		public string VendorName { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Invoice_Number")]
		[Unique.Lib.NPoco.Column("Invoice_Number")]
		public string InvoiceNumber { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Exchange_Rate_Type")]
		[Unique.Lib.NPoco.Column("Exchange_Rate_Type")]
		public string ExchangeRateType { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Billing_Currency")]
		[Unique.Lib.NPoco.Column("Billing_Currency")]
		public string BillingCurrency { get; set; }
		/// <summary>
		/// ExchangeRate is decimal?; in C#, arithmetic on nullable operands yields null when either
		/// side is null, so TotalAmount * ExchangeRate is null whenever the rate is missing.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Exchange_Rate")]
		[Unique.Lib.NPoco.Column("Exchange_Rate")]
		public decimal? ExchangeRate { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Organization_Name")]
		[Unique.Lib.NPoco.Column("Organization_Name")]
		public string OrganizationName { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Type_of_Service_ID")]
		[Unique.Lib.NPoco.Column("Type_of_Service_ID")]
		public string TypeofServiceID { get; set; }
		/// <summary>
		/// BillingActionType and CostType are byte?, so each holds a number from 0 to 255 or null.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Billing_Action_Type")]
		[Unique.Lib.NPoco.Column("Billing_Action_Type")]
		public byte? BillingActionType { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Cost_Type")]
		[Unique.Lib.NPoco.Column("Cost_Type")]
		public byte? CostType { get; set; }
		/// <summary>
		/// IsMissionFunded is bool?, so a caller must handle three states: true, false and null; an
		/// if on it needs == true or .GetValueOrDefault().
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Is_Mission_Funded")]
		[Unique.Lib.NPoco.Column("Is_Mission_Funded")]
		public bool? IsMissionFunded { get; set; }
		/// <summary>
		/// Both amount properties are decimal?. LINQ Sum over decimal? skips nulls and returns 0
		/// when every value is null, so a summed 0 does not show whether any row had an amount.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Total_Amount")]
		[Unique.Lib.NPoco.Column("Total_Amount")]
		public decimal? TotalAmount { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Foreign_Currency_Total_Amount")]
		[Unique.Lib.NPoco.Column("Foreign_Currency_Total_Amount")]
		public decimal? ForeignCurrencyTotalAmount { get; set; }
		/// <summary>
		/// The key properties from SiteGUID on are Guid?, unlike GUID and BillingPeriodGUID above,
		/// so any of them may be null on a row.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("SiteGUID")]
		[Unique.Lib.NPoco.Column("SiteGUID")]
		public Guid? SiteGUID { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("BillingFundedProgramGUID")]
		[Unique.Lib.NPoco.Column("BillingFundedProgramGUID")]
		public Guid? BillingFundedProgramGUID { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("BillingAccountGUID")]
		[Unique.Lib.NPoco.Column("BillingAccountGUID")]
		public Guid? BillingAccountGUID { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("VendorGUID")]
		[Unique.Lib.NPoco.Column("VendorGUID")]
		public Guid? VendorGUID { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("OrganizationGUID")]
		[Unique.Lib.NPoco.Column("OrganizationGUID")]
		public Guid? OrganizationGUID { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("TypeOfServiceGUID")]
		[Unique.Lib.NPoco.Column("TypeOfServiceGUID")]
		public Guid? TypeOfServiceGUID { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("CustomerCodeGUID")]
		[Unique.Lib.NPoco.Column("CustomerCodeGUID")]
		public Guid? CustomerCodeGUID { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("VendorInvoiceGUID")]
		[Unique.Lib.NPoco.Column("VendorInvoiceGUID")]
		public Guid? VendorInvoiceGUID { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("ExchangeRateTypeGUID")]
		[Unique.Lib.NPoco.Column("ExchangeRateTypeGUID")]
		public Guid? ExchangeRateTypeGUID { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("CurrencyExchangeRateMainGUID")]
		[Unique.Lib.NPoco.Column("CurrencyExchangeRateMainGUID")]
		public Guid? CurrencyExchangeRateMainGUID { get; set; }
		/// <summary>
		/// The ten miscellaneous fields are plain strings with no type-level limit, and null and
		/// the empty string remain distinct values.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Billing_Run_Misc_1")]
		[Unique.Lib.NPoco.Column("Billing_Run_Misc_1")]
		public string BillingRunMisc1 { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Billing_Run_Misc_2")]
		[Unique.Lib.NPoco.Column("Billing_Run_Misc_2")]
		public string BillingRunMisc2 { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Billing_Run_Misc_3")]
		[Unique.Lib.NPoco.Column("Billing_Run_Misc_3")]
		public string BillingRunMisc3 { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Billing_Run_Misc_4")]
		[Unique.Lib.NPoco.Column("Billing_Run_Misc_4")]
		public string BillingRunMisc4 { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Billing_Run_Misc_5")]
		[Unique.Lib.NPoco.Column("Billing_Run_Misc_5")]
		public string BillingRunMisc5 { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Billing_Run_Misc_6")]
		[Unique.Lib.NPoco.Column("Billing_Run_Misc_6")]
		public string BillingRunMisc6 { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Billing_Run_Misc_7")]
		[Unique.Lib.NPoco.Column("Billing_Run_Misc_7")]
		public string BillingRunMisc7 { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Billing_Run_Misc_8")]
		[Unique.Lib.NPoco.Column("Billing_Run_Misc_8")]
		public string BillingRunMisc8 { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Billing_Run_Misc_9")]
		[Unique.Lib.NPoco.Column("Billing_Run_Misc_9")]
		public string BillingRunMisc9 { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Billing_Run_Misc_10")]
		[Unique.Lib.NPoco.Column("Billing_Run_Misc_10")]
		public string BillingRunMisc10 { get; set; }

		/// <summary>
		/// Returns a shallow copy made by MemberwiseClone. Every property is a value type, a
		/// nullable value type or an immutable string, so setting a property on the copy never
		/// changes the original. Adding a mutable reference-type property would end that, because
		/// both objects would then share one instance.
		/// </summary>
		public DTOBasic Copy()
		{
			return (DTOBasic)this.MemberwiseClone();
		}
	}

	/// <summary>
	/// Closes the generic CommonQuery base over DTOBasic; the empty constructor adds no setup, so
	/// every behaviour comes from the base class.
	/// </summary>
	public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonQuery<DTOBasic>
    {
        public Query()
        {
        }
	}

}
