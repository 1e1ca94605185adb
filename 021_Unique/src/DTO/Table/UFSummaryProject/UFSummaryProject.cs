/*
 * Maps the UFSummaryProject table, whose rows hold a name, a record count, a decimal cost and a
 * from/to DateTime pair. SchemaDef and SchemaName give the same six column names, as constants and
 * as methods. DTOBasic carries a row under both NPoco and reflection Column attributes, Compare
 * tests two rows for equal values, and Query returns a helper typed by DTOBasic and SchemaName.
 */
namespace Unique.DTO.Table.UFSummaryProject{
	public class SchemaDef
	{
		public const string TableOrViewName = "UFSummaryProject";
		public const string FdGUID = "GUID";
		public const string FdProjectName = "Project_Name";
		public const string FdTotalRecord = "Total_Record";
		public const string FdTotalCost = "Total_Cost";
		public const string FdBillToDateRangeFrom = "Bill_To_Date_Range_From";
		public const string FdBillToDateRangeTo = "Bill_To_Date_Range_To";
	}

	public class SchemaName
	{
		public string TableOrViewName(){
			return "UFSummaryProject";
		}


		public string FnGUID(bool includeTableName = false){
			string ret = "GUID";
			if (includeTableName) {
				ret = "UFSummaryProject." + ret;
			}
			return ret;
		}

		/// <summary>
		/// FnProjectName(true) returns "UFSummaryProject.Project_Name"; the default returns
		/// "Project_Name".
		/// </summary>
		public string FnProjectName(bool includeTableName = false){
			string ret = "Project_Name";
			if (includeTableName) {
				ret = "UFSummaryProject." + ret;
			}
			return ret;
		}

		public string FnTotalRecord(bool includeTableName = false){
			string ret = "Total_Record";
			if (includeTableName) {
				ret = "UFSummaryProject." + ret;
			}
			return ret;
		}

		public string FnTotalCost(bool includeTableName = false){
			string ret = "Total_Cost";
			if (includeTableName) {
				ret = "UFSummaryProject." + ret;
			}
			return ret;
		}

		public string FnBillToDateRangeFrom(bool includeTableName = false){
			string ret = "Bill_To_Date_Range_From";
			if (includeTableName) {
				ret = "UFSummaryProject." + ret;
			}
			return ret;
		}

		public string FnBillToDateRangeTo(bool includeTableName = false){
			string ret = "Bill_To_Date_Range_To";
			if (includeTableName) {
				ret = "UFSummaryProject." + ret;
			}
			return ret;
		}

	}
}
namespace Unique.DTO.Table.UFSummaryProject{
	using Unique.CoreBase.DTO;
	using Unique.CoreBase.Root.DAOCore.DAODataCommand;
	using Unique.Lib.NPoco;
	using Unique.Utilities.DTO.Reflection;
	using System;
	using Root = Unique.CoreBase.Root;
	/// <summary>
	/// With ExplicitColumns NPoco maps only properties carrying its Column attribute, and GUID is
	/// the key in both attribute sets.
	/// </summary>
	[Serializable]
	[TableOrView("UFSummaryProject")]
	[TableName("UFSummaryProject")]
	[Unique.Lib.NPoco.PrimaryKey("GUID")]
	[ExplicitColumns]
	public class DTOBasic : IDTOBase, GUIDField
	{
		[Unique.Utilities.DTO.Reflection.PrimaryKey]
		[Unique.Utilities.DTO.Reflection.Column("GUID")]
		[Unique.Lib.NPoco.Column("GUID")]
		public Guid GUID { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("Project_Name")]
		[Unique.Lib.NPoco.Column("Project_Name")]
		public string ProjectName { get; set; }

		/// <summary>
		/// TotalRecord is an int and TotalCost a decimal; neither is nullable, so an unset row
		/// holds 0 in both.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Total_Record")]
		[Unique.Lib.NPoco.Column("Total_Record")]
		public int TotalRecord { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("Total_Cost")]
		[Unique.Lib.NPoco.Column("Total_Cost")]
		public decimal TotalCost { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("Bill_To_Date_Range_From")]
		[Unique.Lib.NPoco.Column("Bill_To_Date_Range_From")]
		public DateTime BillToDateRangeFrom { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("Bill_To_Date_Range_To")]
		[Unique.Lib.NPoco.Column("Bill_To_Date_Range_To")]
		public DateTime BillToDateRangeTo { get; set; }

		/// <summary>
		/// The properties are a Guid, a string, an int, a decimal and two DateTime values, so the
		/// MemberwiseClone copy can be edited without changing the original.
		/// </summary>
		public DTOBasic Copy(){
			return (DTOBasic) this.MemberwiseClone();
		}
	}
}
namespace Unique.DTO.Table.UFSummaryProject{
	using DTO;

	public class Compare{

		/// <summary>
		/// Stops at the first differing property. Decimal equality ignores scale, so 10.5m and
		/// 10.50m match. DateTime equality compares Ticks and ignores Kind. ProjectName comparison
		/// is ordinal and case-sensitive. A null argument throws NullReferenceException.
		/// </summary>
		public static bool IsMatch(DTOBasic first,DTOBasic second){
				if(first.GUID != second.GUID) return false;
				if(first.ProjectName != second.ProjectName) return false;
				if(first.TotalRecord != second.TotalRecord) return false;
				if(first.TotalCost != second.TotalCost) return false;
				if(first.BillToDateRangeFrom != second.BillToDateRangeFrom) return false;
				if(first.BillToDateRangeTo != second.BillToDateRangeTo) return false;
			return true;
		}
	}
}
namespace Unique.DTO.Table.UFSummaryProject{
	using Unique.CoreBase.DTO;
	using Unique.CoreBase.Root.DAOCore.DAODataCommand;
	using Unique.Lib.NPoco;
	using Unique.Utilities.DTO.Reflection;
	using System;
	using Root = Unique.CoreBase.Root;
	public class Query : CommonTableQuery<DTOBasic>
	{
		/// <summary>
		/// Returns a new InstanceTableQuery on every call, typed by this table's DTOBasic and
		/// SchemaName.
		/// </summary>
		public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper(){
			return new InstanceTableQuery<DTOBasic, SchemaName>();
		}
	}
}
