/*
 * Describes the BillReportOneTimeByOrgAndAssignment view, which has the assignment view's columns
 * plus OrganizationGUID. SchemaDef holds the names as constants and SchemaName returns them with
 * an optional view prefix. DTOBasic maps a row to typed properties through NPoco and reflection
 * attributes, and Query ties DTOBasic to the shared CommonQuery base. A column name appears in
 * SchemaDef, in SchemaName and in both Column attributes, so all of them must change together.
 */
using System;
using Unique.CoreBase;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using Unique.Utilities;
using Unique.Utilities.DTO;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.View.BillReportOneTimeByOrgAndAssignment
{
	public class SchemaDef
	{
		public const string TableOrViewName = "BillReportOneTimeByOrgAndAssignment";

		public const string FdBilledHistoryGUID = "BilledHistoryGUID";

		public const string FdTotalOneTimeCharge = "Total_One_Time_Charge";

		public const string FdOrganizationGUID = "OrganizationGUID";

		public const string FdItemNumberorName = "Item_Number_or_Name";

		public const string FdTotalMissionFundedOneTimeCharge = "Total_Mission_Funded_One_Time_Charge";

	}
	/// <summary>
	/// The methods hand back plain strings for building SQL text. Qualifying a name with the view
	/// prefix keeps it unambiguous when the view is joined with tables that share column names.
	/// </summary>
	public class SchemaName
	{
		public string TableOrViewName()
		{
			return "BillReportOneTimeByOrgAndAssignment";
		}

		public string FnBilledHistoryGUID(bool includeTableName = false)
		{
			string repl = "BilledHistoryGUID";
			if(includeTableName)
				repl = "BillReportOneTimeByOrgAndAssignment." + repl;
			return repl;
		}

		public string FnTotalOneTimeCharge(bool includeTableName = false)
		{
			string repl = "Total_One_Time_Charge";
			if(includeTableName)
				repl = "BillReportOneTimeByOrgAndAssignment." + repl;
			return repl;
		}

		/// <summary>
		/// With includeTableName true this returns
		/// "BillReportOneTimeByOrgAndAssignment.OrganizationGUID"; with the default false it
		/// returns just "OrganizationGUID".
		/// </summary>
		public string FnOrganizationGUID(bool includeTableName = false)
		{
			string repl = "OrganizationGUID";
			if(includeTableName)
				repl = "BillReportOneTimeByOrgAndAssignment." + repl;
			return repl;
		}

		public string FnItemNumberorName(bool includeTableName = false)
		{
			string repl = "Item_Number_or_Name";
			if(includeTableName)
				repl = "BillReportOneTimeByOrgAndAssignment." + repl;
			return repl;
		}

		public string FnTotalMissionFundedOneTimeCharge(bool includeTableName = false)
		{
			string repl = "Total_Mission_Funded_One_Time_Charge";
			if(includeTableName)
				repl = "BillReportOneTimeByOrgAndAssignment." + repl;
			return repl;
		}

	}

	[Serializable]
	[Unique.Lib.NPoco.ExplicitColumns]
	[Unique.Lib.NPoco.TableName(@"BillReportOneTimeByOrgAndAssignment")]
	[Unique.Utilities.DTO.Reflection.TableOrView(@"BillReportOneTimeByOrgAndAssignment")]
	public class DTOBasic : Unique.CoreBase.DTO.IDTOBase
	{
		[Unique.Lib.NPoco.Column(@"BilledHistoryGUID")]
		[Unique.Utilities.DTO.Reflection.Column(@"BilledHistoryGUID")]
		public Guid BilledHistoryGUID
		{
			get;
			set;
		}


		[Unique.Lib.NPoco.Column(@"Total_One_Time_Charge")]
		[Unique.Utilities.DTO.Reflection.Column(@"Total_One_Time_Charge")]
		public decimal? TotalOneTimeCharge
		{
			get;
			set;
		}


		/// <summary>
		/// Nullable, unlike BilledHistoryGUID, so a row whose OrganizationGUID column is null can
		/// be held. Callers must check HasValue before reading Value.
		/// </summary>
		[Unique.Lib.NPoco.Column(@"OrganizationGUID")]
		[Unique.Utilities.DTO.Reflection.Column(@"OrganizationGUID")]
		public Guid? OrganizationGUID
		{
			get;
			set;
		}


		[Unique.Lib.NPoco.Column(@"Item_Number_or_Name")]
		[Unique.Utilities.DTO.Reflection.Column(@"Item_Number_or_Name")]
		public string ItemNumberorName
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
		/// Makes a shallow MemberwiseClone. Every property is a value type or an immutable string,
		/// so changing the copy never alters the original.
		/// </summary>
		public DTOBasic Copy()
		{
			return (DTOBasic)MemberwiseClone();
		}

	}

	/// <summary>
	/// Queries of the view BillReportOneTimeByOrgAndAssignment.
	/// </summary>
	public class Query : CommonQuery<DTOBasic> { }

}
