/*
 * Maps rows of the CustomerCodeFunding view, which pair a customer code with its account, fund and
 * allotment figures, billing dates and site. SchemaDef keeps the names as constants, and
 * SchemaName builds plain or view-qualified column strings from them. DTOBasic carries one row,
 * with its reflection and NPoco Column attributes both drawing on the same constant for each
 * property. Query is an empty subclass of CommonQuery over DTOBasic and adds nothing of its own.
 */
namespace Unique.DTO.View.CustomerCodeFunding
{
using System;

using Unique.Utilities;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.CoreBase.DTO;

using Unique.Lib.NPoco;

using static Unique.DTO.View.CustomerCodeFunding.SchemaDef;

	/// <summary>
	/// These constants feed both the attributes on DTOBasic, which need compile-time constants, and
	/// the strings built by SchemaName. Because of that, changing a constant renames the column
	/// everywhere in this file at once.
	/// </summary>
	public class SchemaDef
	{
		public const string TableOrViewName = "CustomerCodeFunding";
		public const string FdGUID = "GUID";
		public const string FdCustomerCode = "Customer_Code";
		public const string FdCloseDate = "Close_Date";
		public const string FdAccountNumber = "Account_Number";
		public const string FdFundedProgram = "Funded_Program";
		public const string FdAllotment = "Allotment";
		public const string FdAvailableAllotment = "Available_Allotment";
		public const string FdFundingUpdatedDate = "Funding_Updated_Date";
		public const string FdFundsCenter = "Funds_Center";
		public const string FdFund = "Fund";
		public const string FdFunctionalArea = "Functional_Area";
		public const string FdFundStatusInformation = "Fund_Status_Information";
		public const string FdAdditionalFundInformation = "Additional_Fund_Information";
		/// <summary>
		/// The value is spelled "Funded_Program_Guid" with lowercase "uid", unlike the "GUID"
		/// columns around it. Each constant must match its column's exact spelling, so it must not
		/// be normalised to match its neighbours.
		/// </summary>
		public const string FdFundedProgramGuid = "Funded_Program_Guid";
		public const string FdBillingStartDate = "Billing_Start_Date";
		public const string FdBillingEndDate = "Billing_End_Date";
		public const string FdFiscalYearName = "Fiscal_Year_Name";
		public const string FdSiteGUID = "SiteGUID";
	}

	/// <summary>
	/// Holds no state. Each FnX method returns its column constant, or "CustomerCodeFunding."
	/// followed by that constant when includeTableName is true; for example, FnFundsCenter(true)
	/// gives "CustomerCodeFunding.Funds_Center". The parts are simply joined, without quoting.
	/// </summary>
	public class SchemaName
	{
		public string TableOrViewName()
		{ return SchemaDef.TableOrViewName; }

		/// <summary>
		/// The class name SchemaDef is needed here because, inside SchemaName, the bare name
		/// TableOrViewName finds the method of that name rather than the constant.
		/// </summary>
		public string FnGUID(bool includeTableName = false)
		{ string schema = FdGUID; if (includeTableName) { schema = SchemaDef.TableOrViewName + "." + schema; } return schema; }
		public string FnCustomerCode(bool includeTableName = false)
		{ string schema = FdCustomerCode; if (includeTableName) { schema = SchemaDef.TableOrViewName + "." + schema; } return schema; }
		public string FnCloseDate(bool includeTableName = false)
		{ string schema = FdCloseDate; if (includeTableName) { schema = SchemaDef.TableOrViewName + "." + schema; } return schema; }
		public string FnAccountNumber(bool includeTableName = false)
		{ string schema = FdAccountNumber; if (includeTableName) { schema = SchemaDef.TableOrViewName + "." + schema; } return schema; }
		public string FnFundedProgram(bool includeTableName = false)
		{ string schema = FdFundedProgram; if (includeTableName) { schema = SchemaDef.TableOrViewName + "." + schema; } return schema; }
		public string FnAllotment(bool includeTableName = false)
		{ string schema = FdAllotment; if (includeTableName) { schema = SchemaDef.TableOrViewName + "." + schema; } return schema; }
		public string FnAvailableAllotment(bool includeTableName = false)
		{ string schema = FdAvailableAllotment; if (includeTableName) { schema = SchemaDef.TableOrViewName + "." + schema; } return schema; }
		public string FnFundingUpdatedDate(bool includeTableName = false)
		{ string schema = FdFundingUpdatedDate; if (includeTableName) { schema = SchemaDef.TableOrViewName + "." + schema; } return schema; }
		public string FnFundsCenter(bool includeTableName = false)
		{ string schema = FdFundsCenter; if (includeTableName) { schema = SchemaDef.TableOrViewName + "." + schema; } return schema; }
		public string FnFund(bool includeTableName = false)
		{ string schema = FdFund; if (includeTableName) { schema = SchemaDef.TableOrViewName + "." + schema; } return schema; }
		public string FnFunctionalArea(bool includeTableName = false)
		{ string schema = FdFunctionalArea; if (includeTableName) { schema = SchemaDef.TableOrViewName + "." + schema; } return schema; }
		public string FnFundStatusInformation(bool includeTableName = false)
		{ string schema = FdFundStatusInformation; if (includeTableName) { schema = SchemaDef.TableOrViewName + "." + schema; } return schema; }
		public string FnAdditionalFundInformation(bool includeTableName = false)
		{ string schema = FdAdditionalFundInformation; if (includeTableName) { schema = SchemaDef.TableOrViewName + "." + schema; } return schema; }
		public string FnFundedProgramGuid(bool includeTableName = false)
		{ string schema = FdFundedProgramGuid; if (includeTableName) { schema = SchemaDef.TableOrViewName + "." + schema; } return schema; }
		public string FnBillingStartDate(bool includeTableName = false)
		{ string schema = FdBillingStartDate; if (includeTableName) { schema = SchemaDef.TableOrViewName + "." + schema; } return schema; }
		public string FnBillingEndDate(bool includeTableName = false)
		{ string schema = FdBillingEndDate; if (includeTableName) { schema = SchemaDef.TableOrViewName + "." + schema; } return schema; }
		public string FnFiscalYearName(bool includeTableName = false)
		{ string schema = FdFiscalYearName; if (includeTableName) { schema = SchemaDef.TableOrViewName + "." + schema; } return schema; }
		public string FnSiteGUID(bool includeTableName = false)
		{ string schema = FdSiteGUID; if (includeTableName) { schema = SchemaDef.TableOrViewName + "." + schema; } return schema; }
	}

	/// <summary>
	/// Unlike the summary DTOs, this class also declares GUIDField, and its GUID property is
	/// non-nullable. A new instance therefore starts with Guid.Empty, not null.
	/// </summary>
	[Serializable]
	[TableOrView(TableOrViewName)]
	[TableName(TableOrViewName)]
	[ExplicitColumns]
	public class DTOBasic : IDTOBase, GUIDField
	{
		[Unique.Utilities.DTO.Reflection.Column(FdGUID), Unique.Lib.NPoco.Column(FdGUID)]
		public Guid GUID { get; set; }
		[Unique.Utilities.DTO.Reflection.Column(FdCustomerCode), Unique.Lib.NPoco.Column(FdCustomerCode)]
		public string CustomerCode { get; set; }
		/// <summary>
		/// CloseDate, FundingUpdatedDate, BillingStartDate and BillingEndDate are all nullable.
		/// This class does not check that BillingStartDate comes before BillingEndDate.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column(FdCloseDate), Unique.Lib.NPoco.Column(FdCloseDate)]
		public DateTime? CloseDate { get; set; }
		[Unique.Utilities.DTO.Reflection.Column(FdAccountNumber), Unique.Lib.NPoco.Column(FdAccountNumber)]
		public string AccountNumber { get; set; }
		[Unique.Utilities.DTO.Reflection.Column(FdFundedProgram), Unique.Lib.NPoco.Column(FdFundedProgram)]
		public string FundedProgram { get; set; }
		/// <summary>
		/// Allotment and AvailableAllotment are non-nullable decimals that start at 0. This class
		/// does not relate the two, so nothing here keeps AvailableAllotment at or below Allotment.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column(FdAllotment), Unique.Lib.NPoco.Column(FdAllotment)]
		public decimal Allotment { get; set; }
		[Unique.Utilities.DTO.Reflection.Column(FdAvailableAllotment), Unique.Lib.NPoco.Column(FdAvailableAllotment)]
		public decimal AvailableAllotment { get; set; }
		[Unique.Utilities.DTO.Reflection.Column(FdFundingUpdatedDate), Unique.Lib.NPoco.Column(FdFundingUpdatedDate)]
		public DateTime? FundingUpdatedDate { get; set; }
		[Unique.Utilities.DTO.Reflection.Column(FdFundsCenter), Unique.Lib.NPoco.Column(FdFundsCenter)]
		public string FundsCenter { get; set; }
		[Unique.Utilities.DTO.Reflection.Column(FdFund), Unique.Lib.NPoco.Column(FdFund)]
		public string Fund { get; set; }
		[Unique.Utilities.DTO.Reflection.Column(FdFunctionalArea), Unique.Lib.NPoco.Column(FdFunctionalArea)]
		public string FunctionalArea { get; set; }
		[Unique.Utilities.DTO.Reflection.Column(FdFundStatusInformation), Unique.Lib.NPoco.Column(FdFundStatusInformation)]
		public string FundStatusInformation { get; set; }
		[Unique.Utilities.DTO.Reflection.Column(FdAdditionalFundInformation), Unique.Lib.NPoco.Column(FdAdditionalFundInformation)]
		public string AdditionalFundInformation { get; set; }
		/// <summary>
		/// FundedProgramGuid is non-nullable and defaults to Guid.Empty. In contrast, SiteGUID
		/// below is nullable and starts as null.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column(FdFundedProgramGuid), Unique.Lib.NPoco.Column(FdFundedProgramGuid)]
		public Guid FundedProgramGuid { get; set; }
		[Unique.Utilities.DTO.Reflection.Column(FdBillingStartDate), Unique.Lib.NPoco.Column(FdBillingStartDate)]
		public DateTime? BillingStartDate { get; set; }
		[Unique.Utilities.DTO.Reflection.Column(FdBillingEndDate), Unique.Lib.NPoco.Column(FdBillingEndDate)]
		public DateTime? BillingEndDate { get; set; }
		[Unique.Utilities.DTO.Reflection.Column(FdFiscalYearName), Unique.Lib.NPoco.Column(FdFiscalYearName)]
		public string FiscalYearName { get; set; }
		[Unique.Utilities.DTO.Reflection.Column(FdSiteGUID), Unique.Lib.NPoco.Column(FdSiteGUID)]
		public Guid? SiteGUID { get; set; }

		/// <summary>
		/// MemberwiseClone gives a shallow copy. All the properties are strings or value types, so
		/// editing the copy leaves the original unchanged.
		/// </summary>
		public DTOBasic Copy()
		{
			return (DTOBasic)this.MemberwiseClone();
		}

	}

	/// <summary>
	/// Has an empty body, so every query member comes from CommonQuery&lt;DTOBasic&gt;.
	/// </summary>
	public class Query : CommonQuery<DTOBasic>
	{

	}
}
