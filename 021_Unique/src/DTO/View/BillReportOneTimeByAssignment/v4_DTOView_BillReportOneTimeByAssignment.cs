/*
 * Describes the BillReportOneTimeByAssignment view in three matching forms. SchemaDef holds the
 * view and column names as compile-time constants. SchemaName returns the same names from instance
 * methods, with an optional view prefix. DTOBasic maps one row to typed properties through NPoco
 * and reflection attributes, and Query binds DTOBasic to the shared CommonQuery base. Each column
 * name is written as a constant, a method literal and two attribute arguments, so renaming a
 * column means changing all four together.
 */
using System;
using Unique.CoreBase;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using Unique.Utilities;
using Unique.Utilities.DTO;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.View.BillReportOneTimeByAssignment
{
	/// <summary>
	/// Constants can be used where C# needs a compile-time value, such as attribute arguments or
	/// switch labels, which the SchemaName methods cannot serve.
	/// </summary>
	public class SchemaDef
	{
		public const string TableOrViewName = "BillReportOneTimeByAssignment";

		public const string FdBilledHistoryGUID = "BilledHistoryGUID";

		public const string FdTotalOneTimeCharge = "Total_One_Time_Charge";

		public const string FdItemNumberorName = "Item_Number_or_Name";

		public const string FdTotalMissionFundedOneTimeCharge = "Total_Mission_Funded_One_Time_Charge";

	}
	public class SchemaName
	{
		public string TableOrViewName()
		{
			return "BillReportOneTimeByAssignment";
		}

		/// <summary>
		/// Returns the bare column name, or the view-qualified form when includeTableName is true:
		/// true gives "BillReportOneTimeByAssignment.BilledHistoryGUID". Every other Fn method
		/// below follows the same rule with its own column.
		/// </summary>
		public string FnBilledHistoryGUID(bool includeTableName = false)
		{
			string repl = "BilledHistoryGUID";
			if(includeTableName)
				repl = "BillReportOneTimeByAssignment." + repl;
			return repl;
		}

		public string FnTotalOneTimeCharge(bool includeTableName = false)
		{
			string repl = "Total_One_Time_Charge";
			if(includeTableName)
				repl = "BillReportOneTimeByAssignment." + repl;
			return repl;
		}

		public string FnItemNumberorName(bool includeTableName = false)
		{
			string repl = "Item_Number_or_Name";
			if(includeTableName)
				repl = "BillReportOneTimeByAssignment." + repl;
			return repl;
		}

		public string FnTotalMissionFundedOneTimeCharge(bool includeTableName = false)
		{
			string repl = "Total_Mission_Funded_One_Time_Charge";
			if(includeTableName)
				repl = "BillReportOneTimeByAssignment." + repl;
			return repl;
		}

	}

	/// <summary>
	/// ExplicitColumns makes NPoco map only properties that carry its Column attribute. The
	/// Unique.Utilities TableOrView and Column attributes repeat the same names for
	/// reflection-based code.
	/// </summary>
	[Serializable]
	[Unique.Lib.NPoco.ExplicitColumns]
	[Unique.Lib.NPoco.TableName(@"BillReportOneTimeByAssignment")]
	[Unique.Utilities.DTO.Reflection.TableOrView(@"BillReportOneTimeByAssignment")]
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
		/// Makes a shallow copy with MemberwiseClone. Every property is a value type or an
		/// immutable string, so the copy shares no mutable state with the original.
		/// </summary>
		public DTOBasic Copy()
		{
			return (DTOBasic)MemberwiseClone();
		}

	}

	/// <summary>
	/// Queries of the view BillReportOneTimeByAssignment.
	/// </summary>
	public class Query : CommonQuery<DTOBasic> { }

}
