/*
 * Describes the BillReportOneTimeByOrganization view, whose one-time totals sit beside an
 * organization key. SchemaDef exposes the view and column names as constants. SchemaName returns
 * them with an optional view prefix. DTOBasic carries NPoco and reflection attributes that map a
 * row onto typed properties, and Query binds it to CommonQuery. The name strings are repeated
 * across all of these classes and must be kept identical.
 */
using System;
using Unique.CoreBase;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using Unique.Utilities;
using Unique.Utilities.DTO;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.View.BillReportOneTimeByOrganization
{
	public class SchemaDef
	{
		public const string TableOrViewName = "BillReportOneTimeByOrganization";

		public const string FdBilledHistoryGUID = "BilledHistoryGUID";

		public const string FdTotalOneTimeCharge = "Total_One_Time_Charge";

		public const string FdOrganizationGUID = "OrganizationGUID";

		public const string FdTotalMissionFundedOneTimeCharge = "Total_Mission_Funded_One_Time_Charge";

	}
	public class SchemaName
	{
		public string TableOrViewName()
		{
			return "BillReportOneTimeByOrganization";
		}

		public string FnBilledHistoryGUID(bool includeTableName = false)
		{
			string repl = "BilledHistoryGUID";
			if(includeTableName)
				repl = "BillReportOneTimeByOrganization." + repl;
			return repl;
		}

		public string FnTotalOneTimeCharge(bool includeTableName = false)
		{
			string repl = "Total_One_Time_Charge";
			if(includeTableName)
				repl = "BillReportOneTimeByOrganization." + repl;
			return repl;
		}

		/// <summary>
		/// For includeTableName true the result is
		/// "BillReportOneTimeByOrganization.OrganizationGUID"; otherwise it is the bare column
		/// name. The other Fn methods build their results the same way.
		/// </summary>
		public string FnOrganizationGUID(bool includeTableName = false)
		{
			string repl = "OrganizationGUID";
			if(includeTableName)
				repl = "BillReportOneTimeByOrganization." + repl;
			return repl;
		}

		public string FnTotalMissionFundedOneTimeCharge(bool includeTableName = false)
		{
			string repl = "Total_Mission_Funded_One_Time_Charge";
			if(includeTableName)
				repl = "BillReportOneTimeByOrganization." + repl;
			return repl;
		}

	}

	[Serializable]
	[Unique.Lib.NPoco.ExplicitColumns]
	[Unique.Lib.NPoco.TableName(@"BillReportOneTimeByOrganization")]
	[Unique.Utilities.DTO.Reflection.TableOrView(@"BillReportOneTimeByOrganization")]
	public class DTOBasic : Unique.CoreBase.DTO.IDTOBase
	{
		[Unique.Lib.NPoco.Column(@"BilledHistoryGUID")]
		[Unique.Utilities.DTO.Reflection.Column(@"BilledHistoryGUID")]
		public Guid BilledHistoryGUID
		{
			get;
			set;
		}


		/// <summary>
		/// The money totals are decimal?, so a null column value stays distinct from zero.
		/// </summary>
		[Unique.Lib.NPoco.Column(@"Total_One_Time_Charge")]
		[Unique.Utilities.DTO.Reflection.Column(@"Total_One_Time_Charge")]
		public decimal? TotalOneTimeCharge
		{
			get;
			set;
		}


		/// <summary>
		/// Nullable Guid, so callers must handle rows where the organization column is null, while
		/// BilledHistoryGUID is declared non-nullable.
		/// </summary>
		[Unique.Lib.NPoco.Column(@"OrganizationGUID")]
		[Unique.Utilities.DTO.Reflection.Column(@"OrganizationGUID")]
		public Guid? OrganizationGUID
		{
			get;
			set;
		}


		[Unique.Lib.NPoco.Column(@"Total_Mission_Funded_One_Time_Charge")]
		[Unique.Utilities.DTO.Reflection.Column(@"Total_Mission_Funded_One_Time_Charge")]
		public decimal? TotalMissionFundedOneTimeCharge
		{
			get;
			set;
		}


		/// <summary>
		/// Makes a shallow copy with MemberwiseClone. Because all properties are value types or
		/// strings, the copy is fully independent.
		/// </summary>
		public DTOBasic Copy()
		{
			return (DTOBasic)MemberwiseClone();
		}

	}

	/// <summary>
	/// Queries of the view BillReportOneTimeByOrganization.
	/// </summary>
	public class Query : CommonQuery<DTOBasic> { }

}
