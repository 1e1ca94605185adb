/*
 * Describes the BillingUncertifiedBillsList view. Each row holds billed-history and
 * billing-account keys, an optional cycle plan key, an account number, a fiscal year and a date
 * range. SchemaDef exposes the names as constants. SchemaName returns them with an optional view
 * prefix. DTOBasic maps a row through NPoco and reflection attributes, and Query binds it to
 * CommonQuery. Two key names end in "Guid" rather than "GUID", and that exact spelling is repeated
 * in every class.
 */
using System;
using Unique.CoreBase;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using Unique.Utilities;
using Unique.Utilities.DTO;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.View.BillingUncertifiedBillsList
{
	public class SchemaDef
	{
		public const string TableOrViewName = "BillingUncertifiedBillsList";

		/// <summary>
		/// Spelled "BilledHistoryGuid", not "BilledHistoryGUID" as in the bill report views. The
		/// constant, the SchemaName literal and both Column attributes must keep this same
		/// spelling.
		/// </summary>
		public const string FdBilledHistoryGuid = "BilledHistoryGuid";

		public const string FdBillingAccountGuid = "BillingAccountGuid";

		public const string FdBillingCyclePlanGUID = "BillingCyclePlanGUID";

		public const string FdAccountNumber = "Account_Number";

		public const string FdFiscalYear = "Fiscal_Year";

		public const string FdFromDate = "From_Date";

		public const string FdToDate = "To_Date";

	}
	public class SchemaName
	{
		public string TableOrViewName()
		{
			return "BillingUncertifiedBillsList";
		}

		public string FnBilledHistoryGuid(bool includeTableName = false)
		{
			string repl = "BilledHistoryGuid";
			if(includeTableName)
				repl = "BillingUncertifiedBillsList." + repl;
			return repl;
		}

		public string FnBillingAccountGuid(bool includeTableName = false)
		{
			string repl = "BillingAccountGuid";
			if(includeTableName)
				repl = "BillingUncertifiedBillsList." + repl;
			return repl;
		}

		public string FnBillingCyclePlanGUID(bool includeTableName = false)
		{
			string repl = "BillingCyclePlanGUID";
			if(includeTableName)
				repl = "BillingUncertifiedBillsList." + repl;
			return repl;
		}

		public string FnAccountNumber(bool includeTableName = false)
		{
			string repl = "Account_Number";
			if(includeTableName)
				repl = "BillingUncertifiedBillsList." + repl;
			return repl;
		}

		public string FnFiscalYear(bool includeTableName = false)
		{
			string repl = "Fiscal_Year";
			if(includeTableName)
				repl = "BillingUncertifiedBillsList." + repl;
			return repl;
		}

		/// <summary>
		/// Returns "From_Date", or "BillingUncertifiedBillsList.From_Date" when includeTableName is
		/// true. The other Fn methods apply the same rule to their own columns.
		/// </summary>
		public string FnFromDate(bool includeTableName = false)
		{
			string repl = "From_Date";
			if(includeTableName)
				repl = "BillingUncertifiedBillsList." + repl;
			return repl;
		}

		public string FnToDate(bool includeTableName = false)
		{
			string repl = "To_Date";
			if(includeTableName)
				repl = "BillingUncertifiedBillsList." + repl;
			return repl;
		}

	}

	[Serializable]
	[Unique.Lib.NPoco.ExplicitColumns]
	[Unique.Lib.NPoco.TableName(@"BillingUncertifiedBillsList")]
	[Unique.Utilities.DTO.Reflection.TableOrView(@"BillingUncertifiedBillsList")]
	public class DTOBasic : Unique.CoreBase.DTO.IDTOBase
	{
		[Unique.Lib.NPoco.Column(@"BilledHistoryGuid")]
		[Unique.Utilities.DTO.Reflection.Column(@"BilledHistoryGuid")]
		public Guid BilledHistoryGuid
		{
			get;
			set;
		}


		[Unique.Lib.NPoco.Column(@"BillingAccountGuid")]
		[Unique.Utilities.DTO.Reflection.Column(@"BillingAccountGuid")]
		public Guid BillingAccountGuid
		{
			get;
			set;
		}


		/// <summary>
		/// The only nullable key in this row, so callers must check HasValue. BilledHistoryGuid and
		/// BillingAccountGuid are plain Guid.
		/// </summary>
		[Unique.Lib.NPoco.Column(@"BillingCyclePlanGUID")]
		[Unique.Utilities.DTO.Reflection.Column(@"BillingCyclePlanGUID")]
		public Guid? BillingCyclePlanGUID
		{
			get;
			set;
		}


		[Unique.Lib.NPoco.Column(@"Account_Number")]
		[Unique.Utilities.DTO.Reflection.Column(@"Account_Number")]
		public string AccountNumber
		{
			get;
			set;
		}


		/// <summary>
		/// Held as a string, not a number, so comparisons and sorting on it are textual.
		/// </summary>
		[Unique.Lib.NPoco.Column(@"Fiscal_Year")]
		[Unique.Utilities.DTO.Reflection.Column(@"Fiscal_Year")]
		public string FiscalYear
		{
			get;
			set;
		}


		/// <summary>
		/// FromDate and ToDate are non-nullable DateTime, so every mapped instance carries both
		/// bounds of its range.
		/// </summary>
		[Unique.Lib.NPoco.Column(@"From_Date")]
		[Unique.Utilities.DTO.Reflection.Column(@"From_Date")]
		public DateTime FromDate
		{
			get;
			set;
		}


		[Unique.Lib.NPoco.Column(@"To_Date")]
		[Unique.Utilities.DTO.Reflection.Column(@"To_Date")]
		public DateTime ToDate
		{
			get;
			set;
		}


		/// <summary>
		/// Makes a shallow copy with MemberwiseClone. DateTime, Guid and string are value types or
		/// immutable, so the copy shares no mutable state.
		/// </summary>
		public DTOBasic Copy()
		{
			return (DTOBasic)MemberwiseClone();
		}

	}

	/// <summary>
	/// Queries of the view BillingUncertifiedBillsList.
	/// </summary>
	public class Query : CommonQuery<DTOBasic> { }

}
