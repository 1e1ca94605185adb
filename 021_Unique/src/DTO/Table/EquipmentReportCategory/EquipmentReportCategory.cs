/*
 * Maps the EquipmentReportCategory table. SchemaName gives its table and column names, with an
 * optional table prefix, and DTOBasic holds one row bound to those columns through NPoco and
 * Reflection attributes. Compare tests two rows for equal values, and Query returns a query helper
 * typed by both. Each column name appears as a literal in its SchemaName method and in its
 * property's attributes, so a rename has to touch both.
 */
using System;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;
namespace Unique.DTO.Table.EquipmentReportCategory
{
	public class SchemaName
	{
		public string TableOrViewName()
		{
			return "EquipmentReportCategory";
		}
		public string FnGUID(bool includeTableName = false)
		{
			string ret = "GUID";
			if (includeTableName)
			{
				ret = "EquipmentReportCategory." + ret;
			}
			return ret;
		}
		/// <summary>
		/// FnReportCategory(true) gives "EquipmentReportCategory.Report_Category"; without the flag
		/// it returns the bare "Report_Category".
		/// </summary>
		public string FnReportCategory(bool includeTableName = false)
		{
			string ret = "Report_Category";
			if (includeTableName)
			{
				ret = "EquipmentReportCategory." + ret;
			}
			return ret;
		}
		public string FnIncludedData(bool includeTableName = false)
		{
			string ret = "Included_Data";
			if (includeTableName)
			{
				ret = "EquipmentReportCategory." + ret;
			}
			return ret;
		}
	}
	//===========================
	[Serializable]
	[TableOrView("EquipmentReportCategory")]
	[TableName("EquipmentReportCategory")]
	[Unique.Lib.NPoco.PrimaryKey("GUID")]
	[ExplicitColumns()]
	public class DTOBasic : IDTOBase, GUIDField
	{
		[Unique.Lib.NPoco.Column("GUID")]
		[Unique.Utilities.DTO.Reflection.Column("GUID")]
		[Unique.Utilities.DTO.Reflection.PrimaryKey()]
		public Guid GUID { get; set; }
		[Unique.Lib.NPoco.Column("Report_Category")]
		[Unique.Utilities.DTO.Reflection.Column("Report_Category")]
		public string ReportCategory { get; set; }
		/// <summary>
		/// IncludedData is a byte, so its values run from 0 to 255; this class gives them no
		/// meaning.
		/// </summary>
		[Unique.Lib.NPoco.Column("Included_Data")]
		[Unique.Utilities.DTO.Reflection.Column("Included_Data")]
		public byte IncludedData { get; set; }
		public DTOBasic Copy()
		{
			return (DTOBasic)MemberwiseClone();
		}
	}
	//===========================
	public class Compare
	{
		/// <summary>
		/// Checks GUID, then ReportCategory (ordinal and case-sensitive, with null equal only to
		/// null), then IncludedData, returning false at the first difference. A null argument
		/// throws.
		/// </summary>
		public static bool IsMatch(DTOBasic first, DTOBasic second)
		{
			if (first.GUID != second.GUID)
			{
				return false;
			}
			if (first.ReportCategory != second.ReportCategory)
			{
				return false;
			}
			if (first.IncludedData != second.IncludedData)
			{
				return false;
			}
			return true;
		}
	}
	//===========================
	public class Query : CommonTableQuery<DTOBasic>
	{
		public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
		{
			return new InstanceTableQuery<DTOBasic, SchemaName>();
		}
	}
}
